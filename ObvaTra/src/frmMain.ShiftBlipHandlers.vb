' Drives the shift and blip settings pages of the main form. It lays out the crankshaft-rotation
' number labels and select-all buttons of the power reintroduction checkbox grid, and copies one
' common blip force to every per-gear blip control. It also keeps the release-force range tied to
' the visible shift and blip forces. Any force change reaches OnAnyForceValueChanged, which calls
' AdjustRangeOf_updReleaseForceInKg, and that method uses the average and lowest visible-force
' helpers. Several handlers set Checked on their own control, so they run again inside themselves
' and must handle both states. Device commands go either straight to iHidDevice after the polling
' timers stop, or onto iDeviceCommandQueue.
Imports System.Threading
Imports GpFirmwareInfo
Imports HmHidV4

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Shows and positions one number label for each power stroke in the current configuration,
    ''' then moves the select-all buttons to the right of the grid. Each cylinder count from 1 to 6
    ''' has its own label spacing, label count and starting offset. Any other count matches no Case,
    ''' so the labels keep their previous visibility and positions. It runs when the cylinder count
    ''' changes, and the check below makes it do nothing until the checkbox visibility manager
    ''' exists.
    ''' </summary>
    Private Sub UpdatePowerStrokeBitCheckboxVisibility()

        Dim uiPowerStrokesApplicableWithCurrentConfiguration As UInteger =
            quiPowerStrokesApplicableWithCurrentConfiguration()

        If (iPowerReintroStrategyBitCheckboxControlSetVisibilityManager Is Nothing) Then
            Exit Sub    'ignore event until configuration is loaded
        End If

        ' Suspending layout lets all 24 labels and the buttons move in one pass, with no relayout
        ' after each change; ResumeLayout at the end must always pair with this call.
        tabPowerReintroStrategies.SuspendLayout()

        iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.UpdateVisibility(CInt(uiPowerStrokesApplicableWithCurrentConfiguration), True)

        ' Converts the Decimal spinner value to UInteger with rounding; for a whole value such as
        ' 4, 4.1 rounds back to 4.
        Dim uiCylinderCount As UInteger = _
            CUInt(updInput_CylinderCount.Value + 0.1)


        ' Shows one label more than the stroke count reported for the configuration, so 11
        ' applicable strokes give 12 slots.
        Dim uiNumberOfPowerStrokesToShow As UInteger = uiPowerStrokesApplicableWithCurrentConfiguration + 1
        Dim uiNumberOfLabelsToShow As UInteger
        Dim uiNumberOfPowerStrokesShownThusFar As UInteger = 0

        Dim uiPixelDeltaBetweenCheckboxes As UInteger =
            quiPowerReintroStrategies_PixelDeltaBetweenCheckboxes()

        Dim lblaCurrentNumberLabel As Label

        ' Labels start 2 px to the right of the grid's left edge. With the revolution label at
        ' Left 100 and Width 80, the grid edge is 185 and the labels start at 187.
        Dim uiFirstCrankshaftRotation_LeftEdge As UInteger =
            quiPowerReintroStrategies_PowerStrokesLeftEdge() + 2

        ' Moves each label 4 px left so its number sits centred over its checkbox.
        Dim uiNumbersToMiddleOfCheckboxAdjustment As UInteger = 4
        Dim uiPixelDeltaBetweenPowerStrokes As UInteger
        Dim uiPowerStrokeNumberCounter As Integer

        Select Case uiCylinderCount
            ' Single cylinder: only every second label (index 1, 3, 5 and so on) is eligible, one
            ' checkbox width apart, starting 6 px further right. Because only 12 of the 24 indexes
            ' are even, no more than 12 labels can show.
            Case 1
                uiPixelDeltaBetweenPowerStrokes = uiPixelDeltaBetweenCheckboxes
                uiNumberOfLabelsToShow = uiNumberOfPowerStrokesToShow

                uiFirstCrankshaftRotation_LeftEdge += 5 + 1

                For uiCurrentPowerStrokePass0Based As Integer = 0 To 23
                    uiPowerStrokeNumberCounter = uiCurrentPowerStrokePass0Based + 1
                    lblaCurrentNumberLabel = ilblaCrankshaftRotationNumberLabels(uiCurrentPowerStrokePass0Based)
                    ' Because of the Mod 2 test, odd-numbered labels are always hidden, and even
                    ' ones show only until the quota is reached.
                    If (((uiPowerStrokeNumberCounter Mod 2 = 0) And (uiNumberOfPowerStrokesShownThusFar < uiNumberOfLabelsToShow))) Then
                        lblaCurrentNumberLabel.Visible = True
                        uiNumberOfPowerStrokesShownThusFar += 1
                        ' The 4 px centring shift applies only when the edge is at least 10. This
                        ' keeps the unsigned subtraction from going below zero.
                        If (uiFirstCrankshaftRotation_LeftEdge >= 10) Then
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge - uiNumbersToMiddleOfCheckboxAdjustment
                        Else
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge
                        End If
                        ' Moves the running position one stroke spacing to the right, but only
                        ' after a label is shown, so hidden labels take up no room.
                        uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenPowerStrokes
                    Else
                        lblaCurrentNumberLabel.Visible = False
                    End If
                Next

            ' Two cylinders: one label over every checkbox. With the edge at 187, labels sit at
            ' Left 183, 199, 215 and so on, until the N+1 quota is used up.
            Case 2
                uiPixelDeltaBetweenPowerStrokes = uiPixelDeltaBetweenCheckboxes
                uiNumberOfLabelsToShow = uiNumberOfPowerStrokesToShow
                For uiCurrentPowerStrokePass0Based As Integer = 0 To 23
                    lblaCurrentNumberLabel = ilblaCrankshaftRotationNumberLabels(uiCurrentPowerStrokePass0Based)
                    If (uiNumberOfPowerStrokesShownThusFar < uiNumberOfLabelsToShow) Then
                        lblaCurrentNumberLabel.Visible = True
                        uiNumberOfPowerStrokesShownThusFar += 1
                        If (uiFirstCrankshaftRotation_LeftEdge >= 10) Then
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge - uiNumbersToMiddleOfCheckboxAdjustment
                        Else
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge
                        End If
                        uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenPowerStrokes
                    Else
                        lblaCurrentNumberLabel.Visible = False
                    End If
                Next

            Case 3
                ' Three cylinders: 16 px times 1.5 gives 24 px between labels. Two thirds of the
                ' slots get a label, so 12 slots give 8 labels.
                uiPixelDeltaBetweenPowerStrokes = CUInt(uiPixelDeltaBetweenCheckboxes * 1.5)
                uiNumberOfLabelsToShow = CUInt(uiNumberOfPowerStrokesToShow * 2 / 3)
                ' 16 / 3 is a Double (5.33), so the sum is rounded when it is stored back into the
                ' UInteger, which adds 5 px.
                uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenCheckboxes / 3
                For uiCurrentPowerStrokePass0Based As Integer = 0 To 23
                    lblaCurrentNumberLabel = ilblaCrankshaftRotationNumberLabels(uiCurrentPowerStrokePass0Based)
                    If (uiNumberOfPowerStrokesShownThusFar < uiNumberOfLabelsToShow) Then
                        lblaCurrentNumberLabel.Visible = True
                        uiNumberOfPowerStrokesShownThusFar += 1
                        If (uiFirstCrankshaftRotation_LeftEdge >= 10) Then
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge - uiNumbersToMiddleOfCheckboxAdjustment
                        Else
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge
                        End If
                        uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenPowerStrokes
                    Else
                        lblaCurrentNumberLabel.Visible = False
                    End If
                Next

            Case 4
                ' Four cylinders: labels 32 px apart, on half the slots (12 slots give 6 labels),
                ' starting half a checkbox (8 px) to the right.
                uiPixelDeltaBetweenPowerStrokes = uiPixelDeltaBetweenCheckboxes * 2
                uiNumberOfLabelsToShow = CUInt(uiNumberOfPowerStrokesToShow / 2)
                uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenCheckboxes / 2
                For uiCurrentPowerStrokePass0Based As Integer = 0 To 23
                    lblaCurrentNumberLabel = ilblaCrankshaftRotationNumberLabels(uiCurrentPowerStrokePass0Based)
                    If (uiNumberOfPowerStrokesShownThusFar < uiNumberOfLabelsToShow) Then
                        lblaCurrentNumberLabel.Visible = True
                        uiNumberOfPowerStrokesShownThusFar += 1
                        If (uiFirstCrankshaftRotation_LeftEdge >= 10) Then
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge - uiNumbersToMiddleOfCheckboxAdjustment
                        Else
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge
                        End If
                        uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenPowerStrokes
                    Else
                        lblaCurrentNumberLabel.Visible = False
                    End If
                Next

            Case 5
                ' Five cylinders: CUInt(16 * 5 / 2) gives 40 px between labels. With 12 slots,
                ' CUInt(4.8) gives 5 labels. The start offset is 12.8 px, rounded when stored.
                uiPixelDeltaBetweenPowerStrokes = CUInt(uiPixelDeltaBetweenCheckboxes * 5 / 2)
                uiNumberOfLabelsToShow = CUInt(uiNumberOfPowerStrokesToShow * 2 / 5)
                uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenCheckboxes * 4 / 5
                For uiCurrentPowerStrokePass0Based As Integer = 0 To 23
                    lblaCurrentNumberLabel = ilblaCrankshaftRotationNumberLabels(uiCurrentPowerStrokePass0Based)
                    If (uiNumberOfPowerStrokesShownThusFar < uiNumberOfLabelsToShow) Then
                        lblaCurrentNumberLabel.Visible = True
                        uiNumberOfPowerStrokesShownThusFar += 1
                        If (uiFirstCrankshaftRotation_LeftEdge >= 10) Then
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge - uiNumbersToMiddleOfCheckboxAdjustment
                        Else
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge
                        End If
                        uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenPowerStrokes
                    Else
                        lblaCurrentNumberLabel.Visible = False
                    End If
                Next
            Case 6
                ' Six cylinders: labels 48 px apart, on one third of the slots (12 slots give 4
                ' labels), starting one full checkbox (16 px) to the right.
                uiPixelDeltaBetweenPowerStrokes = uiPixelDeltaBetweenCheckboxes * 3
                uiNumberOfLabelsToShow = CUInt(uiNumberOfPowerStrokesToShow / 3)
                uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenCheckboxes
                For uiCurrentPowerStrokePass0Based As Integer = 0 To 23
                    lblaCurrentNumberLabel = ilblaCrankshaftRotationNumberLabels(uiCurrentPowerStrokePass0Based)
                    If (uiNumberOfPowerStrokesShownThusFar < uiNumberOfLabelsToShow) Then
                        lblaCurrentNumberLabel.Visible = True
                        uiNumberOfPowerStrokesShownThusFar += 1
                        If (uiFirstCrankshaftRotation_LeftEdge >= 10) Then
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge - uiNumbersToMiddleOfCheckboxAdjustment
                        Else
                            lblaCurrentNumberLabel.Left = uiFirstCrankshaftRotation_LeftEdge
                        End If
                        uiFirstCrankshaftRotation_LeftEdge += uiPixelDeltaBetweenPowerStrokes
                    Else
                        lblaCurrentNumberLabel.Visible = False
                    End If
                Next
        End Select

        Dim btnCurrentSelectAllButton As Button

        ' Entries in the button array may be Nothing and are skipped. Each other button goes 10 px
        ' past the grid's right edge, so it follows the grid as the stroke count changes.
        For uiCurrentRowNo As UInteger = 0 To iPowerReintroStrategySelectAllButtons.Length - 1
            btnCurrentSelectAllButton = iPowerReintroStrategySelectAllButtons(uiCurrentRowNo)
            If (btnCurrentSelectAllButton IsNot Nothing) Then
                btnCurrentSelectAllButton.Left = quiPowerReintroStrategies_PowerStrokesRightEdge() + 10
            End If
        Next


        tabPowerReintroStrategies.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Ticks, in every control set of the manager, the checkbox at position aiListNo. This is how
    ''' each select-all button ticks its whole row. The manager must already exist, and every set
    ''' must have at least aiListNo + 1 controls.
    ''' </summary>
    Private Sub CheckAllPowerReintroSkipCheckboxesInSpecifiedList(ByVal aiListNo As Integer)

        Dim chkaCurrentRowCheckbox As CheckBox

        For Each lineControlSet As CheckboxControlSet In iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.iaControlSets
            chkaCurrentRowCheckbox = lineControlSet.iaControls(aiListNo)
            chkaCurrentRowCheckbox.Checked = True
        Next

    End Sub

    ''' <summary>
    ''' Each of the five select-all buttons passes its own row index, 0 to 4, to the shared helper.
    ''' </summary>
    Private Sub btnShift_PowerReintroStrat_0_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnShift_PowerReintroStrat_0_SelectAll.Click

        CheckAllPowerReintroSkipCheckboxesInSpecifiedList(0)

    End Sub

    Private Sub btnShift_PowerReintroStrat_1_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnShift_PowerReintroStrat_1_SelectAll.Click

        CheckAllPowerReintroSkipCheckboxesInSpecifiedList(1)

    End Sub

    Private Sub btnShift_PowerReintroStrat_2_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnShift_PowerReintroStrat_2_SelectAll.Click

        CheckAllPowerReintroSkipCheckboxesInSpecifiedList(2)

    End Sub

    Private Sub btnShift_PowerReintroStrat_3_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnShift_PowerReintroStrat_3_SelectAll.Click

        CheckAllPowerReintroSkipCheckboxesInSpecifiedList(3)

    End Sub

    Private Sub btnShift_PowerReintroStrat_4_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnShift_PowerReintroStrat_4_SelectAll.Click

        CheckAllPowerReintroSkipCheckboxesInSpecifiedList(4)

    End Sub

    ''' <summary>
    ''' A cylinder count change alters the label spacing and quota, so the label layout is
    ''' recomputed.
    ''' </summary>
    Private Sub updCylinderCount_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles updInput_CylinderCount.ValueChanged

        UpdatePowerStrokeBitCheckboxVisibility()

    End Sub

    ''' <summary>
    ''' Fixed 16 px spacing between checkboxes. Both the label layout and the right-edge calculation
    ''' depend on it, so changing it moves the labels and buttons together.
    ''' </summary>
    Private Function quiPowerReintroStrategies_PixelDeltaBetweenCheckboxes() As UInteger

        Return 16

    End Function

    ''' <summary>
    ''' The grid starts 5 px past the right end of the crankshaft revolution caption, so it moves if
    ''' that caption is resized.
    ''' </summary>
    Private Function quiPowerReintroStrategies_PowerStrokesLeftEdge() As UInteger

        Return lblShift_PowerReintro_Strategies_CranskshaftRevolution.Left +
                lblShift_PowerReintro_Strategies_CranskshaftRevolution.Width + 5
    End Function

    ''' <summary>
    ''' Right edge is the left edge plus one checkbox spacing for each shown slot, N+1 in all. With
    ''' a left edge of 185 and N = 11, that gives 185 + 12 × 16 = 377.
    ''' </summary>
    Private Function quiPowerReintroStrategies_PowerStrokesRightEdge() As UInteger

        Return Me.quiPowerReintroStrategies_PowerStrokesLeftEdge() +
               (1 + quiPowerStrokesApplicableWithCurrentConfiguration()) *
               Me.quiPowerReintroStrategies_PixelDeltaBetweenCheckboxes()

    End Function

    ''' <summary>
    ''' The cylinder count spinner can be enabled only when output 1 is set to shift, uses the
    ''' high-current 12 V output type, and RPM is connected.
    ''' </summary>
    Private Sub chkInput_CylindersLocked_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInput_CylindersLocked.CheckedChanged

        Dim lboolConfigurationSupportsEnablingCylinderCountControl As Boolean =
            rbOutput1Function_Shift.Checked _
            And rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Checked _
            And chkInput_RpmConnected.Checked

        ' Unlocking asks for authorization. If it is refused, the lock is ticked again, which runs
        ' this handler once more through the Else branch and disables the spinner there.
        If (Not chkInput_CylindersLocked.Checked) Then
            Dim lboolIsAuthorized As Boolean = Me.qboolIsAuthorizedToUnlock()
            updInput_CylinderCount.Enabled = lboolIsAuthorized _
                                             And lboolConfigurationSupportsEnablingCylinderCountControl
            If (Not lboolIsAuthorized) Then chkInput_CylindersLocked.Checked = True
        Else
            ' While the lock is ticked and visible, the spinner stays disabled. A ticked but
            ' hidden lock leaves the decision to the configuration alone.
            updInput_CylinderCount.Enabled =
                lboolConfigurationSupportsEnablingCylinderCountControl _
                And Not (chkInput_CylindersLocked.Visible And chkInput_CylindersLocked.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Checking copies the average of the visible blip forces into the common control first; its
    ''' ValueChanged handler then writes that value to every per-gear control before the UI is
    ''' adjusted. Unchecking adjusts the UI first, then recomputes the common value from the
    ''' per-gear controls. Either way, the average must lie within the common spinner's Minimum and
    ''' Maximum, or NumericUpDown throws.
    ''' </summary>
    Private Sub chkUseOneBlipTriggerForce_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles chkUseOneBlipTriggerForce.CheckedChanged

        If (chkUseOneBlipTriggerForce.Checked) Then
            updCommonBlipTriggerForce.Value = CDec(qfAverageForceForAllVisibleBlipForces)
            Me.AdjustUIForGearCountAndForceControlsSettings()
        Else
            'the per-gear forces were possibly changed while this
            ' control was locked.  Compute a "common" value.
            Me.AdjustUIForGearCountAndForceControlsSettings()
            updCommonBlipTriggerForce.Value = CDec(qfAverageForceForAllVisibleBlipForces)
        End If

    End Sub

    Private Sub updCommonBlipTriggerForce_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles updCommonBlipTriggerForce.ValueChanged

        ' Copies the value to every per-gear blip control, hidden or not. Each write can raise
        ' that control's ValueChanged, and for the handled controls this re-ranges the release
        ' force each time.
        If (Not IsNothing(iaBlipCriteriaControls)) Then
            'Copy reflected value in updCommonBlipTriggerForce (ganged controls)
            ' to per-gear Blip Force controls.  This is intended ot perform nicely
            ' if the user has permitted the per-gear Blip force controls to match
            ' the single control.
            For iBlipForcesControlSetCounter As Integer = 0 To iaBlipCriteriaControls.Length - 1
                iaBlipCriteriaControls(iBlipForcesControlSetCounter).irefForceUpDown.Value = Me.updCommonBlipTriggerForce.Value
            Next
        End If
    End Sub

    Private Sub btnHardFactoryReset_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnHardFactoryReset.Click

        ' The request is a single command byte. A 64-byte buffer is handed to Write alongside it
        ' for the device's reply.
        Dim laMsgData As Byte() = New Byte(0) {}
        Dim laReadData As Byte() = New Byte(63) {}

        Dim lsMsgBoxQuestionStr As String

        lsMsgBoxQuestionStr =
            "WARNING!  This will perform a HARD FACTORY RESET on the Shifter." & vbCrLf &
            "This erases the entire EEPROM.  This is not reversible." & vbCrLf &
            vbCrLf &
            "Continue?"
        If (MessageBox.Show(lsMsgBoxQuestionStr, isAppWindowCaptionBase & " - Confirmation Requred", MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question) = DialogResult.Yes) Then

            ' Both polling timers are stopped so no scheduled exchange runs during the erase. This
            ' handler does not re-enable them.
            tmrGetGpShifterData.Enabled = False
            tmrUsbThroughputMeasurement.Enabled = False

            ' Waits 300 ms after stopping the timers, before the erase command is written.
            Thread.Sleep(300)

            laMsgData(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__ERASE_EEPROM

            Call iHidDevice.Write(laMsgData, laReadData)

        End If

    End Sub

    Private Sub btnRestoreFactorySettings_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnBasics_RestoreFactorySettings.Click

        Dim lsMsgBoxQuestionStr As String =
            "This will restore factory default configuration." & vbCrLf & vbCrLf & "Continue?"

        If (MessageBox.Show(lsMsgBoxQuestionStr, isAppWindowCaptionBase & " - Confirmation Requred", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then

            ' Unlike the hard reset, this command is queued instead of written directly. The
            ' configuration request comes after it, so the form reloads the settings once the
            ' reset has been queued.
            iDeviceCommandQueue.Enqueue(GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_TO_FACTORY_DEFAULTS)
            Me.RequestDeviceConfig()
        End If

    End Sub

    Private Sub OnAnyForceValueChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles updShiftForce67.ValueChanged, updShiftForce56.ValueChanged, _
                updShiftForce45.ValueChanged, updShiftForce34.ValueChanged, _
                updShiftForce23.ValueChanged, updShiftForce12.ValueChanged, _
                updBlipForce76.ValueChanged, updBlipForce65.ValueChanged, _
                updBlipForce54.ValueChanged, updBlipForce43.ValueChanged, _
                updBlipForce32.ValueChanged, updBlipForce21.ValueChanged, _
                updBlipForceFromUnknownGear.ValueChanged, updShiftForceFromUnknownGear.ValueChanged
        ' Only the release-force range is updated here (False). The release force value itself
        ' changes only through the Suggest Value button.
        Me.AdjustRangeOf_updReleaseForceInKg(False)
    End Sub


    ''' <summary>
    ''' Averages the values of the visible per-gear shift force controls. If the array is Nothing,
    ''' it returns 0.
    ''' </summary>
    Private Function qfAverageForceForAllVisibleShiftForces() As Single
        Dim lfReturnValue As Single = 0.0F

        Dim uiTotalNumberOfVisibleForceControls As UInteger = 0

        If Not IsNothing(iaShiftCriteriaControls) Then
            Dim lupdShiftForce As NumericUpDown

            For iShiftForcesControlSetCounter As UInteger = 0 To iaShiftCriteriaControls.Length - 1
                lupdShiftForce =
                    iaShiftCriteriaControls(iShiftForcesControlSetCounter).irefForceUpDown
                If lupdShiftForce.Visible Then
                    uiTotalNumberOfVisibleForceControls += 1
                    lfReturnValue += CSng(lupdShiftForce.Value)
                End If
            Next

            ' With no visible controls this divides by zero. The result is then replaced just
            ' below by updShiftForce34's value.
            lfReturnValue /= uiTotalNumberOfVisibleForceControls

            If uiTotalNumberOfVisibleForceControls = 0 Then
                lfReturnValue = updShiftForce34.Value
            End If
        End If

        Return lfReturnValue

    End Function

    ''' <summary>
    ''' Averages the visible per-gear blip force controls, in the same way as the shift version. It
    ''' also falls back to updShiftForce34 when none are visible, and returns 0 when the blip array
    ''' is Nothing.
    ''' </summary>
    Private Function qfAverageForceForAllVisibleBlipForces() As Single
        Dim lfReturnValue As Single = 0.0F

        Dim uiTotalNumberOfVisibleForceControls As UInteger = 0

        If Not IsNothing(iaBlipCriteriaControls) Then
            Dim lupdForce As NumericUpDown

            For iForcesControlSetCounter As UInteger = 0 To iaShiftCriteriaControls.Length - 1
                lupdForce =
                    iaBlipCriteriaControls(iForcesControlSetCounter).irefForceUpDown
                If lupdForce.Visible Then
                    uiTotalNumberOfVisibleForceControls += 1
                    lfReturnValue += CSng(lupdForce.Value)
                End If
            Next

            lfReturnValue /= uiTotalNumberOfVisibleForceControls

            If uiTotalNumberOfVisibleForceControls = 0 Then
                lfReturnValue = updShiftForce34.Value
            End If
        End If

        Return lfReturnValue

    End Function

    ''' <summary>
    ''' Averages all visible shift forces, adding the visible blip forces only when either output is
    ''' set to blip. It returns 18 when either control array is missing or nothing is visible. For
    ''' example, visible shift forces of 20, 24 and 28 give 24.
    ''' </summary>
    Private Function qfAverageForceOfAllApplicableVisibleforces() As Single
        Dim lfReturnValue As Single = 18.0F

        If Not IsNothing(iaShiftCriteriaControls) And Not IsNothing(iaBlipCriteriaControls) Then
            Dim luiVisibleForceControlCount As UInteger = 0
            Dim lfAccumulatedForce As Single = 0.0F

            Dim lupdShiftForce As NumericUpDown

            For iShiftForcesControlSetCounter As UInteger = 0 To iaShiftCriteriaControls.Length - 1
                lupdShiftForce =
                    iaShiftCriteriaControls(iShiftForcesControlSetCounter).irefForceUpDown
                If lupdShiftForce.Visible Then
                    luiVisibleForceControlCount += 1
                    lfAccumulatedForce += CSng(lupdShiftForce.Value)
                End If
            Next

            ' Blip forces count only when one of the outputs actually produces blips, so hidden or
            ' unused blip settings do not affect the release-force limits.
            If rbOutput1Function_Blip.Checked Or rbOutput2Function_Blip.Checked Then
                Dim lupdBlipForce As NumericUpDown

                For iBlipForcesControlSetCounter As UInteger = 0 To iaBlipCriteriaControls.Length - 1
                    lupdBlipForce =
                        iaBlipCriteriaControls(iBlipForcesControlSetCounter).irefForceUpDown
                    If lupdBlipForce.Visible Then
                        luiVisibleForceControlCount += 1
                        lfAccumulatedForce += CSng(lupdBlipForce.Value)
                    End If
                Next
            End If

            ' A nonzero UInteger converts to True, so this divides only when at least one control
            ' was counted.
            If luiVisibleForceControlCount Then _
                lfReturnValue = lfAccumulatedForce / luiVisibleForceControlCount
        End If
        Return lfReturnValue

    End Function

    ''' <summary>
    ''' Finds the smallest visible shift force, plus the visible blip forces when either output is
    ''' in blip mode. It returns the shift spinner's Minimum + 2 when either array is missing.
    ''' </summary>
    Private Function qfLowestForceOfAllApplicableVisibleForces() As Single
        Dim lfReturnValue As Single = updShiftForce12.Minimum + 2.0

        If Not IsNothing(iaShiftCriteriaControls) And Not IsNothing(iaBlipCriteriaControls) Then
            ' Starts one above the spinner maximum, so the first visible value always replaces it.
            lfReturnValue = updShiftForce12.Maximum + 1.0
            Dim luiVisibleForceControlCount As UInteger = 0
            Dim lupdForce As NumericUpDown

            For iShiftForcesControlSetCounter As UInteger = 0 To iaShiftCriteriaControls.Length - 1
                lupdForce =
                    iaShiftCriteriaControls(iShiftForcesControlSetCounter).irefForceUpDown
                If lupdForce.Visible Then
                    luiVisibleForceControlCount += 1
                    If CSng(lupdForce.Value) < lfReturnValue _
                        Then lfReturnValue = CSng(lupdForce.Value)
                End If
            Next

            If rbOutput1Function_Blip.Checked Or rbOutput2Function_Blip.Checked Then
                For iBlipForcesControlSetCounter As UInteger = 0 To iaBlipCriteriaControls.Length - 1
                    lupdForce =
                        iaBlipCriteriaControls(iBlipForcesControlSetCounter).irefForceUpDown
                    If lupdForce.Visible Then
                        luiVisibleForceControlCount += 1
                        If CSng(lupdForce.Value) < lfReturnValue _
                            Then lfReturnValue = CSng(lupdForce.Value)
                    End If
                Next
            End If

            ' With nothing visible, it falls back to the smaller of the 3-4 shift and 3-2 blip
            ' force values.
            If luiVisibleForceControlCount = 0 Then
                lfReturnValue = Math.Min(updShiftForce34.Value, updBlipForce32.Value)
            End If
        End If
        Return lfReturnValue

    End Function

    ''' <summary>
    ''' Sets the release-force spinner's range from the applicable forces. Minimum = min(0.333 ×
    ''' average, 0.4 × lowest) and Maximum = 0.8 × lowest, so for a non-negative lowest force
    ''' Minimum ≤ Maximum. The value is rewritten only when aboolComputeValue is True.
    ''' </summary>
    Private Sub AdjustRangeOf_updReleaseForceInKg(ByVal aboolComputeValue As Boolean)

        If Not IsNothing(iaShiftCriteriaControls) And Not IsNothing(iaBlipCriteriaControls) Then
            Dim lfAverageForce As Single = qfAverageForceOfAllApplicableVisibleforces()
            Dim lfMinimumReleaseForce As Single
            Dim lfMaximumReleaseForce As Single
            Dim lfReleaseForce As Single
            Dim lfFinalLowestShiftForce As Single = qfLowestForceOfAllApplicableVisibleForces()

            'Note:  the new Average / .333 spec shall be superceded by Max <= .65 * Avg,
            ' if it does not undermine the other constraints.
            lfReleaseForce = lfAverageForce * 0.65
            If lfReleaseForce >= lfFinalLowestShiftForce * 0.8 _
                Then lfReleaseForce = lfFinalLowestShiftForce * 0.8

            'Keep minimum release force from falling below .333x the average value
            ' all shift criterias (26 feb 2012).
            'Note:  Going forward, this will be tested to ensure that it does not become higher than
            ' .4x the lowest shift / blip criteria (mostly (entirely) the force from
            ' 1st to 2nd gear normally).
            lfMinimumReleaseForce = lfAverageForce * 0.333
            If lfMinimumReleaseForce >= lfFinalLowestShiftForce * 0.4 _
                Then lfMinimumReleaseForce = lfFinalLowestShiftForce * 0.4

            'Note:  Going forward, this will be tested to ensure that it does not become higher than
            ' .8x the lowest shift/ blip criteria (mostly (entirely), surely, the force from
            ' 1st to 2nd gear normally).
            lfMaximumReleaseForce = lfFinalLowestShiftForce * 0.8

            ' A suggestion outside the range is replaced by the middle of the range, so the later
            ' Value write never falls outside the new bounds.
            If lfReleaseForce < lfMinimumReleaseForce Or
                lfReleaseForce > lfMaximumReleaseForce Then
                lfReleaseForce = (lfMinimumReleaseForce + lfMaximumReleaseForce) / 2.0
            End If

            ' NumericUpDown moves the opposite bound when Minimum is set above Maximum, or Maximum
            ' below Minimum. Each branch sets the bounds in the order that avoids this: lower a
            ' bound before raising, and shrink the top before raising the bottom.
            If lfMinimumReleaseForce < updShiftBlipCommon_ReleaseForceInKg.Minimum Then
                'the low end must be decreased,
                ' so set the low end first.
                updShiftBlipCommon_ReleaseForceInKg.Minimum =
                    CDec(lfMinimumReleaseForce)
                updShiftBlipCommon_ReleaseForceInKg.Maximum =
                    CDec(lfMaximumReleaseForce)
            ElseIf lfMaximumReleaseForce > updShiftBlipCommon_ReleaseForceInKg.Maximum Then
                'the high end must be increased,
                ' so set the high end first.
                updShiftBlipCommon_ReleaseForceInKg.Maximum =
                    CDec(lfMaximumReleaseForce)
                updShiftBlipCommon_ReleaseForceInKg.Minimum =
                    CDec(lfMinimumReleaseForce)
            Else
                updShiftBlipCommon_ReleaseForceInKg.Maximum =
                    CDec(lfMaximumReleaseForce)
                updShiftBlipCommon_ReleaseForceInKg.Minimum =
                    CDec(lfMinimumReleaseForce)
            End If
            If aboolComputeValue Then updShiftBlipCommon_ReleaseForceInKg.Value _
                = CDec(lfReleaseForce)
        End If
    End Sub

    Private Sub btnWhatIsReleaseForce_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnWhatIsReleaseForce.Click

        ' The Static string is built on the first click and reused on every later click for the
        ' life of the form.
        Static sReleaseForceMsgString As String

        If sReleaseForceMsgString Is Nothing Then
            Dim lobjMsgGenStringBuilder As New Text.StringBuilder(100)

            lobjMsgGenStringBuilder.Append("Once a Shift or Blip has been performed, the shifter will not perform another ")
            lobjMsgGenStringBuilder.Append("Shift or Blip until the shift lever has been released below this force level.")
            lobjMsgGenStringBuilder.AppendLine()
            lobjMsgGenStringBuilder.AppendLine()
            lobjMsgGenStringBuilder.Append("Adjustment Tip:  If this value is too low, and rider leaves some force on the ")
            lobjMsgGenStringBuilder.Append("shift lever, it can ""seem"" like it is refusing to shift, when in fact this value ")
            lobjMsgGenStringBuilder.Append("needs to be increased.")
            lobjMsgGenStringBuilder.AppendLine()
            lobjMsgGenStringBuilder.AppendLine()
            lobjMsgGenStringBuilder.Append("Note:  the valid range this control is changed every time a Shift or Blip force ")
            lobjMsgGenStringBuilder.Append("is changed.  Therefore, if you are going to tune this value, do so after Shift ")
            lobjMsgGenStringBuilder.Append("and Blip forces have been tuned.")
            lobjMsgGenStringBuilder.AppendLine()
            lobjMsgGenStringBuilder.AppendLine()
            lobjMsgGenStringBuilder.Append("Pressing the ""Suggest Value"" button computes a typical value for the Release Force ")
            lobjMsgGenStringBuilder.Append("based on all the shift trigger forces.  (Blip forces are also included if any outputs ")
            lobjMsgGenStringBuilder.Append("are set to carry BLIP output signals.)")

            sReleaseForceMsgString = lobjMsgGenStringBuilder.ToString
        End If

        MessageBox.Show(sReleaseForceMsgString, isAppWindowCaptionBase, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub btnWhatIsFastGearLogic_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnWhatIsFastGearLogic.Click

        ' Unlike the release-force help, this text is rebuilt on every click.
        Dim lobjMsgGenStringBuilder As New Text.StringBuilder(1200)

        lobjMsgGenStringBuilder.Append("Purpose of ""Fast Gear Logic"" Setting:")
        lobjMsgGenStringBuilder.Append(vbCrLf)
        lobjMsgGenStringBuilder.Append(vbCrLf)
        lobjMsgGenStringBuilder.Append("If the ELBELIA Quickshifter GP's Output 2 is A) set to one of the data settings (CAN), B) connected to ")
        lobjMsgGenStringBuilder.Append("external equipment, C) set to communicate the current gear to that equipment, and D) that ")
        lobjMsgGenStringBuilder.Append("equipment needs updated gear data IMMEDIATELY after a Shift or Blip (as opposed to after a very ")
        lobjMsgGenStringBuilder.Append("short period of time, after new RPM and SPEED pulse data have permitted confirmation of the new ")
        lobjMsgGenStringBuilder.Append("gear), then this feature can be turned on to increase the immediacy with which the unconfirmed new ")
        lobjMsgGenStringBuilder.Append("gear data is transmitted to the external equipment.")
        lobjMsgGenStringBuilder.Append(vbCrLf)
        lobjMsgGenStringBuilder.Append(vbCrLf)
        lobjMsgGenStringBuilder.Append("What the Fast Gear Logic does is increase or decrease the gear number internally at the completion of ")
        lobjMsgGenStringBuilder.Append("a Shift or Blip operation, BEFORE it has been confirmed by RPM and SPEED pulses that the gearbox ")
        lobjMsgGenStringBuilder.Append("actually changed gears.  If the Shifter's Output 2 is set to transmit gear, and ""Fast Gear Logic"" is turned ")
        lobjMsgGenStringBuilder.Append("ON, this new gear data is automatically placed ahead of all other data waiting to be transmitted.  ")
        lobjMsgGenStringBuilder.Append("Under normal riding and shifting conditions, this information will be correct most of the time.")
        lobjMsgGenStringBuilder.Append(vbCrLf)
        lobjMsgGenStringBuilder.Append(vbCrLf)
        lobjMsgGenStringBuilder.Append("Precaution:  note that at the precise moment after the Shift (ignition cut) or Blip operation has been ")
        lobjMsgGenStringBuilder.Append("executed by the Shifter, the Shifter only knows that the Shift (ignition cut) or Blip operation has taken ")
        lobjMsgGenStringBuilder.Append("place, but does not know with certainty whether the up-shift or down-shift in the gearbox actually ")
        lobjMsgGenStringBuilder.Append("took place yet.  At this moment, it is only a high probability that it has, and has not been confirmed ")
        lobjMsgGenStringBuilder.Append("yet by RPM and SPEED pulses.  If the rider does something unusual with the shift lever, causing the ")
        lobjMsgGenStringBuilder.Append("Shifter to perform a Shift (ignition cut) or Blip operation, but the gearbox does not actually change ")
        lobjMsgGenStringBuilder.Append("gears, this information will be incorrect for a very short period, and will be corrected once the RPM ")
        lobjMsgGenStringBuilder.Append("and SPEED pulses have permitted the Shifter to confirm the gear.  The corrected gear will be ")
        lobjMsgGenStringBuilder.Append("transmitted at that point.  If ""Fast Gear Logic"" is ON, that corrected gear data will be placed ahead ")
        lobjMsgGenStringBuilder.Append("of all other data waiting to be transmitted.")

        MessageBox.Show(lobjMsgGenStringBuilder.ToString, isAppWindowCaptionBase, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub chkEnableNoShiftOrBlipBelow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.CheckedChanged

        'When this checkbox is toggled, set the radio button text
        ' to the RPM specific text if RPM is connected or the
        ' SPEED (Hz) specific text if SPEED is connected.
        ' The feature must not be enabled at all if neither
        ' is connected, since it works based on RPM and
        ' SPEED input (Hz) data.

        Dim luiInputIsConnectedCounter As UInteger = 0

        ' Counts how many of RPM and speed are connected. Zero cancels the feature, two allows
        ' either unit, and one forces the connected unit.
        If chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked Then

            If Me.chkInput_RpmConnected.Checked Then luiInputIsConnectedCounter += 1
            If Me.chkInput_SpeedConnected.Checked Then luiInputIsConnectedCounter += 1

            Select Case luiInputIsConnectedCounter
                Case 0

                    ' Unticking here runs this handler again. That nested call skips this block
                    ' and disables the group box, and then this call shows the message.
                    chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = False

                    Dim msgBoxStr As String =
                        "Because neither RPM nor SPEED are connected (set on Input Tab), this feature may not be" & vbCrLf &
                        "turned on since it requires at least one of RPM and/or SPEED to be connected to function."

                    MessageBox.Show(msgBoxStr, isAppWindowCaptionBase, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case 2
                    rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Enabled = True
                    rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Enabled = True
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Enabled = True
                Case 1
                    If chkInput_RpmConnected.Checked Then
                        rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Enabled = True
                        rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Enabled = False
                        updShiftBlipCommon_NoShiftOrBlipBelow_Value.Enabled = True

                        ' Checking the only usable unit fires OnNoShiftOrBlipSettingChange, which
                        ' loads that unit's range, default value and step.
                        rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Checked = True
                    Else
                        rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Enabled = False
                        rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Enabled = True
                        updShiftBlipCommon_NoShiftOrBlipBelow_Value.Enabled = True

                        rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Checked = True
                    End If
            End Select
        End If

        ' The unit selection group is enabled exactly when the feature ends up ticked, including
        ' after the zero-input case unticks it.
        gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Enabled =
            chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked

    End Sub

    Private Sub OnNoShiftOrBlipSettingChange(ByVal sender As Object, ByVal e As EventArgs) _
        Handles rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.CheckedChanged,
                rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.CheckedChanged

        Dim rbSenderRadioButton As RadioButton = TryCast(sender, RadioButton)

        If (rbSenderRadioButton Is Nothing) Then
            Exit Sub
        End If

        ' Both radios raise CheckedChanged on each switch. Only the newly checked one acts, so the
        ' range is loaded once for each change.
        If rbSenderRadioButton.Checked Then

            If chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked Then
                If rbSenderRadioButton Is rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM Then

                    ' Range is set before Value, so the default lands inside the new bounds. The
                    ' default must lie within those bounds, or NumericUpDown throws.
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum = iui16NoActionBelowValue_MaxRpmValue
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum = iui16NoActionBelowValue_MinRpmValue

                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = iui16NoActionBelowValue_DefaultRpmValue

                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Increment = iui16NoActionBelowValue_RpmIncrement
                Else

                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum = iui16NoActionBelowValue_MinSpeedHzValue
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum = iui16NoActionBelowValue_MaxSpeedHzValue

                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = iui16NoActionBelowValue_DefaultSpeedHzValue

                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Increment = iui16NoActionBelowValue_SpeedHzIncrement
                End If
            End If
        End If

    End Sub

    Private Sub btnSuggestReleaseForceValue_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnSuggestReleaseForceValue.Click

        Me.AdjustRangeOf_updReleaseForceInKg(True)

    End Sub

    Private Sub chkShiftBlip_RestoreFactorySettingsLocked_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles chkShiftBlip_RestoreFactorySettingsLocked.CheckedChanged

        If (Not chkShiftBlip_RestoreFactorySettingsLocked.Checked) Then
            Dim lboolIsAuthorized As Boolean = Me.qboolIsAuthorizedToUnlock()
            btnBasics_RestoreFactorySettings.Enabled = lboolIsAuthorized

            If (Not lboolIsAuthorized) Then chkShiftBlip_RestoreFactorySettingsLocked.Checked = True
        Else
            btnBasics_RestoreFactorySettings.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps everything up to and including the last space and appends the new word, so "abc def"
    ''' becomes "abc blip". With no space, LastIndexOf returns -1 and the whole text is replaced.
    ''' </summary>
    Private Function qsLastWordReplacedWith(ByRef aStr As String, ByRef asNewLastWord As String)
        Dim liIndexOfLastSpace As Integer = aStr.LastIndexOf(" "c)

        Return aStr.Substring(0, liIndexOfLastSpace + 1) & asNewLastWord
    End Function

    Private Sub rbOutput1Function_xxx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles rbOutput1Function_Shift.CheckedChanged,
                rbOutput1Function_Blip.CheckedChanged

        Dim lstrOutput1FunctionNewSpecificText As String

        Dim lrbSenderRadioButton As RadioButton = TryCast(sender, RadioButton)

        If (lrbSenderRadioButton Is Nothing) Then
            Exit Sub
        End If

        ' Both radios fire on each switch, but only the newly checked one acts. Its word, "shift"
        ' or "blip", replaces the last word of the four output 1 option captions.
        If lrbSenderRadioButton.Checked Then

            'Note:  this appears to have only one purpose.  To
            ' set the last word of several Output1 currently
            ' connected options to be concise or full length 
            ' when BLIP Output is selected.  The choice of what
            ' text to use in the Output1 connected options text
            ' is controlled here and based ONLY on whether
            ' SHIFT output is selected.
            'There is no other need to jaggle the text of
            ' the Ouput1 Function options.
            'The Connected Type's text choices are independent
            ' of the Output1 Funktion, so no adjustments are
            ' needed there at all.

            If lrbSenderRadioButton Is rbOutput1Function_Shift Then
                lstrOutput1FunctionNewSpecificText = "shift"
            Else
                lstrOutput1FunctionNewSpecificText = "blip"
            End If

            'Output1:  Replace the word "shift" in certain
            ' Function column items with "blip" (or vice versa).

            Dim lstrCurrentText As String = rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Text

            rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Text =
                qsLastWordReplacedWith(lstrCurrentText, lstrOutput1FunctionNewSpecificText)

            lstrCurrentText = rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Text

            rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Text =
                qsLastWordReplacedWith(lstrCurrentText, lstrOutput1FunctionNewSpecificText)

            lstrCurrentText = rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Text

            rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Text =
                qsLastWordReplacedWith(lstrCurrentText, lstrOutput1FunctionNewSpecificText)

            lstrCurrentText = rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Text

            rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Text =
                qsLastWordReplacedWith(lstrCurrentText, lstrOutput1FunctionNewSpecificText)

        End If


    End Sub

    Private Sub rbOutput1Type_xxx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles rbOutput1Output_HighCurrent_Normally12v_FloatForOp.CheckedChanged


        Dim lrbSenderRadioButton As RadioButton = TryCast(sender, RadioButton)

        If (lrbSenderRadioButton Is Nothing) Then
            Exit Sub
        End If

        If (lrbSenderRadioButton.Checked) Then

        End If

    End Sub
End Class 'frmMain
