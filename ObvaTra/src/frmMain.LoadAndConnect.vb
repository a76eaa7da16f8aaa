Imports System.Runtime.InteropServices 'for 'Marshal'
Imports System.Text 'for StringBuilder
Imports HmHidV4
Imports GpFirmwareInfo

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Function qsApplicationVersionString() As String
        '********************************************************************************
        'Returns ProductVersion without its last (revision) number, e.g. "3.1.6".
        '********************************************************************************
        Dim iiPeriodLocation As Integer

        iiPeriodLocation = ProductVersion.LastIndexOf("."c)
        qsApplicationVersionString = ProductVersion.Substring(0, iiPeriodLocation)

    End Function

    ''' <summary>
    ''' Builds one grid box. It is neither placed on the tab nor added to a control set here.
    ''' </summary>
    Private Function qchkNewPowerReintroBitCheckbox(ByVal auiStrategyNumber As UInt32, ByVal x As Integer, ByVal y As Integer, ByVal liBitNo As Int32) As CheckBox
        'NOTE: liBitNo>=0 makes a bit checkbox; liBitNo<0 makes a disabled place holder box
        Dim luiPixelDeltaBetweenCheckboxes As UInteger
        Dim lchkBox As CheckBox

        luiPixelDeltaBetweenCheckboxes = quiPowerReintroStrategies_PixelDeltaBetweenCheckboxes()

        lchkBox = New CheckBox()

        lchkBox.AutoSize = False
        ' Every bit box starts checked.
        lchkBox.Checked = True
        lchkBox.Location = New System.Drawing.Point(x, y)
        If liBitNo >= 0 Then
            ' The name carries only the bit number, so the five boxes of a column share it. All
            ' placeholders share the "_Bit_X" name.
            lchkBox.Name = "chkPowerReintroStrategy_0_Bit_" & liBitNo.ToString()
        Else
            lchkBox.Name = "chkPowerReintroStrategy_0_Bit_X"
            lchkBox.Enabled = False
        End If
        ' One pixel less than the column pitch leaves a one-pixel gap between neighbours, e.g. a
        ' pitch of 14 gives 13 by 13 boxes.
        lchkBox.Size = New System.Drawing.Size(CInt(luiPixelDeltaBetweenCheckboxes - 1), CInt(luiPixelDeltaBetweenCheckboxes - 1))
        ' TabIndex is 100 + 100 * row + bit, e.g. row 2, bit 5 gives 305. The row 0 placeholder
        ' (bit -1) gets 99.
        lchkBox.TabIndex = 100 + (auiStrategyNumber * 100&) + liBitNo
        lchkBox.UseVisualStyleBackColor = True

        Return lchkBox
    End Function

    Private Sub InitializePowerReintroTabs()
        '********************************************************************************
        'Called from Main.Load
        '********************************************************************************

        iPowerReintroStrategyByGearControlSetVisibilityManager = New ControlSetVisibilityManager(7) 'max is 7 control sets
        Dim lControlSet As ControlSet
        Dim lchkBox As CheckBox
        Dim lcboStrategySelector As ComboBox

        'INPUT for tab "by gear": one strategy picker combo box per gear change, each with its label.

        '1-of-7 control sets, containing strategy picker combobox, plus its label
        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_PlanUnk)
        lControlSet.Add(cboShift_PowerReintro_PlanUnk)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        ' SelectionChangeCommitted fires only for a choice made by the user, not for SelectedIndex
        ' set in code.
        AddHandler cboShift_PowerReintro_PlanUnk.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_Plan12)
        lControlSet.Add(cboShift_PowerReintro_Plan12)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        AddHandler cboShift_PowerReintro_Plan12.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_Plan23)
        lControlSet.Add(cboShift_PowerReintro_Plan23)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        AddHandler cboShift_PowerReintro_Plan23.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_Plan34)
        lControlSet.Add(cboShift_PowerReintro_Plan34)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        AddHandler cboShift_PowerReintro_Plan34.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_Plan45)
        lControlSet.Add(cboShift_PowerReintro_Plan45)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        AddHandler cboShift_PowerReintro_Plan45.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_Plan56)
        lControlSet.Add(cboShift_PowerReintro_Plan56)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        AddHandler cboShift_PowerReintro_Plan56.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        lControlSet = New ControlSet(2)
        lControlSet.Add(lblShift_PowerReintro_Plan67)
        lControlSet.Add(cboShift_PowerReintro_Plan67)
        iPowerReintroStrategyByGearControlSetVisibilityManager.AddControlSet(lControlSet)
        AddHandler cboShift_PowerReintro_Plan67.SelectionChangeCommitted, AddressOf Me.OnShifterConfigChanged

        'Select first strategy in each box, but don't let that trigger contents updates in the strategy grid
        ' below.  Instead just make one call, after loop, to UpdatePowerStrokeBitCheckboxVisibility.
        For Each lControlSet In iPowerReintroStrategyByGearControlSetVisibilityManager.iaControlSets
            ' Index 1 is the combo box because each set above adds its label first.
            lcboStrategySelector = lControlSet.iaControls(1)
            If lcboStrategySelector IsNot Nothing Then
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
                ' OnShifterConfigChanged is not called here. A combo box with no items makes this
                ' throw ArgumentOutOfRangeException.
                lcboStrategySelector.SelectedIndex = 0
            End If
        Next

        'Paint event: to draw around the grid of checkboxes
        AddHandler tabPowerReintroStrategies.Paint, AddressOf OnPowerReintroStrategiesTabPaint

        'Define new, generic way to handle checkboxes of the grid on the form...
        iPowerReintroStrategyBitCheckboxControlSetVisibilityManager = New CheckboxControlSetVisibilityManager()
        'Create the 32 x 5 grid of checkboxes on the Form with...
        With tabPowerReintroStrategies
            ' Layout is suspended while 165 checkboxes (33 columns by 5 rows) and 24 labels are
            ' added, so it runs once at ResumeLayout.
            .SuspendLayout()
            Dim luiPixelDeltaBetweenCheckboxes As UInteger
            Dim luiLabelNumber As UInteger
            Dim luiLeft As UInteger
            Dim lBitCheckboxControlSet As CheckboxControlSet
            Dim liBitRow As UInteger
            Dim liBitColumn As Integer

            luiPixelDeltaBetweenCheckboxes = quiPowerReintroStrategies_PixelDeltaBetweenCheckboxes()

            luiLeft = quiPowerReintroStrategies_PowerStrokesLeftEdge()

            'We fill the five rows of a column before moving on to the next column
            For liBitColumn = -1 To 31
                '-1 is the sentinel for a placeholder box in this column
                lBitCheckboxControlSet = New CheckboxControlSet()
                'first row
                liBitRow = 0
                ' luiLeft holds the horizontal position and is passed as the x argument;
                ' the row label's Top is the vertical one. The row number goes in as the strategy
                ' number, which only feeds TabIndex.
                lchkBox = qchkNewPowerReintroBitCheckbox(liBitRow, luiLeft, lblShift_PowerReintro_Strategies_VeryFast.Top, liBitColumn)
                ' The column -1 placeholder is put on the tab, but it is not added to the control
                ' set and gets no handler, so it never raises OnShifterConfigChanged.
                If (liBitColumn >= 0) Then
                    lBitCheckboxControlSet.Add(lchkBox)
                    AddHandler lchkBox.CheckedChanged, AddressOf Me.OnShifterConfigChanged
                End If
                .Controls.Add(lchkBox)
                'second row
                liBitRow = 1
                lchkBox = qchkNewPowerReintroBitCheckbox(liBitRow, luiLeft, lblShift_PowerReintro_Strategies_Fast.Top, liBitColumn)
                If (liBitColumn >= 0) Then
                    lBitCheckboxControlSet.Add(lchkBox)
                    AddHandler lchkBox.CheckedChanged, AddressOf Me.OnShifterConfigChanged
                End If
                .Controls.Add(lchkBox)
                'third row
                liBitRow = 2
                lchkBox = qchkNewPowerReintroBitCheckbox(liBitRow, luiLeft, lblShift_PowerReintro_Strategies_Medium.Top, liBitColumn)
                If (liBitColumn >= 0) Then
                    lBitCheckboxControlSet.Add(lchkBox)
                    AddHandler lchkBox.CheckedChanged, AddressOf Me.OnShifterConfigChanged
                End If
                .Controls.Add(lchkBox)
                'fourth row
                liBitRow = 3
                lchkBox = qchkNewPowerReintroBitCheckbox(liBitRow, luiLeft, lblShift_PowerReintro_Strategies_Soft.Top, liBitColumn)
                If (liBitColumn >= 0) Then
                    lBitCheckboxControlSet.Add(lchkBox)
                    AddHandler lchkBox.CheckedChanged, AddressOf Me.OnShifterConfigChanged
                End If
                .Controls.Add(lchkBox)
                'fifth row
                liBitRow = 4
                lchkBox = qchkNewPowerReintroBitCheckbox(liBitRow, luiLeft, lblShift_PowerReintro_Strategies_VerySoft.Top, liBitColumn)
                If (liBitColumn >= 0) Then
                    lBitCheckboxControlSet.Add(lchkBox)
                    AddHandler lchkBox.CheckedChanged, AddressOf Me.OnShifterConfigChanged
                End If
                .Controls.Add(lchkBox)

                ' Only real columns are registered, so control set k of the manager holds the five
                ' boxes of bit k, rows in order 0 to 4.
                If (liBitColumn >= 0) Then
                    iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.AddControlSet(lBitCheckboxControlSet)
                End If
                'Now, next column
                luiLeft = luiLeft + luiPixelDeltaBetweenCheckboxes
            Next liBitColumn

            'Label the columns by crankshaft revolution
            luiLeft = quiPowerReintroStrategies_PowerStrokesLeftEdge()
            Dim lLabel As Label
            For luiLabelNumber = 1 To 24
                lLabel = New Label()
                lLabel.AutoSize = True
                ' lLabel.Height is still that of a new Label here, because Size is set two lines
                ' below.
                lLabel.Location = New Point(luiLeft, lblShift_PowerReintro_Strategies_CranskshaftRevolution.Bottom - lLabel.Height)
                lLabel.Name = "lblCrankshaftRotationNumberLabel_" & luiLabelNumber.ToString()
                lLabel.Size = New System.Drawing.Size(13, 13)
                lLabel.TabIndex = luiLabelNumber
                lLabel.Text = luiLabelNumber.ToString()
                .Controls.Add(lLabel)
                ' Label n goes to index n-1, so the array needs at least 24 slots.
                ilblaCrankshaftRotationNumberLabels(luiLabelNumber - 1) = lLabel
                luiLeft = luiLeft + luiPixelDeltaBetweenCheckboxes
            Next

            'save the select all/none buttons into array
            iPowerReintroStrategySelectAllButtons(0) = btnShift_PowerReintroStrat_0_SelectAll
            iPowerReintroStrategySelectAllButtons(1) = btnShift_PowerReintroStrat_1_SelectAll
            iPowerReintroStrategySelectAllButtons(2) = btnShift_PowerReintroStrat_2_SelectAll
            iPowerReintroStrategySelectAllButtons(3) = btnShift_PowerReintroStrat_3_SelectAll
            iPowerReintroStrategySelectAllButtons(4) = btnShift_PowerReintroStrat_4_SelectAll

            .ResumeLayout()
        End With

        ' One update after all the combo boxes were set, instead of one per box.
        UpdatePowerStrokeBitCheckboxVisibility() 'due to setup of gear combo boxes

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lstrVersion As String
        Dim sbAppCaptionBase As StringBuilder

        ' Leaving here happens before the unmanaged block is allocated, so frmMain_Disposed finds
        ' IntPtr.Zero and frees nothing.
        If AlreadyRunning() Then
            Close()
            Exit Sub
        End If

        CheckForInhousePasswordBypassKey()

        'capture the ProductName and Version here, versus hardcoding version numbers in the About Form, etc
        lstrVersion = qsApplicationVersionString()

        'Fashion the "base caption" for the form
        sbAppCaptionBase = New StringBuilder(80)
        sbAppCaptionBase.Append(Me.ProductName)
        sbAppCaptionBase.Append(" v")
        sbAppCaptionBase.Append(lstrVersion)
        isAppWindowCaptionBase = sbAppCaptionBase.ToString()

        'ensure the firmware type specific values are available to future logical checks and such.
        InitializeFirmwareVersionRestrictionValues()

        InitializeHelp()

        tcMainTabControl.TabPages(0).Select()
        btnPrevTab.Enabled = False

        lblSoftwareVersion.Text = "Software Version:  " & lstrVersion

        init_Data()

        LoadEventConstants()

        ihashColorTable = New Hashtable(20)
        iarraylistColorTableOrderedByEntryOrder = New ArrayList(20)
        InitializeWholeLogStatisticsData()
        iPerSettingsShiftStatsData.Clear()

        ' ReDim takes the upper bound: 4 entries, indices 0 to 3.
        ReDim isaOutput1TypeDescriptions(3)
        isaOutput1TypeDescriptions(0) = "normally floating, taken to GND"
        isaOutput1TypeDescriptions(1) = "normally GND, floated"
        isaOutput1TypeDescriptions(2) = "normally 12v, floated"
        isaOutput1TypeDescriptions(3) = "normally floating, to 12v"

        ' Two entries, indices 0 and 1.
        ReDim isaOutput2TypeDescriptions(1)
        isaOutput2TypeDescriptions(0) = "normally GND, taken to 12v"
        isaOutput2TypeDescriptions(1) = "normally taken to 12v, taken to GND"

        UpdateAvailabilityOfSaveEventLogMenuItem()

        lblLearningPhaseMessage.Text = " "

        'Initialize the queue of device commands
        iDeviceCommandQueue = New Queue(10, 1.5F) 'start with room for 10 commands in the device instruction queue
        '  this is just simply to minimize dynamic memory reallocation of the underlying queue array

        'Register for HID device connection notifications, handled in WndProc() below
        ii32BroadcastDeviceInterfaceStructureSize = Marshal.SizeOf(iBroadcastDeviceInterfaceStructure) 'store the size in bytes of the structure
        ' The size has to be in the structure before it is copied to unmanaged memory by
        ' StructureToPtr below.
        iBroadcastDeviceInterfaceStructure.dbcc_size = ii32BroadcastDeviceInterfaceStructureSize 'copy this size into the structure
        iBroadcastDeviceInterfaceStructure.dbcc_devicetype = CInt(DeviceType.DBT_DEVTYP_DEVICEINTERFACE) 'device type is a device interface
        iBroadcastDeviceInterfaceStructure.dbcc_reserved = 0
        'Copy the HID class GUID into the classguid member.
        HidD_GetHidGuid(iBroadcastDeviceInterfaceStructure.dbcc_classguid)
        'copy the values in the DEV_BROADCAST_DEVICEINTERFACE structure to unmanaged memory before calling the RegisterDeviceNotification function
        ipUnmanagedBroadcastDeviceInterfaceStructure = Marshal.AllocHGlobal(ii32BroadcastDeviceInterfaceStructureSize) 'reserve space at this pointer 
        Marshal.StructureToPtr(iBroadcastDeviceInterfaceStructure, ipUnmanagedBroadcastDeviceInterfaceStructure, True) 'now, copy the contents of the structure to this pointer
        ' Notifications arrive as WM_DEVICECHANGE in WndProc. The structure memory stays allocated
        ' until frmMain_Disposed.
        ihDeviceNotificationHandle = RegisterDeviceNotification( _
            Me.Handle, _
            ipUnmanagedBroadcastDeviceInterfaceStructure, _
            DEVICE_NOTIFY_WINDOW_HANDLE) 'register the call back

        'Do a set up that makes all controls always visible
        PrepareForControlVisibilityBasedOnGearCount()

        ' Must run before RespondToDeviceArrivalOrDeparture and
        ' UpdateUserInterfaceBasedOnConnectedness below, which use the bit checkbox manager and
        ' the select-all button array created here.
        InitializePowerReintroTabs()

        AdjustUIForGearCountAndForceControlsSettings()

        'Categorize CAN data checkboxes by category: we'll use this to update control availability based on CAN data output mode
        ReDim iaCanCustomDataCheckboxes(14)

        'real-time data
        iaCanCustomDataCheckboxes(0) = chkCanData_RealTime_SpeedPulseHz
        iaCanCustomDataCheckboxes(1) = chkCanData_RealTime_Rpm
        iaCanCustomDataCheckboxes(2) = chkCanData_RealTime_CurrentShiftForce

        'shift events
        iaCanCustomDataCheckboxes(3) = chkCanData_ShiftEvents_EventStarted
        iaCanCustomDataCheckboxes(4) = chkCanData_ShiftEvents_EventEnded
        iaCanCustomDataCheckboxes(5) = chkCanData_ShiftEvents_EventInformation

        'gear events
        iaCanCustomDataCheckboxes(6) = chkCanData_GearEvents_GearDetermined
        iaCanCustomDataCheckboxes(7) = chkCanData_GearEvents_GearPredicted
        iaCanCustomDataCheckboxes(8) = chkCanData_GearEvents_GearLearning_StartedWithReason
        iaCanCustomDataCheckboxes(9) = chkCanData_GearEvents_GearLearning_PhaseChange
        iaCanCustomDataCheckboxes(10) = chkCanData_GearEvents_GearLearning_Phase1_PercentDone
        iaCanCustomDataCheckboxes(11) = chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear

        'unusual events
        iaCanCustomDataCheckboxes(12) = chkCanData_UnusualEvents_Reset
        iaCanCustomDataCheckboxes(13) = chkCanData_UnusualEvents_EnteredFailsafeMode
        iaCanCustomDataCheckboxes(14) = chkCanData_UnusualEvents_ContinuingSelfCheckReporting

        'First scatter config data into UI values
        ScatterControlsDataFromConfigData()

        'establish ToolTips
        AddToolTips()

        'clear RichTextBox which is Log Display
        rtxLogDisplay.Clear()

        lblHexFileVersionInfo.Text = ""
        lblDeviceFound.Text = ""
        lblApplicationInDevice.Text = ""
        lblBootLoaderVersion.Text = ""

        'Adjust the range of the configurable release force
        AdjustRangeOf_updReleaseForceInKg(True)

        'create the HID device object
        iHidDevice = New HmHidV4.hmHidDevice(iui16UsbDeviceVendorID, iui16UsbDeviceProductID)

        'determine if the application is connected or not
        RespondToDeviceArrivalOrDeparture()

        'Toggle UI to reset from design-time settings 
        UpdateUserInterfaceBasedOnConnectedness(False, False)

        ' Cleared last, so that nothing set by the load steps above counts as an unsaved edit.
        iboolDirty = False
        UpdateWriteButtonAvailability()

    End Sub

    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        'Free the memory allocated previously by AllocHGlobal.
        If ipUnmanagedBroadcastDeviceInterfaceStructure <> IntPtr.Zero Then
            Marshal.FreeHGlobal(ipUnmanagedBroadcastDeviceInterfaceStructure)
            ' Zeroed so that a second pass through Disposed does not free the block twice.
            ipUnmanagedBroadcastDeviceInterfaceStructure = IntPtr.Zero
        End If

        iHidDevice = Nothing

        iboolFormIsBeingDisposed = True

    End Sub

    ''' <summary>
    ''' Device changes are handled before the base call, and every message still reaches the base
    ''' form.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'Listen for operating system messages. 
        If m.Msg = WM_DEVICECHANGE Then
            ' Notification of a change in hardware configuration of a device or computer
            OnDeviceChange(m)
        End If
        'Let the base form process the message. 
        MyBase.WndProc(m)
    End Sub

    Protected Sub OnDeviceChange(ByVal m As System.Windows.Forms.Message)
        Dim lDeviceNameString As String
        Dim lNewArraySize As Integer

        Dim lDeviceBroadcastDeviceInterface As DEV_BROADCAST_DEVICEINTERFACE_1 'replaces IntPtr with a char array of variable size
        Dim liBroadcastHeaderOnlyStructure As DEV_BROADCAST_HDR  'this is the header common to all DEV_BROADCAST messages. 
        ' it is only used to get the dbch_devicetype.

        lDeviceBroadcastDeviceInterface = New DEV_BROADCAST_DEVICEINTERFACE_1 'take full control over declaration and layout of arbitrary 16bit char size array
        liBroadcastHeaderOnlyStructure = New DEV_BROADCAST_HDR
        'From WM_DEVICECHANGE values, DBT_DEVICEARRIVAL, and DBT_DEVICEREMOVECOMPLETE 

        Select Case m.WParam.ToInt32
            Case DBT_DEVICEARRIVAL, DBT_DEVICEREMOVECOMPLETE

                'Was there a change in hardware? If so, the LParam is
                ' pointing to a DEV_BROADCAST_HDR structure.
                Marshal.PtrToStructure(m.LParam, liBroadcastHeaderOnlyStructure) 'get the values that LParam points to, and write them into the DEV_BROADCAST_HDR structure

                'Check whether it is a device change.
                If liBroadcastHeaderOnlyStructure.dbch_devicetype = DeviceType.DBT_DEVTYP_DEVICEINTERFACE Then 'look to see if the arriving device is a device interface

                    'Now see if we have a HID we care about
                    lNewArraySize = Convert.ToInt32((liBroadcastHeaderOnlyStructure.dbch_size - 32) / 2) 'resize the array that represents the device name to the actual size of the name.
                    ' Make the array smaller by the size of the parts of the structure that are not the device name. 
                    Array.Resize(lDeviceBroadcastDeviceInterface.dbcc_name, lNewArraySize)
                    Marshal.PtrToStructure(m.LParam, lDeviceBroadcastDeviceInterface) 'get the data pointed to by the LParam pointer, and write the data into the DEV_BROADCAST_DEVICEINTERFACE structure
                    ' Built from exactly lNewArraySize characters, with nothing trimmed.
                    lDeviceNameString = New String(lDeviceBroadcastDeviceInterface.dbcc_name, 0, lNewArraySize)

                    ' Only the path of the device being sought triggers anything. Arrival or
                    ' removal of other HID devices is ignored.
                    If m.WParam.ToInt32 = DBT_DEVICEARRIVAL Then
                        If iHidDevice.IsDevicePathNameOfDeviceWeAreSeeking(lDeviceNameString) Then
                            iHidDevice.OnUsbConnected(lDeviceNameString) 'initiate a connection
                            RespondToDeviceArrivalOrDeparture()
                        End If
                    Else
                        If iHidDevice.IsDevicePathNameOfDeviceWeAreSeeking(lDeviceNameString) Then
                            iHidDevice.OnUsbDisconnected()
                            RespondToDeviceArrivalOrDeparture()
                        End If
                    End If

                End If
        End Select
    End Sub

    Protected Sub UpdateUserInterfaceBasedOnConnectedness(ByVal aboolIsConnectedToApplication_NotJustBootLoader As Boolean, _
                                                          ByVal aboolFirmwareIsCompatible As Boolean)
        '********************************************************************************
        'NOTE: COMPATIBLE IMPLIES IT TALKS TO PROGRAM, IN DalteRex GP MODE, and that the data in that
        ' non Boot Loader program is appropriate for the UI and general understanding.
        '********************************************************************************
        Dim lboolPreconditionsMetForReadingGpShifterData As Boolean
        Dim lboolPreconditionsMetForWritingGpShifterData As Boolean
        Dim lbtn As Button
        Dim lboolConfigurationDataAccessIsAppropriate As Boolean

        ' And evaluates both operands, and iHidDevice must not be Nothing here.
        lboolPreconditionsMetForReadingGpShifterData = iHidDevice.CanCommunicate And _
                                                         aboolIsConnectedToApplication_NotJustBootLoader

        lboolPreconditionsMetForWritingGpShifterData = iHidDevice.CanCommunicate And _
                                                         aboolIsConnectedToApplication_NotJustBootLoader And _
                                                         aboolFirmwareIsCompatible

        'Configuration controls stay enabled when we are not talking to the application
        ' (to show their content), or when we are talking to compatible firmware.
        lboolConfigurationDataAccessIsAppropriate = Not (lboolPreconditionsMetForReadingGpShifterData = True) Or _
                                                    lboolPreconditionsMetForWritingGpShifterData

        'Update label at bottom of form...
        If iHidDevice.CanCommunicate Then
            tslblUsbStatus.Text = "CONNECTED"
            tslblUsbStatus.BackColor = System.Drawing.Color.Green
        Else
            tslblUsbStatus.Text = "NOT CONNECTED"
            tslblUsbStatus.BackColor = System.Drawing.Color.Red
        End If

        'LAYER ONE of buttons: USB connectedness and compatible firmware...
        btnReadConfig.Enabled = lboolPreconditionsMetForWritingGpShifterData
        ' Writing also needs unsaved changes.
        btnWriteConfig.Enabled = lboolPreconditionsMetForWritingGpShifterData And iboolDirty

        'LAYER TWO of buttons: USB connectedness to the application, not firmware type dependent... 
        btnResetMaxRpm.Enabled = lboolPreconditionsMetForReadingGpShifterData
        btnResetMaxSpeed.Enabled = lboolPreconditionsMetForReadingGpShifterData
        btnResetService.Enabled = lboolPreconditionsMetForReadingGpShifterData

        'LAYER THREE: configuration controls
        gbxShiftBlipCommon_CompressionExtension.Enabled = lboolConfigurationDataAccessIsAppropriate
        gbxBasics_ReleaseForce.Enabled = lboolConfigurationDataAccessIsAppropriate
        gbxShiftBlipCommon_FastGearLogic.Enabled = lboolConfigurationDataAccessIsAppropriate

        gbxShiftBlipCommon_NoShiftOrBlipBelow.Enabled = lboolConfigurationDataAccessIsAppropriate

        btnResetAdcChip.Enabled = lboolConfigurationDataAccessIsAppropriate


        If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
            chkShiftBlip_RestoreFactorySettingsLocked.Visible = True
            chkShiftBlip_RestoreFactorySettingsLocked.Enabled = lboolConfigurationDataAccessIsAppropriate
            ' For RL-restricted firmware the restore button also needs its lock box cleared.
            btnBasics_RestoreFactorySettings.Enabled = lboolPreconditionsMetForWritingGpShifterData And _
                                                       (Not chkShiftBlip_RestoreFactorySettingsLocked.Checked)
        Else
            chkShiftBlip_RestoreFactorySettingsLocked.Visible = False
            chkShiftBlip_RestoreFactorySettingsLocked.Enabled = False
            btnBasics_RestoreFactorySettings.Enabled = lboolPreconditionsMetForWritingGpShifterData
        End If


        If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
            chkInput_CpsTypeLocked.Visible = True
            chkInput_CpsTypeLocked.Enabled = True
            gbxInput_RpmPulseConfiguration.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                                          chkInput_RpmConnected.Checked And _
                                                          (Not chkInput_CpsTypeLocked.Checked)
            chkInput_RpmConnected.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                                (Not chkInput_CpsTypeLocked.Checked)
        Else
            chkInput_CpsTypeLocked.Visible = False
            chkInput_CpsTypeLocked.Enabled = False
            gbxInput_RpmPulseConfiguration.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                                          chkInput_RpmConnected.Checked
            chkInput_RpmConnected.Enabled = lboolConfigurationDataAccessIsAppropriate
        End If


        gbxInput_SpeedPulseConfiguration.Enabled = lboolConfigurationDataAccessIsAppropriate And chkInput_SpeedConnected.Checked
        chkInput_SpeedConnected.Enabled = lboolConfigurationDataAccessIsAppropriate

        updGearCount.Enabled = lboolConfigurationDataAccessIsAppropriate
        btnReLearnRatios.Enabled = lboolConfigurationDataAccessIsAppropriate


        'Ensure that the colors present and absent are matched-color sets...
        For liGear As UInt32 = 0 To 6 '(i.e., from 0 to 6 for 7 gears)
            If lboolPreconditionsMetForWritingGpShifterData Then
                ' Only indicators left Transparent are reset to black; any other colour is kept.
                If iaRatioDisplayControls(liGear).irefSampleColorIndicator.ForeColor = Color.Transparent Then
                    '0=lowest gear, last gear is top gear
                    iaRatioDisplayControls(liGear).irefSampleColorIndicator.ForeColor = Color.Black
                    iaRatioDisplayControls(liGear).irefSampleColorIndicator.BackColor = Color.Black
                End If
            Else
                iaRatioDisplayControls(liGear).irefSampleColorIndicator.ForeColor = Color.Transparent
                iaRatioDisplayControls(liGear).irefSampleColorIndicator.BackColor = Color.Transparent
            End If
        Next

        HMSSTab_UpdateControlAvailability()

        'Grouping: Shift Sensitivity Selection Method
        gbxShift_SensitivitySelectionMethod.Enabled = lboolConfigurationDataAccessIsAppropriate

        gbxShift_ShiftCharacteristics.Enabled = lboolConfigurationDataAccessIsAppropriate
        gbxShift_InhibitUnachievableShift.Enabled = lboolConfigurationDataAccessIsAppropriate
        Dim lboolIncludeShiftPowerStroke As Boolean
        ' Power reintroduction needs all three: output 1 set to Shift, output 1 set to high
        ' current normally 12v floated for operation, and the RPM input connected.
        lboolIncludeShiftPowerStroke = rbOutput1Function_Shift.Checked And rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Checked And chkInput_RpmConnected.Checked
        gbShift_PowerReintro_Configuration.Enabled = lboolConfigurationDataAccessIsAppropriate And lboolIncludeShiftPowerStroke
        gbShift_PowerReintro_StrategiesByGear.Enabled = lboolConfigurationDataAccessIsAppropriate And lboolIncludeShiftPowerStroke
        iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.EnableAllVisible(lboolConfigurationDataAccessIsAppropriate And lboolIncludeShiftPowerStroke)
        ' The array must not be empty. With Length 0 the bound is -1, which does not fit UInt32,
        ' and the loop throws OverflowException.
        For liButtonLoopIndex As UInt32 = 0 To iPowerReintroStrategySelectAllButtons.Length - 1
            lbtn = iPowerReintroStrategySelectAllButtons(liButtonLoopIndex)
            lbtn.Enabled = lboolConfigurationDataAccessIsAppropriate And lboolIncludeShiftPowerStroke
        Next liButtonLoopIndex

        If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
            chkInput_CylindersLocked.Visible = True
            chkInput_CylindersLocked.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                               lboolIncludeShiftPowerStroke
            updInput_CylinderCount.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                             lboolIncludeShiftPowerStroke And _
                                             (Not chkInput_CylindersLocked.Checked)
        Else
            chkInput_CylindersLocked.Visible = False
            chkInput_CylindersLocked.Enabled = False
            updInput_CylinderCount.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                             lboolIncludeShiftPowerStroke
        End If

        'Grouping: Blip Sensitivity Selection Method
        gbxBlip_SensitivitySelectionMethod.Enabled = lboolConfigurationDataAccessIsAppropriate
        gbxBlip_BlipCharacteristics.Enabled = lboolConfigurationDataAccessIsAppropriate

        gbxBlip_InhibitUnachievableBlip.Enabled = lboolConfigurationDataAccessIsAppropriate

        gbxOutput1Config.Enabled = lboolConfigurationDataAccessIsAppropriate
        gbxOutput2Config.Enabled = lboolConfigurationDataAccessIsAppropriate

        CanPage_UpdateUIBasedOnCanMode(lboolConfigurationDataAccessIsAppropriate)

        gbxFailSafes_EnterFailsafeModeWhen.Enabled = lboolConfigurationDataAccessIsAppropriate


        btnLoadShiftersEventLog.Enabled = lboolPreconditionsMetForWritingGpShifterData

        chkDevelopmentLogging.Enabled = lboolPreconditionsMetForWritingGpShifterData

        If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
            chkLog_ClearShiftersEventLogLocked.Visible = True
            chkLog_ClearShiftersEventLogLocked.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                                         chkInput_RpmConnected.Checked
            btnLog_ClearShiftersEventLog.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                                   (Not chkLog_ClearShiftersEventLogLocked.Checked)
        Else
            chkLog_ClearShiftersEventLogLocked.Visible = False
            chkLog_ClearShiftersEventLogLocked.Enabled = False
            btnLog_ClearShiftersEventLog.Enabled = lboolConfigurationDataAccessIsAppropriate
        End If

        'if we are in the middle of loading the event log and we disconnect, abort!  Otherwise, we'll never be able to disconnect/reconnect/
        ' retrigger the event load!
        If Not lboolPreconditionsMetForReadingGpShifterData And _
           iui32NumberEventsLoadedThusFar >= 0 And _
           iui32NumberEventsLoadedThusFar < iui32StoredEventLogEventCount Then
            rtxStoredEvents.Clear()
            rtxStoredEvents.AppendText("USB connection with device severed.  Load aborted.")
            prgStoredEventsLoadingProgressBar.Visible = False
            btnTerminateEventLoad.Visible = False
            tmrGetGpShifterData.Interval = iui32OriginalGetDataTimerInterval
        End If

        btnGetRunTimeStats.Enabled = lboolPreconditionsMetForReadingGpShifterData
        btnResetRunTimeStats.Enabled = lboolPreconditionsMetForReadingGpShifterData

        'Firmware Tab
        btnUpdateFirmware.Enabled = iHidDevice.CanCommunicate And _
                                    iHexFile.iboolLoadedAndValid
        If btnUpdateFirmware.Enabled Then
            btnUpdateFirmware.BackColor = iclrFirmwareUpdateGoColor
        Else
            btnUpdateFirmware.BackColor = iclrFirmwareUpdateStopColor
        End If

        If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
            chkRPM_RpmLimitLocked.Visible = True
            chkRPM_RpmLimitLocked.Enabled = lboolConfigurationDataAccessIsAppropriate
            updRPM_RpmLimit.Enabled = lboolConfigurationDataAccessIsAppropriate And _
                                      (Not chkRPM_RpmLimitLocked.Checked)
        Else
            chkRPM_RpmLimitLocked.Visible = False
            chkRPM_RpmLimitLocked.Enabled = False
            updRPM_RpmLimit.Enabled = lboolConfigurationDataAccessIsAppropriate
        End If
    End Sub

    Protected Function qboolWeAreTalkingToBootLoader() As Boolean
        '********************************************************************************
        'Returns TRUE if connected device is executing the Boot Loader
        '********************************************************************************
        Dim puiReportData() As Byte
        Dim lpiBootLoaderReport() As Byte
        Dim lboolWeAreTalkingToBootLoader As Boolean

        lboolWeAreTalkingToBootLoader = False

        ReDim puiReportData(0)
        ReDim lpiBootLoaderReport(1)

        puiReportData(0) = Asc("A")
        iHidDevice.Write(puiReportData, lpiBootLoaderReport)
        ' ReDim zero-fills the reply, so a device that writes nothing back reads as 0,0 and counts
        ' as not the boot loader.
        If (lpiBootLoaderReport(0) = 1) And (lpiBootLoaderReport(1) = 0) Then
            lboolWeAreTalkingToBootLoader = True
        End If
        qboolWeAreTalkingToBootLoader = lboolWeAreTalkingToBootLoader
    End Function

    Protected Sub OneTimeActionAfterUsbConnect()
        '********************************************************************************
        'This sub, executed after a successful USB connect, first syncs this program to 
        'whether it is talking to the Boot Loader and if so, it calls the Boot Loader to reset to 
        'the application code; or, otherwise, it asks the connected device to start sending runtime data.
        '********************************************************************************
        Dim puiReportData() As Byte
        Dim lpiApplicationConfigurationReport() As Byte
        Dim lboolTalkingToGpApp As Boolean
        Dim lboolWeAreTalkingToBootLoader As Boolean
        Dim ltimespanSinceLastFirmwareUpdate As TimeSpan
        Dim liTimeoutIndex As Integer

        lboolWeAreTalkingToBootLoader = False

        ReDim puiReportData(0)
        ReDim lpiApplicationConfigurationReport(63)
        lboolTalkingToGpApp = False

        If qboolWeAreTalkingToBootLoader() Then
            FirmwareUpdateTab_LogLine("Communicating with Boot Loader.")

            'If talking to the boot loader, we keep it in control only when the user
            '  is on the Firmware tab and requests a firmware update.

            If tcMainTabControl.SelectedTab Is tabFirmware And (iboolUserIsRequestingFirmwareUpdate Or chkForceBootLoaderControl.Checked) Then
                'then the user expects to be able to update firmware,
                '  so make sure the boot loader knows we want to upload new firmware
                puiReportData(0) = Asc("B") 'Ask Boot Loader to await the pending firmware update
                '[must be in synch with the firmware]
                iHidDevice.Write(puiReportData, lpiApplicationConfigurationReport) 'send the report, ask the answer
                FirmwareUpdateTab_LogLine("Requesting Boot Loader await pending firmware update.")
            Else
                FirmwareUpdateTab_LogLine("Querying Boot Loader if DalteRex GP Application is present.")
                puiReportData(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__IS_APPLICATION_PRESENT 'ask boot loader whether actual firmware is loaded...
                iHidDevice.Write(puiReportData, lpiApplicationConfigurationReport) 'send the report, ask the answer

                ' An unanswered reply leaves byte 0 at 0, which reads as no application present.
                lboolTalkingToGpApp = (lpiApplicationConfigurationReport(0) = 1)
                If lboolTalkingToGpApp Then
                    FirmwareUpdateTab_LogLine("DalteRex GP Application present.")
                    FirmwareUpdateTab_LogLine("Requesting Boot Loader give control to DalteRex GP Application.")
                    puiReportData(0) = GpShifterVocabulary.BOOT_LOADER_USB_COMMAND__JUMP_TO_APPLICATION_ENTRY_POINT 'Ask Boot Loader to fire up the loaded program!
                    '[must be in synch with BOOT_LOADER__LAUNCH_LOADED_APP #define in the firmware]
                    iHidDevice.Write(puiReportData, lpiApplicationConfigurationReport) 'send the report, ask the answer

                    'Give 200 mS for the application to take over communication from the Boot Loader
                    For liTimeoutIndex = 1 To 10
                        ' DoEvents pumps pending window messages, so WM_DEVICECHANGE for the
                        ' device coming back as the application can run OnDeviceChange and
                        ' RespondToDeviceArrivalOrDeparture again before this loop ends.
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(20) 'wait for firmware to wake up
                    Next liTimeoutIndex

                Else
                    FirmwareUpdateTab_LogLine("DalteRex GP Application NOT present.")
                    FirmwareUpdateTab_LogLine("Moving focus to Firmware Tab.")

                    'Regardless, ensure the above message is displayed and the firmware tab is selected
                    tcMainTabControl.SelectedTab = tabFirmware
                    btnOpenHex.Focus()

                    For liTimeoutIndex = 1 To 10
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(20) 'wait for firmware to wake up
                    Next liTimeoutIndex

                    ' Set before GetBootLoaderVersion, which runs against the boot loader.
                    iGpShifterUSB.iboolTalkingToBootLoader = True
                    iGpShifterUSB.GetBootLoaderVersion(Me) '"Me" enables LogLine
                    ' The version is logged only when the last read result is 0.
                    If iGpShifterUSB.iiLastUsbReadResult = GpShifterUSB.LAST_USB_READ_RESULT__OK Then
                        FirmwareUpdateTab_LogLine("Connected to Boot Loader version " & iGpShifterUSB.ibBootLoaderVersionMajor.ToString() & "." & _
                                                       iGpShifterUSB.ibBootLoaderVersionMinor.ToString() & ".")
                        FirmwareUpdateTab_LogLine("Awaiting user selection of hex file for firmware update.")

                    End If

                End If
            End If
        Else
            'We are talking to the programmed firmware
            FirmwareUpdateTab_LogLine("Communicating with DalteRex GP Application.")

            'Time since the last successful firmware update
            ltimespanSinceLastFirmwareUpdate = System.DateTime.Now - idtWhenLastFirmwareUpdateWasCompletedSuccessfully

            'If no firmware update just completed and the user requests one on the Firmware tab...
            If (ltimespanSinceLastFirmwareUpdate.TotalSeconds > 6) And _
                (tcMainTabControl.SelectedTab Is tabFirmware) And _
                (iboolUserIsRequestingFirmwareUpdate Or chkForceBootLoaderControl.Checked) Then
                'then the user expects to be able to update firmware,
                '  so ask the application to hand control to the boot loader
                FirmwareUpdateTab_LogLine("Requesting DalteRex GP Application give control to Boot Loader.")
                ' The same "B" byte asks the boot loader to await an update but asks the
                ' application to hand over to the boot loader. Which one applies depends on who
                ' answered the query at the top.
                puiReportData(0) = Asc("B") 'Ask Application to give control to the Boot Loader
                iHidDevice.Write(puiReportData, lpiApplicationConfigurationReport) 'send the report, ask the answer
            Else
                'Typical "normal" case: we connect to firmware not in Boot Loader... 
                
                'Enqueue a command to clear the Flash flags of a firmware update...
                If iboolFirmwareUpdateActuallyTookPlace Then
                    iboolFirmwareUpdateActuallyTookPlace = False
                    iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__LOG_FIRMWARE_UPDATE)
                End If

                'ONE TIME, on connect...
                FirmwareUpdateTab_LogLine("Requesting real-time data from DalteRex GP Application.")
                tmrGetGpShifterData.Enabled = True 'Call timer to repetitively ask firmware for data
                tmrUsbThroughputMeasurement.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Called at start-up and on every matching arrival or removal. iHidDevice.CanCommunicate
    ''' decides which branch runs.
    ''' </summary>
    Public Sub RespondToDeviceArrivalOrDeparture()
        If iHidDevice.CanCommunicate Then
            'device has arrived
            idtWhenLastHIDConnectionWasMade = System.DateTime.Now
            ' Compatibility is not known yet, so writing stays disabled. Only the boot loader or
            ' application answer decides whether reading is allowed.
            UpdateUserInterfaceBasedOnConnectedness(Not qboolWeAreTalkingToBootLoader(), False)

            'perform one time setup actions after the USB connect
            OneTimeActionAfterUsbConnect()

            'Ensure Firmware type-specific locks are reset upon a connect
            If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
                chkRPM_RpmLimitLocked.Checked = True
                chkInput_CpsTypeLocked.Checked = True
                chkInput_CylindersLocked.Checked = True
                chkShiftBlip_RestoreFactorySettingsLocked.Checked = True
            End If
        Else
            'loss of device connection
            iboolInitialDeviceDataRequested = False
            UpdateUserInterfaceBasedOnConnectedness(False, False)
            ' The placeholder date marks that no connection is current.
            idtWhenLastHIDConnectionWasMade = idtMeaninglessDateTime
            tmrGetGpShifterData.Enabled = False
            tmrUsbThroughputMeasurement.Enabled = False
            iFirmwareTypeInDevice = Nothing
            iboolFirmwareTypeIsRpmLimitingType = False
            'Empty the queue of commands to firmware on common firmware-disconnect event
            iDeviceCommandQueue.Clear()

            RpmControlGroup_EnsureHidden()
            ' The lock boxes are hidden outright on disconnect, whatever firmware type was
            ' attached.
            chkInput_CpsTypeLocked.Visible = False
            chkInput_CylindersLocked.Visible = False
            chkShiftBlip_RestoreFactorySettingsLocked.Visible = False

        End If
    End Sub

    Private Function quiNumberOfAdequatelySampledRatios() As UInt32
        '*****************************************************************************
        'Returns the number of ratios sampled at least as often as learning phase 2
        'requires.
        '*****************************************************************************
        quiNumberOfAdequatelySampledRatios = 0

        Dim liAverageRatioArrayIndex As UInt32

        ' With no entries, Length - 1 is -1, which overflows the UInt32 loop variable and throws.
        For liAverageRatioArrayIndex = 0 To iaRatioDisplayControls.Length - 1
            If iaRatioDisplayControls(liAverageRatioArrayIndex).iui32SampleCount >= LEARNING__PHASE_2_PER_RATIO_SAMPLE_COUNT_REQUIREMENT Then
                quiNumberOfAdequatelySampledRatios = quiNumberOfAdequatelySampledRatios + 1
            End If
        Next liAverageRatioArrayIndex

    End Function


End Class
