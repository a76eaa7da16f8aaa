Imports GpFirmwareInfo.FirmwareInfo

''' <summary>
''' Reflash agent for boot loader 1. Each 1024-byte page is framed with its 4-byte address and a
''' CRC-32, then sent as 18 USB reports carrying up to 60 data bytes each from report byte 4. Every
''' page is then read back in 18 reports and compared with the hex file.
''' </summary>
Public Class GpShifterReFlashAgent_For_BootLoader1
    Inherits GpShifterReFlashAgent

    ''' <summary>
    ''' Lookup table for the byte-at-a-time CRC-32. Entries 0 to 255, indexed by one byte value, are
    ''' filled by GenerateCrc32LookupTable.
    ''' </summary>
    Protected iui32aCRC32Table(256) As UInt32
    Protected iboolCrc32LookupTableGenerated As Boolean = False
    ''' <summary>
    ''' 18 windows cover one framed page. On write they carry 17 × 60 + 12 = 1032 bytes (address,
    ''' page, CRC); on read-back they carry 17 × 60 + 8 = 1028 bytes (page, CRC).
    ''' </summary>
    Protected GP_BL__PAGE_BUFFER_60_BYTE_WINDOW_COUNT As Integer = 18
    Protected GP_BL__PAGE_BUFFER_LAST_WINDOW_INDEX As Integer = GP_BL__PAGE_BUFFER_60_BYTE_WINDOW_COUNT - 1


    Public Overrides Sub TestEvents()
        Me.InvokeEventReFlashInfo("ReFlashAgent3 hello world!")
    End Sub

    ''' <summary>
    ''' Builds the table for the reflected (least significant bit first) CRC-32.
    ''' GetCRC32FromByteArray reads iui32aCRC32Table without checking
    ''' iboolCrc32LookupTableGenerated, so this must run before the first CRC is taken.
    ''' </summary>
    Public Sub GenerateCrc32LookupTable()
        'DESCRIPTION
        'A CRC (cyclic redundancy check) is a lightweight validation system that
        'is normally employed to validate the integrity of data being received over
        'an unreliable communication channel.
        '
        'The likelihood of a random, simple
        'garbled packet error slipping through the crc32 filter is 1/(2^32)
        'or approximately 1 in 4 billion, which is extremely unlikely.
        '
        'When sending a packet of data, the sender calculates the crc32 value of the
        'data to be sent, and appends it to the packet.  When the packet
        'is received, the recipient calculates the crc32 value of the data received,
        'and compares that value to the crc32 value appended to the packet.  The
        'primary difference between can crc hash systems is the mathematical
        'expression of the polynomial used to calculate the crc value.
        '
        'crc32 specification:
        'least significant bit (lsb) first
        'hash width: 32 bits
        'polynomial in standard form (ignoring the add-one-bit): 0x04c11db7


        'WHEN TO GENERATE crc32 LOOKUP TABLES
        '1 - If the target device has a slow processing unit (e.g. it has to do
        'relatively slow multiplication or modular division) and resources suffice
        'to allow you to fit the code contained in this funciton and the lookup
        'table, you will be wise to use
        'a lookup table (built using this function) instead of multiplication
        'or modular division to compute the crc32 value of each incoming byte.
        'Use of a lookup table will drastically reduce the time the microcontroller's
        'processor will have to spend calculating the crc value.
        '2 - If the target device has a slow processing unit (such as above) and
        'resources simply will not allow you to fit the code necesssary for
        'generating a lookup table, then, at build time, pre-generate a lookup
        'table using this method and store the lookup table in a const array, but
        'do NOT include this function in your code.  Make sure you get the crc32
        'specification above right or otherwise fail to catch subtle hash errors
        'incurred by packets during transmission.  Cases may arise where, as the
        'data packets cross the boundary between the SPI hardware and the interrupt
        'service routine, many more data errors slip through your crc32 filter
        'than if you hashed the data against the 0x04c11db7 polynomial according
        'to the rules stated above.


        Dim lui32Remainder As UInt32
        ' &HEDB88320 is 0x04C11DB7 with its 32 bits reversed, which is why the remainder shifts
        ' right. Example: index 128 shifts out seven zero bits and then one set bit, giving
        ' table(128) = &HEDB88320.
        Dim lui32Polynomial As UInt32 = &HEDB88320UI
        Dim lbyIndex As Integer


        'Calculate the remainders for each byte-number, incoming serially, eight
        'bits at a time, and store each remainder in the Nth index of the lookup
        'table array, where N = the integer value of the byte.
        For lbyIndex = 0 To 255
            lui32Remainder = lbyIndex
            For lbyNumberOfBitsToCheck As Integer = 8 To 1 Step -1
                ' Tests bit 0; the And result converts to True when nonzero.
                If lui32Remainder And 1 Then
                    lui32Remainder = lui32Remainder >> 1
                    lui32Remainder = lui32Remainder Xor lui32Polynomial
                Else
                    lui32Remainder = lui32Remainder >> 1
                End If
            Next lbyNumberOfBitsToCheck

            'With this method, we shift the calculated remainder in the ui32Remainder
            'variable one "space" to the right... this is the "ui32Remainder >> 1"
            'statement.

            'Truth table of bitwise "And" (numeric binary "and"):
            '0 And 0 = 0
            '1 And 0 = 0
            '0 And 1 = 0
            '1 And 1 = 1

            iui32aCRC32Table(lbyIndex) = lui32Remainder
        Next lbyIndex

        Me.iboolCrc32LookupTableGenerated = True

    End Sub

    ''' <summary>
    ''' CRC-32 with an all-ones start value, a reflected table and a final inversion, as used by
    ''' zip. The check value for the ASCII bytes "123456789" is &amp;HCBF43926. It covers auiLength
    ''' bytes from auiStartIndex, and auiStartIndex + auiLength must not exceed the array length.
    ''' auiLength must be at least 1: with start 0 and length 0, the end index 0 - 1 overflows
    ''' UInt32 and throws OverflowException.
    ''' </summary>
    Public Function GetCRC32FromByteArray(ByRef aByteArray As Byte(), ByVal auiStartIndex As UInt32, ByVal auiLength As UInt32) As UInt32

        'modified 6-22-2013
        'CRC32 Constants
        Dim lui32Remainder As UInt32
        Dim lui32LastIndex As UInt32
        Dim lui32TableIndex As UInt32
        Dim llngIndex As Integer

        'Initialize our remainder.  It will hold both the mantissa
        'and the remainder
        lui32Remainder = &HFFFFFFFFUI
        ' Inclusive end index: start 0 with length 1028 gives 1027.
        lui32LastIndex = auiStartIndex + auiLength - 1

        'Use a for loop that ranges from the first index to
        'be included in the crc hash to the last index we need
        'to check.
        For llngIndex = auiStartIndex To lui32LastIndex

            ' The low byte of the remainder combined with the incoming byte selects the table
            ' entry.
            lui32TableIndex = (lui32Remainder And &HFFUI) Xor aByteArray(llngIndex)

            ' Same as a logical right shift by 8: &H12345678 becomes &H00123456.
            lui32Remainder = ((lui32Remainder And &HFFFFFF00UI) \ &H100) And &HFFFFFF
            lui32Remainder = lui32Remainder Xor iui32aCRC32Table(lui32TableIndex)

        Next llngIndex

        'Do final finishing rounds...
        lui32Remainder = Not lui32Remainder

        GetCRC32FromByteArray = lui32Remainder

    End Function

    Public Function GetCRC32FromByteArray(ByRef aByteArray As Byte()) As UInt32
        'If this function is used, then process the entire
        'ui8aByteArray array.
        GetCRC32FromByteArray = GetCRC32FromByteArray(aByteArray, 0, UBound(aByteArray) + 1)
    End Function

    ''' <summary>
    ''' Sends the single-byte command &amp;H86 after a good read-back. Returns True only when the
    ''' first reply byte is 1; any other reply raises error 10.
    ''' </summary>
    Protected Function NotifyDeviceProgramHasBeenVerified(ByRef aForm As frmMain, ByVal aShifterUsb As GpShifterUSB) As Boolean

        Dim llngUsbIoResult As Integer
        Dim lby1aWriteArray(0) As Byte
        Dim lui8aReadArray(3) As Byte

        NotifyDeviceProgramHasBeenVerified = False

        lby1aWriteArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__RECORD_PROGRAM_HAS_BEEN_VALIDATED

        'Send the command to the device
        aShifterUsb.GenericWriteByteArrayToDevice(aForm, lby1aWriteArray, lui8aReadArray)

        If llngUsbIoResult = 0 Then

            If lui8aReadArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK Then

                'Success
                NotifyDeviceProgramHasBeenVerified = True

            Else
                Me.InvokeEventReFlashError(10, "Device reports error recording that program has been verified.")
            End If

        End If

    End Function

    ''' <summary>
    ''' Reads one page and the 4 bytes stored after it in 18 request/reply windows. abaPageBuffer
    ''' must hold at least 1028 bytes. The CRC offsets below line up with the windows only when the
    ''' page size is 1024. Returns True only when the trailing CRC matches a CRC-32 of the page
    ''' bytes, with up to 5 attempts.
    ''' </summary>
    Public Overrides Function AttemptPageRead(ByRef aForm As frmMain, _
                               ByVal aShifterUsb As GpShifterUSB, _
                               ByVal auiDevicePhysAddr As UInt32, _
                               ByRef abaPageBuffer() As Byte, _
                               ByRef aHexFile As GpShifterHexFile) As Boolean

        Dim lbyaWriteArray(7) As Byte
        Dim lbyaReadArray(63) As Byte
        Dim lbyWindowIndex As Byte

        Dim llngUsbTryCounter As Integer
        Dim lboolRetryRead As Boolean
        Dim luiCrc32Value, luiCrc32WindowValue As UInt32

        'This function queries the specified address and reads 1024 bytes
        'back from the device...
        '
        'It is up to the calling procedure to ensure that the quantity
        'of bytes in the buffer correspond to the page size of the device,
        'otherwise you will cause problems!!!

        AttemptPageRead = False

        ' Five attempts in all. lboolRetryRead stays True while another attempt is wanted and is
        ' set False on a CRC match to end the loop.
        llngUsbTryCounter = 5
        lboolRetryRead = True

        '-----------------------------------------------------------
        'Begin loop for retrying USB functions...
        Do

            lbyaWriteArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__READ_PROGRAM_MEMORY_PAGE
            lbyWindowIndex = 0

            '----------------------------------------------------------------
            'Begin gigantic switch statement to combine the function codes
            'from multiple applicaiton layers...
            Do

                ' Byte 1 of every request is the window index. The device answers with that
                ' window's data at reply bytes 4 to 63.
                lbyaWriteArray(1) = lbyWindowIndex

                Select Case lbyWindowIndex

                    Case 0

                        ' The address goes in bytes 4 to 7 only while building window 0. Those
                        ' bytes are not cleared, so later requests carry it too.
                        lbyaWriteArray(4) = qbExtractedByte(auiDevicePhysAddr, 0)
                        lbyaWriteArray(5) = qbExtractedByte(auiDevicePhysAddr, 1)
                        lbyaWriteArray(6) = qbExtractedByte(auiDevicePhysAddr, 2)
                        lbyaWriteArray(7) = qbExtractedByte(auiDevicePhysAddr, 3)

                        aShifterUsb.GenericWriteByteArrayToDevice(aForm, lbyaWriteArray, lbyaReadArray)

                        ' Exit Do leaves only the window loop; the nonzero result is seen again
                        ' below and the page is retried.
                        If aShifterUsb.iiLastUsbReadResult <> GpShifterUSB.LAST_USB_READ_RESULT__OK Then Exit Do
                        Array.Copy(lbyaReadArray, 4, abaPageBuffer, 0, 60)

                    Case 1 To 16

                        aShifterUsb.GenericWriteByteArrayToDevice(aForm, lbyaWriteArray, lbyaReadArray)

                        If aShifterUsb.iiLastUsbReadResult <> GpShifterUSB.LAST_USB_READ_RESULT__OK Then Exit Do
                        ' Window N lands at N × 60, so window 16 fills bytes 960 to 1019.
                        Array.Copy(lbyaReadArray, 4, abaPageBuffer, lbyWindowIndex * 60, 60)

                    Case 17

                        aShifterUsb.GenericWriteByteArrayToDevice(aForm, lbyaWriteArray, lbyaReadArray)

                        If aShifterUsb.iiLastUsbReadResult <> GpShifterUSB.LAST_USB_READ_RESULT__OK Then Exit Do
                        ' Only 8 bytes of the last window are kept, bytes 1020 to 1027: the last 4
                        ' page bytes and the 4 CRC bytes for a 1024-byte page.
                        Array.Copy(lbyaReadArray, 4, abaPageBuffer, lbyWindowIndex * 60, 8)

                End Select

                lbyWindowIndex = lbyWindowIndex + 1

            Loop Until lbyWindowIndex > 17
            'End gigantic switch statement to combine the function codes from multiple
            'application layers...
            '----------------------------------------------------------------

            'After reading back 1024 bytes, we need to check to ensure that the
            'page buffer contained in lbyaReadArray (and transferred to
            'abaPageBuffer), has the CRC we calculated when we wrote the page to
            'the device.  If it doesn't, we retry this page.

            lboolRetryRead = True

            'A fully successful read terminates this loop
            '------------------------------------------------------------------------------
            If aShifterUsb.iiLastUsbReadResult = GpShifterUSB.LAST_USB_READ_RESULT__OK Then

                'Retrieve the CRC that we sent when writing this page...
                luiCrc32Value = abaPageBuffer(aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes + 3)
                ' With the line above, assembles the 4 bytes stored after the page least
                ' significant first: bytes 01 02 03 04 give &H04030201.
                luiCrc32Value = luiCrc32Value << 8
                luiCrc32Value = luiCrc32Value Or abaPageBuffer(aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes + 2)
                luiCrc32Value = luiCrc32Value << 8
                luiCrc32Value = luiCrc32Value Or abaPageBuffer(aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes + 1)
                luiCrc32Value = luiCrc32Value << 8
                luiCrc32Value = luiCrc32Value Or abaPageBuffer(aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes + 0)

                'retrieve the crc of what we read back...
                luiCrc32WindowValue = GetCRC32FromByteArray(abaPageBuffer, 0, aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes)

                If luiCrc32WindowValue = luiCrc32Value Then

                    'A match here constitutes passing the first part of the page read.
                    'Now... in the calling procedure, we still need to check to see
                    'if the bytes read in are the same as what we programmed.
                    AttemptPageRead = True

                    'E_X_I_T T_R_Y L_O_O_P F_O_R R_E_R_E_A_D
                    lboolRetryRead = False

                Else

                    ' This section number is the absolute address divided by the page size, not
                    ' counted from the application base as in the other section messages.
                    Me.InvokeEventReFlashInfo("Section " & _
                                            (auiDevicePhysAddr \ aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes).ToString & " " & _
                                            "contained a USB data error.  Retrying...")
                End If

            Else
                Me.InvokeEventReFlashInfo("Section " & _
                                        (auiDevicePhysAddr \ aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes).ToString & " " & _
                                        "USB read timeout.  Retrying...")
            End If

            'Decrementing this turns us expressly towards an aborted end...
            llngUsbTryCounter -= 1

        Loop While (llngUsbTryCounter > 0) And lboolRetryRead

    End Function

    ''' <summary>
    ''' Reads the page back and compares it byte for byte with the hex file's page at the same
    ''' address. Raises info on a match and error 8 on a mismatch.
    ''' </summary>
    Protected Function AttemptPageReadBackAndCompare(ByRef aForm As frmMain, ByRef aShifterUsb As GpShifterUSB, ByRef aHexFile As PIC32HexFile, ByVal auiDevicePhysicalAddr As UInt32) As Boolean

        Dim llngI As Integer
        Dim lbyaReadBack(3) As Byte
        Dim labyPageBytesLoadedFromHexRecord() As Byte
        ' The extra 4 bytes take the CRC that AttemptPageRead copies after the page.
        Dim labyPageBytesReadBackFromDevice(0 To aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes + 4 - 1) As Byte

        AttemptPageReadBackAndCompare = False

        'Let's get this started by loading the page contents into a temporary variable...
        labyPageBytesLoadedFromHexRecord = aHexFile.PageOfPgmMemoryBytesAtDeviceAddress(auiDevicePhysicalAddr)

        'Then let's get what is loaded in the device back...
        AttemptPageReadBackAndCompare = AttemptPageRead(aForm, aShifterUsb, auiDevicePhysicalAddr, labyPageBytesReadBackFromDevice, aHexFile)

        'Then compare the page that we located from our hex file with what we
        'read back from the flash memory...  Note that the readback is longer
        'than the hex file page.
        For llngI = 0 To aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes - 1

            If labyPageBytesReadBackFromDevice(llngI) <> labyPageBytesLoadedFromHexRecord(llngI) Then Exit For

        Next llngI

        ' Exit For leaves llngI at the first differing index, so it equals the page size only when
        ' every byte matched.
        If llngI = aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes Then

            AttemptPageReadBackAndCompare = True
            Me.InvokeEventReFlashInfo("Section " & ((auiDevicePhysicalAddr - aHexFile.qui32Pic32PhysicalAddress_ApplicationBase) \ aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes).ToString & " valid.")

        Else
            AttemptPageReadBackAndCompare = False
            Me.InvokeEventReFlashError(8, "Section " & ((auiDevicePhysicalAddr - aHexFile.qui32Pic32PhysicalAddress_ApplicationBase) \ aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes).ToString & " failed.  Aborting...")
        End If

    End Function

    ''' <summary>
    ''' Walks pages from the application base up to the end address of the hex file and stops at the
    ''' first page that fails to read back or compare. The end test is on the page start, so the
    ''' last page is read whole even if the hex data ends inside it.
    ''' </summary>
    Protected Function ProgramMemoryReadbackValidatesAgainstHexFile(ByRef aForm As frmMain, ByRef aShifterUsb As GpShifterUSB, ByRef aHexFile As GpShifterHexFile) As Boolean

        'PROCEDURE DESCRIPTION
        'This procedure is similar to AttemptLoadProgram in the following ways:
        '   1 - It's roughly the same amount of code
        '   2 - It attempts to do many of the same things...
        '
        'This procedure is different than AttemptLoadProgram in the following ways:
        '   1 - It calls functions to read and hash what it reads off the device
        '   2 - It calls functions to compare what it read back from the device
        '       with what it expects from the hex file...
        '   3 - It attempts to do these things instead of reflashing the device

        Dim lboolSuccess As Boolean
        Dim luiAddressToBeHashedAndRead As UInt32
        Dim lui32BytesReadBack As UInt32
        Dim lui32PercentComplete As UInt32

        lui32BytesReadBack = 0
        lui32PercentComplete = 0

        Me.InvokeEventReFlashProgressBarUpdate(0, 0)
        Me.InvokeEventReFlashCurrentActionUpdate("Validating firmware...")
        lboolSuccess = True
        luiAddressToBeHashedAndRead = aHexFile.qui32Pic32PhysicalAddress_ApplicationBase

        '-------------------------------------------------------------------
        'Begin HashVerify loop
        Do While lboolSuccess And (luiAddressToBeHashedAndRead < aHexFile.iui32AfterLastAddrEncounteredInHexFile)

            ' Percentage of bytes checked before this page. "/" gives a Double, which is rounded
            ' into UInt32: 3072 of 10240 bytes gives 30. qui32Pic32_TotalApplicationByteCount must
            ' be nonzero, otherwise the Double is infinite or NaN and the conversion throws.
            lui32PercentComplete = ((lui32BytesReadBack * 100) / aHexFile.qui32Pic32_TotalApplicationByteCount)

            Me.InvokeEventReFlashProgressBarUpdate(lui32BytesReadBack, lui32PercentComplete)

            ' DoEvents lets the form repaint and handle input between the blocking USB calls, so
            ' any queued UI handler can run here.
            System.Windows.Forms.Application.DoEvents()

            lboolSuccess = AttemptPageReadBackAndCompare(aForm, aShifterUsb, aHexFile, luiAddressToBeHashedAndRead)

            luiAddressToBeHashedAndRead = luiAddressToBeHashedAndRead + aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes

            lui32BytesReadBack = lui32BytesReadBack + aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes

            System.Windows.Forms.Application.DoEvents()

        Loop
        'End HashVerify Loop
        '-------------------------------------------------------------------

        If lboolSuccess Then Me.InvokeEventReFlashProgressBarUpdate(lui32BytesReadBack, 100)

        Return lboolSuccess

    End Function

    ''' <summary>
    ''' Logs the reason given by a device NACK. Returns True, meaning abort, only for reasons 4 and
    ''' 5. Every other reason leaves the caller free to resend, including values above 7, which log
    ''' nothing.
    ''' </summary>
    Protected Function qboolEvaluateNackReason(ByVal abNackReason As Byte, ByVal abBootLoaderCommand As Byte) As Boolean

        Dim lboolDecidedHopeIsLost As Boolean

        lboolDecidedHopeIsLost = False

        'NACK is the device signaling that it encountered an error processing the command
        'and data we sent to it.  One byte tells us why it didn't

        Select Case abNackReason
            Case 0 'NACK_UNIMPLEMENTED_OR_UNKNOWN_ERROR
                Me.InvokeEventReFlashInfo("DalteRex GP reported unknown error.")
            Case 1 'NACK_SEGMENT_IS_BAD
                Me.InvokeEventReFlashInfo("DalteRex GP reported invalid segment index.  Retrying...")
            Case 2 'NACK_PROGRAM_ADDR_IS_BAD
                Me.InvokeEventReFlashInfo("DalteRex GP reported address error.  Retrying...")
            Case 3 'NACK_ACTION_OUT_OF_SEQUENCE
                ' Reason 3 raises error 7 but still returns False, so the page is retried.
                Me.InvokeEventReFlashError(7, "DalteRex GP reported action out of sequence.  Retrying...")
            Case 4 'NACK_PROGRAM_OPERATION_READ_FAILED_AFTER_3_RETRIES
                lboolDecidedHopeIsLost = True
                Me.InvokeEventReFlashError(7, "DalteRex GP reported write failure.  Aborting...")
            Case 5 'NACK_PROGRAM_OPERATION_READ_VERIFY_MISMATCH_AFTER_3_RETRIES
                lboolDecidedHopeIsLost = True
                Me.InvokeEventReFlashError(7, "DalteRex GP reported write failure.  Aborting...")
            Case 6 'NACK_UNRECOGNIZED_COMMAND
                Me.InvokeEventReFlashInfo("DalteRex GP reported unrecognized command: [" & abBootLoaderCommand.ToString & "].  Retrying...")
            Case 7 'NACK_DATA_CRC_ERROR
                Me.InvokeEventReFlashInfo("USB data error.  Retrying...")
        End Select

        Return lboolDecidedHopeIsLost

    End Function

    ''' <summary>
    ''' Frames one 1024-byte page as address, page and CRC-32 (1032 bytes) and sends it in windows 0
    ''' to 17. Returns True only when the device ACKs the final window. Each retry resends the whole
    ''' page from window 0, with up to 5 attempts. Sending stops early on a fatal NACK, a USB
    ''' failure, or when the HID device can no longer communicate.
    ''' </summary>
    Protected Function AttemptSendingPageToAddress(ByRef aForm As frmMain, ByRef aShifterUsb As GpShifterUSB, ByRef aHexFile As PIC32HexFile, ByRef abaPageOfInstructionBytes() As Byte, ByVal auiDevicePhysAddr As UInt32) As Boolean
        Dim luiCrcValue As UInt32
        Dim lbyaScratchBuffer(1031) As Byte
        Dim lbyaWriteArray(63) As Byte
        Dim lbyaReadArray(1) As Byte

        'This procedure and it's distant relative (AttemptLoadProgram below) probably
        'need some explanation...

        'This procedure is called by AttemptLoadProgram and should (barring surprises)
        'be the last, fully integrated boot loader interaction in this project.  This
        'procedure is a cousin of the distantly related SendCommandAndConfirm from the
        'older reflash tool.  Basically, this procedure sends a 1024 byte packet to the
        'PIC32 starting at the specified address.  We encapsulate the 1024 bytes with
        '4 bytes containing the address of the first byte, and then a 4 byte crc value
        'at the end.  I..e the packet size is exactly: 1024 + 4 + 4 = 1032 bytes.

        '1024 bytes = page size
        '4 bytes = PreferredAddress field
        '4 bytes = crc32 value of (PreferredAddress field 1024 bytes).  This crc value is calculated in this very function!

        '------------------------------------------------------
        'Encapsulate the 1024 byte program page with an address
        'field and crc32 field, then send it on it's way.
        'Calculate crc value of everything, starting at index
        'zero of the packet to be sent (we pad in the address
        'field just to be able to calculate the crc value before
        'we see hide the value by sending the packet to the
        'device.

        'Fill in the address that we fill in our write array when we send the address command to
        'the firmware.
        lbyaScratchBuffer(0) = Me.qbExtractedByte(auiDevicePhysAddr, 0)
        lbyaScratchBuffer(1) = Me.qbExtractedByte(auiDevicePhysAddr, 1)
        lbyaScratchBuffer(2) = Me.qbExtractedByte(auiDevicePhysAddr, 2)
        lbyaScratchBuffer(3) = Me.qbExtractedByte(auiDevicePhysAddr, 3)

        ' abaPageOfInstructionBytes may be at most 1028 bytes or Array.Copy throws. Bytes past
        ' 1024 land where the CRC goes and are overwritten. A shorter page leaves zeros, which are
        ' sent and covered by the CRC.
        Array.Copy(abaPageOfInstructionBytes, 0, lbyaScratchBuffer, 4, abaPageOfInstructionBytes.Length)
        ' The CRC covers indices 0 to 1027, the address bytes as well as the page.
        luiCrcValue = Me.GetCRC32FromByteArray(lbyaScratchBuffer, 0, 1028)
        ' The CRC goes after the page in qbExtractedByte order 0 to 3, the same order as the
        ' address bytes.
        lbyaScratchBuffer(1028) = Me.qbExtractedByte(luiCrcValue, 0)
        lbyaScratchBuffer(1029) = Me.qbExtractedByte(luiCrcValue, 1)
        lbyaScratchBuffer(1030) = Me.qbExtractedByte(luiCrcValue, 2)
        lbyaScratchBuffer(1031) = Me.qbExtractedByte(luiCrcValue, 3)
        'mow on to sending the page to device...
        '------------------------------------------------------

        lbyaWriteArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__WRITE_PROGRAM_MEMORY

        Dim llngUsbTryCounter As Integer
        Dim lbyMessageWindowIndex As Byte
        Dim llngI As Integer
        Dim lboolDeviceReflashFailure As Boolean
        Dim lboolDeviceReflashAcknowledgesPageWritten As Boolean

        llngUsbTryCounter = 5
        lboolDeviceReflashFailure = False
        lboolDeviceReflashAcknowledgesPageWritten = False

        Do

            ' Decremented at the start of each attempt, so there are five passes at most.
            llngUsbTryCounter = llngUsbTryCounter - 1 'prepare ourselves for a futile end.

            lbyMessageWindowIndex = 0
            ' Sends windows 0 to 16 while each reply's byte 0 is 1 (ACK). Any other reply, a fatal
            ' NACK or a lost device ends this loop early, and a retry starts again from window 0.
            Do
                lbyaWriteArray(1) = lbyMessageWindowIndex

                '----------------------------------------------
                ' COPY THE DATA WINDOW INTO OUR SEND BUFFER
                Array.Copy(lbyaScratchBuffer, lbyMessageWindowIndex * 60, lbyaWriteArray, 4, 60)

                'SEND COMMAND AND CONFIRM
                lbyaReadArray(0) = &H0
                lbyaReadArray(1) = &H0
                '-------------------------------------------------------------------------------------------

                aShifterUsb.GenericWriteByteArrayToDevice(aForm, lbyaWriteArray, lbyaReadArray)

                ' Only result 1 counts as a USB failure; any other result is read as a reply. The
                ' reply bytes were zeroed before the send, so an ACK left from the previous window
                ' cannot be taken for this one.
                Select Case aShifterUsb.iiLastUsbReadResult

                    Case GpShifterUSB.LAST_USB_READ_RESULT__TIMEOUT

                        'Usb comms failed
                        lboolDeviceReflashFailure = True
                        Me.InvokeEventReFlashFailed()

                    Case Else

                        ' A reply byte 0 of 0 is a NACK with its reason in byte 1; a byte 0 of 1
                        ' is an ACK.
                        If lbyaReadArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__NACK Then
                            'Usb read succeed, comms succeed
                            'The 2nd read byte might contain the Nack Reason...
                            lboolDeviceReflashFailure = Me.qboolEvaluateNackReason(lbyaReadArray(1), lbyaWriteArray(0))
                        End If

                        ' The index advances after any readable reply, but the loop goes on only
                        ' after an ACK.
                        lbyMessageWindowIndex = lbyMessageWindowIndex + 1

                End Select

            Loop While (lbyMessageWindowIndex < 17) And _
                        (lbyaReadArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK) And _
                        Not lboolDeviceReflashFailure And _
                        aForm.iHidDevice.CanCommunicate

            'HexFile has given us page-multiple-sized chunks of stuff to write to memory.  4 ui32
            '(because there is 1 unneeded padding byte) times 256 = 1024 bytes/page
            'Break the 1024 bytes up into 60 byte chunks:
            '(60 = maximum allowed in, which ??? bytes are for CRC32 sent from us, uiaData[] array, so we send
            '15 16 uint32's at a time.  17th window is not a full 60 bytes.

            'We've exited the above loop because we got an ACK, indicating that 1024 bytes have been successfully
            'written, not read back.

            'If we're not engaged in a failure, we now send the final page window, sized at 12 bytes...
            If Not lboolDeviceReflashFailure And (lbyaReadArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK) Then

                ' The index is 17 here, so scratch bytes 1020 to 1031 (the last 4 page bytes and
                ' the CRC) go out as 12 data bytes.
                lbyaWriteArray(1) = lbyMessageWindowIndex

                '----------------------------------------------
                ' COPY THE DATA WINDOW INTO OUR SEND BUFFER
                Array.Copy(lbyaScratchBuffer, lbyMessageWindowIndex * 60, lbyaWriteArray, 4, 12)

                ' Clears report bytes 16 to 63 so the tail of window 16 is not sent again after
                ' the 12 data bytes.
                For llngI = 16 To 63
                    lbyaWriteArray(llngI) = 0
                Next llngI

                'SEND COMMAND AND CONFIRM
                lbyaReadArray(0) = &H0
                lbyaReadArray(1) = &H0
                '------------------------------------------------------------------------------------------------------

                aShifterUsb.GenericWriteByteArrayToDevice(aForm, lbyaWriteArray, lbyaReadArray)

                Select Case aShifterUsb.iiLastUsbReadResult

                    Case GpShifterUSB.LAST_USB_READ_RESULT__TIMEOUT

                        'Usb comms failed
                        lboolDeviceReflashFailure = True

                    Case Else

                        If lbyaReadArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__NACK Then
                            'Usb read succeeds, comms succeed
                            'The 2nd read byte might contain the Nack Reason...
                            lboolDeviceReflashFailure = Me.qboolEvaluateNackReason(lbyaReadArray(1), lbyaWriteArray(0))

                        ElseIf lbyaReadArray(0) = GpShifterVocabulary.BOOT_LOADER_USB_RESPONSE__ACK Then
                            'Success!
                            lboolDeviceReflashAcknowledgesPageWritten = True
                            ' Only the ACK to this final window marks the page as written.
                            Me.InvokeEventReFlashInfo("Section " & ((auiDevicePhysAddr - aHexFile.qui32Pic32PhysicalAddress_ApplicationBase) \ aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes).ToString & " written successfully.")
                        End If

                End Select

            End If

        Loop While (llngUsbTryCounter > 0) And Not lboolDeviceReflashAcknowledgesPageWritten And Not lboolDeviceReflashFailure And aForm.iHidDevice.CanCommunicate

        ' A fatal NACK, a USB failure or a lost device raises ReFlashFailed. Otherwise the five
        ' attempts ran out without an ACK, and error 7 is raised.
        If Not lboolDeviceReflashAcknowledgesPageWritten Then

            If lboolDeviceReflashFailure Or Not aForm.iHidDevice.CanCommunicate Then

                InvokeEventReFlashFailed()

            Else

                Me.InvokeEventReFlashError(7, "DalteRex GP re-try limit exceeded.  Aborting...")

            End If

        End If

        Return lboolDeviceReflashAcknowledgesPageWritten

    End Function

    ''' <summary>
    ''' Declared without As, so it returns Object holding the Boolean from
    ''' AttemptSendingPageToAddress.
    ''' </summary>
    Protected Function AttemptSendingPageOfInstructionsAtAddress(ByRef aForm As frmMain, _
                                                        ByRef aShifterUsb As GpShifterUSB, _
                                                        ByRef aHexFile As GpShifterHexFile, _
                                                        ByVal auiDevicePhysAddr As UInt32)

        Dim labyScratchBuffer() As Byte

        'Load the page buffer with page to be written
        labyScratchBuffer = aHexFile.PageOfPgmMemoryBytesAtDeviceAddress(auiDevicePhysAddr)

        AttemptSendingPageOfInstructionsAtAddress = Me.AttemptSendingPageToAddress( _
                                                        aForm, _
                                                        aShifterUsb, _
                                                        aHexFile, _
                                                        labyScratchBuffer, _
                                                        auiDevicePhysAddr)

    End Function

    ''' <summary>
    ''' Writes a page of &amp;HFF with a firmware info block at offsets 992 to 1011 (0x3E0 to 0x3F3)
    ''' to the hex file's firmware info page address. Declared without As, so it returns Object
    ''' holding the Boolean from AttemptSendingPageToAddress.
    ''' </summary>
    Protected Function WipeOutFirmwareInfoPage(ByRef aForm As frmMain, _
                                                ByRef aShifterUsb As GpShifterUSB, _
                                                ByRef aHexFile As GpShifterHexFile)

        ' The fixed offsets below need a page size of at least 1012 bytes, and
        ' AttemptSendingPageToAddress frames 1024 page bytes.
        Dim lbyaFirmareInfoPageBuffer(0 To aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes - 1) As Byte
        Dim llngI As Integer
        Dim luiFirmwareInfoPageAddress As UInt32

        '------------------------------------------------------------
        For llngI = 0 To aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes - 1
            ' Every byte outside offsets 992 to 1011 stays &HFF.
            lbyaFirmareInfoPageBuffer(llngI) = &HFF
        Next llngI
        'Firmware Info is stored completely in the last page, with the last 32 byte window as follows:
        ' 0x1000 3e0:    48 0f (firmwareinfo header "signature")
        ' 0x1000 3e2:    00 00 00 00 (programmed date completed: (seconds from Jan 1 1970)
        ' 0x1000 3e6:    00 00 (HID Device VID)
        ' 0x1000 3e8:    00 01 (HID Device PID)
        ' 0x1000 3ea:    01 (firmware type ID)
        ' 0x1000 3eb:    00 00 00 (firmware type dependent format version)
        ' 0x1000 3ee:    f6 72 (crc32 of all of firmware info, minus "signature," programmed date completed, and crc32)
        ' 0x1000 3f0:    48 00 00 00 (application entry point)
        ' 0x1000 3f4:    ff 00 00 00 (0x00000000 = no configuration version number was specified in build process, 0xffffffff = not provied)

        '   typedef struct
        '   {
        '       uint8_t   Type;      [signature] 2 bytes
        '       uint8_t   SubType;
        '       uint8_t   DateSeconds_0;
        '       uint8_t   DateSeconds_1;
        '       uint8_t   DateSeconds_2;
        '       uint8_t   DateSeconds_3;
        '       uint8_t   HidDeviceVid_0;
        '       uint8_t   HidDeviceVid_1;
        '       uint8_t   HidDevicePid_0;
        '       uint8_t   HidDevicePid_1;
        '       uint8_t   FirmwareTypeId; 1 byte
        '       uint8_t   FirmwareTypeSpecificVersion0;
        '       uint8_t   FirmwareTypeSpecificVersion1;
        '       uint8_t   FirmwareTypeSpecificVersion2;
        '       uint8_t   crc32_0;
        '       uint8_t   crc32_1;
        '       uint8_t   crc32_2;
        '       uint8_t   crc32_3;
        '   } firmwareinfo_body_t;
        '--------------------

        lbyaFirmareInfoPageBuffer(992) = &H48    'FrmInfoSiginature, byte 0
        lbyaFirmareInfoPageBuffer(993) = &HF     'FrmInfoSiginature, byte 1
        lbyaFirmareInfoPageBuffer(994) = &H0   '4 bytes: date firmware built
        lbyaFirmareInfoPageBuffer(995) = &H0
        lbyaFirmareInfoPageBuffer(996) = &H0
        lbyaFirmareInfoPageBuffer(997) = &H0
        lbyaFirmareInfoPageBuffer(998) = &H0 'HID VID, byte 0
        lbyaFirmareInfoPageBuffer(999) = &H0 'HID VID, byte 1
        lbyaFirmareInfoPageBuffer(1000) = &H80 'HID PID, byte 0
        lbyaFirmareInfoPageBuffer(1001) = &H1 'HID PID, byte 1
        lbyaFirmareInfoPageBuffer(1002) = &H1  '1 byte
        lbyaFirmareInfoPageBuffer(1003) = &H0
        lbyaFirmareInfoPageBuffer(1004) = &HF6 'Crc byte 0
        lbyaFirmareInfoPageBuffer(1005) = &H72 'Crc byte 1
        lbyaFirmareInfoPageBuffer(1006) = &H48 'Entry point, 1 of 4 bytes
        lbyaFirmareInfoPageBuffer(1007) = &H0
        lbyaFirmareInfoPageBuffer(1008) = &HFF
        lbyaFirmareInfoPageBuffer(1009) = &H0
        lbyaFirmareInfoPageBuffer(1010) = &H0
        lbyaFirmareInfoPageBuffer(1011) = &H0 'Config flags
        '---------------------------------------
        '------------------------------------------------------------

        'Get the address of the firmware info page...
        luiFirmwareInfoPageAddress = aHexFile.qui32Pic32PhysicalAddress_FirmwareInfoPageBase

        WipeOutFirmwareInfoPage = Me.AttemptSendingPageToAddress(aForm, _
                                                                aShifterUsb, _
                                                                aHexFile, _
                                                                lbyaFirmareInfoPageBuffer, _
                                                                luiFirmwareInfoPageAddress)

    End Function

    ''' <summary>
    ''' Writes the firmware info page, then every page from the application base while the page
    ''' start is below the end address of the hex file, stopping at the first page that fails.
    ''' Example with 1024-byte pages: hex data ending at base + 2500 writes pages at base, base +
    ''' 1024 and base + 2048.
    ''' </summary>
    Protected Function AttemptReFlash(ByRef aForm As frmMain, ByRef aShifterUsb As GpShifterUSB, ByRef aHexFile As GpShifterHexFile) As Boolean

        Dim lboolSuccess As Boolean
        Dim luiAddressToWriteTo As UInt32
        Dim lui32BytesWrittenSoFar As UInt32
        Dim lui32PercentComplete As UInt32

        lui32BytesWrittenSoFar = 0
        lui32PercentComplete = 0

        Me.InvokeEventReFlashProgressBarUpdate(0, 0)
        Me.InvokeEventReFlashCurrentActionUpdate("Writing firmware...")
        lboolSuccess = True

        ' Its result does not change lboolSuccess; only the page loop decides what this function
        ' returns.
        WipeOutFirmwareInfoPage(aForm, aShifterUsb, aHexFile)
        luiAddressToWriteTo = aHexFile.qui32Pic32PhysicalAddress_ApplicationBase()

        '-------------------------------------------------------------------
        'Begin ReFlash loop
        Do While lboolSuccess And (luiAddressToWriteTo < aHexFile.iui32AfterLastAddrEncounteredInHexFile)

            ' Same progress formula as the read-back, so qui32Pic32_TotalApplicationByteCount must
            ' be nonzero here too.
            lui32PercentComplete = ((lui32BytesWrittenSoFar * 100) / aHexFile.qui32Pic32_TotalApplicationByteCount)

            Me.InvokeEventReFlashProgressBarUpdate(lui32BytesWrittenSoFar, lui32PercentComplete)

            System.Windows.Forms.Application.DoEvents()

            lboolSuccess = AttemptSendingPageOfInstructionsAtAddress(aForm, aShifterUsb, aHexFile, luiAddressToWriteTo)

            luiAddressToWriteTo = luiAddressToWriteTo + aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes

            lui32BytesWrittenSoFar = lui32BytesWrittenSoFar + aHexFile.qui32Pic32ProgramMemoryPageSizeInBytes

            System.Windows.Forms.Application.DoEvents()
        Loop

        'End ReFlash Loop
        '-------------------------------------------------------------------

        If lboolSuccess Then Me.InvokeEventReFlashProgressBarUpdate(lui32BytesWrittenSoFar, 100)

        Return lboolSuccess

    End Function

    ''' <summary>
    ''' Steps run in this order: build the CRC table (needed before any page is framed or read),
    ''' check the device and file, ask the user, write all pages, pause, read back and compare every
    ''' page, send &amp;H86, pause, read the firmware info, report success, then jump to the
    ''' application. Write failures are reported inside AttemptSendingPageToAddress rather than
    ''' here.
    ''' </summary>
    Public Overloads Overrides Sub ReFlash(ByRef aForm As frmMain, _
                                ByVal aShifterUsb As GpShifterUSB, _
                                ByVal aHexFile As GpShifterHexFile, _
                                ByVal aboolConfirm As Boolean)

        Dim lboolTechnicallyGoodToContinue As Boolean
        Dim lobjConfirmationDialogResponse As System.Windows.Forms.DialogResult
        Dim lui32BytesWrittenSoFar As UInt32
        Dim lui32PercentComplete As UInt32
        Dim lboolUserCancelled As Boolean

        lui32BytesWrittenSoFar = 0
        lui32PercentComplete = 0
        lboolUserCancelled = False

        '-------------------------------------------------------------------
        '-------------------------------------------------------------------
        ' This technique will not work in our case, as we have two,
        ' and in the future perhaps more different instruction set
        ' bootloaders
        '-------------------------------------------------------------------
        ' First we need to change the reset vector in the hex file object
        ' we have loaded in memory, bear in mind we are not writing it to
        ' file, we are changing the contents of the reset vector before we
        ' start the re-flash procedure.
        '
        ' The boot-loader checks what the BMXBOOTSZ register has set - 0x3000
        ' and calculates automatically: 0x1D00B000.  So set value to 1
        '-------------------------------------------------------------------

        GenerateCrc32LookupTable()

        'Try to open device
        lboolTechnicallyGoodToContinue = qboolTechnicallyOkToReflash(aShifterUsb, aHexFile)

        ' The dialog appears only when aboolConfirm is True; with False the update starts without
        ' asking. Button2 makes No the default, so pressing Enter does not start it.
        If lboolTechnicallyGoodToContinue And aboolConfirm Then
            '* * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *
            '* Notify the user of the last chance to back out of the operation
            lobjConfirmationDialogResponse = MessageBox.Show( _
                                PreFirmwareUpdateConfirmationMessage(aShifterUsb, aHexFile), _
                                aForm.isAppWindowCaptionBase & " -- Update?", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2)

            If lobjConfirmationDialogResponse = DialogResult.No Then
                lboolUserCancelled = True
                lboolTechnicallyGoodToContinue = False

                '------------------------------------
                'Jump to application entry point...
                'Device has been placed in the boot loader in the instruction
                'set specific boot loader class initialize event.  We place
                'the device back in the application instruction set specific
                'boot loader because the device has to be in application mode
                'in order to generate OnPnpEvent events in the HID device object.
                Me.JumpToApplicationEntryPoint(aForm, aShifterUsb)
                '------------------------------------

            End If
        End If
        '* * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *

        'change 3/14/2013 - convert hex file jump vector source to HID
        If (aShifterUsb.ibBootLoaderWillAcceptFirmwareType <> 2) And (aHexFile.iFirmwareInfo.iFirmwareType.ID = 2) Then

            ' Patches the loaded hex file when the file is firmware type 2 and the device's boot
            ' loader does not accept type 2. This runs whether or not the update goes ahead, even
            ' after the user declined.
            aHexFile.SetInstructionAtDeviceAddress(GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_FIRMWARE_TYPE, 1)

        End If

        If lboolTechnicallyGoodToContinue Then

            'ReFlash
            lboolTechnicallyGoodToContinue = Me.AttemptReFlash(aForm, aShifterUsb, aHexFile)

        End If

        If lboolTechnicallyGoodToContinue Then

            PauseForAMoment()
            lboolTechnicallyGoodToContinue = Me.ProgramMemoryReadbackValidatesAgainstHexFile(aForm, aShifterUsb, aHexFile)

            'If the firmware has been updated successfully, we handle these events...
            If lboolTechnicallyGoodToContinue Then

                'Yelp to the device that the program has been verified successfully
                If Me.NotifyDeviceProgramHasBeenVerified(aForm, aShifterUsb) Then

                    'now let's evaluate our certainty that the upgrade was successful by attempting a
                    'retrieve the device firmware info...
                    PauseForAMoment()
                    ' Reading the firmware info back is the last check. Success events are raised
                    ' and the device is restarted into the application only when it succeeds.
                    If Not aShifterUsb.GetDeviceFirmwareInfo(aForm) Then

                        'We couldn't get a firmware info from the device.
                        Me.InvokeEventReFlashError(16, "Unable to detect device firmware information.")

                    Else

                        PauseForAMoment()
                        Me.InvokeEventReFlashInfo("Success.")
                        InvokeEventReFlashSucceeded()
                        aForm.OnSuccessfulFirmwareUpdate()
                        PauseForAMoment()

                        '------------------------------------
                        'Jump to application entry point...
                        'Device has been placed in the boot loader in the instruction
                        'set specific boot loader class initialize event.  We place
                        'the device back in the application instruction set specific
                        'boot loader because the device has to be in application mode
                        'in order to generate OnPnpEvent events in the HID device object.
                        Me.JumpToApplicationEntryPoint(aForm, aShifterUsb)
                        '------------------------------------

                    End If

                End If

            ElseIf lboolUserCancelled Then

                Me.InvokeEventReFlashCurrentActionUpdate("")

            Else

                ' Reached when read-back verification fails.
                InvokeEventReFlashFailed()

            End If

        End If

    End Sub

End Class
