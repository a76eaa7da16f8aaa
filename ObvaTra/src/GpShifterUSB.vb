Imports System.Threading
Imports GpFirmwareInfo

''' <summary>
''' Runs the USB dialogue with the device through the form's iHidDevice. Methods return only
''' success flags, and all detail goes out through events. Requests start with a command byte.
''' Replies carry status in byte 0, where 1 means accepted, and most carry their data in bytes
''' 4-7.
''' </summary>
Public Class GpShifterUSB
    Inherits BitAndByteManipulator

#Region "Class Level Variables and Objects"
    ''' <summary>
    ''' Nothing until a boot loader with major version 1 is found, and reset to Nothing at the
    ''' start of every connect attempt. Because it is WithEvents, the ReFlashAgent handlers
    ''' below follow each new assignment.
    ''' </summary>
    Friend WithEvents iReFlashAgent As GpShifterReFlashAgent

    Public WithEvents iFirmwareInfo As New GpFirmwareInfo.GpShifterFirmwareInfo

    Public iui32ProcessorID As UInt32 = 0
    Public iui32ProcessorSiliconRevision As UInt32 = 0

    Public Const LAST_USB_READ_RESULT__OK As Integer = 0
    Public Const LAST_USB_READ_RESULT__TIMEOUT As Integer = 1
    ''' <summary>
    ''' Overwritten by every write helper call, so it only describes the most recent exchange;
    ''' check it straight after the call.
    ''' </summary>
    Public iiLastUsbReadResult As Integer = LAST_USB_READ_RESULT__OK

    Public iiLastUsbWriteResult As Integer = LAST_USB_READ_RESULT__OK

    ''' <summary>
    ''' -1 until GetDeviceType succeeds; 1 is the only accepted type.
    ''' </summary>
    Public iiAttachedDevice As Integer = -1

    Public iui32DeviceApplicationVersionInfo As UInt32

    Public iUsbHandle As Integer

    Public iboolIsConnected As Boolean = False

    Public iboolTalkingToBootLoader As Boolean = False

    Protected iboolTimeOutOccurred As Boolean = False
    Protected WithEvents itmrTimeOutTimer As New Timers.Timer

    Public ibBootLoaderVersionMajor As Byte = 0
    Public ibBootLoaderVersionMinor As Byte = 0

    ''' <summary>
    ''' Set by GetBootLoaderAcceptsFirmwareType; 0 both when the boot loader reports 0 and when
    ''' its reply status is not 1.
    ''' </summary>
    Public ibBootLoaderWillAcceptFirmwareType As Byte = 0

    ''' <summary>
    ''' What GetBootLoaderAcceptsFirmwareType reports: 0 and 1 take any shifter HEX file, 2 only
    ''' the RL type (FirmwareInfo.ceFirmwareInApplicableType.Application).
    ''' </summary>
    Public Enum eBootLoaderAppFirmwareRestriction As Byte
        ApplicationFirmwareOnly = 2
    End Enum

#End Region

#Region "Public Events"
    Public Event ProgressBarUpdate(ByVal aui32BytesWritten As UInt32, ByVal aui32PercentComplete As UInt32)

    Public Delegate Sub ShifterUsbInfoEventHandler(ByRef asDescription As String)
    Public Event ShifterUsbInfo As ShifterUsbInfoEventHandler

    Public Delegate Sub ShifterUsbErrorEventHandler(ByVal Code As Integer, ByRef asDescription As String)
    Public Event ShifterUsbError As ShifterUsbErrorEventHandler

    Public Delegate Sub ShifterUsbCurrentActionUpdateEventHandler(ByRef asDescription As String)
    Public Event ShifterUsbCurrentActionUpdate As ShifterUsbCurrentActionUpdateEventHandler

    Public Delegate Sub ShifterUsbReFlashSucceededEventHandler()
    Public Event ShifterUsbReFlashSucceeded As ShifterUsbReFlashSucceededEventHandler

    Public Delegate Sub ShifterUsbFailedEventHandler()
    Public Event ShifterUsbFailed As ShifterUsbFailedEventHandler

    Public Delegate Sub DeviceIdentifiedEventHandler(ByRef asDeviceName As String)
    Public Event DeviceIdentified As DeviceIdentifiedEventHandler

    Public Delegate Sub ShifterUsbNoDeviceFoundEventHandler()
    Public Event ShifterUsbNoDeviceFound As ShifterUsbNoDeviceFoundEventHandler

    Public Delegate Sub BootLoaderVersionDiscoveryEventHandler(ByRef asDescription As String)
    Public Event BootLoaderVersionDiscovery As BootLoaderVersionDiscoveryEventHandler

    Public Delegate Sub ApplicationInDeviceDiscoveryEventHandler(ByRef asDescription As String)
    Public Event ApplicationInDeviceDiscovery As ApplicationInDeviceDiscoveryEventHandler


#End Region

#Region "Testing"
    Public Sub TestEvents()
        RaiseEvent ShifterUsbInfo("ShifterUsb hello world!")
        iReFlashAgent.TestEvents()
        RaiseEvent ShifterUsbInfo("ShifterUsb event 2.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 3.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 4.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 5.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 6.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 7.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 8.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 9.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 10.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 11.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 12.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 13.")
        RaiseEvent ShifterUsbInfo("ShifterUsb event 14.")
    End Sub
#End Region


    ''' <summary>
    ''' Steps run in a fixed order: switch to the boot loader, processor ID, device type, boot
    ''' loader version (which picks the reflash agent), firmware info, then accepted firmware
    ''' type. Each step runs only if the previous one succeeded, and firmware info must follow
    ''' the version query. Returns True, and sets iboolIsConnected, only when every step
    ''' succeeds; Exit Function and falling off the end both return False.
    ''' </summary>
    Public Function AttemptConnectToBootLoaderAndGatherInformation(ByRef aForm As frmMain) As Boolean
        Dim lboolRetVal As Boolean = False
        Dim lstrSiliconRevision As String
        Dim lstrDescription As String
        Dim lbyteTempBytes(63) As Byte

        ' Cleared first so a failed attempt never keeps an agent or a connected flag from an
        ' earlier device.
        iReFlashAgent = Nothing
        iboolIsConnected = False

        ' The result of this read is discarded; it only consumes whatever report arrives
        ' within the timeout before the first command is sent.
        Call aForm.iHidDevice.ReadWithTimeout(lbyteTempBytes, 10)

        'Give control to the USB handler.
        RequestToTalkToBootLoaderWithDelay(aForm)

        If (iboolTalkingToBootLoader = True) Then
            If (GetProcessorIdAndSiliconRevision(aForm) = True) Then
                Select Case iui32ProcessorID
                    Case GpShifterVocabulary.PROCESSOR_ID__PIC32MX250F128B '80740435, i.e. Hi Tech PIC 32
                        ' The revision is the top 4 bits of the raw ID, so 0 to 15; only 1
                        ' gets the letter form, other values show as plain decimal.
                        If (iui32ProcessorSiliconRevision = 1UI) Then
                            lstrSiliconRevision = "A1"
                        Else
                            lstrSiliconRevision = iui32ProcessorSiliconRevision.ToString
                        End If

                        'Found it.  Good.
                        RaiseEvent ShifterUsbInfo("Processor Revision: " & lstrSiliconRevision)
                        lboolRetVal = True
                    ' An unknown processor raises error 18 only. The later steps are skipped
                    ' and the function ends with False, without ShifterUsbNoDeviceFound.
                    Case Else
                        lboolRetVal = False
                        ' The masked ID has 28 bits, so seven hex digits always hold it.
                        RaiseEvent ShifterUsbError(18, "Unrecognized Processor ID: " & iui32ProcessorID.ToString("X7"))
                End Select


                'Get the type of the attached device.
                If (lboolRetVal = True) Then
                    lboolRetVal = False
                    If (GetDeviceType(aForm) = True) Then
                        Select Case iiAttachedDevice
                            Case GpShifterVocabulary.DEVICE_TYPE__GP_SHIFTER
                                RaiseEvent DeviceIdentified("ELBELIA Quickshifter GP")
                            Case Else
                                RaiseEvent DeviceIdentified("Unrecognized")
                                ' DEVICE_TYPE__GP_SHIFTER.ToString gives "1", matching the only accepted
                                ' type.
                                RaiseEvent ShifterUsbError(14, "Unrecognized device type.  Expected ELBELIA Quickshifter GP (" & GpShifterVocabulary.DEVICE_TYPE__GP_SHIFTER.ToString & ").  Found device type [" & iiAttachedDevice.ToString & "] instead.")
                                RaiseEvent ShifterUsbNoDeviceFound()
                                Exit Function
                        End Select
                        lboolRetVal = True
                    Else
                        RaiseEvent ShifterUsbError(13, "Unable to detect device type.")
                        RaiseEvent ShifterUsbNoDeviceFound()
                        Exit Function
                    End If
                End If

                'Get the version info of the boot loader.
                If (lboolRetVal = True) Then
                    lboolRetVal = False
                    If (GetBootLoaderVersion(aForm) = True) Then
                        Select Case ibBootLoaderVersionMajor
                            Case 1
                                'This is the correct boot loader major version.

                                'Set the ReFlashAgent.
                                lstrDescription = ibBootLoaderVersionMajor.ToString & "." & ibBootLoaderVersionMinor.ToString
                                ' Any minor version is accepted under major 1.
                                iReFlashAgent = New GpShifterReFlashAgent_For_BootLoader1
                            Case Else
                                ' An unknown major leaves the agent Nothing, which leads to
                                ' error 15 below.
                                lstrDescription = "Unknown"

                                'Unknown.
                                iReFlashAgent = Nothing
                        End Select

                        RaiseEvent BootLoaderVersionDiscovery("Boot Loader Version:   " & lstrDescription & ".")


                        'Initialize pointers.
                        If (IsNothing(iReFlashAgent) = False) Then
                            lboolRetVal = False

                            'Initialize info
                            If (GetDeviceFirmwareInfo(aForm) = True) Then
                                'Get extra info.
                                If (GetBootLoaderAcceptsFirmwareType(aForm) = False) Then
                                    RaiseEvent ShifterUsbError(22, "Unable to detect boot loader restrictions.")

                                    'The USB device may have failed to connect, so make sure the pointers
                                    '  get re-established next time around.
                                    RaiseEvent ShifterUsbNoDeviceFound()
                                    Return False
                                End If


                                'Indicate the firmware type restriction.
                                Select Case ibBootLoaderWillAcceptFirmwareType
                                    ' 0 is also what a reply with a status byte other than 1
                                    ' leaves here.
                                    Case 0, 1
                                        lstrDescription = "none"
                                    Case 2
                                        lstrDescription = "RL type"
                                    Case Else
                                        lstrDescription = "unknown"
                                End Select
                                RaiseEvent ShifterUsbInfo("Boot Loader Firmware Type Restriction:   " & lstrDescription & ".")


                                ' The only place iboolIsConnected becomes True;
                                ' AttemptLoadingNewApplication relies on it to know
                                ' iReFlashAgent is set.
                                iboolIsConnected = True
                                Return True
                            Else
                                RaiseEvent ShifterUsbError(13, "Unable to detect device firmware information.")

                                'The USB device may have failed to connect, so make sure the pointers
                                '  get re-established next time around.
                                RaiseEvent ShifterUsbNoDeviceFound()
                                Return False
                            End If
                        Else
                            ' No ShifterUsbNoDeviceFound here, unlike the other failed steps:
                            ' the device answered, and only its boot loader version is
                            ' unknown.
                            RaiseEvent ShifterUsbError(15, "Firmware Loader version [" & ibBootLoaderVersionMajor.ToString & "] not recognized.")
                            Return False
                        End If
                    Else
                        RaiseEvent ShifterUsbError(13, "Unable to detect boot loader version.")
                        RaiseEvent ShifterUsbNoDeviceFound()
                        Return False
                    End If
                End If
            Else
                'Was unable to get processor ID and revision.

                RaiseEvent ShifterUsbError(17, "Could not get processor ID/revision.")

                'The USB device may have failed to connect, so make sure the pointers
                '  get re-established next time around.
                RaiseEvent ShifterUsbNoDeviceFound()
                Return False
            End If
        Else
            'The boot loader couldn't be reached.

            RaiseEvent ShifterUsbError(16, "Unable to reach boot loader.  Possibly wrong device.")

            Return False
        End If

    End Function


    ''' <summary>
    ''' OK needs both the write and the read to succeed. When the device cannot communicate,
    ''' aResponseBytes is not touched and no error event is raised; the result is only set to
    ''' TIMEOUT and the form's reset timer is armed. Callers check iiLastUsbReadResult before
    ''' using the reply bytes.
    ''' </summary>
    Public Sub GenericWriteByteArrayToDevice(ByRef aForm As frmMain, ByRef aBytesToSend() As Byte, ByRef aResponseBytes() As Byte)
        If (aForm.iHidDevice.CanCommunicate = True) Then
            aForm.iHidDevice.Write(aBytesToSend, aResponseBytes)

            If (aForm.iHidDevice.iboolLastWriteSucceeded = True And _
                aForm.iHidDevice.iboolLastReadSucceeded = True) Then
                'Successfully got something back.
                iiLastUsbReadResult = LAST_USB_READ_RESULT__OK
            Else
                'Unable to establish contact.
                iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT
                RaiseEvent ShifterUsbError(5, "Error reading or writing USB data (1).")
            End If
        Else
            'Unable to establish contact.
            'Try to connect (i.e. proceed in 500ms).
            iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT

            ' A reset timer that is already running is left alone, so repeated failures do not
            ' restart its 500 ms and push the pending reset back.
            If (aForm.tmrResetUsb.Enabled = False) Then
                aForm.tmrResetUsb.Interval = 500
                aForm.tmrResetUsb.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same contract as GenericWriteByteArrayToDevice, with aiDelayMilliseconds handed to
    ''' WriteWithDelayBeforeRead.
    ''' </summary>
    Public Sub WriteByteArrayToDeviceWithDelayBeforeRead(ByRef aForm As frmMain, ByRef aBytesToSend() As Byte, ByRef aResponseBytes() As Byte, ByVal aiDelayMilliseconds As Integer)
        If (aForm.iHidDevice.CanCommunicate = True) Then
            aForm.iHidDevice.WriteWithDelayBeforeRead(aBytesToSend, aResponseBytes, aiDelayMilliseconds)

            If (aForm.iHidDevice.iboolLastWriteSucceeded = True And _
                aForm.iHidDevice.iboolLastReadSucceeded = True) Then
                'Successfully got something back.
                iiLastUsbReadResult = LAST_USB_READ_RESULT__OK
            Else
                'Unable to establish contact.
                iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT
                RaiseEvent ShifterUsbError(5, "Error reading or writing USB data.")
            End If
        Else
            'Unable to establish contact.
            'Try to connect (i.e. proceed in 500ms).
            iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT

            If (aForm.tmrResetUsb.Enabled = False) Then
                aForm.tmrResetUsb.Interval = 500
                aForm.tmrResetUsb.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Command &amp;H87 with bytes 1-3 left at zero and the address in bytes 4-7, one byte per
    ''' qbExtractedByte index 0 to 3. Success needs status byte 0 = 1 in the reply. On failure
    ''' aui32InstructionRead keeps its incoming value, and error 11 names the address, e.g.
    ''' "0x1D01FFE0".
    ''' </summary>
    Public Function GetInstructionAtAddress(ByRef aForm As frmMain, ByVal aui32PhysPgmAddr As UInt32, ByRef aui32InstructionRead As UInt32) As Boolean
        Dim lbyteBytesToSend(7) As Byte
        Dim lbyteBytesReadIn(7) As Byte
        Dim lboolRetVal As Boolean = True

        'Send control message.
        lbyteBytesToSend(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__READ_MEMORY_WORD

        'Write the requested address in bytes 4-7.
        lbyteBytesToSend(4) = qbExtractedByte(aui32PhysPgmAddr, 0)
        lbyteBytesToSend(5) = qbExtractedByte(aui32PhysPgmAddr, 1)
        lbyteBytesToSend(6) = qbExtractedByte(aui32PhysPgmAddr, 2)
        lbyteBytesToSend(7) = qbExtractedByte(aui32PhysPgmAddr, 3)

        Call GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)

        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__OK And lbyteBytesReadIn(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK) Then
            ' Reply bytes 4-7 are passed highest index first, mirroring the byte positions
            ' used for the address on send.
            aui32InstructionRead = qui32Assembled32BitValue(lbyteBytesReadIn(7), lbyteBytesReadIn(6), lbyteBytesReadIn(5), lbyteBytesReadIn(4))
        Else
            RaiseEvent ShifterUsbError(11, "Error:  Unable to read program memory at address 0x" + aui32PhysPgmAddr.ToString("X8") + ".")
            lboolRetVal = False
        End If

        Return lboolRetVal
    End Function

    ''' <summary>
    ''' Reads five words 4 bytes apart, &amp;H1D01FFE0 through &amp;H1D01FFF0, and stops at the
    ''' first failed read, so at most one error 11 is raised. iFirmwareInfo is initialized only
    ''' when all five reads succeed; otherwise it keeps whatever it held before. This must run
    ''' after GetBootLoaderVersion, because the type remap below reads ibBootLoaderVersionMajor
    ''' and ibBootLoaderVersionMinor.
    ''' </summary>
    Public Function GetDeviceFirmwareInfo(ByRef aForm As frmMain) As Boolean
        Dim lboolRetVal As Boolean = True
        Dim lui32BuildNumber As UInt32
        Dim lui32TargetDevice As UInt32
        Dim lui32FirmwareBuildTimestamp As UInt32
        Dim lui32SoftwareType As UInt32
        Dim lui32FirmwareVersionInfo As UInt32

        If (lboolRetVal = True) Then
            lboolRetVal = GetInstructionAtAddress(aForm, GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_TARGET_DEVICE, lui32TargetDevice)
        End If

        If (lboolRetVal = True) Then
            lboolRetVal = GetInstructionAtAddress(aForm, GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_FIRMWARE_TYPE, lui32SoftwareType)
        End If

        If (lboolRetVal = True) Then
            lboolRetVal = GetInstructionAtAddress(aForm, GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_VERSION, lui32FirmwareVersionInfo)
        End If

        If (lboolRetVal = True) Then
            lboolRetVal = GetInstructionAtAddress(aForm, GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_TIMESTAMP, lui32FirmwareBuildTimestamp)
        End If

        If (lboolRetVal = True) Then
            lboolRetVal = GetInstructionAtAddress(aForm, GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_BUILD_NUMBER, lui32BuildNumber)
        End If

        If (lboolRetVal = True) Then
            'Look at the software type member.
            '  If this is the original version of v1.0, we need to change to
            '  value of 2 (RL_ONLY) to be the next consecutive value.
            '  This is consistent with the faulty code in the boot loader.
            If (ibBootLoaderVersionMajor = 1 And ibBootLoaderVersionMinor = 0) Then
                ' Only type 1 is remapped, and only when the boot loader reports exactly 1.0
                ' and the form flag is set; every other type and every other boot loader
                ' version passes through unchanged.
                If (lui32SoftwareType = 1 And aForm.qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted = True) Then
                    lui32SoftwareType = 2
                End If
            End If

            iFirmwareInfo.Initialize(lui32TargetDevice, lui32SoftwareType, lui32FirmwareVersionInfo, lui32FirmwareBuildTimestamp, lui32BuildNumber)

            RaiseEvent ApplicationInDeviceDiscovery("Firmware in Device:   " & iFirmwareInfo.ToStringWithTimestamp())
        End If

        Return lboolRetVal
    End Function


    ''' <summary>
    ''' Only the transport result is checked here; reply byte 0 is not, unlike the other
    ''' queries. Example: a raw value of &amp;H14D00053 gives silicon revision 1 and processor
    ''' ID &amp;H4D00053.
    ''' </summary>
    Public Function GetProcessorIdAndSiliconRevision(ByRef aForm As frmMain) As Boolean
        Dim lbyteBytesToSend(0) As Byte
        Dim lbyteBytesReadIn(7) As Byte

        lbyteBytesToSend(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__READ_PROCESSOR_ID

        '-----------------------------------
        'Write to USB.
        GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
        '-----------------------------------

        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__OK) Then
            iui32ProcessorID = qui32Assembled32BitValue(lbyteBytesReadIn(7), lbyteBytesReadIn(6), lbyteBytesReadIn(5), lbyteBytesReadIn(4))
            'The 4 MSbits of the processor ID contain the silicon revision,
            '  so extract that and shift it down to be the bottom 4 bits.
            iui32ProcessorSiliconRevision = (iui32ProcessorID >> 28)
            'Now mask off the release number from the ID.  This leaves the
            '  actual ID part intact (i.e. the part numbers).
            iui32ProcessorID = (iui32ProcessorID And &HFFFFFFFUI)
            Return True

        End If

        Return False
    End Function

    Protected Function GetDeviceType(ByRef aForm As frmMain) As Boolean
        Dim lbyteBytesToSend(0) As Byte
        Dim lbyteBytesReadIn(7) As Byte

        lbyteBytesToSend(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__READ_DEVICE_TYPE

        '-----------------------------------
        'Write to USB.
        GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
        '-----------------------------------

        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__OK And lbyteBytesReadIn(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK) Then
            ' CInt throws OverflowException for a reply above &H7FFFFFFF instead of returning
            ' False.
            iiAttachedDevice = CInt(qui32Assembled32BitValue(lbyteBytesReadIn(7), lbyteBytesReadIn(6), lbyteBytesReadIn(5), lbyteBytesReadIn(4)))
            Return True
        End If

        Return False
    End Function

    '   &H83 to get ProcessID and SiliconRevision
    '   &H85 to get type of connected device (1=applies.)
    Public Function GetBootLoaderVersion(ByRef aForm As frmMain) As Boolean
        ' On failure the version is reset to 0.0, so a stale major 1 cannot pick the reflash
        ' agent and a stale 1.0 cannot trigger the type remap in GetDeviceFirmwareInfo.
        Dim lboolRetVal As Boolean = False
        Dim lbyteBytesToSend(0) As Byte
        Dim lbyteBytesReadIn(7) As Byte
        Dim lbReadValue As Byte = 0

        '1.  Try boot loader V1.

        lbyteBytesToSend(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__READ_BOOT_LOADER_VERSION

        '-----------------------------------
        'Write to USB.
        GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
        '-----------------------------------

        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__OK And _
            lbyteBytesReadIn(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK) Then

            ibBootLoaderVersionMajor = lbyteBytesReadIn(4)
            ibBootLoaderVersionMinor = lbyteBytesReadIn(5)
            lboolRetVal = True
        Else
            ibBootLoaderVersionMajor = 0
            ibBootLoaderVersionMinor = 0
            lboolRetVal = False
        End If

        'Return success status.
        Return lboolRetVal
    End Function


    ''' <summary>
    ''' Returns False only when the transport fails. A reply whose status byte is not 1 still
    ''' returns True, with the accepted type set to 0.
    ''' </summary>
    Public Function GetBootLoaderAcceptsFirmwareType(ByRef aForm As frmMain) As Boolean
        Dim lboolRetVal As Boolean = False
        Dim lbyteBytesToSend(0) As Byte
        Dim lbyteBytesReadIn(7) As Byte
        Dim lbReadValue As Byte = 0

        '1.  Try boot loader V1.

        lbyteBytesToSend(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__ACCEPTED_FIRMWARE_TYPE

        '-----------------------------------
        'Write to USB.
        GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
        '-----------------------------------

        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__OK) Then
            lboolRetVal = True
            If (lbyteBytesReadIn(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK) Then
                ibBootLoaderWillAcceptFirmwareType = lbyteBytesReadIn(4)
            Else
                ibBootLoaderWillAcceptFirmwareType = 0
            End If
        Else
            lboolRetVal = False
        End If

        'Return success status.
        Return lboolRetVal
    End Function

    ''' <summary>
    ''' iboolTalkingToBootLoader ends True only after a 1,0 reply. A 1,0 reply to the first
    ''' &amp;H41 means the boot loader is already running. Any other reply is taken as the
    ''' application, which gets &amp;H42 to hand over control; the device then drops off USB and
    ''' comes back. When the device does not come back in time, this returns with the flag False
    ''' and raises no error of its own.
    ''' </summary>
    Public Sub RequestToTalkToBootLoaderWithDelay(ByRef aForm As frmMain)
        Dim liWaitCounter As Integer
        Dim lbyteBytesToSend(0) As Byte
        Dim lbyteBytesReadIn(1) As Byte

        iboolTalkingToBootLoader = False

        '1.  Send query as to whether or not I'm connected to a boot loader.
        lbyteBytesToSend(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__AM_I_TALKING_TO_BOOT_LOADER

        '-----------------------------------
        'Write to USB.
        GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
        '-----------------------------------

        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT) Then
            'Unable to establish contact.
            RaiseEvent ShifterUsbError(19, "Unable to establish USB contact.")
        Else
            ' Bytes 0 and 1 are the only reply bytes examined. A transport failure was caught
            ' above, so anything other than 1,0 here leads to the hand-over path.
            If (lbyteBytesReadIn(0) = &H1 And lbyteBytesReadIn(1) = &H0) Then
                '2.  If I'm connected to a boot loader, tell it to keep waiting for a new update.
                RaiseEvent ShifterUsbInfo("> Telling Boot Loader to wait for firmware update.")

                lbyteBytesToSend(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__LET_ME_TALK_TO_BOOT_LOADER

                '-----------------------------------
                'Write to USB.
                GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
                '-----------------------------------

                If (iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT) Then
                    'Unable to establish contact.
                    RaiseEvent ShifterUsbError(20, "Unable to establish USB contact.")
                Else
                    If (lbyteBytesReadIn(0) = &H1 And lbyteBytesReadIn(1) = &H0) Then
                        'Acknowledged.  Prepared to talk to boot loader.
                        RaiseEvent ShifterUsbInfo("> Boot Loader acknowledged.")
                        iboolTalkingToBootLoader = True
                    Else
                        'Didn't like this response.
                        'This sort of thing happens if the configuration tool was opened while the device
                        '   was in the middle of updating itself.
                        RaiseEvent ShifterUsbInfo("> Unrecognized response from Boot Loader.")
                    End If
                End If
            Else
                '3.  Else, if I'm talking to an ELBELIA Quickshifter GP device, tell it to enter the
                '    boot loader.

                RaiseEvent ShifterUsbInfo("> Telling ELBELIA Quickshifter GP Application to give control to Boot Loader.")

                lbyteBytesToSend(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__LET_ME_TALK_TO_BOOT_LOADER

                '-----------------------------------
                'Write to USB.
                GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
                '-----------------------------------

                If (iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT) Then
                    'Unable to establish contact.
                    RaiseEvent ShifterUsbError(20, "Unable to establish USB contact.")
                Else
                    'Was successful in giving control to boot loader.

                    'Wait for no less than 2.05 seconds and no longer than 4.05 seconds to re-establish
                    '  contact with the device.
                    'Changing cursor to alert user to the wait.
                    aForm.Cursor = Cursors.WaitCursor


                    '========================================================
                    '1st, wait for the device to disconnect and start gathering.
                    '========================================================
                    For liWaitCounter = 1 To 100  'Don't wait longer than this many cycles.
                        ' DoEvents lets other form events, including queued clicks, run during
                        ' each wait, so form handlers can re-enter this object while the
                        ' switch is in progress. Sleep time alone here is up to 100 x 20 ms =
                        ' 2 s.
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(20)

                        'See if a device has connected.
                        If (aForm.iHidDevice.CanCommunicate = False) Then
                            'Disconnected.
                            Exit For
                        End If
                    Next


                    '========================================================
                    '2nd, wait for the device to re-connect.
                    '========================================================
                    For liWaitCounter = 1 To 100  'Don't wait longer than this many cycles.
                        ' Sleep time alone here is up to 100 x 40 ms = 4 s, and time spent in
                        ' DoEvents adds to both loops. Reaching the loop limit is not an
                        ' error; the CanCommunicate check before step 4 decides.
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(40)

                        'See if a device has connected.
                        If (aForm.iHidDevice.CanCommunicate = True) Then
                            'Connected.
                            Exit For
                        End If
                    Next


                    '========================================================
                    '3.  Now delay for a little longer just to make sure the device is finished booting.
                    '========================================================
                    If (aForm.iHidDevice.CanCommunicate = True) Then
                        ' 5 x 50 ms = 250 ms of extra settling, only when the device is back.
                        For liWaitCounter = 1 To 5
                            System.Windows.Forms.Application.DoEvents()
                            System.Threading.Thread.Sleep(50)
                        Next
                    End If

                    'Re-establish normal cursor.
                    aForm.Cursor = Cursors.Default


                    '========================================================
                    '4.  Now try to connect.
                    '========================================================

                    'Try to connect to the boot loader now.
                    'Give control to the USB handler.
                    If (aForm.iHidDevice.CanCommunicate = True) Then
                        ' Asks again with &H41; only a 1,0 reply now counts as the boot
                        ' loader.
                        lbyteBytesToSend(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__AM_I_TALKING_TO_BOOT_LOADER

                        '-----------------------------------
                        'Write to USB.
                        GenericWriteByteArrayToDevice(aForm, lbyteBytesToSend, lbyteBytesReadIn)
                        '-----------------------------------

                        If (iiLastUsbReadResult = LAST_USB_READ_RESULT__TIMEOUT) Then
                            'Unable to establish contact.
                            RaiseEvent ShifterUsbError(21, "Unable to establish USB contact after requesting to talk with boot loader.")
                        Else
                            'Got a response.

                            If (lbyteBytesReadIn(0) = &H1 And lbyteBytesReadIn(1) = &H0) Then
                                'Proceed with reading and writing data.
                                iboolTalkingToBootLoader = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reconnects from scratch on every call, so the agent and firmware info are read fresh
    ''' each time. Nothing is returned; the outcome of both the connect and the reflash reaches
    ''' the caller only through events.
    ''' </summary>
    Public Sub AttemptLoadingNewApplication(ByRef aForm As frmMain, ByVal aHexFile As GpShifterHexFile, ByVal aboolConfirm As Boolean)
        AttemptConnectToBootLoaderAndGatherInformation(aForm)
        If (iboolIsConnected = True) Then
            ' PauseForAMoment always runs before ReFlash.
            iReFlashAgent.PauseForAMoment()
            iReFlashAgent.ReFlash(aForm, Me, aHexFile, aboolConfirm)
        End If
    End Sub


    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread when no SynchronizingObject
    ''' is set, as here. This handler only sets the flag and stops the timer.
    ''' </summary>
    Protected Sub itmrTimeOutTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles itmrTimeOutTimer.Elapsed
        iboolTimeOutOccurred = True
        itmrTimeOutTimer.Enabled = False
    End Sub

#Region "ReFlashAgent Events"
    Protected Sub iReFlashAgent_ReFlashProgressBarUpdate(ByVal aui32BytesWritten As UInt32, ByVal aui32PercentComplete As UInt32) Handles iReFlashAgent.ReFlashProgressBarUpdate
        'Event that relays up the chain to the form here.
        RaiseEvent ProgressBarUpdate(aui32BytesWritten, aui32PercentComplete)
    End Sub

    ''' <summary>
    ''' The relays pass asDescription ByRef, so a form handler that reassigns it also changes
    ''' the agent's variable.
    ''' </summary>
    Protected Sub iReFlashAgent_ReFlashInfo(ByRef asDescription As String) Handles iReFlashAgent.ReFlashInfo
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbInfo(asDescription)
    End Sub

    Protected Sub iReFlashAgent_ReFlashError(ByVal aiCode As Integer, ByRef asDescription As String) Handles iReFlashAgent.ReFlashError
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbError(aiCode, asDescription)
    End Sub

    Protected Sub iReFlashAgent_ReFlashCurrentActionUpdate(ByRef asDescription As String) Handles iReFlashAgent.ReFlashCurrentActionUpdate
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbCurrentActionUpdate(asDescription)
    End Sub

    Protected Sub iReFlashAgent_ReFlashSucceeded() Handles iReFlashAgent.ReFlashSucceeded
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbReFlashSucceeded()
    End Sub

    Protected Sub iReFlashAgent_ReFlashFailed() Handles iReFlashAgent.ReFlashFailed
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbFailed()
    End Sub
#End Region

#Region "iFirmwareInfo Events"
    Protected Sub iFirmwareInfo_GpShifterFirmwareInfoInfo(ByRef asDescription As String) Handles iFirmwareInfo.FirmwareInfoInfo
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbInfo(asDescription)
    End Sub

    ''' <summary>
    ''' Firmware info errors all share code 99.
    ''' </summary>
    Protected Sub iFirmwareInfo_GpShifterFirmwareInfoError(ByRef asDescription As String) Handles iFirmwareInfo.FirmwareInfoError
        'Event that relays up the chain to the form here.
        RaiseEvent ShifterUsbError(99, asDescription)
    End Sub
#End Region

End Class
