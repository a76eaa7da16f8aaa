Option Explicit On

Imports HmHidV4
Imports GpFirmwareInfo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents chkLog_ClearShiftersEventLogLocked As System.Windows.Forms.CheckBox
    Friend WithEvents chkInput_CylindersLocked As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents updInput_CylinderCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbxBasics_Cylinders As System.Windows.Forms.GroupBox
    Friend WithEvents gbxBasics_FactorySettings As System.Windows.Forms.GroupBox

#Region "Declarations"

#Region "Firmware / Software Revision related information"

    'Version information needed for this software.
    Protected iuiMinimumCompatibleVersion_Major As UInteger
    ''' <summary>
    ''' Major and minor are compared as a pair, with minor deciding only when the majors are equal.
    ''' For example, 1.9 is below 2.0 even though 9 is greater than 0.
    ''' </summary>
    Protected iuiMinimumCompatibleVersion_Minor As UInteger

    Protected iuiMaximumCompatibleVersion_Major As UInteger
    Protected iuiMaximumCompatibleVersion_Minor As UInteger

    Protected iuiMinimumCompatibleFirmwareTypeNumber As UInteger
    Protected iuiMaximumCompatibleFirmwareTypeNumber As UInteger

    Protected iMinimumCompatibleFirmwareVersion As GpFirmwareInfo.FirmwareVersion
    Protected iMaximumCompatibleFirmwareVersion As GpFirmwareInfo.FirmwareVersion

    Protected iboolUserHasBeenAdvisedAboutIncompatibleFirmwareVersion As Boolean

    Protected iFirmwareVersionInDevice As GpFirmwareInfo.FirmwareVersion
    Public iFirmwareTypeInDevice As GpFirmwareInfo.FirmwareType
    Public iboolFirmwareTypeIsRpmLimitingType As Boolean

    Protected iboolInHousePasswordBypassKeyFound As Boolean

    Private iboolConnectedToRpmLimitingGpShifterWithRestrictionsEnforced As Boolean
#End Region
#Region "Product series / info related information"
    'Application and device information strings.............
    Public isAppWindowCaptionBase As String       'Revision number is not included in this, everything else is added at runtime to create caption.
    Public isDeviceProductName As String
#End Region
#Region "Conversion factors"
    'The conversion between ADC units and deka's is factored into a class level constant value here.
    Protected Const SCALED_ADC_UNITS_TO_DEKAGRAMS_FACTOR As Double = 13.99856182
#End Region
#Region "Password / Series related correlating object variables"

    Protected isaSeriesArray As String()
    Protected isaPasswordArray As String()
    Protected Const isSeriesName As String = ""

#End Region
#Region "Flags designed to indicate specific conditions present during execcution"
    Public iboolUserIsRequestingFirmwareUpdate As Boolean       'This flag will be set when the user presses the update firmware button and will be set to false if they abort the firmware update or if the firmware update is successfully completed.
    Protected iboolFirmwareUpdateActuallyTookPlace As Boolean   'Indicates that a firmware update has actually taken place, so that firmware is not updated when no update was intended.

#End Region
#Region "Firmware update control related items and constants"
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this object's events. Assigning a new instance moves
    ''' those handlers to it, and setting the field to Nothing detaches them. Handlers follow this
    ''' field, not a copy of the object held in a local variable.
    ''' </summary>
    Friend WithEvents iGpShifterUSB As GpShifterUSB
    ''' <summary>
    ''' The same WithEvents rule applies here: handlers are attached to whatever instance this field
    ''' holds at the moment.
    ''' </summary>
    Friend WithEvents iHexFile As GpShifterHexFile

    Protected iclrFirmwareUpdateStopColor As Color
    Protected iclrFirmwareUpdateGoColor As Color
#End Region
#Region "General control"

    'Here we declare two default values for use when there is an error determining the current speed sensitivity setting for the "NoAction" setting
    'which in this case can only be either speed or RPM.

    Protected iui16NoActionBelowValue_DefaultRpmValue As UInt16

    Protected iui16NoActionBelowValue_DefaultSpeedHzValue As UInt16

    ''' <summary>
    ''' Within each unit, the minimum must not exceed the maximum, and the increment must be above
    ''' zero. UInt16 caps every value at 65535, so no larger RPM or speed figure can be stored here.
    ''' </summary>
    Protected iui16NoActionBelowValue_MaxRpmValue As UInt16
    Protected iui16NoActionBelowValue_MinRpmValue As UInt16
    Protected iui16NoActionBelowValue_RpmIncrement As UInt16

    ''' <summary>
    ''' The RPM and speed bounds are separate sets. If they bound a NumericUpDown, the new unit's
    ''' limits have to be in place before its value is set, because assigning a Value outside
    ''' Minimum and Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Protected iui16NoActionBelowValue_MaxSpeedHzValue As UInt16
    Protected iui16NoActionBelowValue_MinSpeedHzValue As UInt16
    Protected iui16NoActionBelowValue_SpeedHzIncrement As UInt16


#End Region
#Region "ControlGetSet classes / objects"

    ' Device level working copy of the EEProm data.
    ' This class object declaration is a template that will be used by the form and the communication classes to sync up the EEProm data.................
    Public iShifterConfigData As structDevConfig
    ' The order of the descriptions for the two functions for the two output pins on the
    ' device should match the order and the values of the avaialble actions as defined in
    ' the Gears firmware project. This mirroring makes it easy to provide pick lists in the
    ' user interface as I can just access this array to get the value to display given the
    ' configuration value I obtained from the device.
    Public isaOutput1TypeDescriptions As String()
    ''' <summary>
    ''' Arrays are zero-based, so a device value of 0 selects the first description. A value past
    ''' the last entry throws IndexOutOfRangeException, so a value read from the device needs a
    ''' range check before lookup.
    ''' </summary>
    Public isaOutput2TypeDescriptions As String()

#End Region
#Region "Operational Shift of Blip sample and operational data"
    'These declarations are specific to the sampling and operation of the device and not to changes in configuration data.........
    Public iShiftOrBlipData As structOperationData
#End Region
#End Region
#Region "Methods"

    Private iboolDirty As Boolean               'When this contorl class is informed by the subfors that the user has made or potentially has made a change to the data in the controls the class will set this flag to true

    Private iboolDirtyGateClosed As Boolean     'When this is flagged the Dirty Flag will not be allowed to be changed, this flag only gets cleared when a read of teh data or a write of the adata has been sucessfully completed


#Region "USB GpShifter communication Routines and parameters.............."

    Public iHidDevice As hmHidDevice
    ''' <summary>
    ''' USB vendor and product IDs are 16-bit fields in the device descriptor, so UInt16 holds every
    ''' possible value. Matching on both keeps other products from the same vendor from being
    ''' accepted.
    ''' </summary>
    Private iui16UsbDeviceVendorID As UInt16
    Private iui16UsbDeviceProductID As UInt16
    ''' <summary>
    ''' The same UInteger limit and overflow behaviour apply to this counter as to the total below.
    ''' </summary>
    Private iui32PacketCounter As UInteger
    ''' <summary>
    ''' A UInteger stops at 4294967295. With integer overflow checks on, which is the Visual Basic
    ''' default, one more addition throws OverflowException instead of wrapping to zero. At 1000
    ''' packets a second, that limit is about 49.7 days of continuous counting away.
    ''' </summary>
    Private iui32PacketTotal As UInteger
    Private idtMeaninglessDateTime As DateTime
    ''' <summary>
    ''' An unassigned DateTime field holds DateTime.MinValue. Comparing against it tells whether a
    ''' time was ever recorded.
    ''' </summary>
    Private idtWhenLastHIDConnectionWasMade As DateTime
    Private idtWhenLastFirmwareUpdateWasCompletedSuccessfully As DateTime

#Region "USB / Hid related API calls and declarations............................"

    'All of the USB device / hid registration and detection declarations must be in
    'this main form of the applications. Therefore I will be declaring them here
    'and will be calling these functions from here.


    ' API declarations
    Public Declare Auto Function RegisterDeviceNotification Lib "user32.dll" (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Int32) As IntPtr

    ''' <summary>
    ''' The API writes the HID interface class GUID into its argument, which is why the argument is
    ''' passed ByRef. Putting this GUID in the broadcast structure limits notifications to HID
    ''' interfaces instead of every device change on the system.
    ''' </summary>
    Public Declare Sub HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As System.Guid)

    ''' <summary>
    ''' This is the value for dbcc_devicetype in DEV_BROADCAST_DEVICEINTERFACE. It marks the filter
    ''' as a device interface class filter, so the class GUID in the structure decides which devices
    ''' produce notifications.
    ''' </summary>
    Friend Const DBT_DEVTYP_DEVICEINTERFACE As Int32 = 5

    ''' <summary>
    ''' Tells RegisterDeviceNotification that hRecipient is a window handle rather than a service
    ''' status handle. The registration is tied to that exact window handle, so if the form's handle
    ''' is recreated, notifications keep going to the old handle.
    ''' </summary>
    Friend Const DEVICE_NOTIFY_WINDOW_HANDLE As Int32 = 0
    ''' <summary>
    ''' Windows delivers device notifications to the registered window as this message, so only the
    ''' window procedure of the form whose handle was registered will see them.
    ''' </summary>
    Friend Const WM_DEVICECHANGE As Integer = &H219

    ''' <summary>
    ''' DBT_DEVICEARRIVAL arrives in the wParam of WM_DEVICECHANGE when a device that matches the
    ''' registered filter is attached. The constant is typed Int32, so the literal &amp;H8000 means
    ''' 32768. Written as a Short literal, the same digits would be negative and would never match
    ''' the 32-bit message value.
    ''' </summary>
    Friend Const DBT_DEVICEARRIVAL As Int32 = &H8000
    ''' <summary>
    ''' DBT_DEVICEREMOVECOMPLETE is sent only after the device is already gone. By the time it
    ''' arrives, any handle still open to the device is invalid and reads or writes on it fail.
    ''' </summary>
    Friend Const DBT_DEVICEREMOVECOMPLETE As Int32 = &H8004


    'A structure used to pass the constant relevent for device messages regisreation into the windows api for my hook to use during my programs execcution
    Private iBroadcastDeviceInterfaceStructure As DEV_BROADCAST_DEVICEINTERFACE

    ''' <summary>
    ''' RegisterDeviceNotification takes its filter as a raw pointer, so the managed structure has
    ''' to be copied into unmanaged memory, and this field holds the address of that block. If the
    ''' block comes from Marshal.AllocHGlobal, the garbage collector does not reclaim it, and it
    ''' stays allocated until passed to Marshal.FreeHGlobal.
    ''' </summary>
    Private ipUnmanagedBroadcastDeviceInterfaceStructure As System.IntPtr
    ''' <summary>
    ''' Receives the value returned by RegisterDeviceNotification. IntPtr.Zero means the
    ''' registration failed and no arrival or removal messages will come. A non-zero handle stays
    ''' registered until it is passed to UnregisterDeviceNotification.
    ''' </summary>
    Private ihDeviceNotificationHandle As System.IntPtr
    ''' <summary>
    ''' The dbcc_size member must hold the byte size of the structure as marshaled, which is what
    ''' Marshal.SizeOf returns. A Len or managed size can differ once strings and alignment are
    ''' involved, and Windows can reject the filter when the size is wrong.
    ''' </summary>
    Private ii32BroadcastDeviceInterfaceStructureSize As Integer

#End Region

#End Region
    Private iBBM As BitAndByteManipulator

#Region "Event Log routines and parameters"

    'Define the Run Time Stats string builder here once and use over and over and over and over and over again.......
    Private isbRunTimeStatsStringBuilder As System.Text.StringBuilder
    ''' <summary>
    ''' The string builder is shared across builds, so two builds running at once would interleave
    ''' into one text. This flag can mark that a build is already in progress.
    ''' </summary>
    Private iboolBuildingRunTimeStatsString As Boolean
    Private iclrGearCertaintyColor As System.Drawing.Color
    Private iclrGearUncertaintyColor As System.Drawing.Color
#End Region
    Private iboolInitialDeviceDataRequested As Boolean

    Private iuiIndexForNextRatio As UInteger        'The index for the next ratio to be displayed will be stored in this location until we can get to displaying it.

    ''' <summary>
    ''' Ratio displays are declared for seven gears, from txtGear1Ratio to txtGear7Ratio. Each gear
    ''' has a matching sample count box, label and colour indicator.
    ''' </summary>
    Private iaRatioDisplayControls As structRatioDisplayControls()

    ''' <summary>
    ''' Shift criterion controls cover six transitions plus an unknown-gear set, and blip controls
    ''' also cover six plus unknown. Any indexing scheme for these arrays has to keep the
    ''' unknown-gear entry apart from the per-gear entries.
    ''' </summary>
    Private iaShiftCriteriaControls As structDeviceOpCriterionControls()
    Private iaBlipCriteriaControls As structDeviceOpCriterionControls()
    ''' <summary>
    ''' HMSS controls cover minimum and additional kill times for transitions 12 to 67, six in all,
    ''' plus an unknown-gear pair. There are also six per-gear enable checkboxes, numbered 1 to 6.
    ''' </summary>
    Private iaHmssCriteriaControls As structDeviceHmssCriterionControls()

    'Some variables to participate in control of the command queue and the id system of the queue_management.
    Private iDeviceCommandQueue As System.Collections.Queue
    Private iui32StoredEventLogEventCount As UInteger
    ''' <summary>
    ''' Loading progress is events loaded divided by the stored count, so 150 of 600 is 25%. A
    ''' stored count of zero has to be handled first, because integer division by zero throws and
    ''' floating-point division by zero gives NaN or infinity.
    ''' </summary>
    Private iui32NumberEventsLoadedThusFar As UInteger
    ''' <summary>
    ''' Timer.Interval is an Integer and must be greater than zero. Restoring it from this UInteger
    ''' converts the value, so zero throws ArgumentOutOfRangeException, and anything above
    ''' Integer.MaxValue throws OverflowException during the conversion.
    ''' </summary>
    Private iui32OriginalGetDataTimerInterval As UInteger
    'This boolean variable tells us whether or not the form is being disposed of. Because some functionality has the ability to restart and reinitiate the timers that get device data etc etc this flag allows us to know to override this functionality and not try to reenable them when we come back from shut Down.
    Public iboolFormIsBeingDisposed As Boolean

#Region "Object variables used to track event log information received from device......"

    Private ibRatioLearningPhase As Byte        'This indicates if the device is still in Gear Learing phase 1 or 2, and if not active, tells us which it just finished in.
    Public iui32CurrentSessionNumber As UInteger 'This will store the current session number for because it can change, but we won't be storing the event_log session count / actual physical_count, only the current one.

    Private iPowerReintroStrategyByGearControlSetVisibilityManager As ControlSetVisibilityManager
    Private iPowerReintroStrategyBitCheckboxControlSetVisibilityManager As CheckboxControlSetVisibilityManager

    Private ilblaCrankshaftRotationNumberLabels As Windows.Forms.Label()
    ''' <summary>
    ''' Five Select All buttons are declared, numbered 0 to 4. This array needs five entries, and a
    ''' button's index matches the strategy number in its name.
    ''' </summary>
    Private iPowerReintroStrategySelectAllButtons As Windows.Forms.Button()

    Private iaCanCustomDataCheckboxes As Windows.Forms.CheckBox()

#End Region
#End Region

#Region "Window display API calls"

    ''' <summary>
    ''' These are show commands for ShowWindow and ShowWindowAsync. SW_SHOWNORMAL activates and
    ''' displays the window at its normal size, and SW_RESTORE is the command meant for a minimized
    ''' window.
    ''' </summary>
    Private Const SW_SHOWNORMAL As Integer = 1
    Private Const SW_RESTORE As Integer = 9

    ''' <summary>
    ''' ShowWindow returns whether the window was visible before the call, not whether the call
    ''' succeeded, so False here is not an error.
    ''' </summary>
    Public Declare Auto Function ShowWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    ''' <summary>
    ''' ShowWindowAsync posts the request to the thread that owns the window and returns without
    ''' waiting. This avoids blocking on a window whose thread is busy or belongs to another
    ''' process.
    ''' </summary>
    Public Declare Auto Function ShowWindowAsync Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    ''' <summary>
    ''' Windows can refuse to bring a window to the foreground when the calling process is not
    ''' allowed to take focus. False then means the request was ignored, and usually only the
    ''' taskbar button flashes.
    ''' </summary>
    Public Declare Auto Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean
    ''' <summary>
    ''' IsIconic is True while the window is minimized. A minimized window needs SW_RESTORE to
    ''' return to its previous size and position before bringing it forward has any visible effect.
    ''' </summary>
    Public Declare Auto Function IsIconic Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean

#End Region
End Class
