' Stand-in for the shifter itself: a plain simulated shifter behind the HID stand-in (hmHidDevice),
' so that the jobs that talk to a shifter run on this machine. It is no rebuilt firmware: it
' answers the requests the program sends (../shared/device-protocol.md) from the shifter's memory,
' a folder, and stores there what the program sends. It is plugged in while the environment
' variable SHIFTER_STANDIN_DIR names an existing folder; its state is shared by every hmHidDevice.
' The folder (see README.md): config.bin (the four configuration parts, laid out as a .gpcfg2
' file), flash.bin (program flash from &H1D000000; missing bytes read as &HFF), events.bin (the
' stored event log, 8 bytes an event), state.txt ("name value" lines: what the shifter measures
' and counts, and its boot loader's properties) and realtime.bin (events to report, 8 bytes each,
' removed as they are sent). Arrival and removal reach the window that registered for device
' notifications as WM_DEVICECHANGE.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Friend NotInheritable Class SimulatedShifter
    Public Const DEVICE_PATH As String = "\\?\hid#vid_0000&pid_0180#simulated#{4d1e55b2-f16f-11cf-88cb-001111000030}"
    Private Const FLASH_BASE As UInt32 = &H1D000000UI
    Private Const FLASH_SIZE As Integer = &H20000
    Private Const INFO_OFFSET As Integer = &H1FFE0
    Private Const PAGE_SIZE As Integer = 1024
    Private Const AWAY_MILLISECONDS As Integer = 150
    Private Const WM_DEVICECHANGE As Integer = &H219
    Private Const DBT_DEVICEARRIVAL As Integer = &H8000
    Private Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
    Private Const DBT_DEVTYP_DEVICEINTERFACE As Integer = 5

    ' The counts of state.txt and the events that report them.
    Private Shared ReadOnly isaCounts() As String = {"calibration", "shifter_run_time", "engine_run_time", "shifts", "blips", _
        "recalibrations", "service_run_time", "max_rpm", "max_speed", "hmss_time_saved", "session"}
    Private Shared ReadOnly ibaCountEvents() As Byte = {9, 21, 22, 23, 24, 25, 26, 27, 28, 47, 54}

    Private Shared ReadOnly iLock As New Object
    Private Shared iWatcher As Threading.Timer
    Private Shared isFolder As String             ' the folder of the shifter on the bus, Nothing when none
    Private Shared isWatchedFolder As String
    Private Shared iboolOnBus As Boolean
    Private Shared idtAwayUntil As DateTime       ' a restart keeps the shifter off the bus until then
    Private Shared iboolBootLoader As Boolean
    Private Shared iboolRestarting As Boolean
    ' What one connection holds: events to report, the reported counts, the stored log download,
    ' the statistics text being sent, the page frame being received.
    Private Shared iPending As New List(Of Byte())
    Private Shared iSent As New Dictionary(Of Byte, Long)
    Private Shared iiDownload As Integer = -1
    Private Shared ibaText() As Byte
    Private Shared iiTextPosition As Integer
    Private Shared ii64Polls As Long
    Private Shared idtCountsSince As DateTime
    Private Shared ibaFrame(1031) As Byte

    Private Declare Function StandIn_RegisteredWindow Lib "user32.dll" () As IntPtr

    Private Sub New()
    End Sub

    ''' <summary>Takes in the folder's presence now, without notifying; starts watching it.</summary>
    Public Shared Sub Sync()
        SyncLock iLock
            Watch(False)
            If iWatcher Is Nothing Then iWatcher = New Threading.Timer(Sub(o) Watch(True), Nothing, 25, 25)
        End SyncLock
    End Sub

    Public Shared ReadOnly Property OnBus() As Boolean
        Get
            SyncLock iLock
                Return iboolOnBus AndAlso Not iboolRestarting AndAlso DateTime.Now >= idtAwayUntil AndAlso Directory.Exists(isFolder)
            End SyncLock
        End Get
    End Property

    ' The folder appearing or going is a plug or unplug and is notified; another folder named in
    ' SHIFTER_STANDIN_DIR is another shifter, taken in silently. A restart is seen as a removal
    ' first, however late this runs, and then as an arrival.
    Private Shared Sub Watch(ByVal aboolNotify As Boolean)
        SyncLock iLock
            Dim lsFolder As String = Environment.GetEnvironmentVariable("SHIFTER_STANDIN_DIR")
            Dim lboolOnBus As Boolean = Not String.IsNullOrEmpty(lsFolder) AndAlso Directory.Exists(lsFolder) AndAlso _
                                        DateTime.Now >= idtAwayUntil AndAlso Not (iboolRestarting And iboolOnBus)
            Dim lboolSameShifter As Boolean = lsFolder = isWatchedFolder
            If lboolOnBus = iboolOnBus AndAlso lboolSameShifter Then Return
            Try
                ' The shifter runs its boot loader when told so before its restart, or with no application.
                If lboolOnBus Then iboolBootLoader = StateValue(ReadState(lsFolder), "boot_loader", 0) <> 0 OrElse Not ApplicationPresent(lsFolder)
            Catch ex As IOException
                Return
            End Try
            isWatchedFolder = lsFolder
            aboolNotify = aboolNotify And lboolSameShifter
            If iboolOnBus And aboolNotify Then Notify(DBT_DEVICEREMOVECOMPLETE)
            iboolOnBus = lboolOnBus
            iboolRestarting = False
            If lboolOnBus Then
                isFolder = lsFolder
                iPending.Clear()
                iSent.Clear()
                iiDownload = -1
                ibaText = Nothing
                ii64Polls = 0
                idtCountsSince = DateTime.Now
                If aboolNotify Then Notify(DBT_DEVICEARRIVAL)
            End If
        End SyncLock
    End Sub

    ''' <summary>The shifter drops off the bus and comes back, running its boot loader or not.</summary>
    Private Shared Sub Restart(ByVal aboolBootLoader As Boolean)
        SetState({"boot_loader"}, If(aboolBootLoader, 1, 0))
        iboolRestarting = True
        idtAwayUntil = DateTime.Now.AddMilliseconds(AWAY_MILLISECONDS)
    End Sub

    ' WM_DEVICECHANGE with a DEV_BROADCAST_DEVICEINTERFACE, posted to the registered window.
    Private Shared Sub Notify(ByVal aiEvent As Integer)
        Dim lhWindow As IntPtr = StandIn_RegisteredWindow()
        Dim lControl As Control = Control.FromHandle(lhWindow)
        If lControl Is Nothing OrElse lControl.IsDisposed Then Return
        Try
            lControl.BeginInvoke(New MethodInvoker(Sub() Deliver(lControl, lhWindow, aiEvent)))
        Catch ex As InvalidOperationException
            ' The window was closed meanwhile: nobody is left to notify.
        End Try
    End Sub

    Private Shared Sub Deliver(ByVal aControl As Control, ByVal ahWindow As IntPtr, ByVal aiEvent As Integer)
        If aControl.IsDisposed Then Return
        Dim lpBroadcast As IntPtr = Marshal.AllocHGlobal(28 + 2 * 256)
        Try
            For i As Integer = 0 To 28 + 2 * 256 - 1
                Marshal.WriteByte(lpBroadcast, i, 0)
            Next
            Marshal.WriteInt32(lpBroadcast, 0, 32 + 2 * DEVICE_PATH.Length)
            Marshal.WriteInt32(lpBroadcast, 4, DBT_DEVTYP_DEVICEINTERFACE)
            Marshal.Copy(New Guid("4d1e55b2-f16f-11cf-88cb-001111000030").ToByteArray(), 0, IntPtr.Add(lpBroadcast, 12), 16)
            ' The name in the characters the runtime marshals the program's structure with.
            For i As Integer = 0 To DEVICE_PATH.Length - 1
                If Marshal.SystemDefaultCharSize = 2 Then
                    Marshal.WriteInt16(lpBroadcast, 28 + 2 * i, DEVICE_PATH(i))
                Else
                    Marshal.WriteByte(lpBroadcast, 28 + i, CByte(AscW(DEVICE_PATH(i))))
                End If
            Next
            Dim lMessage As Message = Message.Create(ahWindow, WM_DEVICECHANGE, New IntPtr(aiEvent), lpBroadcast)
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(aControl, New Object() {lMessage})
        Finally
            Marshal.FreeHGlobal(lpBroadcast)
        End Try
    End Sub

    ''' <summary>Answers one request with a 64-byte report.</summary>
    Public Shared Function Answer(ByVal abaRequest() As Byte) As Byte()
        Dim q(63) As Byte
        Dim r(63) As Byte
        Array.Copy(abaRequest, q, Math.Min(64, abaRequest.Length))
        SyncLock iLock
            ii64Polls += 1
            If iboolBootLoader Then
                AnswerAsBootLoader(q, r)
            Else
                AnswerAsApplication(q, r)
            End If
        End SyncLock
        Return r
    End Function

#Region " The application "
    Private Shared Sub AnswerAsApplication(ByVal q() As Byte, ByVal r() As Byte)
        Dim liPart As Integer = -1

        Select Case q(0)
            Case &H30
                iPending.Add(EventSlot(118, InfoWord(1)))
                iPending.Add(EventSlot(39, InfoWord(2)))
                iSent.Clear()
            Case &H38, &H39, &H47, &H49
                liPart = Array.IndexOf(New Byte() {&H38, &H39, &H47, &H49}, q(0))
            Case &H3A, &H3B, &H48, &H4A, &H4C
                Dim lbaConfig() As Byte = ReadFile("config.bin", 256, 0)
                If q(0) = &H4C Then
                    Array.Copy(q, 9, lbaConfig, 128 + 60, 3)
                Else
                    Array.Copy(q, 0, lbaConfig, 64 * Array.IndexOf(New Byte() {&H3A, &H3B, &H48, &H4A}, q(0)), 64)
                End If
                WriteFile("config.bin", lbaConfig)
            Case &H3C
                WriteFile("config.bin", New Byte(255) {})
            Case &H46
                WriteFile("config.bin", New Byte(255) {})
                WriteFile("events.bin", New Byte() {})
                SetState(isaCounts.Skip(1).ToArray(), 0)
                Restart(False)
            Case &H3E
                Dim liCount As Integer = ReadFile("events.bin", 0, 0).Length \ 8
                iPending.Insert(0, EventSlot(40, CUInt(liCount)))
                iiDownload = 0
            Case &H1B
                iiDownload = -1
            Case &H3F, &H4D
                WriteFile("events.bin", New Byte() {})
            Case &H32
                ibaText = Text.Encoding.ASCII.GetBytes("Polls answered: " & ii64Polls.ToString() & vbCrLf & _
                    "Time since plugged in: " & (DateTime.Now - idtCountsSince).ToString("hh\:mm\:ss"))
                iiTextPosition = 0
            Case &H40
                ii64Polls = 0
                idtCountsSince = DateTime.Now
            Case &H34
                SetState({"learning_phase"}, 1)
                iPending.Add(EventSlot(35, 1))
            Case &H35
                SetState({"service_run_time"}, 0)
            Case &H36
                SetState({"max_rpm"}, 0)
            Case &H37
                SetState({"max_speed"}, 0)
            Case &H42
                Restart(True)
        End Select
        ' What hands over or restarts gets an empty report, which is not the boot loader's 1, 0.
        If q(0) = &H41 Or q(0) = &H42 Or q(0) = &H46 Then Return
        Dim lState As Dictionary(Of String, Long) = ReadState()

        ' Every report carries what the shifter measures now.
        BitConverter.GetBytes(CUShort(StateValue(lState, "speed", 0))).CopyTo(r, 0)
        BitConverter.GetBytes(CShort(StateValue(lState, "force", 0))).CopyTo(r, 2)
        r(4) = CByte(Math.Min(255, StateValue(lState, "rpm", 0) \ 100))
        r(5) = CByte(Flag(lState, "failsafe", 1) Or Flag(lState, "gear_certain", 2))
        r(6) = CByte(Flag(lState, "shift", &H80) Or Flag(lState, "blip", &H40) Or ((StateValue(lState, "learning_phase", 0) And 3) << 4) Or _
                     Flag(lState, "data_stable", 8) Or (StateValue(lState, "gear", 0) And 7))

        ' Counts not yet reported, or changed since, follow the firmware type and version.
        For i As Integer = 0 To isaCounts.Length - 1
            Dim li64Value As Long = StateValue(lState, isaCounts(i), 0)
            If Not iSent.ContainsKey(ibaCountEvents(i)) OrElse iSent(ibaCountEvents(i)) <> li64Value Then
                iSent(ibaCountEvents(i)) = li64Value
                iPending.Add(EventSlot(ibaCountEvents(i), CUInt(li64Value And &HFFFFFF)))
            End If
        Next

        If liPart >= 0 Then
            ' Type 3: a configuration part; part 1 carries the firmware's major and minor version.
            r(7) = &HC0 Or 56
            r(8) = CByte(liPart)
            Array.Copy(ReadFile("config.bin", 256, 0), 64 * liPart + 9, r, 9, 55)
            If liPart = 0 Then
                Dim lui32Version As UInt32 = InfoWord(2)
                r(15) = CByte((lui32Version >> 16) And &HFF)
                r(16) = CByte((lui32Version >> 8) And &HFF)
            End If
        ElseIf ibaText IsNot Nothing Then
            ' Type 2: text; a count below 56 ends it.
            Dim liCount As Integer = Math.Min(56, ibaText.Length - iiTextPosition)
            Array.Copy(ibaText, iiTextPosition, r, 8, liCount)
            r(7) = CByte(&H80 Or liCount)
            iiTextPosition += liCount
            If liCount < 56 Then ibaText = Nothing
        ElseIf iiDownload >= 0 And q(0) <> &H3E Then
            ' Type 1: six stored events from slot 16; an empty slot ends the download.
            Dim lbaLog() As Byte = ReadFile("events.bin", 0, 0)
            Dim liBytes As Integer = Math.Max(0, Math.Min(48, lbaLog.Length - iiDownload))
            Array.Copy(lbaLog, iiDownload, r, 16, liBytes)
            r(7) = &H40 Or 56
            iiDownload += liBytes
            If liBytes < 48 Then iiDownload = -1
        Else
            ' Type 0: events as they happen, 7 at most.
            Dim lbaRealTime() As Byte = ReadFile("realtime.bin", 0, 0)
            Dim liTaken As Integer = 0
            Do While iPending.Count + (lbaRealTime.Length - liTaken) \ 8 > 0 And r(7) < 56
                If iPending.Count > 0 Then
                    iPending(0).CopyTo(r, 8 + r(7))
                    iPending.RemoveAt(0)
                Else
                    Array.Copy(lbaRealTime, liTaken, r, 8 + r(7), 8)
                    liTaken += 8
                End If
                r(7) = CByte(r(7) + 8)
            Loop
            If liTaken > 0 Then WriteFile("realtime.bin", ReadFile("realtime.bin", 0, 0).Skip(liTaken).ToArray())
        End If
    End Sub

    Private Shared Function EventSlot(ByVal abType As Byte, ByVal aui32Data As UInt32) As Byte()
        Dim lba(7) As Byte
        BitConverter.GetBytes(aui32Data).CopyTo(lba, 0)
        lba(3) = abType
        BitConverter.GetBytes(CUInt((DateTime.Now - idtCountsSince).TotalMilliseconds)).CopyTo(lba, 4)
        Return lba
    End Function

    Private Shared Function Flag(ByVal aState As Dictionary(Of String, Long), ByVal asName As String, ByVal aiBit As Integer) As Integer
        Return If(StateValue(aState, asName, 0) <> 0, aiBit, 0)
    End Function
#End Region

#Region " The boot loader "
    Private Shared Sub AnswerAsBootLoader(ByVal q() As Byte, ByVal r() As Byte)
        Dim lState As Dictionary(Of String, Long) = ReadState()
        Dim lui32Address As UInt32 = BitConverter.ToUInt32(q, 4)
        r(0) = 1
        Select Case q(0)
            Case &H41, &H42
            Case &H83
                BitConverter.GetBytes(CUInt(StateValue(lState, "processor_id", &H14D00053))).CopyTo(r, 4)
            Case &H84
                r(4) = CByte(StateValue(lState, "boot_loader_major", 1))
                r(5) = CByte(StateValue(lState, "boot_loader_minor", 0))
            Case &H85
                BitConverter.GetBytes(CUInt(StateValue(lState, "device_type", 1))).CopyTo(r, 4)
            Case &H89
                r(4) = CByte(StateValue(lState, "firmware_type_restriction", 0))
            Case &H87
                If lui32Address >= FLASH_BASE And lui32Address <= FLASH_BASE + FLASH_SIZE - 4 Then
                    Array.Copy(ReadFile("flash.bin", FLASH_SIZE, &HFF), lui32Address - FLASH_BASE, r, 4, 4)
                Else
                    Nack(r, 2)
                End If
            Case &H88
                r(0) = CByte(If(ApplicationPresent(isFolder), 1, 0))
            Case &H81
                If q(1) > 17 Then
                    Nack(r, 1)
                Else
                    Array.Copy(q, 4, ibaFrame, 60 * q(1), If(q(1) = 17, 12, 60))
                    If q(1) = 17 Then WriteFrame(lState, r)
                End If
            Case &H80
                If q(1) > 17 Or Not PageAddress(lui32Address) Then
                    Nack(r, If(q(1) > 17, 1, 2))
                Else
                    Dim lbaPage(PAGE_SIZE + 3) As Byte
                    Array.Copy(ReadFile("flash.bin", FLASH_SIZE, &HFF), lui32Address - FLASH_BASE, lbaPage, 0, PAGE_SIZE)
                    BitConverter.GetBytes(Crc32(lbaPage, 0, PAGE_SIZE)).CopyTo(lbaPage, PAGE_SIZE)
                    Array.Copy(lbaPage, 60 * q(1), r, 4, If(q(1) = 17, 8, 60))
                End If
            Case &H86
                SetState({"validated"}, 1)
            Case &H82
                Restart(Not ApplicationPresent(isFolder))
            Case Else
                Nack(r, 6)
        End Select
    End Sub

    ' The last window has come: the page is written when the frame's CRC-32 matches. A worn page
    ' (state.txt worn_page, its address) takes no writes.
    Private Shared Sub WriteFrame(ByVal aState As Dictionary(Of String, Long), ByVal r() As Byte)
        Dim lui32Address As UInt32 = BitConverter.ToUInt32(ibaFrame, 0)
        If Crc32(ibaFrame, 0, 1028) <> BitConverter.ToUInt32(ibaFrame, 1028) Then
            Nack(r, 7)
        ElseIf Not PageAddress(lui32Address) Then
            Nack(r, 2)
        ElseIf StateValue(aState, "worn_page", 0) <> lui32Address Then
            Dim lbaFlash() As Byte = ReadFile("flash.bin", FLASH_SIZE, &HFF)
            Array.Copy(ibaFrame, 4, lbaFlash, lui32Address - FLASH_BASE, PAGE_SIZE)
            WriteFile("flash.bin", lbaFlash)
        End If
    End Sub

    Private Shared Function PageAddress(ByVal aui32Address As UInt32) As Boolean
        Return aui32Address >= FLASH_BASE And aui32Address < FLASH_BASE + FLASH_SIZE And aui32Address Mod PAGE_SIZE = 0
    End Function

    Private Shared Sub Nack(ByVal r() As Byte, ByVal abReason As Byte)
        r(0) = 0
        r(1) = abReason
    End Sub

    ''' <summary>An application is there when the firmware type word is neither erased nor the boot loader's 0.</summary>
    Private Shared Function ApplicationPresent(ByVal asFolder As String) As Boolean
        Dim lui32Type As UInt32 = InfoWord(1, asFolder)
        Return lui32Type <> &HFFFFFFFFUI And lui32Type <> 0
    End Function

    ''' <summary>A word of the firmware info block: 0 target device, 1 firmware type, 2 version.</summary>
    Private Shared Function InfoWord(ByVal aiWord As Integer, Optional ByVal asFolder As String = Nothing) As UInt32
        Return BitConverter.ToUInt32(ReadFile("flash.bin", FLASH_SIZE, &HFF, asFolder), INFO_OFFSET + 4 * aiWord)
    End Function

    ''' <summary>The usual reflected CRC-32 (polynomial &amp;HEDB88320).</summary>
    Public Shared Function Crc32(ByVal aba() As Byte, ByVal aiStart As Integer, ByVal aiLength As Integer) As UInt32
        Dim lui32Crc As UInt32 = &HFFFFFFFFUI
        For i As Integer = aiStart To aiStart + aiLength - 1
            lui32Crc = lui32Crc Xor aba(i)
            For liBit As Integer = 1 To 8
                lui32Crc = If((lui32Crc And 1UI) <> 0, (lui32Crc >> 1) Xor &HEDB88320UI, lui32Crc >> 1)
            Next
        Next
        Return Not lui32Crc
    End Function
#End Region

#Region " The folder "
    Private Shared Function ReadFile(ByVal asName As String, ByVal aiSize As Integer, ByVal abFill As Byte, Optional ByVal asFolder As String = Nothing) As Byte()
        Dim lsPath As String = Path.Combine(If(asFolder, isFolder), asName)
        Dim lbaFile() As Byte = If(File.Exists(lsPath), File.ReadAllBytes(lsPath), New Byte() {})
        If aiSize = 0 Then Return lbaFile
        Dim lba(aiSize - 1) As Byte
        For i As Integer = 0 To aiSize - 1
            lba(i) = If(i < lbaFile.Length, lbaFile(i), abFill)
        Next
        Return lba
    End Function

    Private Shared Sub WriteFile(ByVal asName As String, ByVal aba() As Byte)
        File.WriteAllBytes(Path.Combine(isFolder, asName), aba)
    End Sub

    ' "name value" lines; values are decimal, or hexadecimal after 0x.
    Private Shared Function ReadState(Optional ByVal asFolder As String = Nothing) As Dictionary(Of String, Long)
        Dim lState As New Dictionary(Of String, Long)(StringComparer.OrdinalIgnoreCase)
        Dim lsPath As String = Path.Combine(If(asFolder, isFolder), "state.txt")
        If Not File.Exists(lsPath) Then Return lState
        For Each lsLine As String In File.ReadAllLines(lsPath)
            Dim lsaWords() As String = lsLine.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If lsaWords.Length < 2 Then Continue For
            Try
                lState(lsaWords(0)) = If(lsaWords(1).StartsWith("0x"), Convert.ToInt64(lsaWords(1).Substring(2), 16), Long.Parse(lsaWords(1)))
            Catch ex As FormatException
            End Try
        Next
        Return lState
    End Function

    Private Shared Function StateValue(ByVal aState As Dictionary(Of String, Long), ByVal asName As String, ByVal ai64Default As Long) As Long
        Return If(aState.ContainsKey(asName), aState(asName), ai64Default)
    End Function

    Private Shared Sub SetState(ByVal asaNames() As String, ByVal ai64Value As Long)
        Dim lsPath As String = Path.Combine(isFolder, "state.txt")
        Dim lLines As New List(Of String)(If(File.Exists(lsPath), File.ReadAllLines(lsPath), New String() {}))
        For Each lsName As String In asaNames
            Dim liLine As Integer = lLines.FindIndex(Function(l) l.Split(" "c, ControlChars.Tab)(0).Equals(lsName, StringComparison.OrdinalIgnoreCase))
            If liLine >= 0 Then
                lLines(liLine) = lsName & " " & ai64Value.ToString()
            Else
                lLines.Add(lsName & " " & ai64Value.ToString())
            End If
        Next
        File.WriteAllLines(lsPath, lLines)
    End Sub
#End Region
End Class
