' Moves shifter configuration between the iShifterConfigData record and the form's controls, in
' both directions. ScatterControlsDataFromConfigData copies each setting into its control, usually
' checking it against the control's range first. Some out-of-range values are replaced by defaults
' written back into the record, some get a default only in the control, and two cases also set
' iboolDirty and refresh the write button. The remaining routines run the other way for the CAN
' data tab. A tab control walk picks a real-time flag from each page's text, descends through
' group boxes, and ORs a bit into the record for each checked box.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Data Management Routines - Scatter/Gather Data - Class Data <==> Form Controls"

    ''' <summary>
    ''' Fills the form controls from iShifterConfigData. Range checks come before each NumericUpDown
    ''' assignment because setting Value outside Minimum..Maximum raises an
    ''' ArgumentOutOfRangeException. Invalid values are handled in three ways. Some are written back
    ''' into the record as a default (cylinder count, RPM thresholds, strategy indexes, output
    ''' types, baud rate, RPM limit). Some are defaulted only in the control (gear count, tooth
    ''' counts). Others are skipped, so the control keeps what it already held (shift and blip
    ''' criteria, CAN base identifier).
    ''' </summary>
    Private Sub ScatterControlsDataFromConfigData()
        Dim lintIterator As Integer
        ' Declared UInt32 because it also serves as the shift count when building the bit mask
        ' below.
        Dim lNextBitNumber As UInt32
        Dim lCheckBox As CheckBox
        Dim lComboBox As ComboBox
        Dim lCheckboxControlSet As CheckboxControlSet
        Dim lControlSet As ControlSet

        '---------
        ' Handle Global Changes

        '  <Gear Count>
        If updGearCount.Minimum <= iShifterConfigData.iuiGearCount And updGearCount.Maximum >= iShifterConfigData.iuiGearCount Then
            updGearCount.Value = iShifterConfigData.iuiGearCount
        Else
            ' A gear count the control cannot hold shows as 6; the record keeps its original
            ' value, and iboolDirty is not set here.
            updGearCount.Value = 6
        End If
        '  </Gear Count>

        '  <Input Sensor Connected>
        chkInput_RpmConnected.Checked = Not iShifterConfigData.iboolRpmInputNotConnected

        ' As on the RPM line above, the record stores "not connected", so the flag is inverted to
        ' show "connected" in the checkbox.
        chkInput_SpeedConnected.Checked = Not iShifterConfigData.iboolSpeedInputNotConnected
        '  </Input Sensor Connected>

        '  <Input Sensor Type>
        If iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount = 0 Then
            ' A zero unkeyed tooth count means the keyed sensor type. The up-down's Minimum is
            ' lowered to 0 before Value 0 is assigned, since the assignment would otherwise raise
            ' an exception.
            rbInput_CrankPositionSensorType_Keyed.Checked = True
            If Not updInput_RpmPulseWheelUnkeyedToothCount.Minimum = 0 Then
                updInput_RpmPulseWheelUnkeyedToothCount.Minimum = 0
            End If
            updInput_RpmPulseWheelUnkeyedToothCount.Value = 0
        Else
            ' Any nonzero count selects the unkeyed type, whose control floor is 1.
            rbInput_CrankPositionSensorType_Unkeyed.Checked = True
            If Not updInput_RpmPulseWheelUnkeyedToothCount.Minimum = 1 Then
                updInput_RpmPulseWheelUnkeyedToothCount.Minimum = 1
            End If
            If updInput_RpmPulseWheelUnkeyedToothCount.Maximum >= iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount And _
              updInput_RpmPulseWheelUnkeyedToothCount.Minimum <= iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount Then
                updInput_RpmPulseWheelUnkeyedToothCount.Value = iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount
            Else
                ' A count the control cannot hold shows as 12 and marks the form dirty, refreshing
                ' the write button's availability. The record itself keeps its original count.
                updInput_RpmPulseWheelUnkeyedToothCount.Value = 12
                iboolDirty = True : UpdateWriteButtonAvailability()
            End If
        End If
        ' Handle front-sprocket pulses.
        If updInput_PulsesPerFrontSprocketRotation.Maximum >= iShifterConfigData.iui8SpeedPulseWheelToothCount And _
           updInput_PulsesPerFrontSprocketRotation.Minimum <= iShifterConfigData.iui8SpeedPulseWheelToothCount Then
            updInput_PulsesPerFrontSprocketRotation.Value = iShifterConfigData.iui8SpeedPulseWheelToothCount
        Else
            ' An out-of-range speed pulse count shows as 4 and marks the form dirty, again without
            ' touching the record.
            updInput_PulsesPerFrontSprocketRotation.Value = 4
            iboolDirty = True : UpdateWriteButtonAvailability()
        End If
        '  </Input Sensor Type>

        chkUseHmssShiftTechnology.Checked = Not iShifterConfigData.iboolUseHMSSShiftTechnology
        ' The preceding line sets the opposite state first. That makes this assignment always a
        ' real change, so CheckedChanged fires for the final value even when the box already
        ' showed it.
        chkUseHmssShiftTechnology.Checked = iShifterConfigData.iboolUseHMSSShiftTechnology

        '  <Gear-Specific Hmss Control Enable and Values>
        For lintIterator = 0 To 7
            ' Eight per-gear entries, indexes 0 to 7, are read from both the HMSS settings array
            ' and the control array, so each must hold at least eight elements. Out-of-range kill
            ' times are corrected in the record first (35 for the minimum, 0 for the additional)
            ' and then copied, so control and record agree afterwards.
            iaHmssCriteriaControls(lintIterator).irefUseCheckbox.Checked = _
                iShifterConfigData.iaHmssSettingsByGear(lintIterator).iboolUseHmssInThisGear
            ' Only the Else branch does work: a value outside the up-down's range is replaced
            ' before the shared assignment that follows the If.
            If iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssMinimumKillTime >= iaHmssCriteriaControls(lintIterator).irefHmssMinKillTimeUpDown.Minimum And _
              iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssMinimumKillTime <= iaHmssCriteriaControls(lintIterator).irefHmssMinKillTimeUpDown.Maximum Then
            Else
                iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssMinimumKillTime = 35
            End If
            iaHmssCriteriaControls(lintIterator).irefHmssMinKillTimeUpDown.Value = iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssMinimumKillTime
            If iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssAdditionalKillTime >= iaHmssCriteriaControls(lintIterator).irefHmssAdditionalKillTimeUpDown.Minimum And _
              iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssAdditionalKillTime <= iaHmssCriteriaControls(lintIterator).irefHmssAdditionalKillTimeUpDown.Maximum Then
            Else
                iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssAdditionalKillTime = 0
            End If
            iaHmssCriteriaControls(lintIterator).irefHmssAdditionalKillTimeUpDown.Value = iShifterConfigData.iaHmssSettingsByGear(lintIterator).iui8HmssAdditionalKillTime
        Next lintIterator
        '  </Gear-Specific Hmss Control Enable and Values>

        '  <Ride-Style for Apply Delay>
        trkRiderShiftStyle_BootHardness.Value = iShifterConfigData.iui8ShoeBootHardness
        '  </Ride-Style for Apply Delay>

        '  <Shift>

        '  <Shift Criteria>

        For lintIterator = 0 To 7
            ' Shift criteria for gears 0 to 7 are copied only when in range. Otherwise the control
            ' keeps its previous value and the record keeps the out-of-range one, so the two can
            ' differ.
            If iShifterConfigData.iaShiftCriteria(lintIterator).ifForceInKilograms >= iaShiftCriteriaControls(lintIterator).irefForceUpDown.Minimum And _
              iShifterConfigData.iaShiftCriteria(lintIterator).ifForceInKilograms <= iaShiftCriteriaControls(lintIterator).irefForceUpDown.Maximum Then
                iaShiftCriteriaControls(lintIterator).irefForceUpDown.Value = iShifterConfigData.iaShiftCriteria(lintIterator).ifForceInKilograms
            Else
                ' Ignore the changes the out-of-range input value.
            End If
            If iShifterConfigData.iaShiftCriteria(lintIterator).iui16DurationInMilliseconds >= iaShiftCriteriaControls(lintIterator).irefDurationUpDown.Minimum And _
              iShifterConfigData.iaShiftCriteria(lintIterator).iui16DurationInMilliseconds <= iaShiftCriteriaControls(lintIterator).irefDurationUpDown.Maximum Then
                iaShiftCriteriaControls(lintIterator).irefDurationUpDown.Value = iShifterConfigData.iaShiftCriteria(lintIterator).iui16DurationInMilliseconds
            Else
                ' Ignore the changes the out-of-range input value.
            End If
        Next lintIterator

        chkInhibitShiftFromHighGear.Checked = iShifterConfigData.iboolInhibitShiftInHighGear

        '  </Shift Criteria>

        '  </Shift>

        '  <Operational Sensitivity>

        If updInput_CylinderCount.Minimum <= iShifterConfigData.iui8CylinderCount And updInput_CylinderCount.Maximum >= iShifterConfigData.iui8CylinderCount Then
        Else
            ' An out-of-range cylinder count is reset to 4 in the record before the shared
            ' assignment below, so record and control agree.
            iShifterConfigData.iui8CylinderCount = 4
        End If
        updInput_CylinderCount.Value = iShifterConfigData.iui8CylinderCount


        '  </Operational Sensitivity>

        '  <Shift>

        '  <Dissipation Strategy & Threshold>

        If updShift_PowerReintro_ThresholdRPM.Minimum <= iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM And _
          updShift_PowerReintro_ThresholdRPM.Maximum >= iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM Then
        Else
            ' Same pattern, with 8000 as the default RPM threshold written back into the record.
            iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM = 8000
        End If
        updShift_PowerReintro_ThresholdRPM.Value = iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM

        chkShift_PowerReintro_WaitForTweenSparks.Checked = iShifterConfigData.iboolWaitForTweenSparksForShift

        ' Seven per-gear strategy combos, indexes 0 to 6, are reached through control sets, and
        ' the combo is the second control in each set (index 1). Stored indexes above 4 are
        ' invalid and are reset to 0 in both combo and record, so each combo needs at least five
        ' items.
        For lintIterator = 0 To 6
            ' <Power Reintro By Shifts by Gear>
            lControlSet = CType(iPowerReintroStrategyByGearControlSetVisibilityManager.iaControlSets(lintIterator), ControlSet)
            ' The Nothing checks skip empty slots. CType itself would raise an exception, rather
            ' than return Nothing, for a control of another type.
            If lControlSet IsNot Nothing Then
                lComboBox = CType(lControlSet.iaControls(1), ComboBox)
                If lComboBox IsNot Nothing Then
                    If iShifterConfigData.iui8aPowerReintroductionStrategyByGear(lintIterator) > 4 Then
                        lComboBox.SelectedIndex = 0
                        iShifterConfigData.iui8aPowerReintroductionStrategyByGear(lintIterator) = 0
                    Else
                        ' Stored values 0 to 4 are used directly as the combo's selected index.
                        lComboBox.SelectedIndex = iShifterConfigData.iui8aPowerReintroductionStrategyByGear(lintIterator)
                    End If
                End If
            End If
            ' </Power Reintro By Shifts by Gear>
        Next lintIterator
        ' The lookup table is laid out across checkboxes. Each control set stands for one bit
        ' number, and within it checkbox i shows that bit of table entry i, for entries 0 to 4. A
        ' set bit clears the box and a clear bit checks it. Example: entry 2 = 5 (bits 0 and 2
        ' set) leaves checkbox 2 unchecked in sets 0 and 2 and checked in set 1.
        For lNextBitNumber = 0 To iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.iaControlSets.Count - 1
            lCheckboxControlSet = CType(iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.iaControlSets(lNextBitNumber), CheckboxControlSet)
            For lintIterator = 0 To 4
                ' <Power Reintro Dynamic Control Strategy>
                lCheckBox = CType(lCheckboxControlSet.iaControls(lintIterator), CheckBox)
                ' 1UL makes the mask a 64-bit ULong, so the test works for every bit number of a
                ' 32-bit entry, including bit 31.
                If (iShifterConfigData.iui32aPowerReintroductionStrategyLookupTable(lintIterator) And (1UL << lNextBitNumber)) <> 0 Then
                    lCheckBox.Checked = False
                Else
                    lCheckBox.Checked = True
                End If
                ' </Power Reintro Dynamic Control Strategy>
            Next lintIterator
        Next lNextBitNumber

        ' Blip criteria follow the shift criteria rule. They are copied only when in range;
        ' otherwise control and record are left as they were.
        For lintIterator = 0 To 7
            ' <Blip Criteria>
            If iShifterConfigData.iaBlipCriteria(lintIterator).ifForceInKilograms >= iaBlipCriteriaControls(lintIterator).irefForceUpDown.Minimum And _
              iShifterConfigData.iaBlipCriteria(lintIterator).ifForceInKilograms <= iaBlipCriteriaControls(lintIterator).irefForceUpDown.Maximum Then
                iaBlipCriteriaControls(lintIterator).irefForceUpDown.Value = iShifterConfigData.iaBlipCriteria(lintIterator).ifForceInKilograms
            Else
                ' Ignore the changes the out-of-range input value.
            End If
            If iShifterConfigData.iaBlipCriteria(lintIterator).iui16DurationInMilliseconds >= iaBlipCriteriaControls(lintIterator).irefDurationUpDown.Minimum And _
              iShifterConfigData.iaBlipCriteria(lintIterator).iui16DurationInMilliseconds <= iaBlipCriteriaControls(lintIterator).irefDurationUpDown.Maximum Then
                iaBlipCriteriaControls(lintIterator).irefDurationUpDown.Value = iShifterConfigData.iaBlipCriteria(lintIterator).iui16DurationInMilliseconds
            Else
                ' Ignore the changes the out-of-range input value.
            End If
            ' </Blip Criteria>
        Next lintIterator

        chkInhibitBlipFrom1stGear.Checked = iShifterConfigData.iboolInhibitBlipInLowGear
        ' True selects the positive-force direction and False the negative, so one direction
        ' button is always checked by this branch.
        If iShifterConfigData.iboolShiftOnPositiveForce Then
            rbShiftBlipCommon_ShiftDirection_Positive.Checked = True
        Else
            rbShiftBlipCommon_ShiftDirection_Negative.Checked = True
        End If


        chkShiftBlipCommon_UseFastGearLogic.Checked = iShifterConfigData.iboolFastGearsOn

        ' iui8NoActionBelowSetting chooses the unit of the no-action threshold: 0 disables it, 1
        ' is RPM and 2 is speed in Hz. The up-down's range and increment are switched to that unit
        ' before its Value is set, so the range check below tests against the right limits.
        If iShifterConfigData.iui8NoActionBelowSetting > 0 Then
            chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = True

            If iShifterConfigData.iui8NoActionBelowSetting = 1 Then
                rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Checked = True
                ' NumericUpDown moves the opposite bound, and clamps Value, whenever a new bound
                ' crosses them. For that reason the order in which Maximum and Minimum are
                ' assigned affects the intermediate state.
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum = iui16NoActionBelowValue_MaxRpmValue
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum = iui16NoActionBelowValue_MinRpmValue
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Increment = iui16NoActionBelowValue_RpmIncrement
            ElseIf iShifterConfigData.iui8NoActionBelowSetting = 2 Then
                rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Checked = True
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum = iui16NoActionBelowValue_MinSpeedHzValue
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum = iui16NoActionBelowValue_MaxSpeedHzValue
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Increment = iui16NoActionBelowValue_SpeedHzIncrement
            Else
                ' Any other setting keeps the enable box checked, uses a range of 0 to the RPM
                ' maximum with the speed increment, and selects neither unit radio here. Example:
                ' setting 3 with value 500 stays enabled and shows 500, provided the RPM maximum
                ' is at least 500.
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum = 0
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum = iui16NoActionBelowValue_MaxRpmValue
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Increment = iui16NoActionBelowValue_SpeedHzIncrement
            End If

            If iShifterConfigData.iui16NoActionBelowValue <= updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum And _
              iShifterConfigData.iui16NoActionBelowValue >= updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum Then
                updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = iShifterConfigData.iui16NoActionBelowValue
            Else
                ' Out-of-range values fall back to the unit's default in the control, but for
                ' units 1 and 2 the record keeps its stored value. For any other setting, both the
                ' setting and the box are cleared.
                If iShifterConfigData.iui8NoActionBelowSetting = 1 Then
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = iui16NoActionBelowValue_DefaultRpmValue
                ElseIf iShifterConfigData.iui8NoActionBelowSetting = 2 Then
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = iui16NoActionBelowValue_DefaultSpeedHzValue
                Else
                    iShifterConfigData.iui8NoActionBelowSetting = 0
                    updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = 0
                    chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = False
                End If
            End If
        Else
            ' With the setting at 0, only the enable box is cleared; the up-down keeps whatever
            ' range and value it already had.
            chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = False
        End If

        '  <Digital Force-To-Voltage-Like Conversion Channel Calibration>
        AdjustRangeOf_updReleaseForceInKg(False)

        ' The stored force is rounded to one decimal before the range checks. If it lies outside
        ' the range set by the AdjustRangeOf_updReleaseForceInKg call above, that bound is widened
        ' to 0.1 past the value, so the Value assignment cannot fail. Example: 2.34 rounds to 2.3,
        ' and with Minimum 3.0 the Minimum becomes 2.2.
        iShifterConfigData.ifReleaseForceMagnitudeInKg = Math.Round(iShifterConfigData.ifReleaseForceMagnitudeInKg, 1)
        If iShifterConfigData.ifReleaseForceMagnitudeInKg < updShiftBlipCommon_ReleaseForceInKg.Minimum Then
            updShiftBlipCommon_ReleaseForceInKg.Minimum = Math.Round(iShifterConfigData.ifReleaseForceMagnitudeInKg - 0.1, 1)
        ElseIf iShifterConfigData.ifReleaseForceMagnitudeInKg > updShiftBlipCommon_ReleaseForceInKg.Maximum Then
            updShiftBlipCommon_ReleaseForceInKg.Maximum = Math.Round(iShifterConfigData.ifReleaseForceMagnitudeInKg + 0.1, 1)
        End If
        updShiftBlipCommon_ReleaseForceInKg.Value = iShifterConfigData.ifReleaseForceMagnitudeInKg
        '  </Digital Force-To-Voltage-Like Conversion Channel Calibration>

        '  </Dissipation Strategy & Threshold>

        '  </Shift>

        ' <Outputs>

        ' <Output 1>

        Select Case iShifterConfigData.iOutput1OutputConfig.iuiFunction
            Case frmMain.ienumOutput1Functions.OUTPUT_1_FUNCTION__SHIFT
                rbOutput1Function_Shift.Checked = True

            Case frmMain.ienumOutput1Functions.OUTPUT_1_FUNCTION__BLIP
                rbOutput1Function_Blip.Checked = True

            Case Else
                ' An unknown output 1 function is written back into the record as Shift.
                iShifterConfigData.iOutput1OutputConfig.iuiFunction = frmMain.ienumOutput1Functions.OUTPUT_1_FUNCTION__SHIFT
                rbOutput1Function_Shift.Checked = True

        End Select

        Select Case iShifterConfigData.iOutput1OutputConfig.iuiOutputType
            Case _
                frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_FLOATING__TAKEN_TO_GND_DURING_OP
                rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Checked = True

            Case _
                frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_GND__FLOAT_DURING_OP
                rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Checked = True

            Case _
                frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__HIGH_CURRENT__NORMALLY_12V__FLOAT_DURING_OP
                rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Checked = True

            Case _
                frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__HIGH_CURRENT__NORMALLY_FLOAT__12V_DURING_OP
                rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Checked = True

            Case Else
                ' An unknown output 1 type is written back as the normally floating,
                ' taken-to-ground type.
                iShifterConfigData.iOutput1OutputConfig.iuiOutputType = _
                    frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_FLOATING__TAKEN_TO_GND_DURING_OP
                rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Checked = True

        End Select

        ' </Output 1>

        ' <Output 2>

        Select Case iShifterConfigData.iLinBusOutputConfig.iuiFunction
            Case frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__OFF
                rbOutput2Function_Off.Checked = True

            Case frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__CAN_DATA
                rbOutput2Function_CanData.Checked = True

            Case frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__BLIP
                rbOutput2Function_Blip.Checked = True

            Case frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__SHIFT
                rbOutput2Function_Shift.Checked = True

            Case Else
                ' An unknown output 2 function shows as Off. Unlike the neighbouring selections,
                ' the record keeps its unknown value.
                rbOutput2Function_Off.Checked = True

        End Select

        Select Case iShifterConfigData.iLinBusOutputConfig.iuiOutputType
            Case _
                frmMain.ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_GND__TAKE_TO_12V_DURING_OP
                rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Checked = True

            Case _
                frmMain.ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_12V__TAKEN_TO_GND_DURING_OP
                rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Checked = True

            Case Else
                ' An unknown output 2 type is written back as normally taken to 12 V, taken to
                ' ground during operation.
                iShifterConfigData.iLinBusOutputConfig.iuiOutputType = _
                    frmMain.ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_12V__TAKEN_TO_GND_DURING_OP
                rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Checked = True

        End Select
        ' </Output 2>

        ' </Outputs>

        ' <Can>
        '  <Can Bus Settings>

        ' <Can Bus Baud Rate>
        Select Case iShifterConfigData.iui8CanBaudRate
            Case ienumCanBaudRates.CAN_BAUD_RATE__1M
                rbCanBaudRate_1M.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__625K
                rbCanBaudRate_625k.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__500K
                rbCanBaudRate_500k.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__250K
                rbCanBaudRate_250k.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__125K
                rbCanBaudRate_125k.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__50K
                rbCanBaudRate_50k.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__20K
                rbCanBaudRate_20k.Checked = True

            Case ienumCanBaudRates.CAN_BAUD_RATE__12_5K
                rbCanBaudRate_12_5k.Checked = True

            Case Else
                ' An unrecognised baud rate code is written back into the record as 1M.
                iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__1M

                rbCanBaudRate_1M.Checked = True

        End Select
        ' </Can Bus Baud Rate>

        Select Case iShifterConfigData.iboolCanExtendedIdentifier
            Case False
                rbCanIdentifierLength_11Bit.Checked = True

            Case Else
                rbCanIdentifierLength_29Bit.Checked = True

        End Select

        ' An out-of-range base identifier leaves the control unchanged and the record uncorrected.
        If updCanBaseIdentifier.Minimum <= iShifterConfigData.iui32CanBaseIdentifier And updCanBaseIdentifier.Maximum >= iShifterConfigData.iui32CanBaseIdentifier Then
            updCanBaseIdentifier.Value = iShifterConfigData.iui32CanBaseIdentifier
        End If
        ' The CAN data checkboxes are filled before the mode is chosen, because the mode radio
        ' below is derived from one of those checkboxes rather than from a stored field.
        Call RecursivelyPopulateCanDataCheckboxesFromTabControl(tcCanDataTabControl)
        ' The mode is Moto2 when that real-time checkbox ends up checked, and Custom otherwise.
        Select Case chkCanData_RealTime_Moto2Data.Checked
            Case True
                rbCanMode_Moto2.Checked = True

            Case Else
                rbCanMode_Custom.Checked = True

        End Select

        '  </Can Bus Settings>
        ' </Can>

        chkFailsafeOnUnexpectedReset.Checked = iShifterConfigData.iFailsafeSettings.iboolUnexpectedReset
        chkFailsafeOnShiftFreq.Checked = iShifterConfigData.iFailsafeSettings.iboolTooManyShifts
        chkFailsafeOnBlipFreq.Checked = iShifterConfigData.iFailsafeSettings.iboolTooManyBlips
        chkFailsafeOnInternalError.Checked = iShifterConfigData.iFailsafeSettings.iboolDeviceInternalError

        chkDevelopmentLogging.Checked = iShifterConfigData.ibooDevelopmentLoggingTurnedOn

        ' <RPM Limit>

        If updRPM_RpmLimit.Minimum > iShifterConfigData.iui16RpmLimit Or updRPM_RpmLimit.Maximum < iShifterConfigData.iui16RpmLimit Then
            ' An out-of-range RPM limit is replaced by the control's Maximum, even when the stored
            ' value was too low. Example: a stored 0 with a Minimum above 0 becomes the Maximum,
            ' and the record is updated to match.
            iShifterConfigData.iui16RpmLimit = updRPM_RpmLimit.Maximum
        End If

        updRPM_RpmLimit.Value = iShifterConfigData.iui16RpmLimit

        ' </RPM Limit>
    End Sub

    ''' <summary>
    ''' Gathers one CAN data checkbox into the record. Unchecked boxes return at once, so this
    ''' routine only ever sets bits and never clears them. Bits from an earlier pass therefore stay
    ''' set unless the vectors are reset before the walk. The bit number comes from the box's tag
    ''' through TagIntValue.
    ''' </summary>
    Private Sub PopulateFormDataFromCanDataCheckbox( _
       ByVal aChkBx As CheckBox, _
       ByVal aboolIsRealTimeData As Boolean)
        If Not aChkBx.Checked Then : Return : End If
        Dim lui32BitNumber As UInt32 = TagIntValue(aChkBx)

        ' Once over the pre-check for negative results, let's check what type of
        '  checkbox we have here...
        Dim lui32ControlGroupBitNumber As UInt32
        ' Do we have a real-time data checkbox?
        If aboolIsRealTimeData Then
            ' Real-time boxes OR their own bit into the live data vector. Example: bit number 3
            ' ORs 8 into it.
            lui32ControlGroupBitNumber = lui32BitNumber
            iShifterConfigData.iui8CanLiveDataSelectionBitVector = _
             iShifterConfigData.iui8CanLiveDataSelectionBitVector Or _
             (1 << lui32ControlGroupBitNumber)
            ' Do we have a non-real-time-data checkbox?
        Else  ' if aboolIsRealTimeData Then
            ' Yes, so do we have an event bit?
            If lui32BitNumber > 0 Then
                ' For event boxes, a positive tag value is the event number itself. A result of 0
                ' means the tag is a group name instead, so event bit 0 cannot be chosen by number
                ' on this path, while the real-time path accepts bit 0.
                Call SetCanEventBit(lui32BitNumber)
            Else
                ' Group tags map to fixed lists: "EVENT STARTED" sets ten event bits, "EVENT
                ' ENDED" five and "EVENT INFO" one. Matching is on the tag text, so any other tag
                ' sets nothing.
                Select Case aChkBx.Tag
                    Case "EVENT STARTED"
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_1_SHIFT_STARTED)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_2_BLIP_CUT_STARTED)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_3_BLIP_NOCUT_STARTED)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_4_TC_ACTIVE)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_1_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIGURATION)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_3_BLIP_STARTED_FOR_LEAF_SPRING_CONFIGURATION)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_15_UP_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_17_DOWN_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_16_NEUTRAL_TO_GEAR_STARTED_FOR_LS_CONFIG)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_18_GEAR_TO_NEUTRAL_STARTED_FOR_LS_CONFIG)

                    Case "EVENT ENDED"
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_5_SHIFT_ENDED)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_6_BLIP_CUT_ENDED)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_19_UP_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_20_DOWN_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG)
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_7_TC_INACTIVE)

                    Case "EVENT INFO"
                        ' This handles three checkbox bits, but they're all the same bit number, so one call should suffice.
                        Call SetCanEventBit(ienumCanEventNumber.CAN_EVENT_8_TC_INFO)
                    Case Else
                        ' No further action.
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks one group box for the gather pass. Each child is dispatched by its exact runtime type
    ''' name, so only plain CheckBox and GroupBox controls are handled. Subclasses of either, and
    ''' checkboxes inside panels or other containers, are skipped. Nested group boxes recurse with
    ''' the same real-time flag.
    ''' </summary>
    Private Sub RecursivelyPopulateFormDataFromCanDataCheckboxesFromGroupBox( _
       ByVal aGrpBx As GroupBox, _
       ByVal aboolIsRealTimeData As Boolean)
        Dim ltypeControl As Type
        Dim lszCheckBoxTypeName As String
        Dim lCtrl As Control
        For Each lCtrl In aGrpBx.Controls
            ltypeControl = lCtrl.GetType()
            lszCheckBoxTypeName = ltypeControl.FullName

            Select Case lszCheckBoxTypeName
                Case "System.Windows.Forms.CheckBox"
                    Call PopulateFormDataFromCanDataCheckbox(lCtrl, aboolIsRealTimeData)

                Case "System.Windows.Forms.GroupBox"
                    Call RecursivelyPopulateFormDataFromCanDataCheckboxesFromGroupBox(lCtrl, aboolIsRealTimeData)

                Case Else
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Uses the same dispatch as the group box walk, applied to a tab page's top-level controls; it
    ''' is the entry point into the group box recursion.
    ''' </summary>
    Private Sub RecursivelyPopulateFormDataFromCanDataCheckboxesFromTabPage( _
       ByVal aTabPg As TabPage, _
       ByVal aboolIsRealTimeData As Boolean)
        Dim ltypeControl As Type
        Dim lszCheckBoxTypeName As String
        Dim lCtrl As Control
        For Each lCtrl In aTabPg.Controls
            ltypeControl = lCtrl.GetType()
            lszCheckBoxTypeName = ltypeControl.FullName

            Select Case lszCheckBoxTypeName
                Case "System.Windows.Forms.CheckBox"
                    Call PopulateFormDataFromCanDataCheckbox(lCtrl, aboolIsRealTimeData)

                Case "System.Windows.Forms.GroupBox"
                    Call RecursivelyPopulateFormDataFromCanDataCheckboxesFromGroupBox(lCtrl, aboolIsRealTimeData)

                Case Else
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Starts the gather pass over every page of the given tab control. A page counts as real-time
    ''' only when its Text is exactly "Real-Time Data", so renaming that tab sends its checkboxes
    ''' down the event path instead.
    ''' </summary>
    Private Sub RecursivelyPopulateFormDataFromCanDataCheckboxesFromTabControl( _
     ByVal aTabCtrl As TabControl)
        For Each lCtrl As TabPage In aTabCtrl.TabPages()
            If lCtrl.Text = "Real-Time Data" Then
                Call RecursivelyPopulateFormDataFromCanDataCheckboxesFromTabPage(lCtrl, True)
            Else
                Call RecursivelyPopulateFormDataFromCanDataCheckboxesFromTabPage(lCtrl, False)
            End If
        Next
    End Sub

#End Region

End Class
