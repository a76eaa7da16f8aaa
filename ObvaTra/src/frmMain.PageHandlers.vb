' Event handlers and helpers for the main form's outputs, CAN data, failsafe, log, run-time
' statistics and firmware pages, plus the types that hold a device configuration. Every
' configuration control's change event goes to OnShifterConfigChanged. That handler marks the form
' dirty unless iboolDirtyGateClosed is set, and UpdateWriteButtonAvailability then gates the write
' button and the caption. Buttons do not talk to the device directly; they enqueue commands on
' iDeviceCommandQueue, and the event log is rendered later in the tmrBuildEventLogTimer tick. The
' firmware page drives iGpShifterUSB and iHexDile's counterpart iHexFile, reacting to their events
' by logging timestamped lines and updating labels. The visibility and enabled state of the CAN
' controls follow the Output2 function and the CAN mode radio buttons.
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

  '-------------------------------------------------------------------------------------------------------
  '   --- Outputs Page
  '-------------------------------------------------------------------------------------------------------
#Region "       --- Outputs Page"
#Region "           --- Output2 - 'cable wire' option Event Handlers"
  ''' <summary>
  ''' Switching buttons raises CheckedChanged twice, once on the button being cleared and once on
  ''' the one being set, and the Checked test lets only the newly set one act. These same events are
  ''' also wired to OnShifterConfigChanged, which marks the form dirty.
  ''' </summary>
  Private Sub rbOutput2Function_xxx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOutput2Function_Shift.CheckedChanged, _
          rbOutput2Function_Blip.CheckedChanged, rbOutput2Function_CanData.CheckedChanged, rbOutput2Function_Off.CheckedChanged

    ' Only a single handler has been written for the four different function radio buttons.
    '  This is because if we are checked - then we enable the output types if either the
    '  Blip or Shift function is being used on this output.
    Dim rbSender As RadioButton = TryCast(sender, RadioButton)
    Dim sSelectedFunctionName As String = ""

    If rbSender Is Nothing Then Exit Sub

    ' Now determine if the button being clicked was the one that has been checked.
    '  We only do anything for the button that has been checked.
    If rbSender.Checked Then
      ' The checked button was one of the valid ones...

      gbxOutput2Output.Enabled = rbOutput2Function_Blip.Checked Or rbOutput2Function_Shift.Checked

      ' Only Blip and Shift give a name, so choosing Off or CanData leaves both output-type
      ' captions as they are. Picking Blip, for example, passes each caption with "blip" to
      ' qsLastWordReplacedWith and stores the result back as the caption.
      If rbSender Is rbOutput2Function_Blip Then
        sSelectedFunctionName = "blip"
      ElseIf rbSender Is rbOutput2Function_Shift Then
        sSelectedFunctionName = "shift"
      End If

      If sSelectedFunctionName.Length > 0 Then
        rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Text = qsLastWordReplacedWith(rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Text, sSelectedFunctionName)
        rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Text = qsLastWordReplacedWith(rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Text, sSelectedFunctionName)
      End If

      ' Called on every function change so the CAN groups follow whether CanData is now chosen.
      ' The default argument treats the device as compatible.
      CanPage_UpdateUIBasedOnCanMode()
    End If
  End Sub

#End Region 'Output2 - 'cable wire' option Event Handlers"
#End Region 'Outputs"

  '-------------------------------------------------------------------------------------------------------
  '   --- CAN-DATA Page
  '-------------------------------------------------------------------------------------------------------
#Region "--- CAN-DATA Page"

  ''' <summary>
  ''' Reports whether the loaded configuration asks for any custom CAN output. It is True when any
  ''' of the four event selection words is nonzero, or when the live-data byte has any of its low
  ''' four bits set. For example, a live-data byte of &amp;H10 with all event words zero gives
  ''' False, while &amp;H03 gives True. The event array must hold at least four elements, or the
  ''' loop raises an index error.
  ''' </summary>
  Private Function CanPage_qboolAnyCustomCanDataSetInConfigData() As Object
    Dim boolAnyCustomCanDataSet As Boolean = False

    For Index As Integer = 0 To 3
      If iShifterConfigData.iui32aCanEventSelectionBitVector(Index) <> 0 Then
        boolAnyCustomCanDataSet = True
        Exit For
      End If
    Next
    ' The live-data mask is tested only when no event word was set, since a single hit already
    ' decides the result.
    If Not boolAnyCustomCanDataSet AndAlso (iShifterConfigData.iui8CanLiveDataSelectionBitVector And &HF) <> 0 Then
      boolAnyCustomCanDataSet = True
    End If
    Return boolAnyCustomCanDataSet
  End Function

  ''' <summary>
  ''' Unticks every checkbox in iaCanCustomDataCheckboxes and skips empty slots. Each untick that
  ''' changes a box raises its CheckedChanged, so boxes wired to OnShifterConfigChanged also reach
  ''' it.
  ''' </summary>
  Private Sub CanPage_ClearCustomDataCheckboxes()
    Dim c As CheckBox
    For Index As Integer = 0 To iaCanCustomDataCheckboxes.Count - 1 Step 1
      c = iaCanCustomDataCheckboxes(Index)
      If c IsNot Nothing Then
        c.Checked = False
      End If
    Next
  End Sub

  ''' <summary>
  ''' Enables or hides the CAN page controls from the current radio states. The argument defaults to
  ''' True; passing False disables every CAN group box and the identifier box in any mode. Baud rate
  ''' and identifier length are locked in Moto2 mode because CanPage_OnModeChange fixes them there.
  ''' </summary>
  Private Sub CanPage_UpdateUIBasedOnCanMode(Optional ByVal aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible As Boolean = True)
    Dim boolMoto2ModeEnabled As Boolean = rbCanMode_Moto2.Checked

    ' This method enables the format-terms button in every mode and connection state.
    btnCanData_DataToTransmit_FormatTerms.Enabled = True

    ' The group boxes are editable only while Output2 is set to CanData. The base identifier box
    ' below depends on mode and compatibility alone, not on the Output2 function.
    gbxCanData_Mode.Enabled = rbOutput2Function_CanData.Checked And aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible
    gbxCanData_BaudRate.Enabled = rbOutput2Function_CanData.Checked And Not boolMoto2ModeEnabled And aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible
    gbxCanData_IdentifierLength.Enabled = rbOutput2Function_CanData.Checked And Not boolMoto2ModeEnabled And aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible
    gbxCanData_Identifier.Enabled = rbOutput2Function_CanData.Checked And aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible
    gbxCanData_DataToTransmit.Enabled = rbOutput2Function_CanData.Checked And aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible

    updCanBaseIdentifier.Enabled = Not boolMoto2ModeEnabled And aboolNotConnectedOrConnectedToApplicationAndFirmwareIsCompatible

    '.........................................
    '   Need to swap what is displayed on the "real time data" tab based on Moto2 mode or one of the others
    lblCanData_RealTime_CustomDescription.Visible = Not boolMoto2ModeEnabled

    chkCanData_RealTime_SpeedPulseHz.Visible = Not boolMoto2ModeEnabled
    chkCanData_RealTime_Rpm.Visible = Not boolMoto2ModeEnabled
    chkCanData_RealTime_CurrentShiftForce.Visible = Not boolMoto2ModeEnabled

    ' In Moto2 mode the user sees only the extended Moto2 option in place of the custom real-time
    ' checkboxes.
    lblCanData_RealTime_Moto2ExtendedDescription.Visible = boolMoto2ModeEnabled
    chkCanData_RealTime_Moto2DataExtended.Visible = boolMoto2ModeEnabled

    ' This method hides the plain Moto2 checkbox in every mode, yet CanPage_OnModeChange still
    ' sets and clears it in code.
    chkCanData_RealTime_Moto2Data.Visible = False

    '.........................................
    '   Need to swap what is displayed on the "shift events" tab based on Moto2 mode or one of the others
    chkCanData_ShiftEvents_EventStarted.Visible = Not boolMoto2ModeEnabled
    chkCanData_ShiftEvents_EventEnded.Visible = Not boolMoto2ModeEnabled
    chkCanData_ShiftEvents_EventInformation.Visible = Not boolMoto2ModeEnabled
    gbxCanData_GearEvents_Gear.Visible = Not boolMoto2ModeEnabled
    gbxCanData_GearEvents_GearLearning.Visible = Not boolMoto2ModeEnabled

    '.........................................
    '   Need to swap what is displayed on the "unusual events" tab based on Moto2 mode or one of the others
    chkCanData_UnusualEvents_Reset.Visible = Not boolMoto2ModeEnabled
    chkCanData_UnusualEvents_EnteredFailsafeMode.Visible = Not boolMoto2ModeEnabled
    chkCanData_UnusualEvents_ContinuingSelfCheckReporting.Visible = Not boolMoto2ModeEnabled
  End Sub

  ''' <summary>
  ''' Applies the fixed settings Moto2 mode needs, or clears the Moto2 data flags when Custom is
  ''' chosen, and then refreshes the page. As in the Output2 handler, only the newly checked button
  ''' acts.
  ''' </summary>
  Private Sub CanPage_OnModeChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCanMode_Moto2.CheckedChanged, rbCanMode_Custom.CheckedChanged
    Dim rbSender As RadioButton = TryCast(sender, RadioButton)

    If rbSender Is Nothing Then Exit Sub

    If rbSender.Checked Then
      If rbSender Is rbCanMode_Moto2 Then
        ' Custom selections are wiped first, leaving the Moto2 data flag as the only one ticked.
        CanPage_ClearCustomDataCheckboxes()
        chkCanData_RealTime_Moto2Data.Checked = True
        rbCanBaudRate_1M.Checked = True
        ' Choosing 11-bit raises OnCanIdLengthChange, which sets the identifier Maximum to 1791
        ' before 480 is written. If 11-bit was already chosen, the Maximum stays as it was.
        rbCanIdentifierLength_11Bit.Checked = True
        ' The value is written only when it differs, so an identifier already at 480 raises no
        ' ValueChanged and does not mark the form dirty.
        If updCanBaseIdentifier.Value = 480 Then
        Else
          updCanBaseIdentifier.Value = 480
        End If
        CanPage_UpdateUIBasedOnCanMode()
      Else
        ' Both Moto2 data flags are cleared because Custom mode hides the extended one, and the
        ' plain one is hidden in every mode.
        chkCanData_RealTime_Moto2Data.Checked = False
        chkCanData_RealTime_Moto2DataExtended.Checked = False
        CanPage_UpdateUIBasedOnCanMode()

      End If
    End If
  End Sub

  ''' <summary>
  ''' Changes only how the NumericUpDown displays its number; the stored Value is the same in
  ''' decimal and hexadecimal.
  ''' </summary>
  Private Sub chkCanData_DisplayIdentifierInHex_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCanBaseIdentifier_DisplayInHex.CheckedChanged
    updCanBaseIdentifier.Hexadecimal = chkCanBaseIdentifier_DisplayInHex.Checked
  End Sub

  ''' <summary>
  ''' Sets the identifier's upper bound to suit the chosen identifier length. When the bound drops
  ''' to 1791 and the current identifier is larger, the NumericUpDown pulls Value down to the new
  ''' Maximum. That raises ValueChanged, which marks the form dirty through OnShifterConfigChanged
  ''' when the dirty gate is open.
  ''' </summary>
  Private Sub OnCanIdLengthChange(sender As System.Object, e As System.EventArgs) Handles rbCanIdentifierLength_29Bit.CheckedChanged, rbCanIdentifierLength_11Bit.CheckedChanged
    Dim rbSender As RadioButton = TryCast(sender, RadioButton)

    If rbSender Is Nothing Then Exit Sub

    If rbSender.Checked Then
      If rbSender Is rbCanIdentifierLength_11Bit Then
        ' Do an update of the Maximum value for the NUD control...
        updCanBaseIdentifier.Maximum = 1791
      Else
        ' Do an update of the Maximum value for the NUD control...
        updCanBaseIdentifier.Maximum = 536870655
      End If
    End If
  End Sub

  ''' <summary>
  ''' Keeps a single frmCanIdsTable window. If it is already open it is brought to the front;
  ''' otherwise it is shown modeless and owned by this form, so it stays above it and closes with
  ''' it.
  ''' </summary>
  Private Sub btnCanData_DataToTransmit_FormatTerms_Click(sender As System.Object, e As System.EventArgs) Handles btnCanData_DataToTransmit_FormatTerms.Click
    If frmCanIdsTable.Visible Then
      frmCanIdsTable.Activate()
    Else
      frmCanIdsTable.Show(Me)
    End If
  End Sub



#End Region 'CAN-DATA Page"

  '-------------------------------------------------------------------------------------------------------
  '   --- Failsafes Page
  '-------------------------------------------------------------------------------------------------------

#Region "--- Failsafes page event handlers"
  ''' <summary>
  ''' Shows an explanation of the too-many-blips failsafe. The text is built on the first click and
  ''' kept in a Static variable, so later clicks reuse the same string.
  ''' </summary>
  Private Sub btnFailsafes_TooManyBlipsWhatsThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFailsafes_TooManyBlipsWhatsThis.Click
    Static ssInfoText As String

    If ssInfoText Is Nothing Then
      Dim sInfoText As New Text.StringBuilder(100)

      sInfoText.Append("When this setting is turned on, if for any reason the Shifter performs more than ""N"" blips within 5 ")
      sInfoText.Append("seconds, then the Shifter will go into Failsafe Mode.  Here ""N"" = the number of gears plus four. ")
      sInfoText.Append("Thus, if your transmission has 6 gears, then turning this setting on will cause the Shifter to go into ")
      sInfoText.Append("Failsafe Mode if the Shifter, for any reason, performs more than 10 blips within 5 seconds.")
      sInfoText.AppendLine()
      sInfoText.AppendLine()
      sInfoText.Append("Caution:  many riders bounce their left foot on the shift lever several times to ensure the motorcycle is ")
      sInfoText.Append("in 1st gear.  If you do this more than ""N"" times within 5 seconds, you will inadvertently cause the ")
      sInfoText.Append("Shifter to go into Failsafe Mode.  If this happens, the Shifter will need to be powered off and back ")
      sInfoText.Append("on to restore operation.")
      ssInfoText = sInfoText.ToString()
    End If

    MessageBox.Show(ssInfoText, isAppWindowCaptionBase, MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub

#End Region 'Failsafes page event handlers"

  '-------------------------------------------------------------------------------------------------------
  '   --- Log Page
  '-------------------------------------------------------------------------------------------------------
#Region "--- LOG Page"

  ''' <summary>
  ''' Starts a fresh download of the stored event log. Local events and the display are cleared, a
  ''' Loading placeholder is shown, and the log buttons are disabled so no second load or clear can
  ''' be started meanwhile. Only the request is enqueued here; tmrBuildEventLogTimer_Tick is the
  ''' handler in this form that re-enables the buttons.
  ''' </summary>
  Private Sub btnLoadShiftersEventLog_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadShiftersEventLog.Click
    ClearLocalEvents()

    rtxStoredEvents.AppendText("Loading...")

    btnLoadShiftersEventLog.Enabled = False
    btnLog_ClearShiftersEventLog.Enabled = False
    btnClearDisplayedLog.Enabled = False

    iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_STORED_EVENT_LOG)

  End Sub

  ''' <summary>
  ''' Stops a running log download and renders what has arrived. The sleep holds the UI thread for
  ''' five intervals of tmrGetGpShifterData, for example 250 ms with a 50 ms interval, before the
  ''' partial log is processed.
  ''' </summary>
  Private Sub btnTerminateEventLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnTerminateEventLoad.Click
    ' Tell the device to stop sending events...
    iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__CANCEL_CURRENT_OPERATION)
    ' Give the shifter a chance to receive and process the command above...
    Threading.Thread.Sleep(tmrGetGpShifterData.Interval * 5)
    'MUST now call "...StartBuildingDisplayedLog..." because this routine handles the processing of
    '  events that have already been loaded BEFORE loading was terminated.
    TerminateStoredEventLoadingAndStartBuildingDisplayedLogFromExistingEvents()
  End Sub

  ''' <summary>
  ''' Erasing the device's stored log needs a Yes in the confirmation box; any other answer leaves
  ''' it untouched.
  ''' </summary>
  Private Sub btnClearShiftersEventLog_Click(sender As System.Object, e As EventArgs) Handles btnLog_ClearShiftersEventLog.Click
    If MessageBox.Show("This will erase the stored event log on the shifter." & vbCrLf & _
                         "This is not reversible." & vbCrLf & _
                     vbCrLf & _
                     "Continue?", _
                     isAppWindowCaptionBase & " - Confirmation Required", MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                     = Windows.Forms.DialogResult.Yes Then
      ClearShiftersEvents()
    End If

  End Sub

  ''' <summary>
  ''' Clears only the local copy and its display; the device's stored log is not touched.
  ''' </summary>
  Private Sub btnClearDisplayedLog_Click(sender As System.Object, e As System.EventArgs) Handles btnClearDisplayedLog.Click
    ClearLocalEvents()
  End Sub

  ''' <summary>
  ''' Renders the downloaded events into rtxStoredEvents. The timer is turned off first, so each
  ''' enable produces exactly one build, and the log buttons stay disabled while it runs.
  ''' </summary>
  Private Sub tmrBuildEventLogTimer_Tick(sender As System.Object, e As System.EventArgs) Handles tmrBuildEventLogTimer.Tick
    Dim scrollbarmode As RichTextBoxScrollBars

    Me.rtxStoredEvents.Cursor = Cursors.WaitCursor

    tmrBuildEventLogTimer.Enabled = False

    btnLoadShiftersEventLog.Enabled = False
    btnLog_ClearShiftersEventLog.Enabled = False
    btnClearDisplayedLog.Enabled = False

    ' Scroll bars are removed and layout is suspended while DisplayStoredEventsInRichTextBox fills
    ' the box. The saved scroll bar mode is then restored, so the control is not re-laid out for
    ' each appended event.
    scrollbarmode = Me.rtxStoredEvents.ScrollBars
    Me.rtxStoredEvents.ScrollBars = RichTextBoxScrollBars.None
    Me.rtxStoredEvents.Clear()
    Me.rtxStoredEvents.SuspendLayout()
    mdlEventLogProc.DisplayStoredEventsInRichTextBox(Me.rtxStoredEvents, Me.prgStoredEventsLoadingProgressBar, Me)
    Me.rtxStoredEvents.ResumeLayout()
    Me.rtxStoredEvents.ScrollBars = scrollbarmode

    btnLoadShiftersEventLog.Enabled = True
    ' The clear-device-log button is refused only when the firmware is RL-restricted and the lock
    ' box is ticked together; either condition alone leaves it enabled.
    btnLog_ClearShiftersEventLog.Enabled = Not (qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() And chkLog_ClearShiftersEventLogLocked.Checked)
    ' Clearing the display is offered only if an event list exists.
    If IsNothing(iStoredEventList) Then
      btnClearDisplayedLog.Enabled = False
    Else
      btnClearDisplayedLog.Enabled = True
    End If
    Me.rtxStoredEvents.Cursor = Cursors.Default
    UpdateAvailabilityOfSaveEventLogMenuItem()
  End Sub

  ''' <summary>
  ''' Resets the local log state: it drops the stored list, empties the box, shows the no-data hint,
  ''' and refreshes the save menu item, which then sees iStoredEventList as Nothing.
  ''' </summary>
  Private Sub ClearLocalEvents()
    mdlEventLogProc.iStoredEventList = Nothing
    rtxStoredEvents.Clear()
    UpdateAvailabilityOfSaveEventLogMenuItem()
    lblNoLogDataExplanation.Visible = True
    btnClearDisplayedLog.Enabled = False
  End Sub

  ''' <summary>
  ''' Picks the erase command by firmware type: RPM-limiting firmware gets the RL_SECURED variant,
  ''' and every other type gets the plain one.
  ''' </summary>
  Private Sub ClearShiftersEvents()
    If iboolFirmwareTypeIsRpmLimitingType = True Then
      iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__CLEAR_STORED_EVENT_LOG_RL_SECURED)
    Else
      iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__CLEAR_STORED_EVENT_LOG)
    End If
  End Sub

  ''' <summary>
  ''' Unticking the lock demands a password through qboolIsAuthorizedToUnlock. On failure the box is
  ''' ticked again, which re-enters this handler through the Else branch and disables the clear
  ''' button once more.
  ''' </summary>
  Private Sub chkLog_ClearShiftersEventLogLocked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLog_ClearShiftersEventLogLocked.CheckedChanged
    If Not chkLog_ClearShiftersEventLogLocked.Checked Then
      Dim boolAuthorizationResult As Boolean

      boolAuthorizationResult = qboolIsAuthorizedToUnlock()

      btnLog_ClearShiftersEventLog.Enabled = boolAuthorizationResult

      If boolAuthorizationResult = False Then
        chkLog_ClearShiftersEventLogLocked.Checked = True
      End If
    Else
      btnLog_ClearShiftersEventLog.Enabled = False
    End If
  End Sub


#End Region '--- LOG Page

  '-------------------------------------------------------------------------------------------------------
  '   --- Run-Time Stats Page
  '-------------------------------------------------------------------------------------------------------
#Region "--- Run-Time Statistics"

  ''' <summary>
  ''' Asks the device for a single statistics string.
  ''' </summary>
  Private Sub btnGetRunTimeStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetRunTimeStats.Click
    iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CPU_RUN_TIME_STATS_STRING_ONCE)
  End Sub

  ''' <summary>
  ''' The reset is queued ahead of the request, so the two commands leave the queue in that order.
  ''' </summary>
  Private Sub btnResetRunTimeStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetRunTimeStats.Click
    iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_RUN_TIME_STATS)
    iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CPU_RUN_TIME_STATS_STRING_ONCE)
  End Sub

#End Region '--- Run-Time Statistics"

  '-------------------------------------------------------------------------------------------------------
  '   --- Firmware Update Page
  '-------------------------------------------------------------------------------------------------------
#Region "--- Firmware Update"

  ''' <summary>
  ''' Lets the user pick a hex image and load it into iHexFile. Before loading, the update button is
  ''' disabled and given the stop color. It is turned back on with the go color only if the file
  ''' loaded valid and iHidDevice can communicate. Cancelling the dialog leaves the label and button
  ''' as they were.
  ''' </summary>
  Protected Sub btnOpenHex_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenHex.Click
    Const O_HEX_FILE_PATH_LABEL_MARGIN As Integer = 20

    Dim fileDialog As New OpenFileDialog
    Dim iDialogResults As Integer

    fileDialog.AddExtension = True
    fileDialog.DefaultExt = "hex"
    fileDialog.Filter = "hex Files (*.hex)|*.hex"

    iDialogResults = fileDialog.ShowDialog()

    If iDialogResults = Windows.Forms.DialogResult.OK Then
      lblHexFilePath.Text = ""
      btnUpdateFirmware.Enabled = False
      btnUpdateFirmware.BackColor = iclrFirmwareUpdateStopColor

      iHexFile.Load(fileDialog.FileName)

      If iHexFile.iboolLoadedAndValid Then
        If iHidDevice.CanCommunicate Then
          btnUpdateFirmware.Enabled = True
          btnUpdateFirmware.BackColor = iclrFirmwareUpdateGoColor
        End If

        ' Try to make sure the path and file name of the chosen file can be displayed in the control.
        Dim g As Graphics
        Dim iSeparatorLocation As Integer
        Dim iNextSeparatorLocation As Integer
        Dim sTextInControlWithExtension As String
        Dim sfSizeOfsTextInControlWithExtension As New SizeF

        g = Me.CreateGraphics()
        Dim sResultsText As New Text.StringBuilder(300)
        Dim iMaxAllowedWidthOfHexFilePathAndNameInControl As Integer
        ' The displayed path has to fit within the firmware tab, less 20 pixels on each side.
        iMaxAllowedWidthOfHexFilePathAndNameInControl = tabFirmware.Width - (O_HEX_FILE_PATH_LABEL_MARGIN * 2)

        sTextInControlWithExtension = fileDialog.FileName
        sfSizeOfsTextInControlWithExtension = g.MeasureString(sTextInControlWithExtension, lblHexFilePath.Font)

        ' Each pass replaces one folder name with an ellipsis. For example, C:\a\b\c\file.hex
        ' becomes C:\...\b\c\file.hex, then C:\...\c\file.hex, then C:\...\file.hex. After that
        ' the second separator search returns -1, and the loop exits even if the text is still too
        ' wide.
        Do While sfSizeOfsTextInControlWithExtension.Width > iMaxAllowedWidthOfHexFilePathAndNameInControl
          sResultsText.Clear()
          iSeparatorLocation = sTextInControlWithExtension.IndexOf("\"c, 0)
          iNextSeparatorLocation = sTextInControlWithExtension.IndexOf("\"c, iSeparatorLocation + 1)
          ' A separator that directly follows an earlier "..." belongs to it, so the search moves past it.
          If sTextInControlWithExtension.Substring(iSeparatorLocation + 1).StartsWith("...\") Then iNextSeparatorLocation = sTextInControlWithExtension.IndexOf("\"c, iNextSeparatorLocation + 1)
          ' When the path holds no backslash, both indexes are -1, and with one left the second
          ' is -1. Stopping here keeps the loop from running forever on text it cannot shorten.
          If iSeparatorLocation = iNextSeparatorLocation OrElse iNextSeparatorLocation = -1 Then
            ' Failsafe mechanism - should never take place, but just in case... can't have the
            '  two seps being the same...
            Exit Do
          End If
          ' Keeps everything up to and including the first separator, then the ellipsis, then the
          ' rest starting at the separator after the dropped folder.
          sResultsText.Append(sTextInControlWithExtension.Substring(0, iSeparatorLocation + 1))
          sResultsText.Append("...")
          sResultsText.Append(sTextInControlWithExtension.Substring(iNextSeparatorLocation))
          sTextInControlWithExtension = sResultsText.ToString()
          sfSizeOfsTextInControlWithExtension = g.MeasureString(sTextInControlWithExtension, lblHexFilePath.Font)
        Loop
        ' The Graphics object served only for measuring and is released once the loop ends.
        g.Dispose()

        lblHexFilePath.Text = sTextInControlWithExtension
      Else
        ' An invalid file keeps the update button off, and the label stays blank because it was
        ' cleared above.
        btnUpdateFirmware.Enabled = False
        btnUpdateFirmware.BackColor = iclrFirmwareUpdateStopColor
      End If
    End If
  End Sub

  ''' <summary>
  ''' Flashes the loaded hex image through iGpShifterUSB.AttemptLoadingNewApplication, then restores
  ''' the buttons and cursor once that call returns. While it runs, the data-polling and throughput
  ''' timers are off and iboolUserIsRequestingFirmwareUpdate is True. That flag makes
  ''' BlipCanAndFailsafesTabs_EnsureShown and BlipCanAndFailsafesTabs_EnsureHidden leave the tabs
  ''' unchanged.
  ''' </summary>
  Protected Sub btnUpdateFirmware_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateFirmware.Click
    Dim boolSavedGetStatisticsEnableValue As Boolean
    Dim boolSavedGetGpShifterDataEnableValue As Boolean

    Me.Cursor = Cursors.WaitCursor
    btnUpdateFirmware.Enabled = False
    btnOpenHex.Enabled = False

    ipgStatusProgressBar.Value = 0
    ipgStatusProgressBar.Visible = True

    ' Disable the USB traffic to the shifter so that the firmware update will be most likely to succeed.
    boolSavedGetGpShifterDataEnableValue = tmrGetGpShifterData.Enabled
    boolSavedGetStatisticsEnableValue = tmrUsbThroughputMeasurement.Enabled
    tmrGetGpShifterData.Enabled = False
    tmrUsbThroughputMeasurement.Enabled = False

    ' Cleared here and set to True in this form only by iGpShifter_ShifterUsbReFlashSucceeded, so
    ' after the call it tells whether this attempt flashed the device.
    iboolFirmwareUpdateActuallyTookPlace = False

    chkForceBootLoaderControl.Checked = False
    iboolUserIsRequestingFirmwareUpdate = True
    iboolInitialDeviceDataRequested = False
    iboolUserHasBeenAdvisedAboutIncompatibleFirmwareVersion = False
    iGpShifterUSB.AttemptLoadingNewApplication(Me, iHexFile, True)
    iboolUserIsRequestingFirmwareUpdate = False

    ipgStatusProgressBar.Visible = False
    btnOpenHex.Enabled = True
    btnUpdateFirmware.Enabled = True
    Me.Cursor = Cursors.Default
  End Sub

  Private Sub chkForceBootLoaderControl_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkForceBootLoaderControl.CheckedChanged
  End Sub

  Public Sub OnSuccessfulFirmwareUpdate()
    idtWhenLastFirmwareUpdateWasCompletedSuccessfully = DateTime.Now
  End Sub

  ''' <summary>
  ''' Appends one line made of a millisecond timestamp, " - ", the description and CRLF. It then
  ''' puts the caret at the end and scrolls to it so the newest line stays in view. The error
  ''' handlers rely on the timestamp starting with the year/month/day date to find this line again.
  ''' </summary>
  Protected Sub FirmwareUpdateTab_LogLine(ByRef asDescription As String)
    Dim sTime As String

    sTime = String.Format("{0:yyyy/MM/dd H:mm:ss.fff}", DateTime.Now)
    rtxLogDisplay.AppendText(sTime & " - " & asDescription & vbCrLf)
    rtxLogDisplay.Select(rtxLogDisplay.TextLength, rtxLogDisplay.TextLength)
    rtxLogDisplay.ScrollToCaret()
  End Sub

  ''' <summary>
  ''' Copies the reported percentage into the status bar, and any value above the bar's Maximum is
  ''' replaced by 100. With a Maximum of 100, for example, 120 shows as 100.
  ''' </summary>
  Protected Sub iGpShifter_ProgressBarUpdate(ByVal aui32BytesWritten As UInt32, ByVal aui32PercentComplete As UInt32) Handles iGpShifterUSB.ProgressBarUpdate
    If aui32PercentComplete <= ipgStatusProgressBar.Maximum Then
      ipgStatusProgressBar.Value = aui32PercentComplete
    Else
      ipgStatusProgressBar.Value = 100
    End If
  End Sub

  Protected Sub iGpShifter_ShifterUsbInfo(ByRef asDescription As String) Handles iGpShifterUSB.ShifterUsbInfo
    FirmwareUpdateTab_LogLine(asDescription)
  End Sub

  ''' <summary>
  ''' Logs the error with its code, then paints that last line red. The search looks backward, from
  ''' four characters before the end, for today's date in the year/month/day form that
  ''' FirmwareUpdateTab_LogLine writes. If the date is not found, the colouring starts at the
  ''' beginning of the text. The selection is then moved to the end so the caret sits after the new
  ''' line.
  ''' </summary>
  Protected Sub iGpShifter_ShifterUsbError(ByVal aiCode As Integer, ByRef asDescription As String) Handles iGpShifterUSB.ShifterUsbError
    Dim iStartIdxForLastMessageBlockLine As Integer

    FirmwareUpdateTab_LogLine("Error " & aiCode.ToString() & ": " & asDescription)

    ' Look for today's date to find the start of the last logged line, then colorize it.
    Dim sSearchString As String = "" & String.Format("{0:yyyy/MM/dd}", DateTime.Now)
    iStartIdxForLastMessageBlockLine = Me.rtxLogDisplay.Text.LastIndexOf(sSearchString, Me.rtxLogDisplay.TextLength - 4)

    If iStartIdxForLastMessageBlockLine = -1 Then
      iStartIdxForLastMessageBlockLine = 0
    End If

    Me.rtxLogDisplay.Select(iStartIdxForLastMessageBlockLine, rtxLogDisplay.TextLength)
    Me.rtxLogDisplay.SelectionColor = Color.Red
    Me.rtxLogDisplay.Select(rtxLogDisplay.TextLength, rtxLogDisplay.TextLength)

  End Sub

  Protected Sub iGpShifter_ShifterUsbCurrentActionUpdate(ByRef asDescription As String) Handles iGpShifterUSB.ShifterUsbCurrentActionUpdate
    lblStatus.Text = asDescription
  End Sub

  ''' <summary>
  ''' This is the only handler in this form that sets iboolFirmwareUpdateActuallyTookPlace to True,
  ''' which btnUpdateFirmware_Click cleared before the flash.
  ''' </summary>
  Protected Sub iGpShifter_ShifterUsbReFlashSucceeded() Handles iGpShifterUSB.ShifterUsbReFlashSucceeded
    lblStatus.Text = "Success."
    iboolFirmwareUpdateActuallyTookPlace = True
  End Sub

  Protected Sub iGpShifter_ShifterUsbFailed() Handles iGpShifterUSB.ShifterUsbFailed
    lblStatus.Text = "Failed."
  End Sub

  Protected Sub iGpShifter_DeviceIdentified(ByRef asDeviceName As String) Handles iGpShifterUSB.DeviceIdentified
    lblDeviceFound.Text = "Device Found:   " & asDeviceName & "."
  End Sub


  Protected Sub iGpShifter_ShifterUsbNoDeviceFound() Handles iGpShifterUSB.ShifterUsbNoDeviceFound
    lblStatus.Text = "No device found."
  End Sub


  Protected Sub iGpShifter_BootLoaderVersionDiscovery(ByRef asDescription As String) Handles iGpShifterUSB.BootLoaderVersionDiscovery
    lblBootLoaderVersion.Text = asDescription
  End Sub

  ''' <summary>
  ''' Shows the application version and widens the form if the label would end within 27 pixels of
  ''' the form's right edge. For example, Left 100 and Width 500 on a form 580 wide give 600, which
  ''' is above 553, so the form grows to 627.
  ''' </summary>
  Protected Sub iGpShifter_ApplicationInDeviceDiscovery(ByRef asDescription As String) Handles iGpShifterUSB.ApplicationInDeviceDiscovery
    lblApplicationInDevice.Text = asDescription
    If lblApplicationInDevice.Left + lblApplicationInDevice.Width > Me.Width - 27 Then
      Me.Width = lblApplicationInDevice.Left + lblApplicationInDevice.Width + 27
    End If
  End Sub

  Protected Sub iHexFile_HexFileInfo(ByRef asDescription As String) Handles iHexFile.HexFileInfo
    FirmwareUpdateTab_LogLine(asDescription)
  End Sub

  ''' <summary>
  ''' Uses the same red highlighting as iGpShifter_ShifterUsbError, but logs the description without
  ''' an error code.
  ''' </summary>
  Protected Sub iHexFile_HexFileError(ByRef asDescription As String) Handles iHexFile.HexFileError
    Dim iStartIdxForLastMessageBlockLine As Integer

    FirmwareUpdateTab_LogLine(asDescription)

    ' Look for today's date to find the start of the last logged line, then colorize it.
    Dim sSearchString As String = "" & String.Format("{0:yyyy/MM/dd}", DateTime.Now)
    iStartIdxForLastMessageBlockLine = Me.rtxLogDisplay.Text.LastIndexOf(sSearchString, Me.rtxLogDisplay.TextLength - 4)

    If iStartIdxForLastMessageBlockLine = -1 Then
      iStartIdxForLastMessageBlockLine = 0
    End If

    Me.rtxLogDisplay.Select(iStartIdxForLastMessageBlockLine, rtxLogDisplay.TextLength)
    Me.rtxLogDisplay.SelectionColor = Color.Red
    Me.rtxLogDisplay.Select(rtxLogDisplay.TextLength, rtxLogDisplay.TextLength)
  End Sub

  ''' <summary>
  ''' Applies the same widening rule as iGpShifter_ApplicationInDeviceDiscovery, here for the hex
  ''' file version label.
  ''' </summary>
  Protected Sub iHexFile_HexFileVersionDiscovery(ByRef asDescription As String) Handles iHexFile.HexFileVersionDiscovery
    lblHexFileVersionInfo.Text = asDescription
    If lblHexFileVersionInfo.Left + lblHexFileVersionInfo.Width > Me.Width - 27 Then
      Me.Width = lblHexFileVersionInfo.Left + lblHexFileVersionInfo.Width + 27
    End If
  End Sub

#End Region '--- Firmware Update"

  '-------------------------------------------------------------------------------------------------------
  '   --- Main UI
  '-------------------------------------------------------------------------------------------------------
#Region "--- Basics"

  ''' <summary>
  ''' Sets Visible only when the group is hidden, so an already visible group is left alone.
  ''' </summary>
  Private Sub RpmControlGroup_EnsureShown()
    If gbxBasics_RpmLimitControls.Visible Then
      ' If we are already visible, then we don't need to change anything.
    Else
      ' If we are currently not visible...
      gbxBasics_RpmLimitControls.Visible = True
    End If
  End Sub

  ''' <summary>
  ''' Hides the group only if it is showing; a hidden group is left as it is.
  ''' </summary>
  Private Sub RpmControlGroup_EnsureHidden()
    If gbxBasics_RpmLimitControls.Visible Then
      ' If we are currently visible, then hide us.
      gbxBasics_RpmLimitControls.Visible = False
    Else
      ' If we are not visible, then we are exactly as we need to be.
    End If
  End Sub

#End Region '--- Basics"

  '-------------------------------------------------------------------------------------------------------
  '   --- Blip Page
  '-------------------------------------------------------------------------------------------------------
#Region "--- Blip Page"

  ''' <summary>
  ''' Puts the Blip, CanData and Failsafes tabs back into the tab control. The tabs that must follow
  ''' them are removed first and added back after them. Any tabs left in place come first, followed
  ''' by Blip, Outputs, CanData, Failsafes, RunTimeStats, Log and Firmware. Nothing happens during a
  ''' firmware update or when tabBlip is already present.
  ''' </summary>
  Private Sub BlipCanAndFailsafesTabs_EnsureShown()
    If iboolUserIsRequestingFirmwareUpdate Then
    ElseIf tcMainTabControl.Controls.Contains(tabBlip) Then
    Else
      tcMainTabControl.Controls.Remove(tabFirmware)
      tcMainTabControl.Controls.Remove(tabLog)
      tcMainTabControl.Controls.Remove(tabRunTimeStats)
      tcMainTabControl.Controls.Remove(tabOutputs)

      tcMainTabControl.Controls.Add(tabBlip)
      tcMainTabControl.Controls.Add(tabOutputs)
      tcMainTabControl.Controls.Add(tabCanData)
      tcMainTabControl.Controls.Add(tabFailsafes)
      tcMainTabControl.Controls.Add(tabRunTimeStats)
      tcMainTabControl.Controls.Add(tabLog)
      tcMainTabControl.Controls.Add(tabFirmware)
    End If
  End Sub

  ''' <summary>
  ''' Removes the Blip, CanData and Failsafes tabs when tabBlip is present, except during a firmware
  ''' update; the other tabs keep their places.
  ''' </summary>
  Private Sub BlipCanAndFailsafesTabs_EnsureHidden()
    If iboolUserIsRequestingFirmwareUpdate = True Then
      ' If we are currently updating firmware, then leave the shifter is whatever mode it is set into.
    ElseIf tcMainTabControl.Controls.Contains(tabBlip) Then
      tcMainTabControl.Controls.Remove(tabBlip)
      tcMainTabControl.Controls.Remove(tabCanData)
      tcMainTabControl.Controls.Remove(tabFailsafes)
    Else
    End If
  End Sub

#End Region '--- Blip Page"

#Region "   --- Event Handlers"

#Region "       --- UI control options"


#Region "       --- Main RPM Limit Locked Checkbox"

  ''' <summary>
  ''' Same unlock pattern as the event-log lock: unticking asks for a password, and a failed check
  ''' re-ticks the box. Re-entering through the Else branch then keeps the RPM limit box disabled.
  ''' </summary>
  Private Sub chkRPM_RpmLimitLocked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRPM_RpmLimitLocked.CheckedChanged
    If chkRPM_RpmLimitLocked.Checked = False Then
      Dim boolAuthorizationResult As Boolean

      boolAuthorizationResult = qboolIsAuthorizedToUnlock()

      updRPM_RpmLimit.Enabled = boolAuthorizationResult

      If boolAuthorizationResult = False Then
        chkRPM_RpmLimitLocked.Checked = True
      End If
    Else
      updRPM_RpmLimit.Enabled = False
    End If

  End Sub

#End Region '       --- Main RPM Limit Locked Checkbox"

#End Region '       --- UI control options"

  ''' <summary>
  ''' Enables the write button only when there are unsaved edits and iHidDevice exists and can
  ''' communicate. The caption gets an asterisk while edits are pending.
  ''' </summary>
  Private Sub UpdateWriteButtonAvailability()
    Dim bIsDeviceAvaiableForWrites As Boolean = False
    Dim sAvailability As String = ""

    If Not IsNothing(iHidDevice) Then
      bIsDeviceAvaiableForWrites = iHidDevice.CanCommunicate
    End If

    btnWriteConfig.Enabled = (iboolDirty And bIsDeviceAvaiableForWrites)
    If sAvailability.Length > 0 Then
      sAvailability = " -- "
    Else
      sAvailability = ""
    End If
    If iboolDirty Then
      Me.Text = isAppWindowCaptionBase & "  *" & sAvailability
    Else
      Me.Text = isAppWindowCaptionBase & sAvailability
    End If
  End Sub

  ''' <summary>
  ''' Single sink for the change events of the configuration controls listed below. It reads no
  ''' control value; it only decides whether the form becomes dirty.
  ''' </summary>
  Private Sub OnShifterConfigChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
              Handles chkInhibitShiftFromHighGear.CheckedChanged, chkInhibitBlipFrom1stGear.CheckedChanged, chkFailsafeOnInternalError.CheckedChanged, _
              chkFailsafeOnShiftFreq.CheckedChanged, chkFailsafeOnUnexpectedReset.CheckedChanged, rbShiftBlipCommon_ShiftDirection_Negative.CheckedChanged, _
              rbShiftBlipCommon_ShiftDirection_Positive.CheckedChanged, updGearCount.ValueChanged, chkFailsafeOnBlipFreq.CheckedChanged, _
              updShiftForce67.ValueChanged, updShiftForce56.ValueChanged, updShiftForce45.ValueChanged, updShiftForce34.ValueChanged, updShiftForce23.ValueChanged, updShiftForce12.ValueChanged, _
              updBlipForce76.ValueChanged, updBlipForce65.ValueChanged, updBlipForce54.ValueChanged, updBlipForce43.ValueChanged, updBlipForce32.ValueChanged, updBlipForce21.ValueChanged, _
              updShiftTime67.ValueChanged, updShiftTime56.ValueChanged, updShiftTime45.ValueChanged, updShiftTime34.ValueChanged, updShiftTime23.ValueChanged, updShiftTime12.ValueChanged, _
              updBlipTime76.ValueChanged, updBlipTime65.ValueChanged, updBlipTime54.ValueChanged, updBlipTime43.ValueChanged, updBlipTime32.ValueChanged, updBlipTime21.ValueChanged, _
              updBlipTimeFromUnknownGear.ValueChanged, updBlipForceFromUnknownGear.ValueChanged, updShiftTimeFromUnknownGear.ValueChanged, updShiftForceFromUnknownGear.ValueChanged, _
              rbCanBaudRate_1M.CheckedChanged, rbCanBaudRate_500k.CheckedChanged, rbCanBaudRate_250k.CheckedChanged, rbCanBaudRate_625k.CheckedChanged, _
              rbCanIdentifierLength_29Bit.CheckedChanged, rbCanIdentifierLength_11Bit.CheckedChanged, _
              rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.CheckedChanged, rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.CheckedChanged, _
              rbOutput1Output_HighCurrent_Normally12v_FloatForOp.CheckedChanged, rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.CheckedChanged, _
              rbOutput1Function_Blip.CheckedChanged, rbOutput1Function_Shift.CheckedChanged, _
              rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.CheckedChanged, rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.CheckedChanged, _
              rbOutput2Function_Shift.CheckedChanged, rbOutput2Function_Blip.CheckedChanged, rbOutput2Function_CanData.CheckedChanged, chkDevelopmentLogging.CheckedChanged, _
              updInput_RpmPulseWheelUnkeyedToothCount.ValueChanged, rbInput_CrankPositionSensorType_Unkeyed.CheckedChanged, rbInput_CrankPositionSensorType_Keyed.CheckedChanged, _
              updInput_PulsesPerFrontSprocketRotation.ValueChanged, chkUseHmssShiftTechnology.CheckedChanged, chkShiftBlipCommon_UseFastGearLogic.CheckedChanged, _
              rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.CheckedChanged, rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.CheckedChanged, _
              updShiftBlipCommon_NoShiftOrBlipBelow_Value.ValueChanged, chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.CheckedChanged, _
              chkInput_RpmConnected.CheckedChanged, chkInput_SpeedConnected.CheckedChanged, updShiftBlipCommon_ReleaseForceInKg.ValueChanged, _
              trkRiderShiftStyle_BootHardness.ValueChanged, updHmssMinKillTimeFromUnknownGear.ValueChanged, updHmssAddKillTimeForUnknownGear.ValueChanged, _
              updHmssMinKillTime67.ValueChanged, updHmssMinKillTime56.ValueChanged, updHmssMinKillTime45.ValueChanged, updHmssMinKillTime34.ValueChanged, updHmssMinKillTime23.ValueChanged, updHmssMinKillTime12.ValueChanged, _
              updHmssAddKillTime67.ValueChanged, updHmssAddKillTime56.ValueChanged, updHmssAddKillTime45.ValueChanged, updHmssAddKillTime34.ValueChanged, updHmssAddKillTime23.ValueChanged, updHmssAddKillTime12.ValueChanged, _
              chkUseHmssGear6.CheckedChanged, chkUseHmssGear5.CheckedChanged, chkUseHmssGear4.CheckedChanged, chkUseHmssGear3.CheckedChanged, chkUseHmssGear2.CheckedChanged, chkUseHmssGear1.CheckedChanged, _
              rbCanBaudRate_12_5k.CheckedChanged, rbCanBaudRate_125k.CheckedChanged, rbCanBaudRate_20k.CheckedChanged, rbCanBaudRate_50k.CheckedChanged, _
              updCanBaseIdentifier.ValueChanged, rbOutput2Function_Off.CheckedChanged, _
              chkCanData_RealTime_CurrentShiftForce.CheckedChanged, chkCanData_RealTime_SpeedPulseHz.CheckedChanged, _
              chkCanData_ShiftEvents_EventEnded.CheckedChanged, chkCanData_ShiftEvents_EventStarted.CheckedChanged, chkCanData_ShiftEvents_EventInformation.CheckedChanged, _
              chkCanData_GearEvents_GearLearning_Phase1_PercentDone.CheckedChanged, chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.CheckedChanged, _
              chkCanData_GearEvents_GearLearning_StartedWithReason.CheckedChanged, chkCanData_GearEvents_GearLearning_PhaseChange.CheckedChanged, _
              chkCanData_GearEvents_GearDetermined.CheckedChanged, chkCanData_GearEvents_GearPredicted.CheckedChanged, _
              chkCanData_UnusualEvents_EnteredFailsafeMode.CheckedChanged, chkCanData_UnusualEvents_Reset.CheckedChanged, chkCanData_RealTime_Rpm.CheckedChanged, _
              chkShift_PowerReintro_WaitForTweenSparks.CheckedChanged, updShift_PowerReintro_ThresholdRPM.ValueChanged, _
              chkCanData_RealTime_Moto2Data.CheckedChanged, chkCanData_RealTime_Moto2DataExtended.CheckedChanged, updRPM_RpmLimit.ValueChanged

    ' Just because a control has triggered an event which is connected to this routine,
    '  we don't yet know whether the control that triggered the event has actually changed
    '  the data in the control.  For example, we could be in the middle of loading our
    '  data/settings from the device and the control could just be being set.  Therefore this
    '  is in essence, where we potentially dirty the window.  By adding the check of
    '  the "dirty gate" we are making sure that it's not just being set because
    '  of a parameter load from the device, but is actually being initiated/done by the user.
    If iboolDirtyGateClosed = False Then
      ' In this form, iboolDirty is set only here.
      iboolDirty = True
      UpdateWriteButtonAvailability()
    End If


  End Sub

  ''' <summary>
  ''' NumericUpDown raises ValueChanged only once typed text is committed, so key presses in the
  ''' numeric boxes are routed here to mark the form dirty at once, under the same dirty gate.
  ''' </summary>
  Private Sub OnShifterConfigChangedFromKeypress(sender As System.Object, e As System.EventArgs) _
              Handles updGearCount.KeyPress, _
              updShiftForce67.KeyPress, updShiftForce56.KeyPress, updShiftForce45.KeyPress, updShiftForce34.KeyPress, updShiftForce23.KeyPress, updShiftForce12.KeyPress, _
              updBlipForce76.KeyPress, updBlipForce65.KeyPress, updBlipForce54.KeyPress, updBlipForce43.KeyPress, updBlipForce32.KeyPress, updBlipForce21.KeyPress, _
              updShiftTime67.KeyPress, updShiftTime56.KeyPress, updShiftTime45.KeyPress, updShiftTime34.KeyPress, updShiftTime23.KeyPress, updShiftTime12.KeyPress, _
              updBlipTime76.KeyPress, updBlipTime65.KeyPress, updBlipTime54.KeyPress, updBlipTime43.KeyPress, updBlipTime32.KeyPress, updBlipTime21.KeyPress, _
              updBlipTimeFromUnknownGear.KeyPress, updBlipForceFromUnknownGear.KeyPress, updShiftTimeFromUnknownGear.KeyPress, updShiftForceFromUnknownGear.KeyPress, _
              updInput_RpmPulseWheelUnkeyedToothCount.KeyPress, updInput_PulsesPerFrontSprocketRotation.KeyPress, _
              updShiftBlipCommon_NoShiftOrBlipBelow_Value.KeyPress, updShiftBlipCommon_ReleaseForceInKg.KeyPress, _
              updHmssMinKillTimeFromUnknownGear.KeyPress, updHmssAddKillTimeForUnknownGear.KeyPress, _
              updHmssMinKillTime67.KeyPress, updHmssMinKillTime56.KeyPress, updHmssMinKillTime45.KeyPress, updHmssMinKillTime34.KeyPress, updHmssMinKillTime23.KeyPress, updHmssMinKillTime12.KeyPress, _
              updHmssAddKillTime67.KeyPress, updHmssAddKillTime56.KeyPress, updHmssAddKillTime45.KeyPress, updHmssAddKillTime34.KeyPress, updHmssAddKillTime23.KeyPress, updHmssAddKillTime12.KeyPress, _
              updCommonHmssMinimumKillTime.KeyPress, updCanBaseIdentifier.KeyPress, updShift_PowerReintro_ThresholdRPM.KeyPress, updRPM_RpmLimit.KeyPress
    OnShifterConfigChanged(sender, e)
  End Sub

#End Region '   --- Event Handlers"

#Region "   --- "

  ''' <summary>
  ''' Shows the password dialog modally and returns True only if it closed with OK and the trimmed
  ''' entry equals one of isaPasswordArray exactly, with case counting. Cancel, a wrong entry or an
  ''' empty list all give False.
  ''' </summary>
  Private Function qboolIsAuthorizedToUnlock() As Boolean
    Dim frmPassword As frmAuthorization
    Dim boolAuthorizationResult As Boolean = False

    frmPassword = New frmAuthorization
    frmPassword.ShowDialog(Me)

    If frmPassword.iButtonPressed = Windows.Forms.DialogResult.OK Then
      Dim sPasswordFromUser As String

      sPasswordFromUser = frmPassword.txtPassword.Text.Trim()
      boolAuthorizationResult = False
      For Each sPass As String In isaPasswordArray
        If sPasswordFromUser.Equals(sPass) Then
          boolAuthorizationResult = True
          Exit For
        End If
      Next

    End If

    Return boolAuthorizationResult
  End Function

#End Region

  ''' <summary>
  ''' Managed form of the Windows device-broadcast interface structure. It is a class with
  ''' sequential layout, so its fields keep declaration order when marshalled.
  ''' </summary>
  <StructLayout(LayoutKind.Sequential)>
  Friend Class DEV_BROADCAST_DEVICEINTERFACE
    Friend dbcc_size As Integer
    Friend dbcc_devicetype As Integer
    Friend dbcc_reserved As Integer
    Friend dbcc_classguid As Guid
    Friend dbcc_name As Short
  End Class

  ''' <summary>
  ''' Variant with inline fixed-size arrays: the class GUID as 16 raw bytes and the device name as a
  ''' 255-character buffer. CharSet.Auto picks the platform's character width.
  ''' </summary>
  <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
  Friend Class DEV_BROADCAST_DEVICEINTERFACE_1
    Friend dbcc_size As Integer
    Friend dbcc_devicetype As Integer
    Friend dbcc_reserved As Integer
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16, ArraySubType:=UnmanagedType.U1)>
    Friend dbcc_classguid() As Byte
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=255)>
    Friend dbcc_name() As Char
  End Class

  ''' <summary>
  ''' Common header holding the size and device type, which can be read before the full structure.
  ''' </summary>
  <StructLayout(LayoutKind.Sequential)>
  Friend Class DEV_BROADCAST_HDR
    Friend dbch_size As Integer
    Friend dbch_devicetype As Integer
    Friend dbch_reserved As Integer
  End Class

  ''' <summary>
  ''' Each rate has a fixed code, from 0 for 1M up to 7 for 12.5k, in falling rate order.
  ''' </summary>
  Public Enum ienumCanBaudRates As Integer
    CAN_BAUD_RATE__1M = 0
    CAN_BAUD_RATE__625K = 1
    CAN_BAUD_RATE__500K = 2
    CAN_BAUD_RATE__250K = 3
    CAN_BAUD_RATE__125K = 4
    CAN_BAUD_RATE__50K = 5
    CAN_BAUD_RATE__20K = 6
    CAN_BAUD_RATE__12_5K = 7
  End Enum

  ''' <summary>
  ''' The LAST member repeats the value of the final real function and serves as an inclusive upper
  ''' bound.
  ''' </summary>
  Public Enum ienumLinBusFunctions As Integer
    LIN_BUS_FUNCTION__OFF = 0
    LIN_BUS_FUNCTION__CAN_DATA = 1
    LIN_BUS_FUNCTION__BLIP = 2
    LIN_BUS_FUNCTION__SHIFT = 3
    LIN_BUS_FUNCTION__LAST = 3
  End Enum

  ''' <summary>
  ''' Two output types, coded 0 and 1, with LAST equal to the highest code.
  ''' </summary>
  Public Enum ienumLinBusOutputTypes As Integer
    LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_GND__TAKE_TO_12V_DURING_OP = 0
    LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_12V__TAKEN_TO_GND_DURING_OP = 1
    LIN_BUS_OUTPUT_TYPE__LAST = 1
  End Enum

  ''' <summary>
  ''' Output1 offers only Shift and Blip, coded 0 and 1.
  ''' </summary>
  Public Enum ienumOutput1Functions As Integer
    OUTPUT_1_FUNCTION__SHIFT = 0
    OUTPUT_1_FUNCTION__BLIP = 1
    OUTPUT_1_FUNCTION__LAST = 1
  End Enum

  ''' <summary>
  ''' Four output types coded 0 to 3, with LAST equal to 3.
  ''' </summary>
  Public Enum ienumOutput1OutputTypes As Integer
    OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_FLOATING__TAKEN_TO_GND_DURING_OP = 0
    OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_GND__FLOAT_DURING_OP = 1
    OUTPUT_1_OUTPUT_TYPE__HIGH_CURRENT__NORMALLY_12V__FLOAT_DURING_OP = 2
    OUTPUT_1_OUTPUT_TYPE__HIGH_CURRENT__NORMALLY_FLOAT__12V_DURING_OP = 3
    OUTPUT_1_OUTPUT_TYPE__LAST = 3
  End Enum

  ''' <summary>
  ''' Numbers the four configuration parts from 0 to 3.
  ''' </summary>
  Protected Enum ienumUsbOtherDataTypes As Integer
    CONFIG_DATA_PART_1 = 0
    CONFIG_DATA_PART_2 = 1
    CONFIG_DATA_PART_3 = 2
    CONFIG_DATA_PART_4 = 3
  End Enum

  ''' <summary>
  ''' Holds one device configuration. Its array fields start as Nothing and have to be sized before
  ''' use; CanPage_qboolAnyCustomCanDataSetInConfigData reads four elements of
  ''' iui32aCanEventSelectionBitVector.
  ''' </summary>
  Public Structure structDevConfig
    Public iFailsafeSettings As structFailsafes
    Public iboolTractionControlSystemOn As Boolean
    Public iboolShiftOnPositiveForce As Boolean
    Public iboolRpmInputNotConnected As Boolean
    Public iboolSpeedInputNotConnected As Boolean
    Public iui8NoActionBelowSetting As Byte
    Public iOutput1OutputConfig As structOutput1Config
    Public iLinBusOutputConfig As structLinBusOutputConfig
    Public iui8ShoeBootHardness As Byte
    Public ibooDevelopmentLoggingTurnedOn As Boolean
    Public iboolUseHMSSShiftTechnology As Boolean
    Public iboolInhibitBlipInLowGear As Boolean
    Public iboolInhibitShiftInHighGear As Boolean
    Public iui8RpmPulseWheelUnkeyedToothCount As Byte
    Public iboolFastGearsOn As Boolean
    Public iuiGearCount As UInteger
    Public ibFirmwareVersionMajor As Byte
    Public ibFirmwareVersionMinor As Byte
    Public iui16NoActionBelowValue As UShort
    Public ifReleaseForceMagnitudeInKg As Double
    Public iaShiftCriteria() As structDeviceOpCriterion
    Public iaBlipCriteria() As structDeviceOpCriterion
    Public iui8SpeedPulseWheelToothCount As Byte
    Public iui16CalibratedCenterScaledAdcValue As UShort
    Public iaHmssSettingsByGear() As structDeviceHmssCriterion
    Public iui16RpmLimit As UShort
    Public iui8CanBaudRate As Byte
    Public iboolCanExtendedIdentifier As Boolean
    Public iui8CylinderCount As Byte
    Public iboolWaitForTweenSparksForShift As Boolean
    Public iui32CanBaseIdentifier As UInteger
    Public iui32aCanEventSelectionBitVector() As UInteger
    Public iui8CanLiveDataSelectionBitVector As Byte
    Public iui8aPowerReintroductionStrategyByGear() As Byte
    Public iui32aPowerReintroductionStrategyLookupTable() As UInteger
    Public iui16ApplyPowerStrokeSkipThresholdRPM As UShort
    Public iParcFermeInfo As structParcFermeInfo
    Public iui16aTcAcceptableAccelAmtsByGear() As UShort
    Public iui8aTcActionBandWidthSettingsByGear() As Byte
  End Structure

  ''' <summary>
  ''' Per-gear settings: whether this gear uses the feature, plus its minimum and additional kill
  ''' times, each held in a single byte.
  ''' </summary>
  Public Structure structDeviceHmssCriterion
    Public iboolUseHmssInThisGear As Boolean
    Public iui8HmssMinimumKillTime As Byte
    Public iui8HmssAdditionalKillTime As Byte
  End Structure

  ''' <summary>
  ''' References to the label, checkbox and numeric boxes of one gear row, so the row can be handled
  ''' as a unit.
  ''' </summary>
  Public Structure structDeviceHmssCriterionControls
    Public irefGearLabel As Label
    Public irefUseCheckbox As CheckBox
    Public irefHmssMinKillTimeUpDown As NumericUpDown
    Public irefMinMsLabel As Label
    Public irefHmssAdditionalKillTimeUpDown As NumericUpDown
    Public irefAddlMsLabel As Label
  End Structure

  ''' <summary>
  ''' One shift or blip setting, made of a force in kilograms and a duration in milliseconds.
  ''' </summary>
  Public Structure structDeviceOpCriterion
    Public ifForceInKilograms As Single
    Public iui16DurationInMilliseconds As UShort
  End Structure

End Class
