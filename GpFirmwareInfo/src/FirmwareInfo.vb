' Gathers the five 32-bit words that describe a firmware image (target device, firmware type,
' version, timestamp, build number) into decoded objects and formats them as text. Initialize
' looks up the device and type IDs in freshly built lookup lists and wraps the other three words
' in their own objects. An ID that no list entry matches resolves to that list's unknown entry and
' raises FirmwareInfoInfo. The public fields can be reassigned later, and both text methods read
' them at call time. Derived classes report through the protected Invoke methods.
Option Strict On
Option Explicit On
Public Class FirmwareInfo

    Public Event FirmwareInfoInfo As FirmwareInfoInfoEventHandler
    Public Event FirmwareInfoError As FirmwareInfoErrorEventHandler

    Public iFirmwareTargetDevice As FirmwareTargetDevice
    Public iFirmwareType As FirmwareType
    Public iFirmwareVersion As FirmwareVersion
    Public iFirmwareTimestamp As FirmwareTimestamp
    Public iFirmwareBuildNumber As FirmwareBuildNumber

    Public Sub New()
        Me.Initialize()
    End Sub
    Public Sub New(ByVal aui32TargetDevice As UInt32, ByVal aui32FirmwareType As UInt32, _
                    ByVal aui32FirmwareVersionInfo As UInt32, ByVal aui32FirmwareTimestamp As UInt32, _
                    ByVal aui32BuildNumber As UInt32, ByVal aui32GpsHz As UInt32)
        ' Events raised inside this call cannot reach an outside caller, which can attach handlers
        ' only after New returns.
        Me.Initialize(aui32TargetDevice, aui32FirmwareType, aui32FirmwareVersionInfo, aui32FirmwareTimestamp, aui32BuildNumber)
    End Sub
    Public Overridable Sub Initialize()
        Dim loTargetDevices As FirmwareTargetDevices = New FirmwareTargetDevices()
        Dim loFirmwareTypes As FirmwareTypes = New FirmwareTypes()
        ' qItemWithID matches by ID, not by position. No target device has ID 0, so this yields
        ' the unknown entry.
        Me.iFirmwareTargetDevice = loTargetDevices.qItemWithID(0UI)
        ' FirmwareTypes does hold ID 0, so unlike the device above, the default type is its third
        ' entry rather than the unknown one.
        Me.iFirmwareType = loFirmwareTypes.qItemWithID(0UI)
        Me.iFirmwareVersion = New FirmwareVersion(0UI)
        ' A zero word decodes to 2012/01/01 00:00, whose BinaryValue is 0 again.
        Me.iFirmwareTimestamp = New FirmwareTimestamp(0UI)
        Me.iFirmwareBuildNumber = New FirmwareBuildNumber(0UI)
    End Sub
    Public Sub Initialize(ByVal aui32TargetDevice As UInt32, ByVal aui32FirmwareType As UInt32, _
                            ByVal aui32FirmwareVersionInfo As UInt32, ByVal aui32FirmwareTimestamp As UInt32, _
                            ByVal aui32BuildNumber As UInt32)
        Dim loTargetDevices As FirmwareTargetDevices = New FirmwareTargetDevices()
        Dim loFirmwareTypes As FirmwareTypes = New FirmwareTypes()
        Me.iFirmwareTargetDevice = loTargetDevices.qItemWithID(aui32TargetDevice)
        Me.iFirmwareType = loFirmwareTypes.qItemWithID(aui32FirmwareType)
        Me.iFirmwareVersion = New FirmwareVersion(aui32FirmwareVersionInfo)
        Me.iFirmwareTimestamp = New FirmwareTimestamp(aui32FirmwareTimestamp)
        Me.iFirmwareBuildNumber = New FirmwareBuildNumber(aui32BuildNumber)
        ' The identity test works only against the list instance that did the lookup, because each
        ' FirmwareTargetDevices builds its own unknown entry; another list's iUnknownType would
        ' never match.
        If (System.Object.ReferenceEquals(Me.iFirmwareTargetDevice, loTargetDevices.iUnknownType) = True) Then
            Dim lsDescription As System.Text.StringBuilder = New System.Text.StringBuilder(64)
            lsDescription.Append("Target device ID [0x")
            lsDescription.Append(aui32TargetDevice.ToString("X8"))
            lsDescription.Append("] not recognized.")
            RaiseEvent FirmwareInfoInfo(lsDescription.ToString())
        End If
        If (System.Object.ReferenceEquals(Me.iFirmwareType, loFirmwareTypes.iUnknownType) = True) Then
            Dim lsDescription As System.Text.StringBuilder = New System.Text.StringBuilder(64)
            lsDescription.Append("Firmware Type [0x")
            lsDescription.Append(aui32FirmwareType.ToString("X8"))
            lsDescription.Append("] not recognized.")
            RaiseEvent FirmwareInfoInfo(lsDescription.ToString())
        End If

    End Sub
    ''' <summary>
    ''' These wrappers exist because a derived class cannot use RaiseEvent on an event declared in
    ''' its base class.
    ''' </summary>
    Protected Sub InvokeFirmwareInfoInfo(ByRef asDescription As String)
        RaiseEvent FirmwareInfoInfo(asDescription)
    End Sub
    Protected Sub InvokeFirmwareInfoError(ByRef asDescription As String)
        RaiseEvent FirmwareInfoError(asDescription)
    End Sub

    Public Function ToStringWithTimestamp() As String
        Dim lReturnValue As System.Text.StringBuilder
        lReturnValue = New System.Text.StringBuilder(65)
        lReturnValue.Append(Me.ToString)

        ' A timestamp word of 0, the 2012/01/01 00:00 default, counts as absent and leaves the
        ' output equal to ToString.
        If (Me.iFirmwareTimestamp.BinaryValue <> 0UL) Then
            lReturnValue.Append(", ")
            lReturnValue.Append(Me.iFirmwareTimestamp.ToString)
        End If
        Return lReturnValue.ToString
    End Function

    Public Overrides Function ToString() As String
        Dim lReturnValue As System.Text.StringBuilder = New System.Text.StringBuilder(65)
        ' Example: unknown device, type ID 2 and version word 0x010281 give "Unknown Target Device
        ' Family, <base name> RL (2), Version 1.2 (Release)".
        lReturnValue.Append(Me.iFirmwareTargetDevice.Name)
        lReturnValue.Append(" Family, ")
        lReturnValue.Append(Me.iFirmwareType.ToString)
        lReturnValue.Append(", ")
        lReturnValue.Append(Me.iFirmwareVersion.ToString)

        Return lReturnValue.ToString
    End Function

    ''' <summary>
    ''' Firmware type IDs that a restricted boot loader takes: Application is the RL type (2) in
    ''' FirmwareTypes.
    ''' </summary>
    Public Enum ceFirmwareInApplicableType As UInt32
        Application = 2UI
    End Enum

    Public Delegate Sub FirmwareInfoInfoEventHandler(ByRef asDescription As String)
    Public Delegate Sub FirmwareInfoErrorEventHandler(ByRef asDescription As String)


End Class
