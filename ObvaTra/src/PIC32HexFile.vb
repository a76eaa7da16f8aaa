Option Strict On

Public MustInherit Class PIC32HexFile
  Inherits IntelHexFile

  '-----------------------------------------------------------------------------------------------'
  '  This class provides details on the 32 bit device hardware address space and how a          '
  '  firmware image is mapped.                                                                    '
  '-----------------------------------------------------------------------------------------------'

#Region " Chip-type-specific PIC32_1XX_2XX/ PIC32_1XX_75XX / PIC32_31X_MX Parameters "

  ''' <summary>
  ''' Each chip family supplies these values. The "After" addresses are exclusive ends.
  ''' </summary>
  Public MustOverride Function qui32Pic32PhysicalAddress_AfterProgramFlash() As UInteger
  Public MustOverride Function qui32Pic32PhysicalAddress_AfterBootFlash() As UInteger
  Public MustOverride Function qui32Pic32ProgramMemoryPageSizeInBytes() As UInteger
  Public MustOverride Function qui32Pic32PhysicalAddress_ApplicationBase() As UInteger
  Public MustOverride Function qui32Pic32PhysicalAddress_AfterApplication() As UInteger
  Public MustOverride Function qui32Pic32_TotalApplicationByteCount() As UInteger

#End Region

#Region " Universal PIC32 Parameters "

  ''' <summary>
  ''' Each canvas element holds one 32-bit instruction, so device addresses step by 4 bytes.
  ''' </summary>
  Protected Overrides Function qui32DeviceProgramCounterAddressIncrement() As UInteger

    Return 4
  End Function

  Function qui32Pic32PhysicalAddress_StartOfProgramFlash() As UInteger

    'PIC32_1XX_2XX:  The base address of every PIC32 MCU program flash space is 0x1D000000
    'PIC32_31X_MX:  The base address of every PIC32 MCU program flash space is 0x1D000000
    'PIC32_1XX_75XX:  The base address of every PIC32 MCU program flash space is 0x1D000000
    Return 486539264
  End Function

  Function qui32Pic32PhysicalAddress_StartOfBootFlash() As UInteger

    Return 532676608
  End Function

  Protected Overrides Function qui32LengthOfProgramFlashSupported() As UInteger

    Return qui32Pic32PhysicalAddress_AfterProgramFlash() - qui32Pic32PhysicalAddress_StartOfProgramFlash()
  End Function

  Function qui32Pic32ProgramMemoryRowSizeInBytes() As UInteger

    ' A row is an eighth of a page; for example, 1024 bytes gives 128.
    Return CUInt(Me.qui32Pic32ProgramMemoryPageSizeInBytes() / 8)
  End Function

#End Region

#Region " PIC32 Specific Methods Inherited from IntelHexFile "

  Protected Overrides Sub Initialize()

    ' ReDim takes the upper bound, so the canvas holds length/4 words. For example, 131072 bytes
    ' gives a bound of 32767 and 32768 elements.
    ReDim iui32aDeviceProgramMemoryCanvas( _
                  CInt(Me.qui32LengthOfProgramFlashSupported() / Me.qui32DeviceProgramCounterAddressIncrement() - 1))
  End Sub

  ''' <summary>
  ''' Callers pass addresses from StartOfProgramFlash up, word-aligned. A lower address makes the
  ''' UInteger subtraction overflow and throw. "/" is floating division, so an unaligned address is
  ''' rounded, not truncated. For example, 0x1D000008 gives index 2.
  ''' </summary>
  Protected Overrides Function CanvasArrayIndexFromDeviceAddress(ByVal aui32PhysicalDeviceAddr As UInteger) As UInteger

    Dim lui32CanvasArrayIndex As UInteger

    ' Map address to an array address that the firmware data will be stored in
    lui32CanvasArrayIndex = CUInt((aui32PhysicalDeviceAddr - qui32Pic32PhysicalAddress_StartOfProgramFlash()) / Me.qui32DeviceProgramCounterAddressIncrement())

    Return lui32CanvasArrayIndex
  End Function

  Protected Overrides Function DeviceAddressFromCanvasArrayIndex(ByVal aui32CanvasArrayIndex As UInteger) As UInteger

    Dim lui32DeviceAddr As UInteger

    lui32DeviceAddr = aui32CanvasArrayIndex * Me.qui32DeviceProgramCounterAddressIncrement() + qui32Pic32PhysicalAddress_StartOfProgramFlash()

    Return lui32DeviceAddr
  End Function

  Protected Overrides Function AddressIsValidForDevice(ByVal aui32PhysAddr As UInteger) As Boolean

    Dim lbAddressValid As Boolean = True

    ' Boot flash addresses pass this check, but AddressShouldBeMapped rejects them, so they never
    ' reach the canvas. End addresses are exclusive.
    If ((qui32Pic32PhysicalAddress_StartOfProgramFlash() <= aui32PhysAddr And aui32PhysAddr < qui32Pic32PhysicalAddress_AfterProgramFlash()) Or _
        (qui32Pic32PhysicalAddress_StartOfBootFlash() <= aui32PhysAddr And aui32PhysAddr < qui32Pic32PhysicalAddress_AfterBootFlash())) Then 'Address corresponds to Program Flash or Boot Flash memory

    Else
      ' This raises the error event and also returns False; callers get both signals.
      InvokeEventHexFileError(("Error:  Address beyond range of valid program memory.  HEX file corrupted or intended for another device."))
      lbAddressValid = False
    End If

    Return lbAddressValid
  End Function

  Protected Overrides Function AddressShouldBeMapped(ByVal aui32PhysAddr As UInteger) As Boolean

    Dim lbAddressValid As Boolean = True

    ' This maps only from ApplicationBase to the end of program flash; lower program flash is
    ' skipped.
    If (qui32Pic32PhysicalAddress_ApplicationBase() <= aui32PhysAddr And aui32PhysAddr < qui32Pic32PhysicalAddress_AfterProgramFlash()) Then ' Address corresponds to Program Flash memory

    Else
      lbAddressValid = False
    End If

    Return lbAddressValid
  End Function

#End Region

  ''' <summary>
  ''' aui32BaseAddr plus the last word offset must stay inside program flash, or the canvas index
  ''' goes out of range. A 1024-byte page reads 256 words, with offsets 0 to 1020.
  ''' </summary>
  Public Overrides Function PageOfPgmMemoryBytesAtDeviceAddress(ByVal aui32BaseAddr As UInteger) As Byte()

    Dim lui32DstByteAryIdx As UInt32
    Dim ui32CanvasAryIdx As UInt32
    Dim ui32Instruction As UInt32
    Dim ui32DeviceAddr As UInt32
    Dim MyByteArray() As Byte
    Dim ui32StartOfLastWordInPage As UInteger

    ReDim MyByteArray(CInt(Me.qui32Pic32ProgramMemoryPageSizeInBytes()) - 1)

    lui32DstByteAryIdx = 0

    ui32StartOfLastWordInPage = Me.qui32Pic32ProgramMemoryPageSizeInBytes() - Me.qui32DeviceProgramCounterAddressIncrement()

    For ui32DeviceAddr = 0 To ui32StartOfLastWordInPage Step Me.qui32DeviceProgramCounterAddressIncrement()

      ' Map address to an array address that the firmware data will be stored in
      ui32CanvasAryIdx = Me.CanvasArrayIndexFromDeviceAddress(aui32BaseAddr + ui32DeviceAddr)

      ui32Instruction = Me.iui32aDeviceProgramMemoryCanvas(CInt(ui32CanvasAryIdx))

      ' Extract Bytes from Instruction (32 bit word)
      MyByteArray(CInt(lui32DstByteAryIdx)) = Me.qbExtractedByte(ui32Instruction, 0)
      MyByteArray(CInt(lui32DstByteAryIdx + 1)) = Me.qbExtractedByte(ui32Instruction, 1)
      MyByteArray(CInt(lui32DstByteAryIdx + 2)) = Me.qbExtractedByte(ui32Instruction, 2)
      MyByteArray(CInt(lui32DstByteAryIdx + 3)) = Me.qbExtractedByte(ui32Instruction, 3)

      lui32DstByteAryIdx += 4UI

    Next

    Return MyByteArray
  End Function

  Public Overrides Function InstructionAtDevicePhysAddress(ByVal aui32PhysAddr As UInteger) As UInteger

    'Map address to an array address that the firmware data will be stored in
    Dim lui32CanvasArrayIndex As UInteger = Me.CanvasArrayIndexFromDeviceAddress(aui32PhysAddr)
    Return Me.iui32aDeviceProgramMemoryCanvas(CInt(lui32CanvasArrayIndex))

  End Function

  Public Sub SetInstructionAtDeviceAddress(ByVal aui32PhysAddr As UInteger, ByVal aui32Instruction As UInteger)

    'Map address to an array address that the firmware data will be stored in
    Dim lui32CanvasArrayIndex As UInteger = Me.CanvasArrayIndexFromDeviceAddress(aui32PhysAddr)
    Me.iui32aDeviceProgramMemoryCanvas(CInt(lui32CanvasArrayIndex)) = aui32Instruction

  End Sub

End Class
