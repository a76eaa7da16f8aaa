''' <summary>
''' Loads a PIC32 hex file for one device type, fixing where its application region starts and ends.
''' After the base loader succeeds, it reads five consecutive 32-bit words at a fixed firmware-info
''' address and hands them to a firmware-info object. It then checks that object's target device
''' against a list of known devices, raising an error and marking the load invalid on a mismatch.
''' Info and error events from the firmware-info object are passed on as this hex file's own events.
''' </summary>
Public Class GpShifterHexFile
	Inherits PIC32MX_15X_25X_HexFile

	Public Sub New()
        ' The object is created here so that PostLoadOperations always has one to initialize, and
        ' assigning the WithEvents field hooks up the two handlers at the end of the class.
        iFirmwareInfo = New GpFirmwareInfo.GpShifterFirmwareInfo
	End Sub
    Public WithEvents iFirmwareInfo As GpFirmwareInfo.GpShifterFirmwareInfo


    Private Const iui32Pic32PhysicalAddress_FirmwareInfo As UInt32 = GpFirmwareInfo.GpShifterFirmwareInfo.GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE
    ''' <summary>
    ''' Rounds the firmware-info address down to a page boundary using integer division and then
    ''' multiplication; for example, address &amp;H1D004C10 with a &amp;H400 page size gives
    ''' &amp;H1D004C00. A page size of zero would make the division fail.
    ''' </summary>
    Public Function qui32Pic32PhysicalAddress_FirmwareInfoPageBase() As UInt32
        Dim ui32Base As UInt32
        Dim ui32PageSize As UInt32

        ui32Base = iui32Pic32PhysicalAddress_FirmwareInfo
        ui32PageSize = qui32Pic32ProgramMemoryPageSizeInBytes()
        ui32Base \= ui32PageSize
        ui32Base *= ui32PageSize

        Return ui32Base
    End Function
    ''' <summary>
    ''' Evaluates to &amp;H1D004C00, which is &amp;H4C00 bytes above &amp;H1D000000.
    ''' </summary>
    Private Const iui32Pic32PhysicalAddress_ApplicationBase As UInt32 = &H1D00_0000UI Or &H4C00UI
    Public Overrides Function qui32Pic32PhysicalAddress_ApplicationBase() As UInteger
        Return iui32Pic32PhysicalAddress_ApplicationBase
    End Function


    ''' <summary>
    ''' The application region runs up to the end of program flash as reported by the base class,
    ''' and that end address is exclusive.
    ''' </summary>
    Public Overrides Function qui32Pic32PhysicalAddress_AfterApplication() As UInt32
        Return qui32Pic32PhysicalAddress_AfterProgramFlash()
    End Function

    Public Overrides Function qui32Pic32_TotalApplicationByteCount() As UInteger
        ' Because the end address is exclusive, end minus start is the exact byte count.
        Return qui32Pic32PhysicalAddress_AfterApplication - qui32Pic32PhysicalAddress_ApplicationBase()
    End Function

    Protected Overrides Function qui32MinimumBelievableLinesInHexFile() As UInt32
        ' Returns &HE10 (3600) as the line count this device's hex file is expected to reach.
        Return &HE10
    End Function

    Protected Overrides Sub PostLoadOperations()
        ' Nothing is read unless the base load has already succeeded.
        If Me.iboolLoadedAndValid Then
            Dim sInfo As String

            Dim ui32TargetDevice As UInt32
            Dim ui32FirmwareType As UInt32
            Dim ui32FirmwareVersionInfo As UInt32
            Dim ui32FirmwareTimestamp As UInt32
            Dim ui32BuildNumber As UInt32

            ' The five words sit at offsets 0, 4, 8, &HC and &H10, in the same order Initialize
            ' takes its arguments.
            ui32TargetDevice = Me.InstructionAtDevicePhysAddress(iui32Pic32PhysicalAddress_FirmwareInfo)
            ui32FirmwareType = Me.InstructionAtDevicePhysAddress(iui32Pic32PhysicalAddress_FirmwareInfo + 4UI)
            ui32FirmwareVersionInfo = Me.InstructionAtDevicePhysAddress(iui32Pic32PhysicalAddress_FirmwareInfo + 8UI)
            ui32FirmwareTimestamp = Me.InstructionAtDevicePhysAddress(iui32Pic32PhysicalAddress_FirmwareInfo + &HCUI)
            ui32BuildNumber = Me.InstructionAtDevicePhysAddress(iui32Pic32PhysicalAddress_FirmwareInfo + &H10UI)

            Me.iFirmwareInfo.Initialize(ui32TargetDevice, ui32FirmwareType, ui32FirmwareVersionInfo, ui32FirmwareTimestamp, ui32BuildNumber)

            Dim iaFirmwareTargetDevices As New GpFirmwareInfo.FirmwareTargetDevices
            ' On a mismatch the error event fires and the load is marked invalid, yet the
            ' discovery event below still fires with the device name.
            If (iaFirmwareTargetDevices.qboolHasItemWithID(Me.iFirmwareInfo.iFirmwareTargetDevice.ID)) Then
                sInfo = "Hex File Loaded:  " + Me.iFirmwareInfo.ToStringWithTimestamp
            Else
                sInfo = "Hex File Loaded:   For target device other than HM Quickshifter GP: [" + Me.iFirmwareInfo.iFirmwareTargetDevice.Name + "]."
                InvokeEventHexFileError("HEX file is for a different device.  Load rejected.")
                Me.iboolLoadedAndValid = False
            End If

            Me.InvokeEventHexFileFirmwareInfoDiscovery(sInfo)
        End If
    End Sub
    ''' <summary>
    ''' Both handlers pass the description through by reference, unchanged, to the hex file's own
    ''' info and error events.
    ''' </summary>
    Protected Sub iFirmwareInfo_GpShifterFirmwareInfoInfo(ByRef asDescription As String) Handles iFirmwareInfo.FirmwareInfoInfo
        Me.InvokeEventHexFileInfo(asDescription)
    End Sub
    Protected Sub iFirmwareInfo_GpShifterFirmwareInfoError(ByRef asDescription As String) Handles iFirmwareInfo.FirmwareInfoError
        Me.InvokeEventHexFileError(asDescription)
    End Sub
End Class
