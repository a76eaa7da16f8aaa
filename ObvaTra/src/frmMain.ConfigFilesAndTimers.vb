' Moves the shifter configuration between the main form's controls, the shared iShifterConfigData
' record, and a 256-byte config file built from four 64-byte packets. It also holds the timer
' handlers that drive USB traffic with the device and refresh some status labels. When saving or
' sending, GatherConfigDataDataFromControls fills the record and BuildConfigPacket1 to 4 serialize
' it. Loading goes the other way: file bytes are split into packets, passed to
' ExtractConfigDataFromUsbConfigPacket1 to 4, and then ScatterControlsDataFromConfigData pushes
' the record back into the controls. The polling timer turns itself off on each tick and turns
' itself back on only while the device can communicate; otherwise a one-shot reset timer rebuilds
' the HID device.
Imports System.IO.Directory
Imports System.Text
Imports System.Xml.Serialization
Imports HmHidV4

Partial Public Class frmMain
  Inherits Form

#Region " Subs "
#Region " File Related "

  ''' <summary>
  ''' Source:  data from controls
  ''' </summary>
  Private Sub GatherConfigDataDataFromControls()
    ' In general, we could build the data as we go, but because
    ' the relevant data can be scattered through several areas
    ' of the code, it is easier for the time being to just build
    ' everything together and not litter each area of code with
    ' the code to put it into the config data.

    ' NOTE: Before applying the following, recheck for min/max relationships between them...
    ' Add like-value to the last tab's controls, to make it
    ' symmetric with the last one!

    ' During the handling of making the controls symmetric, any updown or trackbar changes
    ' will result in a method that will try to update the controls.  Clearly, we don't want
    ' that to occur during this operation, so...
    iboolDirtyGateClosed = True

    ' The copies cascade, because each entry takes the value of the entry just before it, which
    ' may itself have been overwritten. With a gear count of 5, shift entries 5 and 6 both take
    ' entry 4's values. With a gear count of 6, only entry 6 is copied. With a gear count of 7,
    ' nothing is copied.
    Dim lui As UInteger
    For lui = updGearCount.Value To 6
      iaShiftCriteriaControls(lui).irefForceUpDown.Value _
              = iaShiftCriteriaControls(lui - 1).irefForceUpDown.Value
      iaShiftCriteriaControls(lui).irefDurationUpDown.Value _
              = iaShiftCriteriaControls(lui - 1).irefDurationUpDown.Value
    Next

    ' Blip copying starts one entry later than shift copying. With a gear count of 5, blip entries
    ' 6 and 7 both take entry 5's values.
    For lui = updGearCount.Value + 1 To 7
      iaBlipCriteriaControls(lui).irefForceUpDown.Value _
              = iaBlipCriteriaControls(lui - 1).irefForceUpDown.Value
      iaBlipCriteriaControls(lui).irefDurationUpDown.Value _
              = iaBlipCriteriaControls(lui - 1).irefDurationUpDown.Value
    Next

    ' The record stores "not connected" flags, so each checkbox is inverted on the way in.
    iShifterConfigData.iboolRpmInputNotConnected = Not chkInput_RpmConnected.Checked
    iShifterConfigData.iboolSpeedInputNotConnected = Not chkInput_SpeedConnected.Checked

    ' UpDown values are Decimal and are converted implicitly to each field's type, so a value
    ' outside that type's range raises an OverflowException here.
    iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount = updInput_RpmPulseWheelUnkeyedToothCount.Value
    iShifterConfigData.iui8SpeedPulseWheelToothCount = updInput_PulsesPerFrontSprocketRotation.Value

    iShifterConfigData.iuiGearCount = updGearCount.Value

    iShifterConfigData.iboolUseHMSSShiftTechnology = chkUseHmssShiftTechnology.Checked
    ' There are eight per-gear HMSS entries (0 through 7), each filled from the matching row of
    ' HMSS controls.
    For lui = 0 To 7
      iShifterConfigData.iaHmssSettingsByGear(lui).iboolUseHmssInThisGear _
        = iaHmssCriteriaControls(lui).irefUseCheckbox.Checked
      iShifterConfigData.iaHmssSettingsByGear(lui).iui8HmssMinimumKillTime _
        = iaHmssCriteriaControls(lui).irefHmssMinKillTimeUpDown.Value
      iShifterConfigData.iaHmssSettingsByGear(lui).iui8HmssAdditionalKillTime _
        = iaHmssCriteriaControls(lui).irefHmssAdditionalKillTimeUpDown.Value
    Next

    iShifterConfigData.iui8ShoeBootHardness = trkRiderShiftStyle_BootHardness.Value


    ' This runs after the symmetric copy above, so the gears beyond the gear count are stored with
    ' the copied values.
    For lui = 0 To 7
      iShifterConfigData.iaShiftCriteria(lui).ifForceInKilograms = iaShiftCriteriaControls(lui).irefForceUpDown.Value
      iShifterConfigData.iaShiftCriteria(lui).iui16DurationInMilliseconds = iaShiftCriteriaControls(lui).irefDurationUpDown.Value

    Next lui

    iShifterConfigData.iboolInhibitShiftInHighGear = chkInhibitShiftFromHighGear.Checked


    ' In order to accommodate the box being cleared, we always set the config value, so display code
    ' *must* account for special handling of a value of 0.
    iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM = updShift_PowerReintro_ThresholdRPM.Value

    iShifterConfigData.iboolWaitForTweenSparksForShift = chkShift_PowerReintro_WaitForTweenSparks.Checked


    iShifterConfigData.iui8CylinderCount = updInput_CylinderCount.Value

    Dim lctlc As ControlSet
    Dim lcb As ComboBox

    ' Power reintroduction strategy is kept for seven entries (0 through 6). The control at
    ' position 1 of each set is read as a ComboBox, and its SelectedIndex is stored. If the set or
    ' the combo is missing, that gear's stored strategy is left unchanged.
    For lui = 0 To 6
      lctlc = iPowerReintroStrategyByGearControlSetVisibilityManager.iaControlSets(lui)
      If Not (lctlc Is Nothing) Then
        lcb = lctlc.iaControls(1)
        If Not (lcb Is Nothing) Then
          iShifterConfigData.iui8aPowerReintroductionStrategyByGear(lui) = lcb.SelectedIndex
        End If
      End If
    Next

    ' Custom Gear Settings
    Dim laui32OutputTable(0 To 4) As UInteger
    ' The lookup table has five rows (checkbox positions 0 to 4) and one bit column per control
    ' set. A bit is set when the checkbox is unchecked. For example, an unchecked checkbox 3 in
    ' control set 2 ORs 4 into row 3.
    Dim lcbcs As CheckboxControlSet
    Dim ui32ColumnBitmap As UInteger
    Dim lcbc As CheckBox
    For uiIndex As UInteger = 0 To iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.iaControlSets.Count - 1
      lcbcs = iPowerReintroStrategyBitCheckboxControlSetVisibilityManager.iaControlSets(uiIndex)

      ' The shift is done on a Long and then narrowed to UInteger, so only set indexes 0 through
      ' 31 produce a column bit that fits.
      ui32ColumnBitmap = 1L << uiIndex

      For uiSubIndex As UInteger = 0 To 4
        lcbc = lcbcs.iaControls(uiSubIndex)

        If Not lcbc.Checked Then
          laui32OutputTable(uiSubIndex) = laui32OutputTable(uiSubIndex) Or ui32ColumnBitmap
        End If


      Next
    Next
    ' The table is built fresh on every call, so bits from an earlier gather never carry over.
    iShifterConfigData.iui32aPowerReintroductionStrategyLookupTable = laui32OutputTable

    For lui = 0 To 7
      iShifterConfigData.iaBlipCriteria(lui).ifForceInKilograms = iaBlipCriteriaControls(lui).irefForceUpDown.Value
      iShifterConfigData.iaBlipCriteria(lui).iui16DurationInMilliseconds = iaBlipCriteriaControls(lui).irefDurationUpDown.Value

    Next lui

    iShifterConfigData.iboolInhibitBlipInLowGear = chkInhibitBlipFrom1stGear.Checked

    ' Shift Blip Common Items
    iShifterConfigData.iboolShiftOnPositiveForce = rbShiftBlipCommon_ShiftDirection_Positive.Checked
    iShifterConfigData.ifReleaseForceMagnitudeInKg = updShiftBlipCommon_ReleaseForceInKg.Value
    iShifterConfigData.iboolFastGearsOn = chkShiftBlipCommon_UseFastGearLogic.Checked

    ' NoActionBelowSetting is 0 when disabled, 1 for the RPM value type and 2 for the other type.
    ' The threshold value is written only when the feature is enabled, so disabling it keeps the
    ' last stored value.
    If chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked Then
      If rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Checked Then
        iShifterConfigData.iui8NoActionBelowSetting = 1
      Else
        iShifterConfigData.iui8NoActionBelowSetting = 2
      End If

      iShifterConfigData.iui16NoActionBelowValue = updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value
    Else
      iShifterConfigData.iui8NoActionBelowSetting = 0

    End If

    ' Output 1 (always one instance)
    If rbOutput1Function_Shift.Checked Then
      iShifterConfigData.iOutput1OutputConfig.iuiFunction = frmMain.ienumOutput1Functions.OUTPUT_1_FUNCTION__SHIFT
    Else
      iShifterConfigData.iOutput1OutputConfig.iuiFunction = frmMain.ienumOutput1Functions.OUTPUT_1_FUNCTION__BLIP
    End If
    ' If none of the four output-type radio buttons is checked, the code falls back to the
    ' normally-floating type and checks that button, so the form and the record agree.
    If rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Checked Then
      iShifterConfigData.iOutput1OutputConfig.iuiOutputType = frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_FLOATING__TAKEN_TO_GND_DURING_OP
    ElseIf rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Checked Then
      iShifterConfigData.iOutput1OutputConfig.iuiOutputType = frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_GND__FLOAT_DURING_OP
    ElseIf rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Checked Then
      iShifterConfigData.iOutput1OutputConfig.iuiOutputType = frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__HIGH_CURRENT__NORMALLY_12V__FLOAT_DURING_OP
    ElseIf rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Checked Then
      iShifterConfigData.iOutput1OutputConfig.iuiOutputType = frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__HIGH_CURRENT__NORMALLY_FLOAT__12V_DURING_OP
    Else
      iShifterConfigData.iOutput1OutputConfig.iuiOutputType = frmMain.ienumOutput1OutputTypes.OUTPUT_1_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_FLOATING__TAKEN_TO_GND_DURING_OP

      rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Checked = True
    End If

    ' Output 2 (always one instance)
    If rbOutput2Function_Off.Checked Then
      ' If no function button is checked, the code stores OFF and checks the OFF button.
      iShifterConfigData.iLinBusOutputConfig.iuiFunction = frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__OFF
    ElseIf rbOutput2Function_CanData.Checked Then
      iShifterConfigData.iLinBusOutputConfig.iuiFunction = frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__CAN_DATA
    ElseIf rbOutput2Function_Blip.Checked Then
      iShifterConfigData.iLinBusOutputConfig.iuiFunction = frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__BLIP
    ElseIf rbOutput2Function_Shift.Checked Then
      iShifterConfigData.iLinBusOutputConfig.iuiFunction = frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__SHIFT
    Else
      iShifterConfigData.iLinBusOutputConfig.iuiFunction = frmMain.ienumLinBusFunctions.LIN_BUS_FUNCTION__OFF

      rbOutput2Function_Off.Checked = True
    End If
    ' Any state other than the second signal-level button, including no button checked, ends up as
    ' the 12V-normal type with its button checked.
    If rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Checked Then
      iShifterConfigData.iLinBusOutputConfig.iuiOutputType = frmMain.ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_12V__TAKEN_TO_GND_DURING_OP
    ElseIf rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Checked Then
      iShifterConfigData.iLinBusOutputConfig.iuiOutputType = frmMain.ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_GND__TAKE_TO_12V_DURING_OP
    Else
      iShifterConfigData.iLinBusOutputConfig.iuiOutputType = frmMain.ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_12V__TAKEN_TO_GND_DURING_OP

      rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Checked = True
    End If


    ' If no baud-rate button is checked, the code selects and stores 1M.
    If rbCanBaudRate_1M.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__1M
    ElseIf rbCanBaudRate_625k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__625K
    ElseIf rbCanBaudRate_500k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__500K
    ElseIf Me.rbCanBaudRate_250k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__250K
    ElseIf Me.rbCanBaudRate_125k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__125K
    ElseIf Me.rbCanBaudRate_50k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__50K
    ElseIf Me.rbCanBaudRate_20k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__20K
    ElseIf Me.rbCanBaudRate_12_5k.Checked Then
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__12_5K
    Else
      rbCanBaudRate_1M.Checked = True
      iShifterConfigData.iui8CanBaudRate = ienumCanBaudRates.CAN_BAUD_RATE__1M
    End If

    ' If neither identifier-length button is checked, the code selects 11-bit and stores a
    ' standard (non-extended) identifier.
    If rbCanIdentifierLength_11Bit.Checked Then
      iShifterConfigData.iboolCanExtendedIdentifier = False
    ElseIf Me.rbCanIdentifierLength_29Bit.Checked Then
      iShifterConfigData.iboolCanExtendedIdentifier = True
    Else
      rbCanIdentifierLength_11Bit.Checked = True
      iShifterConfigData.iboolCanExtendedIdentifier = False
    End If

    iShifterConfigData.iui32CanBaseIdentifier = updCanBaseIdentifier.Value

    ' The live-data byte and the four event words are zeroed before the CAN-tab checkbox pass at
    ' the next step runs.
    iShifterConfigData.iui8CanLiveDataSelectionBitVector = 0

    Dim luiFullFunctionListIndex As UInteger
    For luiFullFunctionListIndex = 0 To 3
      iShifterConfigData.iui32aCanEventSelectionBitVector(luiFullFunctionListIndex) = 0
    Next

    RecursivelyPopulateFormDataFromCanDataCheckboxesFromTabControl(tcCanDataTabControl)


    iShifterConfigData.iFailsafeSettings.iboolUnexpectedReset = chkFailsafeOnUnexpectedReset.Checked
    iShifterConfigData.iFailsafeSettings.iboolTooManyShifts = chkFailsafeOnShiftFreq.Checked
    iShifterConfigData.iFailsafeSettings.iboolTooManyBlips = chkFailsafeOnBlipFreq.Checked
    iShifterConfigData.iFailsafeSettings.iboolDeviceInternalError = chkFailsafeOnInternalError.Checked
    iShifterConfigData.ibooDevelopmentLoggingTurnedOn = chkDevelopmentLogging.Checked
    iShifterConfigData.iui16RpmLimit = updRPM_RpmLimit.Value

    ' CheckSettings runs while the dirty gate is still closed. The gate reopens only if the method
    ' reaches its last line.
    CheckSettings()

    iboolDirtyGateClosed = False
  End Sub

  ''' <summary>
  ''' Rebuilds the record from the controls, then concatenates packets 1 to 4 at offsets 0, 64, 128
  ''' and 192 to give the 256-byte layout that the open path accepts.
  ''' </summary>
  Private Function ConfigFileBytesFromFormContents() As Byte()
    Dim laby1(0 To 63) As Byte
    Dim laby2(0 To 63) As Byte
    Dim laby3(0 To 63) As Byte
    Dim laby4(0 To 63) As Byte
    Dim laby(0 To 255) As Byte

    GatherConfigDataDataFromControls()

    BuildConfigPacket1(laby1)
    BuildConfigPacket2(laby2)
    BuildConfigPacket3(laby3)
    BuildConfigPacket4(laby4)

    ' ConstrainedCopy either copies all 64 bytes or leaves the destination untouched.
    Array.ConstrainedCopy(laby1, 0, laby, 0, 64)
    Array.ConstrainedCopy(laby2, 0, laby, 64, 64)
    Array.ConstrainedCopy(laby3, 0, laby, 128, 64)
    Array.ConstrainedCopy(laby4, 0, laby, 192, 64)

    ConfigFileBytesFromFormContents = laby
  End Function

  ''' <summary>
  ''' Reads packets 1 and 2 from the first 128 bytes. Both copies happen before any extraction, so
  ''' an array shorter than 128 bytes fails before packet 1 is applied. Any exception is swallowed
  ''' and reported only as False.
  ''' </summary>
  Private Function PopulateVersion1DataWithConfigFileBytesSucceeded(ByRef abaConfigFileBytes() As Byte, aboolLoadingCfgFile As Boolean) As Boolean
    Dim laby1(0 To 63) As Byte
    Dim laby2(0 To 63) As Byte

    PopulateVersion1DataWithConfigFileBytesSucceeded = False

    Try

      ' Config Data Packet 1
      Array.ConstrainedCopy(abaConfigFileBytes, 0, laby1, 0, 64)
      ' Config Data Packet 2
      Array.ConstrainedCopy(abaConfigFileBytes, 64, laby2, 0, 64)

      ExtractConfigDataFromUsbConfigPacket1(laby1, aboolLoadingCfgFile)
      ExtractConfigDataFromUsbConfigPacket2(laby2, aboolLoadingCfgFile)

      PopulateVersion1DataWithConfigFileBytesSucceeded = True
    Catch lex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Unlike the version 1 routine, this one extracts packet 3 before copying packet 4. A 200-byte
  ''' array would therefore apply packet 3 and then return False.
  ''' </summary>
  Private Function PopulateVersion2DataWithConfigFileBytesSucceeded(ByRef abaConfigFileBytes() As Byte, aboolLoadingCfgFile As Boolean) As Boolean
    Dim laby3(0 To 63) As Byte
    Dim laby4(0 To 63) As Byte

    PopulateVersion2DataWithConfigFileBytesSucceeded = False

    Try

      ' Config Data Packet 3 (CAN data)
      Array.ConstrainedCopy(abaConfigFileBytes, 128, laby3, 0, 64)
      ExtractConfigDataFromUsbConfigPacket3(laby3, aboolLoadingCfgFile)

      ' Config Data Packet 4 (other data)
      Array.ConstrainedCopy(abaConfigFileBytes, 192, laby4, 0, 64)
      ExtractConfigDataFromUsbConfigPacket4(laby4, aboolLoadingCfgFile)

      PopulateVersion2DataWithConfigFileBytesSucceeded = True
    Catch lex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Has no return value, despite its name. The two Try blocks are independent: a 128-byte array
  ''' applies packets 1 and 2 and silently skips 3 and 4, and a failure in the first block does not
  ''' stop the second. Errors never reach the caller.
  ''' </summary>
  Public Sub PopulateDataWithConfigFileBytesSucceeded(ByRef abaConfigFileBytes() As Byte, aboolLoadingCfgFile As Boolean)
    Dim laby1(0 To 63) As Byte
    Dim laby2(0 To 63) As Byte
    Dim laby3(0 To 63) As Byte
    Dim laby4(0 To 63) As Byte

    Try
      ' Config Data Packet 1
      Array.ConstrainedCopy(abaConfigFileBytes, 0, laby1, 0, 64)
      ' Config Data Packet 2
      Array.ConstrainedCopy(abaConfigFileBytes, 64, laby2, 0, 64)

      ExtractConfigDataFromUsbConfigPacket1(laby1, aboolLoadingCfgFile)
      ExtractConfigDataFromUsbConfigPacket2(laby2, aboolLoadingCfgFile)

    Catch lex As Exception
    End Try

    ' CAN (and likely other stuff)
    Try
      ' Config Data Packet 3 (CAN data)
      Array.ConstrainedCopy(abaConfigFileBytes, 128, laby3, 0, 64)
      ' Config Data Packet 4 (other data)
      Array.ConstrainedCopy(abaConfigFileBytes, 192, laby4, 0, 64)

      ExtractConfigDataFromUsbConfigPacket3(laby3, aboolLoadingCfgFile)
      ExtractConfigDataFromUsbConfigPacket4(laby4, aboolLoadingCfgFile)

    Catch lex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' The bytes are gathered only after the user confirms the dialog, so cancelling does not touch
  ''' the record.
  ''' </summary>
  Public Sub AttemptSaveConfigFileFromData()
    Dim lsfdSaveFileDialog As New SaveFileDialog()
    Dim labyFileContents() As Byte

    lsfdSaveFileDialog.Filter = "HM Quickshifter GP Config Files (*.gpcfg2)|*.gpcfg2"
    If lsfdSaveFileDialog.ShowDialog() = DialogResult.OK Then
      labyFileContents = ConfigFileBytesFromFormContents()

      Try
        System.IO.File.WriteAllBytes(lsfdSaveFileDialog.FileName, labyFileContents)
        ' The dirty flag is cleared only when no device is communicating. While a device is
        ' connected, unsaved-to-device changes stay flagged even after a file save.
        If iboolDirty And (Not iHidDevice.CanCommunicate) Then
          iboolDirty = False
          UpdateWriteButtonAvailability()
        End If
      Catch lex As Exception
        MessageBox.Show("Save failed.  Error: " & lex.Message, isAppWindowCaptionBase & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

    End If
  End Sub

  ''' <summary>
  ''' Loads a file into the record only; the caller must scatter it into the controls. Returns True
  ''' only when every populate step it ran succeeded. Read errors are shown to the user and give
  ''' False.
  ''' </summary>
  Public Function OpenConfigFileResultedInDataBeingAvailable() As Boolean
    Dim laby() As Byte

    Dim lofdOpenFileDialog As New OpenFileDialog()

    OpenConfigFileResultedInDataBeingAvailable = False

    Dim lboolLoadingCfgFile As Boolean = True

    lofdOpenFileDialog.Filter = "HM Quickshifter GP Version 2.x Config Files (*.gpcfg2)|*.gpcfg2" _
                & "|HM Quickshifter GP Version 1.x Config Files (*.gpcfg)|*.gpcfg"
    If lofdOpenFileDialog.ShowDialog() = DialogResult.OK Then
      Try

        laby = System.IO.File.ReadAllBytes(lofdOpenFileDialog.FileName)

        ' A 128-byte file is accepted with no content check.
        If laby.Length = 128 Then ' It's a version 1 format config file
          MessageBox.Show("You have opened a Version 1 config file.  Configuration settings new in Version 2 (e.g. CAN Data settings) will be unchanged.  Please confirm these settings are correct before saving to Shifter.", isAppWindowCaptionBase & " - Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
          OpenConfigFileResultedInDataBeingAvailable = PopulateVersion1DataWithConfigFileBytesSucceeded(laby, lboolLoadingCfgFile)
        ElseIf (laby.Length = 256) And (laby(1) = 103) And (laby(2) = 112) And (laby(3) = 99) And (laby(4) = 102) And (laby(5) = 103) And (laby(6) = 50) Then
          ' If the version 1 part fails, the function exits with False and the version 2 packets
          ' are not tried.
          If Not PopulateVersion1DataWithConfigFileBytesSucceeded(laby, lboolLoadingCfgFile) Then Exit Function
          OpenConfigFileResultedInDataBeingAvailable = PopulateVersion2DataWithConfigFileBytesSucceeded(laby, lboolLoadingCfgFile)

        Else
          MessageBox.Show("Length of configuration file not recognized.", isAppWindowCaptionBase & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
      Catch lex As Exception
        MessageBox.Show("Open failed.  Error:  " & lex.Message, isAppWindowCaptionBase & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End If
  End Function

  ''' <summary>
  ''' Returns False both when the dialog is cancelled and when the write throws. The menu handler
  ''' shows "Save failed." in both cases.
  ''' </summary>
  Public Function SaveEventLogSucceeded(ByRef asb As StringBuilder) As Boolean

    SaveEventLogSucceeded = False

    Dim lsfdSaveFileDialog As New SaveFileDialog()

    lsfdSaveFileDialog.Filter = "HM Quickshifter GP Event Log files (*.txt)|*.txt"
    If lsfdSaveFileDialog.ShowDialog() = DialogResult.OK Then

      Try
        System.IO.File.WriteAllText(lsfdSaveFileDialog.FileName, asb.ToString)
        SaveEventLogSucceeded = True
      Catch lex As Exception
      End Try

    End If
  End Function
#End Region
#End Region

#Region " Events "
#Region " Timers "

#Region " Shifter Control Communication Timer "
    ''' <summary>
    ''' Each tick sends one message and reads one 64-byte reply. The priority order is: the one-time
    ''' initial-data request, then queued commands, then the idle SEND_NEXT_PACKET poll. The timer
    ''' is off while the tick runs, so ticks cannot overlap.
    ''' </summary>
    Private Sub tmrGetGpShifterData_Tick(sender As Object, e As EventArgs) Handles tmrGetGpShifterData.Tick
        Dim laui8SendMessage(0) As Byte
        Dim laui8ReceiveBuffer(0 To 63) As Byte

        tmrGetGpShifterData.Enabled = False

        If iHidDevice.CanCommunicate Then

            If Not iboolInitialDeviceDataRequested Then
                laui8SendMessage(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_INITIAL_DATA

                iboolInitialDeviceDataRequested = True
                ' This sleep blocks the UI thread. RequestDeviceConfig runs before the
                ' SEND_INITIAL_DATA message is written at the Write call below.
                System.Threading.Thread.Sleep(200)
                RequestDeviceConfig()

            ElseIf (iDeviceCommandQueue.Count > 0) Then
                ' Commands are single bytes. Payload commands grow the buffer to 64 bytes with
                ' ReDim Preserve, which keeps the command at index 0 before the builder fills the
                ' rest.
                laui8SendMessage(0) = iDeviceCommandQueue.Dequeue
                Select Case laui8SendMessage(0)
                    ' Only ACCEPT_CONFIG_DATA_PART_1 regathers from the controls. The other packet
                    ' builds use whatever the config data holds when they are dequeued.
                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_1
                        GatherConfigDataDataFromControls()
                        ReDim Preserve laui8SendMessage(0 To 63)
                        BuildConfigPacket1(laui8SendMessage)
                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_2
                        ReDim Preserve laui8SendMessage(0 To 63)
                        BuildConfigPacket2(laui8SendMessage)

                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_3
                        ReDim Preserve laui8SendMessage(0 To 63)
                        BuildConfigPacket3(laui8SendMessage)

                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__ACCEPT_CONFIG_DATA_PART_4
                        ReDim Preserve laui8SendMessage(0 To 63)
                        BuildConfigPacket4(laui8SendMessage)
                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__UPDATE_PARC_FERME_INFO
                        ReDim Preserve laui8SendMessage(0 To 63)
                        Dim lui16RiderNumber As UShort
                        ' The value passes through CUInt before it is narrowed to UShort. Bytes 1
                        ' to 8 of this message stay zero.
                        lui16RiderNumber = CUInt(My.Forms.frmParcFermeInfo.updRiderNumber.Value)
                        ' Rider number goes low byte first. For example, 300 gives byte 9 = 44 and
                        ' byte 10 = 1. Values above 65535 do not fit lui16RiderNumber.
                        laui8SendMessage(9) = lui16RiderNumber And &HFF
                        laui8SendMessage(10) = lui16RiderNumber >> 8
                        ' When no manufacturer is selected the code sends 0, which is the same
                        ' byte as the first list entry.
                        If My.Forms.frmParcFermeInfo.cboManufacturer.SelectedIndex < 0 Then
                            laui8SendMessage(11) = 0
                        Else
                            laui8SendMessage(11) = CByte(My.Forms.frmParcFermeInfo.cboManufacturer.SelectedIndex)
                        End If


                    ' Factory reset, every command listed in the next Case, and any command that
                    ' is not recognised are all sent as the bare one-byte message with no payload.
                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_TO_FACTORY_DEFAULTS
                    Case GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_ADC_CHIP,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__CLEAR_STORED_EVENT_LOG,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__AM_I_TALKING_TO_BOOT_LOADER,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_3,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_CONFIG_DATA_PART_4,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__START_TCS_LEARNING_SESSION,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_STORED_EVENT_LOG,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__RESET_RUN_TIME_STATS,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__LET_ME_TALK_TO_BOOT_LOADER,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__ERASE_EEPROM,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__TURN_ON_DEVELOPMENT_LOGGING,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__TURN_OFF_DEVELOPMENT_LOGGING,
                         GpShifterVocabulary.APPLICATION_USB_COMMAND__LOG_FIRMWARE_UPDATE

                    Case Else

                End Select

            Else
                ' When there is nothing queued, the device is polled for its next data packet.
                laui8SendMessage(0) = GpShifterVocabulary.APPLICATION_USB_COMMAND__SEND_NEXT_PACKET
            End If


            iHidDevice.Write(laui8SendMessage, laui8ReceiveBuffer)

            ' The reply is parsed only when both the write and the read succeeded. A failed
            ' exchange is dropped, and polling continues on the next tick.
            If iHidDevice.iboolLastWriteSucceeded And iHidDevice.iboolLastReadSucceeded Then
                ParseAndDistributeReceivedData(laui8ReceiveBuffer)
            End If

            ' The timer is re-armed only on this branch. When the device is lost, polling stays
            ' off.
            tmrGetGpShifterData.Enabled = True
        Else
            ' On loss of the device, the reset timer is started at 500 ms unless it is already
            ' pending, and throughput measurement stops.
            RespondToDeviceArrivalOrDeparture()
            If Not tmrResetUsb.Enabled Then
                tmrResetUsb.Interval = 500
                tmrResetUsb.Enabled = True
            End If
            tmrUsbThroughputMeasurement.Enabled = False
        End If


    End Sub
#End Region

#Region " Reset USB Connection Timer "
  ''' <summary>
  ''' One-shot: the timer disables itself, then replaces iHidDevice with a fresh instance for the
  ''' stored vendor and product IDs.
  ''' </summary>
  Private Sub tmrResetUsb_Tick(sender As Object, e As EventArgs) Handles tmrResetUsb.Tick
    tmrResetUsb.Enabled = False

    ' Don't pass go, don't collect $200, start over (well, re-find the device)
    iHidDevice = New hmHidDevice(iui16UsbDeviceVendorID, iui16UsbDeviceProductID)
    RespondToDeviceArrivalOrDeparture()
  End Sub
#End Region

#Region " Measure and update USB throughput "
  Private Sub tmrUsbThroughputMeasurement_Tick(sender As Object, e As EventArgs) Handles tmrUsbThroughputMeasurement.Tick
    ' The displayed value is the packet count since the last tick times 4 times 64; for example,
    ' 10 packets shows 2560. The running total is not reset here.
    lblUsbPktSec.Text = iui32PacketCounter * 4 * 64
    iui32PacketCounter = 0
    lblTotalPkts.Text = Trim(Str(iui32PacketTotal))

  End Sub
#End Region

#Region " Failsafe flash "
  ''' <summary>
  ''' Holds the phase of the flash. Each tick swaps the label's colours and flips this flag.
  ''' </summary>
  Private iboolFailSafeHighlightActive As Boolean
  Private Sub tmrFailSafeFlash_Tick(sender As Object, e As EventArgs) Handles tmrFailSafeFlash.Tick
    tslblFailsafe.Text = "FAILSAFE"

    If iboolFailSafeHighlightActive Then
      tslblFailsafe.ForeColor = Color.White
      tslblFailsafe.BackColor = Color.Red
      iboolFailSafeHighlightActive = False
    Else
      tslblFailsafe.ForeColor = Color.Red
      tslblFailsafe.BackColor = Color.White
      iboolFailSafeHighlightActive = True
    End If

  End Sub
#End Region
#Region " Shift Blip Highlight "
  ''' <summary>
  ''' One-shot: the timer greys both labels and then disables itself, so whichever code highlights
  ''' them must start it again.
  ''' </summary>
  Private Sub tmrShiftBlipHighlightOff_Tick(sender As Object, e As EventArgs) Handles tmrShiftBlipHighlightOff.Tick
    tslblShift.ForeColor = Color.LightGray
    tslblBlip.ForeColor = Color.LightGray

    tmrShiftBlipHighlightOff.Enabled = False
  End Sub
#End Region
#End Region

#Region " Clear Event Log Button "
    Private Sub btnClearRealTimeEventLog_Click(sender As Object, e As EventArgs) Handles btnClearRealTimeEventLog.Click
        txtRealTimeEventLog.Text = ""
    End Sub
#End Region

#Region " Dyno Checkbox "
  Private Sub chkDyno_CheckedChanged(sender As Object, e As EventArgs) Handles chkDyno.CheckedChanged

    ' Hide keeps the frmDyno default instance alive, so its state survives being unchecked and
    ' checked again.
    If chkDyno.Checked Then
      frmDyno.Show()
    Else
      frmDyno.Hide()
    End If

  End Sub
#End Region

  ''' <summary>
  ''' Both save-log menu items are enabled only when a stored event list exists and has at least one
  ''' entry.
  ''' </summary>
  Private Sub UpdateAvailabilityOfSaveEventLogMenuItem()
    Dim lboolAvailable As Boolean = False

    If Not IsNothing(iStoredEventList) Then
      lboolAvailable = iStoredEventList.Count > 0
    End If
    mnuFile_SaveEventLog.Enabled = lboolAvailable
    mnuFile_SaveEventLogAsRTF.Enabled = lboolAvailable
  End Sub

  Private Sub mnuFile_OpenConfigFile_Click(sender As Object, e As EventArgs) Handles mnuFile_OpenConfigFile.Click
    ' The controls are updated only when the open produced data. The dirty flag is cleared under
    ' the same no-device condition used by the save path.
    If OpenConfigFileResultedInDataBeingAvailable() Then
      ScatterControlsDataFromConfigData()
      If iboolDirty And (Not iHidDevice.CanCommunicate) Then
        iboolDirty = False
        UpdateWriteButtonAvailability()
      End If
    End If
  End Sub


  Private Sub mnuFile_SaveConfigFile_Click(sender As Object, e As EventArgs) Handles mnuFile_SaveConfigFile.Click
    AttemptSaveConfigFileFromData()
  End Sub

  Private Sub mnuFile_SaveEventLog_Click(sender As Object, e As EventArgs) Handles mnuFile_SaveEventLog.Click

    ' The log is rebuilt line by line from the rich text box, with an initial capacity of 250000
    ' characters.
    Dim lsb As New System.Text.StringBuilder(250000)
    Dim laui32 As UInteger
    Me.Cursor = Cursors.WaitCursor
    Dim lstr As String = ""
    Dim larr() As System.String = rtxStoredEvents.Lines
    For laui32 = 0 To (larr.Length - 1)
      lsb.AppendLine(larr(laui32))
    Next


    If Me.SaveEventLogSucceeded(lsb) Then
      ' Clearing the device log requires a successful save, firmware that is not RL-restricted, a
      ' communicating device, and two Yes answers. The shifter's log is then cleared before the
      ' local copy.
      If Not qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() Then
        If iHidDevice.CanCommunicate Then
          If MessageBox.Show("Event Log saved.  Do you want to clear the event log in the shifter?", "Clear Shifter Event Log?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            If MessageBox.Show("This will erase the stored event log on the shifter." & ControlChars.NewLine & "This is not reversible." & ControlChars.NewLine & ControlChars.NewLine & "Continue?", isAppWindowCaptionBase & " - Confirmation Requred", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
              ClearShiftersEvents()
              ClearLocalEvents()
            End If
          End If
        End If
      End If
    Else
      MessageBox.Show("Save failed.", isAppWindowCaptionBase & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
    Me.Cursor = Cursors.Default
  End Sub


  Private Sub trkRiderShiftStyle_BootHardness_Scroll(sender As Object, e As EventArgs)

  End Sub
#End Region
End Class
