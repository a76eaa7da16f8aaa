' Event handlers and helpers on the main form for saving the event log as RTF, moving between
' tabs, and editing the shifter configuration. Handlers reach the device by enqueueing
' GpShifterVocabulary command constants on iDeviceCommandQueue, for example the four read parts,
' or the four write parts followed by the four read parts. Many handlers are chained through
' control events: setting a control's Checked or Value inside one handler raises another control's
' handler. The code relies on this in the double toggle of the no-shift-below checkbox and in the
' common-value updowns that copy into every per-gear control.
' AdjustUIForGearCountAndForceControlsSettings shows or hides the per-gear control arrays from the
' gear count, and several handlers call it.
Imports HmHidV4
Imports GpFirmwareInfo
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " VARIABLES "

#End Region

#Region " CONTROLS "

#End Region

#Region "   Event Log as RTF Support"

    ''' <summary>Handles saving events with the Save As RTF menu item.</summary>
    Private Sub mnuFile_SaveEventLogAsRTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SaveEventLogAsRTF.Click
        ' If the dialog is cancelled, nothing is written and the shifter is not asked about
        ' clearing.
        Dim imfdFileDlg As New SaveFileDialog
        Dim istrToWrite As String
        Dim iByteArray() As Byte

        imfdFileDlg.Filter = "RTF files (*.rtf)|*.rtf"
        If (imfdFileDlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Try
                istrToWrite = Me.rtxStoredEvents.Rtf
                ' The Rtf property is plain text markup, so its UTF-8 bytes form the file content
                ' written straight to the chosen path.
                iByteArray = System.Text.Encoding.UTF8.GetBytes(istrToWrite)
                System.IO.File.WriteAllBytes(imfdFileDlg.FileName, iByteArray)

                ' The offer to clear events appears only when the RL restriction check returns
                ' False and the device can communicate. It needs two separate Yes answers before
                ' anything is erased.
                If Not qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
                    'Offer user the option to clear the event log on the shifter.
                    If iHidDevice.CanCommunicate Then
                        If (MessageBox.Show("Save as RTF completed.  Do you want to clear the event log in the shifter?", _
                            "Clear Shifter Event Log?", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                            If (MessageBox.Show("This will erase the stored event log on the shifter." & vbCrLf & _
                                                "This is not reversible." & vbCrLf & vbCrLf & _
                                                "Continue?", _
                                Me.isAppWindowCaptionBase & " - Confirmation Requred", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                                'user confirmed desire to clear old events.
                                ClearShiftersEvents()
                                ' The shifter's log is cleared before the local copy, so the
                                ' displayed events go away only after the device clear has been
                                ' issued.
                                ClearLocalEvents()
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the Try block raises this same message, including one from the
                ' clearing calls after the file was already written.
                MessageBox.Show("Save as RTF failed.", _
                                Me.isAppWindowCaptionBase & " - Error", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#End Region

#Region " CONFIG MAIN "

#End Region

#Region "      Handle Scrolling Tabs"

    ''' <summary>
    ''' Moves one tab right. The bound check leaves the selection unchanged when the last tab is
    ''' already selected.
    ''' </summary>
    Private Sub btnNextTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextTab.Click
        Dim i4CurrentTabIndex As Int32

        i4CurrentTabIndex = Me.tcMainTabControl.SelectedIndex

        ' For example, with 5 tabs the valid indexes are 0..4, so index 4 is not advanced.
        If i4CurrentTabIndex < (Me.tcMainTabControl.TabCount - 1) Then
            i4CurrentTabIndex += 1
            Me.tcMainTabControl.SelectedIndex = i4CurrentTabIndex
        End If
    End Sub

    ''' <summary>
    ''' Moves one tab left. Index 0 stays put.
    ''' </summary>
    Private Sub btnPrevTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevTab.Click
        Dim i4CurrentTabIndex As Int32

        i4CurrentTabIndex = Me.tcMainTabControl.SelectedIndex

        If i4CurrentTabIndex > 0 Then
            i4CurrentTabIndex -= 1
            Me.tcMainTabControl.SelectedIndex = i4CurrentTabIndex
        End If
    End Sub

    ''' <summary>
    ''' Runs for button clicks and for direct clicks on tab headers, so it alone keeps the caption
    ''' label and the enable state of both arrow buttons in step with the selection.
    ''' </summary>
    Private Sub tcMainTabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcMainTabControl.SelectedIndexChanged
        Dim i4CurrentTabIndex As Int32

        i4CurrentTabIndex = Me.tcMainTabControl.SelectedIndex
        'selection has changed, so update lblSeLTab to reflect it.
        Me.lblSelTab.Text = Me.tcMainTabControl.SelectedTab.Text

        'enable both buttons by default.  They will be reconfigured if the first or last tab is selected.
        Me.btnPrevTab.Enabled = True
        Me.btnNextTab.Enabled = True
        ' Because this is an ElseIf, with a single tab only Prev is disabled. Next stays enabled,
        ' but btnNextTab_Click's bound check makes it do nothing.
        If i4CurrentTabIndex = 0 Then
            'currently the left-most tab, so don't let user go to the left
            Me.btnPrevTab.Enabled = False
        ElseIf i4CurrentTabIndex = Me.tcMainTabControl.TabCount - 1 Then
            Me.btnNextTab.Enabled = False
        End If
    End Sub

#End Region

#Region "      Handle Reading/Writing of Config to/from the Device"

    ''' <summary>
    ''' Queues the four read-back requests in part order. The replies are handled wherever the queue
    ''' is serviced, not here.
    ''' </summary>
    Private Sub RequestDeviceConfig()
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_1)
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_2)
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_3)
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_4)
    End Sub

    ''' <summary>
    ''' A manual read only queues requests, so the UI updates later when the replies are processed.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadConfig.Click
        RequestDeviceConfig()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteConfig.Click
        ' For RL-restricted firmware, these four locks are forced on before any write command is
        ' queued, so a write cannot leave them unlocked.
        If qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
            Me.chkRPM_RpmLimitLocked.Checked = True
            Me.chkInput_CpsTypeLocked.Checked = True
            Me.chkInput_CylindersLocked.Checked = True
            Me.chkShiftBlip_RestoreFactorySettingsLocked.Checked = True
        End If

        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_1)

        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_2)
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_3)
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_4)

        ' The dirty flag is cleared once the writes are queued, not when the device acknowledges
        ' them, and the Write button is refreshed to match.
        iboolDirty = False
        Me.UpdateWriteButtonAvailability()

        ' Reading the configuration back right after the write refreshes the form with what the
        ' device holds.
        RequestDeviceConfig()
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' The dialog is modal, so iboolCanceled is read only after the user has closed it. The
        ' update command is queued only when it was not cancelled.
        frmParcFermeInfo.ShowDialog(Me)
        If Not frmParcFermeInfo.iboolCanceled Then
            iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__UPDATE_PARC_FERME_INFO)
        End If
    End Sub

    Private Sub btnResetService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetService.Click
        ' Each reset button queues one command, and the result shows up only through later replies
        ' from the device.
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_SERVICE_RUN_TIME)
    End Sub

    Private Sub btnResetMaxRpm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMaxRpm.Click
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_MAX_RPM)
    End Sub

    Private Sub btnResetMaxSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMaxSpeed.Click
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_MAX_SPEED)
    End Sub

#End Region

#Region "      Handle Input Configuration"

    ''' <summary>
    ''' Both radio buttons share this handler. Switching fires it once for the button being
    ''' unchecked and once for the one being checked. The Checked test ensures only the newly
    ''' selected button acts.
    ''' </summary>
    Private Sub rbInput_CrankPositionSensorType_Keyed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInput_CrankPositionSensorType_Unkeyed.CheckedChanged, rbInput_CrankPositionSensorType_Keyed.CheckedChanged
        Dim iradb As RadioButton

        iradb = TryCast(sender, RadioButton)

        If (iradb Is Nothing) Then
            Exit Sub
        End If

        'this variation is effectively redundant, but it makes it easier to modify
        '  if a different behavior is requested later.
        If iradb.Checked Then
            If iradb Is rbInput_CrankPositionSensorType_Keyed Then
                ' Minimum is lowered before Value is set to 0, because NumericUpDown rejects a
                ' Value below its Minimum.
                updInput_RpmPulseWheelUnkeyedToothCount.Minimum = 0
                updInput_RpmPulseWheelUnkeyedToothCount.Value = 0
                updInput_RpmPulseWheelUnkeyedToothCount.Enabled = False
                lblInput_NumberOfTeeth.Enabled = False
            Else
                ' Raising Minimum to 1 while Value is 0 pulls Value up to 1 first. Value is then
                ' set to 12, the starting tooth count the help text suggests.
                updInput_RpmPulseWheelUnkeyedToothCount.Minimum = 1
                updInput_RpmPulseWheelUnkeyedToothCount.Value = 12
                updInput_RpmPulseWheelUnkeyedToothCount.Enabled = True
                lblInput_NumberOfTeeth.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnInput_CKPSWhatsThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_CKPSWhatsThis.Click
        Dim istrMessage As String

        istrMessage = "A pulse wheel (like one of those depicted on the Input Tab) is mounted on your crankshaft.  " & _
                      "When the crankshaft turns, the teeth on the outer edge of the wheel generate pulses that are received by the HM Quickshifter GP.  " & _
                      "This enables it to precisely monitor crankshaft activity.  This data provides part of the data necessary to determine what gear the motorcycle is in." & vbCrLf & vbCrLf & _
                      "If you do not know which type of pulse wheel your crankshaft has, select 'Indexed' and run the engine while the Shifter is communicating with this application via USB cable.  If RPM is displayed as '0' while the engine is running, then select 'Non-Indexed' and specify the number of teeth on the outer edge of the pulse wheel.  If you do not know the number of teeth, start with 12.  If the displayed RPM does not match the Rev Counter, then adjust this value up or down until it does."
        ' Help text only. No settings change.
        MessageBox.Show(istrMessage, _
                        Me.isAppWindowCaptionBase, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub

    Private Sub chkComputeSpeed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkComputeSpeed.CheckedChanged
        ' The whole speed-calculation group follows the checkbox, so its child controls need no
        ' individual handling.
        Me.gbxInput_SpeedCalculation.Enabled = Me.chkComputeSpeed.Checked
    End Sub

    Private Sub chkKMH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKMH.CheckedChanged
        ' Only the units caption changes here. No speed value is converted.
        If Me.chkKMH.Checked Then
            Me.lblSpeedUnits.Text = "KMH"
        Else
            Me.lblSpeedUnits.Text = "MPH"
        End If
    End Sub

    ''' <summary>
    ''' Clearing the checkbox raises its CheckedChanged handler before the explanation is shown.
    ''' </summary>
    Private Sub TurnOffNoActionBelowFunctionAndSayWhy()
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = False

        Dim istrMessage As String
        istrMessage = "Because neither RPM nor SPEED are connected, the ""No Shift or Blip Below ___ (RPM or SPEED)"" feature has been" & vbCrLf & _
                      "turned off since it requires at least one of RPM and/or SPEED to be connected in order to function."

        MessageBox.Show(istrMessage, _
                        Me.isAppWindowCaptionBase, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' This handler and OnChangeInOkToEnablePowerReintroStrategyControls both handle the same
    ''' event.
    ''' </summary>
    Private Sub chkInput_RpmConnected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInput_RpmConnected.CheckedChanged
        If IsNothing(Me.iHidDevice) Then
            Me.gbxInput_RpmPulseConfiguration.Enabled = Me.chkInput_RpmConnected.Checked
        Else
            ' Once a device object exists, the pulse settings are editable only while it can
            ' communicate and RPM is marked connected.
            Me.gbxInput_RpmPulseConfiguration.Enabled = Me.iHidDevice.CanCommunicate And Me.chkInput_RpmConnected.Checked
        End If

        'if neither RPM or SPEED is connected,
        ' Then No Action Below RPM/SPEED needs to be turned off since it depends on at least one or the other of RPM or SPEED to be connected.
        If Not Me.chkInput_RpmConnected.Checked And Not Me.chkInput_SpeedConnected.Checked Then
            ' The feature is switched off only if it was on, so unchecking both inputs with the
            ' feature already off shows no message.
            If Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked Then
                TurnOffNoActionBelowFunctionAndSayWhy()
            End If
        Else 'one or the other of RPM or SPEED is connected
            ' Shows the notice only when RPM was just disconnected while the feature used RPM and
            ' SPEED is still available. The switch to SPEED is not made in this method.
            If Not Me.chkInput_RpmConnected.Checked And _
                Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked And _
                Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Checked And _
                Me.chkInput_SpeedConnected.Checked Then
                MessageBox.Show("Changing ""No Shift or Blip Below ___ (RPM or SPEED)"" setting to use SPEED since RPM is not connected.", _
                                Me.isAppWindowCaptionBase, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If

            'trigger no action below dependent items to reset correctly.
            Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = Not Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked
            ' Flipping the checkbox twice leaves its value unchanged but raises its CheckedChanged
            ' handler twice, so its dependent controls are re-evaluated against the new input
            ' state.
            Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = Not Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked
        End If
    End Sub

    ''' <summary>
    ''' Any of three settings can change whether the power reintroduction strategy controls apply.
    ''' With a live device, it asks for the initial data again rather than deciding locally.
    ''' </summary>
    Private Sub OnChangeInOkToEnablePowerReintroStrategyControls(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles rbOutput1Function_Shift.CheckedChanged, _
                                                                    rbOutput1Output_HighCurrent_Normally12v_FloatForOp.CheckedChanged, _
                                                                    chkInput_RpmConnected.CheckedChanged

        ' Before the device object exists, such as during form setup, these events are ignored.
        If Me.iHidDevice Is Nothing Then
            'not instantiated so don't care.
        Else
            If Me.iHidDevice.CanCommunicate Then
                'connected properly, so this update is meaningful
                If Not IsNothing(Me.iDeviceCommandQueue) Then
                    Me.iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_INITIAL_DATA)
                Else
                    ' Without a command queue the request cannot be sent, so the UI is put into
                    ' its disconnected state instead.
                    UpdateUserInterfaceBasedOnConnectedness(False, False)
                End If
            Else
                'Even though one of the items changed, device is disconnected so this update is not meaningful.
                UpdateUserInterfaceBasedOnConnectedness(False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the RPM handler, with the two inputs swapped.
    ''' </summary>
    Private Sub chkInput_SpeedConnected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInput_SpeedConnected.CheckedChanged
        If IsNothing(Me.iHidDevice) Then
            Me.gbxInput_SpeedPulseConfiguration.Enabled = Me.chkInput_SpeedConnected.Checked
        Else
            Me.gbxInput_SpeedPulseConfiguration.Enabled = Me.iHidDevice.CanCommunicate And Me.chkInput_SpeedConnected.Checked
        End If

        'if neither RPM or SPEED is selected
        ' Then No Action Below RPM/SPEED needs to be turned off since it depends on at least one or the other of RPM or SPEED selected.
        If Not Me.chkInput_RpmConnected.Checked And Not Me.chkInput_SpeedConnected.Checked Then
            If Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked Then
                TurnOffNoActionBelowFunctionAndSayWhy()
            End If
        Else 'one or the other of RPM or SPEED is selected
            ' Mirror of the RPM case. RPM is still connected, SPEED is not, and the feature was
            ' set to SPEED, so the notice says RPM will be used.
            If Me.chkInput_RpmConnected.Checked And _
                Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked And _
                Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Checked And _
                Not Me.chkInput_SpeedConnected.Checked Then
                MessageBox.Show("Changing ""No Shift or Blip Below ___ (RPM or SPEED)"" setting to use RPM since SPEED is not connected.", _
                                Me.isAppWindowCaptionBase, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If

            'trigger no action below dependent items to reset correctly.
            Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = Not Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked
            Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = Not Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked
        End If
    End Sub

    ''' <summary>
    ''' Unchecking the lock asks qboolIsAuthorizedToUnlock. The RPM pulse group and the
    ''' RPM-connected checkbox become editable only if that call returns True.
    ''' </summary>
    Private Sub chkInput_CpsTypeLocked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInput_CpsTypeLocked.CheckedChanged
        Dim iboolAuthorized As Boolean

        If Not Me.chkInput_CpsTypeLocked.Checked Then

            iboolAuthorized = qboolIsAuthorizedToUnlock()

            Me.gbxInput_RpmPulseConfiguration.Enabled = iboolAuthorized
            Me.chkInput_RpmConnected.Enabled = iboolAuthorized

            If Not iboolAuthorized Then
                ' Re-checking the lock raises this handler again, and the Else branch then
                ' disables both controls, so a refused unlock ends fully locked.
                Me.chkInput_CpsTypeLocked.Checked = True
            End If
        Else
            Me.gbxInput_RpmPulseConfiguration.Enabled = False
            Me.chkInput_RpmConnected.Enabled = False
        End If
    End Sub

#End Region

#Region "      Handle Other Config Configuration"

    Private Sub updGearCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updGearCount.ValueChanged
        ' Visibility, labels and enable states are all rebuilt from scratch each time, so the
        ' order of earlier changes does not matter.
        AdjustUIForGearCountAndForceControlsSettings()
    End Sub

    Private Sub btnReLearnRatios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReLearnRatios.Click
        ' The command restarts ratio learning on the device. The phase message is blanked to a
        ' single space until new progress arrives.
        iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__START_LEARNING_MODE_OVER)
        Me.lblLearningPhaseMessage.Text = " "
    End Sub

    ''' <summary>
    ''' Rebuilds every gear-dependent piece of the config UI from updGearCount and the "use one
    ''' value" checkboxes. Every gear-count and common-value toggle handler calls it.
    ''' </summary>
    Private Sub AdjustUIForGearCountAndForceControlsSettings()
        Dim i4Idx As Int32
        Dim ui4GearCount As UInt32
        Dim iboolVisibility As Boolean

        ' For example, a count of 6 gives "More than 10 Shifts in 5 Seconds" and "already in 6th
        ' gear".
        ui4GearCount = Convert.ToUInt32(Me.updGearCount.Value)

        'update Failsafe checkbox labels based on actual gear count for better user comprehension.
        Me.chkFailsafeOnShiftFreq.Text = "More than " & (ui4GearCount + 4).ToString & " Shifts in 5 Seconds"
        ' The failsafe thresholds shown are the gear count plus 4.
        Me.chkFailsafeOnBlipFreq.Text = "More than " & (ui4GearCount + 4).ToString & " Blips in 5 Seconds"

        'update checkbox "Do NOT shift when in 5th gear" to correct gear count.
        Me.chkInhibitShiftFromHighGear.Text = "Do NOT shift when already in " & ui4GearCount.ToString & "th gear."

        ' All array work is skipped until iaRatioDisplayControls exists. Only that array is
        ' tested, so the other arrays are assumed to be built together with it.
        If Not IsNothing(Me.iaRatioDisplayControls) Then
            ' Indexes 0..3 are never hidden. Index i is shown when i < gear count, so with 5 gears
            ' index 4 is shown and index 5 is hidden.
            For i4Idx = 4 To Me.iaRatioDisplayControls.Length - 1
                iboolVisibility = i4Idx < Me.updGearCount.Value

                Me.iaRatioDisplayControls(i4Idx).irefGearLabel.Visible = iboolVisibility
                Me.iaRatioDisplayControls(i4Idx).irefRatioTextbox.Visible = iboolVisibility
                Me.iaRatioDisplayControls(i4Idx).irefSampleCountTextbox.Visible = iboolVisibility
                Me.iaRatioDisplayControls(i4Idx).irefSampleCountLabel.Visible = iboolVisibility
                Me.iaRatioDisplayControls(i4Idx).irefSampleColorIndicator.Visible = iboolVisibility
            Next

            '(can't walk iaHmssCriteriaControls type datatype in same loop as iaRatioDisplayControls because X's Length property returns upperbound+1,
            '  not just upperbound.  This trait makes X.Length - 1 a counter to (upperBound or index of Last element).)
            'Configure "Common HMSS Minimum Killtime" UpDown Enabled based on whether or not "Use Common HMSS Minimum Killtime for all Gears" is checked
            Me.updCommonHmssMinimumKillTime.Enabled = Me.chkUseOneMinimumKillTime.Checked
            'Configure gear-indiv HMSS Minimum Killtime UpDown Enabled based on whether or not "Use Common HMSS Minimum Killtime for all Gears" is checked
            For i4Idx = 0 To Me.iaHmssCriteriaControls.Length - 1
                ' Each gear's updown is editable only when the common kill time is not in use.
                iaHmssCriteriaControls(i4Idx).irefHmssMinKillTimeUpDown.Enabled = Not Me.chkUseOneMinimumKillTime.Checked
            Next

            ' Stops at Length - 2, so the last HMSS entry's visibility is never changed here.
            ' Entries from index 4 follow the same i < gear count rule as the ratios.
            For i4Idx = 4 To Me.iaHmssCriteriaControls.Length - 2
                iboolVisibility = i4Idx < Me.updGearCount.Value

                Me.iaHmssCriteriaControls(i4Idx).irefGearLabel.Visible = iboolVisibility
                Me.iaHmssCriteriaControls(i4Idx).irefUseCheckbox.Visible = iboolVisibility
                Me.iaHmssCriteriaControls(i4Idx).irefHmssMinKillTimeUpDown.Visible = iboolVisibility
                Me.iaHmssCriteriaControls(i4Idx).irefMinMsLabel.Visible = iboolVisibility
                Me.iaHmssCriteriaControls(i4Idx).irefHmssAdditionalKillTimeUpDown.Visible = iboolVisibility
                Me.iaHmssCriteriaControls(i4Idx).irefAddlMsLabel.Visible = iboolVisibility
            Next

            '(can't walk iaShiftCriteriaControls type datatype in same loop as iaRatioDisplayControls because X's Length property returns upperbound+1,
            '  not just upperbound.  This trait makes X.Length - 1 a counter to (upperBound or index of Last element).)
            'Configure "Common Trigger Force" UpDown Enabled based on whether or not "Use One Force for all Gears" is checked
            Me.updCommonShiftTriggerForce.Enabled = Me.chkUseOneShiftTriggerForce.Checked
            'Configure gear-indiv Force UpDown Enabled based on whether or not "Use One Force for all Gears" is checked
            For i4Idx = 0 To Me.iaShiftCriteriaControls.Length - 1
                ' Each gear's force is editable only when one common force is not in use.
                iaShiftCriteriaControls(i4Idx).irefForceUpDown.Enabled = Not Me.chkUseOneShiftTriggerForce.Checked
            Next

            ' As with HMSS, the last shift entry is excluded and index i is visible when i < gear
            ' count.
            For i4Idx = 4 To Me.iaShiftCriteriaControls.Length - 2
                iboolVisibility = i4Idx < Me.updGearCount.Value

                Me.iaShiftCriteriaControls(i4Idx).irefGearLabel.Visible = iboolVisibility
                Me.iaShiftCriteriaControls(i4Idx).irefForceUpDown.Visible = iboolVisibility
                Me.iaShiftCriteriaControls(i4Idx).irefKgLabel.Visible = iboolVisibility
                Me.iaShiftCriteriaControls(i4Idx).irefDurationUpDown.Visible = iboolVisibility
                Me.iaShiftCriteriaControls(i4Idx).irefMsLabel.Visible = iboolVisibility
            Next

            'configure power reintro strategy by gear combo boxes
            iPowerReintroStrategyByGearControlSetVisibilityManager.UpdateVisibility(CInt(updGearCount.Value))

            'Configure "Common Trigger Force" UpDown Enabled based on whether or not "Use One Force for all Gears" is checked
            Me.updCommonBlipTriggerForce.Enabled = Me.chkUseOneBlipTriggerForce.Checked
            'Configure gear-indiv Force UpDown Enabled based on whether or not "Use One Force for all Gears" is checked
            For i4Idx = 0 To Me.iaBlipCriteriaControls.Length - 1
                ' Each gear's blip force is editable only when one common blip force is not in
                ' use.
                iaBlipCriteriaControls(i4Idx).irefForceUpDown.Enabled = Not Me.chkUseOneBlipTriggerForce.Checked
            Next

            ' The blip array is numbered one higher: entries start at 5 and use <=. With 5 gears,
            ' index 5 is visible and index 6 is hidden.
            For i4Idx = 5 To Me.iaBlipCriteriaControls.Length - 1
                iboolVisibility = i4Idx <= Me.updGearCount.Value

                Me.iaBlipCriteriaControls(i4Idx).irefGearLabel.Visible = iboolVisibility
                Me.iaBlipCriteriaControls(i4Idx).irefForceUpDown.Visible = iboolVisibility
                Me.iaBlipCriteriaControls(i4Idx).irefKgLabel.Visible = iboolVisibility
                Me.iaBlipCriteriaControls(i4Idx).irefDurationUpDown.Visible = iboolVisibility
                Me.iaBlipCriteriaControls(i4Idx).irefMsLabel.Visible = iboolVisibility
            Next
        End If
    End Sub

    Private Sub btnWhyRelearn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhatIsRelearn.Click
        Dim istrMessage As String

        istrMessage = "Purpose of ""Re-Learn Ratios"" button:" & vbCrLf & vbCrLf & _
                      "If you know a gear ratio has changed, or if the shifter has been installed on another motorcycle, this button enables you to save a short " & _
                      "amount of time by forcing the shifter to start re-learning the ratios immediately rather than wait until the the shifter detects the change " & _
                      "and makes its own adjustments.  This may be advisable if, for example, the gear ratios of 5th and 6th gear have changed, but you don't want " & _
                      "to run the motorcycle in 5th or 6th gear in order to get the shifter to detect the change, but rather you want to force the shifter to re-start " & _
                      "learning the ratios immediately." & vbCrLf & vbCrLf & _
                      "This may also be used to speed up the process of getting the shifter's ratios established (needed for determining gear) on a paddock stand " & _
                      "or dyno rather than allow this learning to take place while the motorcycle is being ridden." & vbCrLf & vbCrLf & _
                      "Note that this is optional and is provided as a convenience, since the shifter will see the change and re-learn or adjust the ratios on its own."

        ' Help text only. No command is queued.
        MessageBox.Show(istrMessage, _
                        Me.isAppWindowCaptionBase, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub

#End Region

#Region "      Handle HMSS Configuration"

    ''' <summary>
    ''' Enables the HMSS checkbox from connection and firmware state, and its dependent groups only
    ''' while it is also checked.
    ''' </summary>
    Private Sub HMSSTab_UpdateControlAvailability()
        Dim iboolCommunicating As Object
        Dim iboolCorrectFirmwareVersion As Boolean

        If Me.iHidDevice IsNot Nothing Then
            ' This is stored in an Object variable, so the later And is evaluated at run time on
            ' the boxed Boolean.
            iboolCommunicating = Me.iHidDevice.CanCommunicate
        Else
            iboolCommunicating = False
        End If

        ' With no firmware version known, the flag stays at its default of False.
        If Me.iFirmwareVersionInDevice IsNot Nothing Then
            iboolCorrectFirmwareVersion = Me.qboolIsFirmwareVersionAndTypeCompatible
        End If

        Dim compatibleDeviceConnected As Boolean = iboolCommunicating And _
                                            iboolCorrectFirmwareVersion
        ' True means the controls may be enabled. It is False only when the
        ' device is communicating but the firmware is not compatible; with no connection the
        ' controls stay usable.
        Dim allowHmssControls As Boolean = Not iboolCommunicating Or _
                                             compatibleDeviceConnected

        ' The checkbox itself is enabled whenever the controls are allowed, even when HMSS is
        ' unchecked, so the user can turn it back on.
        chkUseHmssShiftTechnology.Enabled = allowHmssControls

        gbxHmss_MinimumKillTimeSelectionMethod.Enabled = allowHmssControls And Me.chkUseHmssShiftTechnology.Checked
        gbxHmss_HmssCharacteristics.Enabled = allowHmssControls And Me.chkUseHmssShiftTechnology.Checked

        gbxHmss_ShoeBootHardness.Enabled = allowHmssControls And Me.chkUseHmssShiftTechnology.Checked

        lblHMSSNoteOnMaxKillTimes.Enabled = allowHmssControls And Me.chkUseHmssShiftTechnology.Checked
    End Sub

    Private Sub chkUseHmssShiftTechnology_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseHmssShiftTechnology.CheckedChanged
        ' Checking or unchecking HMSS re-runs the availability logic, so the dependent groups
        ' follow immediately.
        HMSSTab_UpdateControlAvailability()
    End Sub

    ''' <summary>
    ''' Averages the values of the HMSS minimum kill time updowns that are currently visible, so
    ''' entries hidden by the gear count are ignored. For example, 100, 110 and 120 average to 110.
    ''' </summary>
    Private Function qfAverageHmssMinimumKillTimes() As Single
        Dim iuVisibleHmssMinimumKillTimeCount As UInt32 = 0
        Dim fAveHmssMinKillTime As Single = 0
        Dim irefHmssMinkillTimeUpDown As NumericUpDown
        Dim i As UInt32

        If Not IsNothing(Me.iaHmssCriteriaControls) Then
            For i = 0 To Me.iaHmssCriteriaControls.Length - 1
                irefHmssMinkillTimeUpDown = Me.iaHmssCriteriaControls(i).irefHmssMinKillTimeUpDown
                If irefHmssMinkillTimeUpDown.Visible Then
                    iuVisibleHmssMinimumKillTimeCount += 1
                    fAveHmssMinKillTime += CSng(irefHmssMinkillTimeUpDown.Value)
                End If
            Next

            ' When no updown is visible this is 0/0 in Single, giving a value that is not a
            ' number. The next test replaces it with the common updown's value.
            fAveHmssMinKillTime /= iuVisibleHmssMinimumKillTimeCount
            If iuVisibleHmssMinimumKillTimeCount = 0 Then
                fAveHmssMinKillTime = CSng(Me.updCommonHmssMinimumKillTime.Value)
            End If
        End If

        ' Returns 0 when the control array has not been built.
        Return fAveHmssMinKillTime
    End Function

    Private Sub chkUseOneMinimumKillTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOneMinimumKillTime.CheckedChanged
        ' Setting the common value raises its ValueChanged handler, which copies it into every
        ' gear. Turning the option on replaces each gear's kill time with the rounded average.
        If Me.chkUseOneMinimumKillTime.Checked Then
            'let AdjustUIForGearCountAndForceControlsSettings handle the enabling and disabling of controls
            'turning on one minimum kill time, require average of of kill time min vals (rounded to 0 decimal places)
            Me.updCommonHmssMinimumKillTime.Value = Math.Round(qfAverageHmssMinimumKillTimes, 0)
            AdjustUIForGearCountAndForceControlsSettings()
        Else
            AdjustUIForGearCountAndForceControlsSettings()
            ' When the option is turned off, the gears already hold the common value, so the
            ' recomputed average normally leaves it unchanged.
            Me.updCommonHmssMinimumKillTime.Value = Math.Round(qfAverageHmssMinimumKillTimes, 0)
        End If
    End Sub

    ''' <summary>
    ''' Writes the common value into every gear's updown, including hidden ones and whether or not
    ''' the common option is checked.
    ''' </summary>
    Private Sub updCommonHmssMinimumKillTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updCommonHmssMinimumKillTime.ValueChanged
        Dim i As Int32

        'Set Min Kill Time for all gears
        If Not IsNothing(Me.iaHmssCriteriaControls) Then
            For i = 0 To Me.iaHmssCriteriaControls.Length - 1
                Me.iaHmssCriteriaControls(i).irefHmssMinKillTimeUpDown.Value = Me.updCommonHmssMinimumKillTime.Value
            Next
        End If
    End Sub

    Private Sub btnHMSS_WhatsThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhatsIsHMSS.Click
        Dim istrMessage As String

        istrMessage = "Over and above having shift kill times tunable by gear, HMSS causes the shifter to look for " & _
                      "opportunities to safely re-apply power to the rear wheel BEFORE the normal shift time has " & _
                      "expired, thus giving you a race-winning advantage over riders with other quickshifters."

        MessageBox.Show(istrMessage, _
                        Me.isAppWindowCaptionBase, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The Static string keeps its value between calls on this form, so the text is built only on
    ''' the first click and reused afterwards.
    ''' </summary>
    Private Sub btnWhatsIsHmssShoeBootHardness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhatsIsHmssShoeBootHardness.Click
        Static istr_WhatIsShoeBootHardness As String

        If IsNothing(istr_WhatIsShoeBootHardness) Then
            Dim isb As New System.Text.StringBuilder(1024)

            isb.Append("While HMSS is looking for opportunities to safely re-apply power to the ")
            isb.Append("rear wheel before the normal shift time has expired, it is helpful for it ")
            isb.Append("to know the rider's shift style.  If the rider applies an extremely quick ")
            isb.Append("and powerful force to the shift lever during a shift, then this calls for ")
            isb.Append("a setting on the higher (hard) side of the scale.  Hard boots, very tight ")
            isb.Append("rearsets (e.g. inflexible and with ball bearings), and very fast motion with ")
            isb.Append("the shift lever all call for settings on the higher (hard) end of the scale.")
            isb.AppendLine()
            isb.AppendLine()
            isb.Append("Setting Tip:")
            isb.AppendLine()
            isb.AppendLine()
            isb.Append("In general, HMSS is made more effective and faster by using more assertive ")
            isb.Append("and faster shift lever movement.  This is generally improved by having higher ")
            isb.Append("shift trigger forces set.")
            isb.AppendLine()
            isb.AppendLine()
            isb.Append("Start HMSS Minimum Kill Time relatively high and work backwards gradually.  ")
            isb.Append("Once you are seeing the HMSS shift times stabilize, you have achieved an ")
            isb.Append("optimum setting.  Do not reduce HMSS Minimum Kill Time beyond that point.")
            isb.AppendLine()
            isb.AppendLine()
            isb.Append("In extreme cases, too short an HMSS Minimum Kill Time combined with too ""soft"" ")
            isb.Append("a setting of the Rider Style, can result in what ""feels like"" a shift refusal when ")
            isb.Append("the ignition is in fact being cut, but is being restored before the gearbox has let ")
            isb.Append("go of the current gear.  If this is happening, then first ensure the rider is actually ")
            isb.Append("letting go of the shift lever between shifts.  Once this is certain (or if it is already ")
            isb.Append("certain), and it is still happening, increase HMSS Minimum Kill Time significantly.  ")
            isb.Append("If still unresolved, increase ""hardness"" setting of rider style.")

            istr_WhatIsShoeBootHardness = isb.ToString
        End If

        MessageBox.Show(istr_WhatIsShoeBootHardness, _
                        Me.isAppWindowCaptionBase, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Same pattern as the kill-time toggle. Turning it on sets the common force from the average
    ''' of the visible shift forces, and its ValueChanged handler copies that into every gear.
    ''' </summary>
    Private Sub chkUseOneShiftTriggerForce_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOneShiftTriggerForce.CheckedChanged
        If Me.chkUseOneShiftTriggerForce.Checked Then
            'let AdjustUIForGearCountAndForceControlsSettings handle the enabling and disabling of controls
            '  turning on one shift force, set the common force to the average of all visible shift forces.
            Me.updCommonShiftTriggerForce.Value = qfAverageForceForAllVisibleShiftForces()
            AdjustUIForGearCountAndForceControlsSettings()
        Else
            AdjustUIForGearCountAndForceControlsSettings()
            Me.updCommonShiftTriggerForce.Value = qfAverageForceForAllVisibleShiftForces()
        End If
    End Sub

    ''' <summary>
    ''' Copies the common force into every shift entry, including hidden ones.
    ''' </summary>
    Private Sub updCommonShiftTriggerForce_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updCommonShiftTriggerForce.ValueChanged
        Dim i As Int32

        'Set force for all gears if setting using one force all
        If Not IsNothing(Me.iaShiftCriteriaControls) Then
            For i = 0 To Me.iaShiftCriteriaControls.Length - 1
                Me.iaShiftCriteriaControls(i).irefForceUpDown.Value = Me.updCommonShiftTriggerForce.Value
            Next
        End If
    End Sub

    ''' <summary>
    ''' Computes n × (12 − n) for the cylinder count n, capped at 32. For example, 2 cylinders give
    ''' 20, 4 give 32, and 6 give 36, which is capped to 32.
    ''' </summary>
    Private Function quiPowerStrokesApplicableWithCurrentConfiguration() As UInt32
        Dim ui4CylinderCount As UInt32

        ' Adding 0.1 before CUInt keeps a whole-number value from being lowered by conversion. The
        ' unsigned 12 - n requires n to be at most 12.
        ui4CylinderCount = CUInt(updInput_CylinderCount.Value + 0.1)
        Return Math.Min(ui4CylinderCount * (12 - ui4CylinderCount), 32)
    End Function
#End Region

End Class
