Option Strict On
Option Explicit On
''' <summary>
''' Shifter-specific view of the flash information block. The constants give the physical address of
''' each 32-bit field.
''' </summary>
Public Class GpShifterFirmwareInfo
    Inherits FirmwareInfo

    ' ----------------------------------------------------------------------------------------------------------------------
    ' Program Information Storage, in MCU FLASH
    '   Offset   Name             Type        Description
    '   ------   ---------------  ----------  ------------------------
    '   +0x00    Target Device    Long        unique ID
    '   +0x04    Firmware Type    Long        Contains the type of application
    '   +0x08    Version          Long        Contains the version of application
    '   +0x0C    Timestamp        Long        Contains the timestamp of application
    '   +0x10    Build Number     Long        Additional application data (for debug)
    ' ----------------------------------------------------------------------------------------------------------------------
    Public Const GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE As UInt32 = &H1D01FFE0UI
    ''' <summary>
    ''' Each field is one 32-bit word, so offsets step by 4. The block spans 0x1D01FFE0 to
    ''' 0x1D01FFF3.
    ''' </summary>
    Public Const GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_TARGET_DEVICE As UInt32 = GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE
    Public Const GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_FIRMWARE_TYPE As UInt32 = GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE + 4UI
    Public Const GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_VERSION As UInt32 = GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE + 8UI
    Public Const GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_INFO_TIMESTAMP As UInt32 = GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE + 12UI
    Public Const GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__APP_BUILD_NUMBER As UInt32 = GP_SHIFTER__PROGRAM_MEMORY_PHYS_ADDRESS__FIRMWARE_INFO_INFO_BASE + 16UI
    ''' <summary>
    ''' The ID of the only entry in FirmwareTargetDevices.
    ''' </summary>
    Public Const GP_SHIFTER__EXPECTED_TARGET_DEVICE_PRODUCT_ID As UInt32 = &HF48UI

    ''' <summary>
    ''' The implicit MyBase.New() runs the parameterless Initialize, so every field except the build
    ''' number starts at its default.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns False for any ID not in the table, including the unknown entry's 0xFF. A mismatch is
    ''' reported through the info event, not the error event.
    ''' </summary>
    Public Function qboolFirmwareTargetDeviceIsGpShifter() As Boolean
        Dim loboolReturnValue As Boolean
        Dim loTargetDevices As FirmwareTargetDevices = New FirmwareTargetDevices()
        loboolReturnValue = loTargetDevices.qboolHasItemWithID(Me.iFirmwareTargetDevice.ID)
        If (loboolReturnValue = False) Then
            Me.InvokeFirmwareInfoInfo(loTargetDevices.UnexpectedIDMessage(Me.iFirmwareTargetDevice.ID))
        End If
        Return loboolReturnValue
    End Function

    ''' <summary>
    ''' Same check for the firmware type. IDs 0, 1 and 2 all pass, so the boot loader also counts as
    ''' a shifter application.
    ''' </summary>
    Public Function qboolFirmwareApplicationIsGpShifter() As Boolean
        Dim loFirmwareTypes As FirmwareTypes
        Dim loboolReturnValue As Boolean = True
        loFirmwareTypes = New FirmwareTypes()
        loboolReturnValue = loFirmwareTypes.qboolHasItemWithID(Me.iFirmwareType.ID)
        If (loboolReturnValue = False) Then
            Me.InvokeFirmwareInfoInfo(loFirmwareTypes.UnexpectedIDMessage(Me.iFirmwareType.ID))
        End If
        Return loboolReturnValue
    End Function

End Class
