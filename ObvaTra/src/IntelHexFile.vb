Option Strict On

''' <summary>
''' Reads an Intel HEX file into a canvas of device program memory words. Subclasses say how device
''' addresses map onto the canvas and which addresses the device has.
''' </summary>
Public MustInherit Class IntelHexFile
  Inherits BitAndByteManipulator

  ''' <summary>
  ''' Handlers get the text ByRef. A change made by a HexFileInfo handler is what
  ''' HexFileVersionDiscovery then receives, because both events are raised with the same variable.
  ''' </summary>
  Public Delegate Sub HexFileMessageEventHandler(ByRef asDescription As String)
  Public Event HexFileInfo As HexFileMessageEventHandler
  Public Event HexFileError As HexFileMessageEventHandler
  Public Event HexFileVersionDiscovery As HexFileMessageEventHandler

  ''' <summary>
  ''' Holds one UInt32 per device word. Initialize must allocate it, because Load fills it right
  ''' after calling Initialize.
  ''' </summary>
  Public iui32aDeviceProgramMemoryCanvas() As UInt32
  ''' <summary>
  ''' Load sets this only after every record has passed and an end of file record was found. Every
  ''' rejection leaves it False.
  ''' </summary>
  Public iboolLoadedAndValid As Boolean
  ''' <summary>
  ''' One past the highest mapped byte address of the loaded file.
  ''' </summary>
  Public iui32AfterLastAddrEncounteredInHexFile As UInt32

  ''' <summary>
  ''' The number of byte addresses that one canvas word covers. Load uses it to find the word that a
  ''' byte falls into.
  ''' </summary>
  Protected MustOverride Function qui32DeviceProgramCounterAddressIncrement() As UInteger
  Protected MustOverride Function qui32LengthOfProgramFlashSupported() As UInteger
  Protected MustOverride Sub Initialize()
  Protected MustOverride Function CanvasArrayIndexFromDeviceAddress(ByVal aui32PhysicalDeviceAddr As UInteger) As UInteger
  Protected MustOverride Function DeviceAddressFromCanvasArrayIndex(ByVal aui32CanvasArrayIndex As UInteger) As UInteger
  Protected MustOverride Function AddressIsValidForDevice(ByVal aui32PhysAddr As UInteger) As Boolean
  Protected MustOverride Function AddressShouldBeMapped(ByVal aui32PhysAddr As UInteger) As Boolean
  Public MustOverride Function PageOfPgmMemoryBytesAtDeviceAddress(ByVal aui32BaseAddr As UInteger) As Byte()
  Public MustOverride Function InstructionAtDevicePhysAddress(ByVal aui32PhysAddr As UInteger) As UInteger
  Protected MustOverride Function qui32MinimumBelievableLinesInHexFile() As UInt32
  Protected MustOverride Sub PostLoadOperations()

  Protected Sub InvokeEventHexFileError(ByVal asDescription As String)
    RaiseEvent HexFileError(asDescription)
  End Sub
  Protected Sub InvokeEventHexFileInfo(ByVal asDescription As String)
    RaiseEvent HexFileInfo(asDescription)
  End Sub
  ''' <summary>
  ''' The firmware info found in the file is logged and reported for display.
  ''' </summary>
  Protected Sub InvokeEventHexFileFirmwareInfoDiscovery(ByVal asDescription As String)
    RaiseEvent HexFileInfo(asDescription)
    RaiseEvent HexFileVersionDiscovery(asDescription)
  End Sub

  ''' <summary>
  ''' Records 00 (data), 01 (end of file), 02 (extended segment address), 04 (extended linear
  ''' address) and 05 (start linear address, not needed) are read. The canvas starts erased (all ones).
  ''' </summary>
  Public Sub Load(ByVal asFilePath As String)
    Dim lsaLines() As String
    Dim lui32BaseAddress As UInt32 = 0
    Dim lboolEndOfFileFound As Boolean = False

    iboolLoadedAndValid = False
    iui32AfterLastAddrEncounteredInHexFile = 0
    Initialize()
    ' Bytes that no record writes keep the erased value of all ones.
    For i As Integer = 0 To iui32aDeviceProgramMemoryCanvas.Length - 1
      iui32aDeviceProgramMemoryCanvas(i) = &HFFFFFFFFUI
    Next

    Try
      lsaLines = System.IO.File.ReadAllLines(asFilePath)
    Catch ex As Exception
      ' A file that cannot be read raises an error event, and the load ends with
      ' iboolLoadedAndValid still False.
      InvokeEventHexFileError("Error:  Unable to read HEX file.  " & ex.Message)
      Return
    End Try

    ' The minimum line count is counted before blank lines are skipped.
    If lsaLines.Length < qui32MinimumBelievableLinesInHexFile() Then
      InvokeEventHexFileError("Error:  HEX file has only " & lsaLines.Length & " lines; too short to be believable.  Load rejected.")
      Return
    End If

    For liLine As Integer = 0 To lsaLines.Length - 1
      Dim lsLine As String = lsaLines(liLine).Trim()
      If lsLine.Length = 0 Then Continue For
      ' A line that fails the checks in qbaRecordBytes rejects the whole file, and the canvas
      ' keeps whatever was written so far.
      Dim lbaRecord() As Byte = qbaRecordBytes(lsLine)
      If lbaRecord Is Nothing Then
        InvokeEventHexFileError("Error:  HEX file line " & (liLine + 1) & " is not a valid record or has a bad checksum.  Load rejected.")
        Return
      End If

      ' Record bytes 1 and 2 hold the load offset, which is added to the current base address.
      Dim lui32Offset As UInt32 = qui16Assembled16BitValue(lbaRecord(1), lbaRecord(2))
      Select Case lbaRecord(3)
        Case &H0
          For liByte As Integer = 0 To lbaRecord(0) - 1
            Dim lui32Addr As UInt32 = lui32BaseAddress + lui32Offset + CUInt(liByte)
            ' An address the device does not have ends the load without an error event, so
            ' iboolLoadedAndValid stays False.
            If Not AddressIsValidForDevice(lui32Addr) Then Return
            If AddressShouldBeMapped(lui32Addr) Then
              ' With an increment of 4, byte address &H1006 gives word address &H1004 and a shift
              ' of (&H1006 - &H1004) * 8 = 16. The byte therefore lands in bits 16 to 23 of that
              ' word.
              Dim lui32WordAddr As UInt32 = lui32Addr - (lui32Addr Mod qui32DeviceProgramCounterAddressIncrement())
              Dim liIndex As Integer = CInt(CanvasArrayIndexFromDeviceAddress(lui32WordAddr))
              Dim liShift As Integer = CInt(lui32Addr - lui32WordAddr) * 8
              ' The byte lane is cleared before the new byte is ORed in, so a later record for the
              ' same address overwrites the earlier one.
              iui32aDeviceProgramMemoryCanvas(liIndex) = (iui32aDeviceProgramMemoryCanvas(liIndex) And Not (&HFFUI << liShift)) Or (CUInt(lbaRecord(4 + liByte)) << liShift)
              If lui32Addr + 1UI > iui32AfterLastAddrEncounteredInHexFile Then iui32AfterLastAddrEncounteredInHexFile = lui32Addr + 1UI
            End If
          Next
        Case &H1
          ' Lines after the end of file record are never read.
          lboolEndOfFileFound = True
          Exit For
        Case &H2
          ' A segment value of &H1000 gives a base of &H10000.
          lui32BaseAddress = CUInt(qui16Assembled16BitValue(lbaRecord(4), lbaRecord(5))) << 4
        Case &H4
          ' A value of &H0001 gives a base of &H10000. The base stays in force for every following
          ' data record until the next 02 or 04 record.
          lui32BaseAddress = CUInt(qui16Assembled16BitValue(lbaRecord(4), lbaRecord(5))) << 16
        ' The start address is accepted and ignored.
        Case &H5
        Case Else
          InvokeEventHexFileError("Error:  HEX file line " & (liLine + 1) & " has unknown record type " & lbaRecord(3) & ".  Load rejected.")
          Return
      End Select
    Next

    If Not lboolEndOfFileFound Then
      InvokeEventHexFileError("Error:  HEX file has no end of file record.  Load rejected.")
      Return
    End If

    iboolLoadedAndValid = True
    ' Runs only for a load that was accepted.
    PostLoadOperations()
  End Sub

  ''' <summary>
  ''' The bytes of one ":"-record, or Nothing when the line is malformed, its length does not match
  ''' its byte count, or its checksum is wrong.
  ''' </summary>
  Protected Function qbaRecordBytes(ByVal asLine As String) As Byte()
    ' A valid record is ":" followed by whole byte pairs, so its length is odd. The shortest
    ' record, with five bytes (count, two address bytes, type and checksum), is 11 characters.
    If Not asLine.StartsWith(":") OrElse asLine.Length < 11 OrElse (asLine.Length Mod 2) = 0 Then Return Nothing
    ' ":00000001FF" has length 11, which gives (11 - 1) \ 2 = 5 bytes.
    Dim lbaBytes((asLine.Length - 1) \ 2 - 1) As Byte
    Dim lui32Sum As UInt32 = 0
    For i As Integer = 0 To lbaBytes.Length - 1
      If Not Byte.TryParse(asLine.Substring(1 + i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, lbaBytes(i)) Then Return Nothing
      lui32Sum += lbaBytes(i)
    Next
    ' Five bytes plus the data count must make up the record. The low byte of the sum of all bytes
    ' must also be zero: 0 + 0 + 0 + 1 + &HFF = &H100.
    If lbaBytes.Length <> lbaBytes(0) + 5 OrElse (lui32Sum And &HFFUI) <> 0 Then Return Nothing
    Return lbaBytes
  End Function
End Class
