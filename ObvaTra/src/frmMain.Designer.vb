Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tcMainTabControl = New System.Windows.Forms.TabControl()
        Me.tabOverview = New System.Windows.Forms.TabPage()
        Me.lblSessionNumber = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblHMSSLifetimeTimeSaved = New System.Windows.Forms.Label()
        Me.lblLifetimeHMSSTimeSavedLabel = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblCurrentCalibrationValue = New System.Windows.Forms.Label()
        Me.lblLifetimeRecalCount = New System.Windows.Forms.Label()
        Me.lblLifetimeBlipCount = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.lblLifetimeShiftCount = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.btnResetMaxSpeed = New System.Windows.Forms.Button()
        Me.lblMaxSpeed = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.btnResetMaxRpm = New System.Windows.Forms.Button()
        Me.lblMaxRpm = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.btnResetService = New System.Windows.Forms.Button()
        Me.lblServiceRunTime = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.lblEngineRunTime = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.lblShifterRunTime = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.lblTotalPkts = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.lblUsbPktSec = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblFirmwareVersion = New System.Windows.Forms.Label()
        Me.lblSoftwareVersion = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tabExternalInput = New System.Windows.Forms.TabPage()
        Me.chkInput_CylindersLocked = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.updInput_CylinderCount = New System.Windows.Forms.NumericUpDown()
        Me.gbxInput_RpmPulseConfiguration = New System.Windows.Forms.GroupBox()
        Me.gbxInput_CrankPositionSensorType = New System.Windows.Forms.GroupBox()
        Me.btnInput_CKPSWhatsThis = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblInput_NumberOfTeeth = New System.Windows.Forms.Label()
        Me.updInput_RpmPulseWheelUnkeyedToothCount = New System.Windows.Forms.NumericUpDown()
        Me.rbInput_CrankPositionSensorType_Unkeyed = New System.Windows.Forms.RadioButton()
        Me.rbInput_CrankPositionSensorType_Keyed = New System.Windows.Forms.RadioButton()
        Me.chkInput_RpmConnected = New System.Windows.Forms.CheckBox()
        Me.chkInput_SpeedConnected = New System.Windows.Forms.CheckBox()
        Me.gbxInput_SpeedPulseConfiguration = New System.Windows.Forms.GroupBox()
        Me.gbxInput_SpeedCalculation = New System.Windows.Forms.GroupBox()
        Me.chkKMH = New System.Windows.Forms.CheckBox()
        Me.lblSpeedUnits = New System.Windows.Forms.Label()
        Me.lblSpeedLabel = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.updTireNumber3 = New System.Windows.Forms.NumericUpDown()
        Me.updTireNumber2 = New System.Windows.Forms.NumericUpDown()
        Me.lblTireNumbers = New System.Windows.Forms.Label()
        Me.updTireNumber1 = New System.Windows.Forms.NumericUpDown()
        Me.lblSprocketTeethSlash = New System.Windows.Forms.Label()
        Me.updRearSprocketTeeth = New System.Windows.Forms.NumericUpDown()
        Me.lblSprocketTeeth = New System.Windows.Forms.Label()
        Me.updFrontSprocketTeeth = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.updInput_PulsesPerFrontSprocketRotation = New System.Windows.Forms.NumericUpDown()
        Me.chkComputeSpeed = New System.Windows.Forms.CheckBox()
        Me.chkInput_CpsTypeLocked = New System.Windows.Forms.CheckBox()
        Me.tabGears = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblOverallLearningProgress = New System.Windows.Forms.Label()
        Me.prgRatioLearning_CurrentSegment = New System.Windows.Forms.ProgressBar()
        Me.prgRatioLearning_Overall = New System.Windows.Forms.ProgressBar()
        Me.btnWhatIsRelearn = New System.Windows.Forms.Button()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.btnReLearnRatios = New System.Windows.Forms.Button()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.lblLearningPhaseMessage = New System.Windows.Forms.Label()
        Me.lblRatioLearningPhase = New System.Windows.Forms.Label()
        Me.lblRatioToleranceValue = New System.Windows.Forms.Label()
        Me.lblRatioLearningDataStable = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.updGearCount = New System.Windows.Forms.NumericUpDown()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.grpRatioDisplayArea = New System.Windows.Forms.GroupBox()
        Me.lblSampleColorIndicator7 = New System.Windows.Forms.Label()
        Me.lblSampleColorIndicator6 = New System.Windows.Forms.Label()
        Me.lblSampleColorIndicator5 = New System.Windows.Forms.Label()
        Me.lblSampleColorIndicator4 = New System.Windows.Forms.Label()
        Me.lblSampleColorIndicator3 = New System.Windows.Forms.Label()
        Me.lblSampleColorIndicator2 = New System.Windows.Forms.Label()
        Me.lblSampleColorIndicator1 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear7 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear6 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear5 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear4 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear3 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear2 = New System.Windows.Forms.Label()
        Me.lblSampleCountGear1 = New System.Windows.Forms.Label()
        Me.txtGear7SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear6SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear5SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear4SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear3SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear2SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear1SampleCount = New System.Windows.Forms.TextBox()
        Me.txtGear7Ratio = New System.Windows.Forms.TextBox()
        Me.lbl7thGearRatio = New System.Windows.Forms.Label()
        Me.txtGear6Ratio = New System.Windows.Forms.TextBox()
        Me.lbl6thGearRatio = New System.Windows.Forms.Label()
        Me.txtGear5Ratio = New System.Windows.Forms.TextBox()
        Me.lbl5thGearRatio = New System.Windows.Forms.Label()
        Me.txtGear4Ratio = New System.Windows.Forms.TextBox()
        Me.lbl4thGearRatio = New System.Windows.Forms.Label()
        Me.txtGear3Ratio = New System.Windows.Forms.TextBox()
        Me.lbl3rdGearRatio = New System.Windows.Forms.Label()
        Me.txtGear2Ratio = New System.Windows.Forms.TextBox()
        Me.lbl2ndGearRatio = New System.Windows.Forms.Label()
        Me.txtGear1Ratio = New System.Windows.Forms.TextBox()
        Me.lbl1stGearRatio = New System.Windows.Forms.Label()
        Me.tabHMSS = New System.Windows.Forms.TabPage()
        Me.gbxHmss_MinimumKillTimeSelectionMethod = New System.Windows.Forms.GroupBox()
        Me.updCommonHmssMinimumKillTime = New System.Windows.Forms.NumericUpDown()
        Me.lblCommonHmssCriterionMs = New System.Windows.Forms.Label()
        Me.chkUseOneMinimumKillTime = New System.Windows.Forms.CheckBox()
        Me.btnWhatsIsHMSS = New System.Windows.Forms.Button()
        Me.btnWhatsIsHmssShoeBootHardness = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkUseHmssShiftTechnology = New System.Windows.Forms.CheckBox()
        Me.lblHMSSNoteOnMaxKillTimes = New System.Windows.Forms.Label()
        Me.gbxHmss_HmssCharacteristics = New System.Windows.Forms.GroupBox()
        Me.chkUseHmssGear6 = New System.Windows.Forms.CheckBox()
        Me.chkUseHmssGear5 = New System.Windows.Forms.CheckBox()
        Me.chkUseHmssGear4 = New System.Windows.Forms.CheckBox()
        Me.chkUseHmssGear3 = New System.Windows.Forms.CheckBox()
        Me.chkUseHmssGear2 = New System.Windows.Forms.CheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.chkUseHmssGear1 = New System.Windows.Forms.CheckBox()
        Me.updHmssMinKillTimeFromUnknownGear = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTimeForUnknownGear = New System.Windows.Forms.NumericUpDown()
        Me.lblHmssMinKillTimeMsUnkGear = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMsUnkGear = New System.Windows.Forms.Label()
        Me.lblHmssCriterionFromUnknownGear = New System.Windows.Forms.Label()
        Me.updHmssMinKillTime67 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssMinKillTime56 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssMinKillTime45 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssMinKillTime34 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssMinKillTime23 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssMinKillTime12 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTime67 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTime56 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTime45 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTime34 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTime23 = New System.Windows.Forms.NumericUpDown()
        Me.updHmssAddKillTime12 = New System.Windows.Forms.NumericUpDown()
        Me.lblHmssMinKillTimeMs6 = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMs6 = New System.Windows.Forms.Label()
        Me.lblHmssCriterionGear6 = New System.Windows.Forms.Label()
        Me.lblMinimumKillTime = New System.Windows.Forms.Label()
        Me.lblAdditionalKillTime = New System.Windows.Forms.Label()
        Me.lblHmssMinKillTimeMs5 = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMs5 = New System.Windows.Forms.Label()
        Me.lblHmssCriterionGear5 = New System.Windows.Forms.Label()
        Me.lblHmssMinKillTimeMs4 = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMs4 = New System.Windows.Forms.Label()
        Me.lblHmssCriterionGear4 = New System.Windows.Forms.Label()
        Me.lblHmssMinKillTimeMs3 = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMs3 = New System.Windows.Forms.Label()
        Me.lblHmssCriterionGear3 = New System.Windows.Forms.Label()
        Me.lblHmssMinKillTimeMs2 = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMs2 = New System.Windows.Forms.Label()
        Me.lblHmssCriterionGear2 = New System.Windows.Forms.Label()
        Me.lblHmssMinKillTimeMs1 = New System.Windows.Forms.Label()
        Me.lblHmssAddKillTimeMs1 = New System.Windows.Forms.Label()
        Me.lblHmssCriterionGear1 = New System.Windows.Forms.Label()
        Me.gbxHmss_ShoeBootHardness = New System.Windows.Forms.GroupBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.trkRiderShiftStyle_BootHardness = New System.Windows.Forms.TrackBar()
        Me.tabShift = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tcShiftConfigurationGroupsTabControl = New System.Windows.Forms.TabControl()
        Me.tabBasicShiftConfiguration = New System.Windows.Forms.TabPage()
        Me.gbxShift_SensitivitySelectionMethod = New System.Windows.Forms.GroupBox()
        Me.updCommonShiftTriggerForce = New System.Windows.Forms.NumericUpDown()
        Me.lblCommonShiftCriterionKg = New System.Windows.Forms.Label()
        Me.chkUseOneShiftTriggerForce = New System.Windows.Forms.CheckBox()
        Me.gbxShift_ShiftCharacteristics = New System.Windows.Forms.GroupBox()
        Me.updShiftTimeFromUnknownGear = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForceFromUnknownGear = New System.Windows.Forms.NumericUpDown()
        Me.lblShiftCriterionMsFromUnknownGear = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKgFromUnknownGear = New System.Windows.Forms.Label()
        Me.lblShiftCriterionFromUnknownGear = New System.Windows.Forms.Label()
        Me.updShiftTime67 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftTime56 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftTime45 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftTime34 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftTime23 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftTime12 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForce67 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForce56 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForce45 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForce34 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForce23 = New System.Windows.Forms.NumericUpDown()
        Me.updShiftForce12 = New System.Windows.Forms.NumericUpDown()
        Me.lblShiftCriterionMs6 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKg6 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionGear6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblShiftForce = New System.Windows.Forms.Label()
        Me.lblShiftCriterionMs5 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKg5 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionGear5 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionMs4 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKg4 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionGear4 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionMs3 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKg3 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionGear3 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionMs2 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKg2 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionGear2 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionMs1 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionKg1 = New System.Windows.Forms.Label()
        Me.lblShiftCriterionGear1 = New System.Windows.Forms.Label()
        Me.gbxShift_InhibitUnachievableShift = New System.Windows.Forms.GroupBox()
        Me.chkInhibitShiftFromHighGear = New System.Windows.Forms.CheckBox()
        Me.tabPowerReintroConfiguration = New System.Windows.Forms.TabPage()
        Me.gbShift_PowerReintro_StrategiesByGear = New System.Windows.Forms.GroupBox()
        Me.lblShift_PowerReintro_Plan12 = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Plan23 = New System.Windows.Forms.Label()
        Me.cboShift_PowerReintro_Plan67 = New System.Windows.Forms.ComboBox()
        Me.cboShift_PowerReintro_Plan23 = New System.Windows.Forms.ComboBox()
        Me.lblShift_PowerReintro_Plan67 = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Plan34 = New System.Windows.Forms.Label()
        Me.cboShift_PowerReintro_Plan12 = New System.Windows.Forms.ComboBox()
        Me.cboShift_PowerReintro_Plan34 = New System.Windows.Forms.ComboBox()
        Me.lblShift_PowerReintro_Plan45 = New System.Windows.Forms.Label()
        Me.cboShift_PowerReintro_PlanUnk = New System.Windows.Forms.ComboBox()
        Me.cboShift_PowerReintro_Plan45 = New System.Windows.Forms.ComboBox()
        Me.lblShift_PowerReintro_PlanUnk = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Plan56 = New System.Windows.Forms.Label()
        Me.cboShift_PowerReintro_Plan56 = New System.Windows.Forms.ComboBox()
        Me.gbShift_PowerReintro_Configuration = New System.Windows.Forms.GroupBox()
        Me.chkShift_PowerReintro_WaitForTweenSparks = New System.Windows.Forms.CheckBox()
        Me.updShift_PowerReintro_ThresholdRPM = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tabPowerReintroStrategies = New System.Windows.Forms.TabPage()
        Me.lblShift_PowerReintro_Strategies_EndOfShift = New System.Windows.Forms.Label()
        Me.btnShift_PowerReintroStrat_4_SelectAll = New System.Windows.Forms.Button()
        Me.btnShift_PowerReintroStrat_3_SelectAll = New System.Windows.Forms.Button()
        Me.btnShift_PowerReintroStrat_2_SelectAll = New System.Windows.Forms.Button()
        Me.btnShift_PowerReintroStrat_1_SelectAll = New System.Windows.Forms.Button()
        Me.btnShift_PowerReintroStrat_0_SelectAll = New System.Windows.Forms.Button()
        Me.lblShift_PowerReintro_Strategies_SparksToApply = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_Time = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_VerySoft = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_Medium = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_Soft = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_Fast = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_VeryFast = New System.Windows.Forms.Label()
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution = New System.Windows.Forms.Label()
        Me.tabBlip = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbxBlip_SensitivitySelectionMethod = New System.Windows.Forms.GroupBox()
        Me.updCommonBlipTriggerForce = New System.Windows.Forms.NumericUpDown()
        Me.lblCommonBlipCriterionKg = New System.Windows.Forms.Label()
        Me.chkUseOneBlipTriggerForce = New System.Windows.Forms.CheckBox()
        Me.gbxBlip_BlipCharacteristics = New System.Windows.Forms.GroupBox()
        Me.updBlipTimeFromUnknownGear = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForceFromUnknownGear = New System.Windows.Forms.NumericUpDown()
        Me.lblBlipCriterionMsFromUnknownGear = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromUnknownGear = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromUnknownGear = New System.Windows.Forms.Label()
        Me.updBlipTime76 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipTime65 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipTime54 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipTime43 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipTime32 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipTime21 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForce76 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForce65 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForce54 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForce43 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForce32 = New System.Windows.Forms.NumericUpDown()
        Me.updBlipForce21 = New System.Windows.Forms.NumericUpDown()
        Me.lblBlipCriterionMsFromGear7 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromGear7 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromGear7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBlipForce = New System.Windows.Forms.Label()
        Me.lblBlipCriterionMsFromGear6 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromGear6 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromGear6 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionMsFromGear5 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromGear5 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromGear5 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionMsFromGear4 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromGear4 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromGear4 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionMsFromGear3 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromGear3 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromGear3 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionMsFromGear2 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionKgFromGear2 = New System.Windows.Forms.Label()
        Me.lblBlipCriterionFromGear2 = New System.Windows.Forms.Label()
        Me.gbxBlip_InhibitUnachievableBlip = New System.Windows.Forms.GroupBox()
        Me.chkInhibitBlipFrom1stGear = New System.Windows.Forms.CheckBox()
        Me.tabBasics = New System.Windows.Forms.TabPage()
        Me.chkShiftBlip_RestoreFactorySettingsLocked = New System.Windows.Forms.CheckBox()
        Me.btnHardFactoryReset = New System.Windows.Forms.Button()
        Me.btnWhatIsFastGearLogic = New System.Windows.Forms.Button()
        Me.btnResetAdcChip = New System.Windows.Forms.Button()
        Me.btnBasics_RestoreFactorySettings = New System.Windows.Forms.Button()
        Me.btnWhatIsReleaseForce = New System.Windows.Forms.Button()
        Me.gbxShiftBlipCommon_CompressionExtension = New System.Windows.Forms.GroupBox()
        Me.rbShiftBlipCommon_ShiftDirection_Negative = New System.Windows.Forms.RadioButton()
        Me.rbShiftBlipCommon_ShiftDirection_Positive = New System.Windows.Forms.RadioButton()
        Me.gbxBasics_ReleaseForce = New System.Windows.Forms.GroupBox()
        Me.btnSuggestReleaseForceValue = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.updShiftBlipCommon_ReleaseForceInKg = New System.Windows.Forms.NumericUpDown()
        Me.gbxShiftBlipCommon_FastGearLogic = New System.Windows.Forms.GroupBox()
        Me.chkShiftBlipCommon_UseFastGearLogic = New System.Windows.Forms.CheckBox()
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow = New System.Windows.Forms.GroupBox()
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select = New System.Windows.Forms.GroupBox()
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM = New System.Windows.Forms.RadioButton()
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz = New System.Windows.Forms.RadioButton()
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value = New System.Windows.Forms.NumericUpDown()
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable = New System.Windows.Forms.CheckBox()
        Me.tabOutputs = New System.Windows.Forms.TabPage()
        Me.gbxOutput1Config = New System.Windows.Forms.GroupBox()
        Me.gbxOutput1Function = New System.Windows.Forms.GroupBox()
        Me.rbOutput1Function_Blip = New System.Windows.Forms.RadioButton()
        Me.rbOutput1Function_Shift = New System.Windows.Forms.RadioButton()
        Me.gbxOutput1Output = New System.Windows.Forms.GroupBox()
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp = New System.Windows.Forms.RadioButton()
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp = New System.Windows.Forms.RadioButton()
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp = New System.Windows.Forms.RadioButton()
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp = New System.Windows.Forms.RadioButton()
        Me.gbxOutput2Config = New System.Windows.Forms.GroupBox()
        Me.gbxOutput2Output = New System.Windows.Forms.GroupBox()
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp = New System.Windows.Forms.RadioButton()
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp = New System.Windows.Forms.RadioButton()
        Me.gbxOutput2Function = New System.Windows.Forms.GroupBox()
        Me.rbOutput2Function_Off = New System.Windows.Forms.RadioButton()
        Me.rbOutput2Function_CanData = New System.Windows.Forms.RadioButton()
        Me.rbOutput2Function_Shift = New System.Windows.Forms.RadioButton()
        Me.rbOutput2Function_Blip = New System.Windows.Forms.RadioButton()
        Me.tabCanData = New System.Windows.Forms.TabPage()
        Me.gbxCanData_Mode = New System.Windows.Forms.GroupBox()
        Me.rbCanMode_Moto2 = New System.Windows.Forms.RadioButton()
        Me.rbCanMode_Custom = New System.Windows.Forms.RadioButton()
        Me.btnCanData_DataToTransmit_FormatTerms = New System.Windows.Forms.Button()
        Me.gbxCanData_Identifier = New System.Windows.Forms.GroupBox()
        Me.lblCanData_BaseIdentifierDefinition = New System.Windows.Forms.Label()
        Me.updCanBaseIdentifier = New System.Windows.Forms.NumericUpDown()
        Me.chkCanBaseIdentifier_DisplayInHex = New System.Windows.Forms.CheckBox()
        Me.gbxCanData_BaudRate = New System.Windows.Forms.GroupBox()
        Me.rbCanBaudRate_12_5k = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_125k = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_20k = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_50k = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_250k = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_1M = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_500k = New System.Windows.Forms.RadioButton()
        Me.rbCanBaudRate_625k = New System.Windows.Forms.RadioButton()
        Me.gbxCanData_IdentifierLength = New System.Windows.Forms.GroupBox()
        Me.rbCanIdentifierLength_29Bit = New System.Windows.Forms.RadioButton()
        Me.rbCanIdentifierLength_11Bit = New System.Windows.Forms.RadioButton()
        Me.gbxCanData_DataToTransmit = New System.Windows.Forms.GroupBox()
        Me.tcCanDataTabControl = New System.Windows.Forms.TabControl()
        Me.tabCanRealTimeData = New System.Windows.Forms.TabPage()
        Me.lblCanData_RealTime_CustomDescription = New System.Windows.Forms.Label()
        Me.lblCanData_RealTime_Moto2ExtendedDescription = New System.Windows.Forms.Label()
        Me.chkCanData_RealTime_Moto2DataExtended = New System.Windows.Forms.CheckBox()
        Me.chkCanData_RealTime_Moto2Data = New System.Windows.Forms.CheckBox()
        Me.chkCanData_RealTime_Rpm = New System.Windows.Forms.CheckBox()
        Me.chkCanData_RealTime_CurrentShiftForce = New System.Windows.Forms.CheckBox()
        Me.chkCanData_RealTime_SpeedPulseHz = New System.Windows.Forms.CheckBox()
        Me.tabCanShiftEvents = New System.Windows.Forms.TabPage()
        Me.chkCanData_ShiftEvents_EventStarted = New System.Windows.Forms.CheckBox()
        Me.chkCanData_ShiftEvents_EventEnded = New System.Windows.Forms.CheckBox()
        Me.chkCanData_ShiftEvents_EventInformation = New System.Windows.Forms.CheckBox()
        Me.tabCanGearEvents = New System.Windows.Forms.TabPage()
        Me.gbxCanData_GearEvents_GearLearning = New System.Windows.Forms.GroupBox()
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone = New System.Windows.Forms.CheckBox()
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear = New System.Windows.Forms.CheckBox()
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason = New System.Windows.Forms.CheckBox()
        Me.chkCanData_GearEvents_GearLearning_PhaseChange = New System.Windows.Forms.CheckBox()
        Me.gbxCanData_GearEvents_Gear = New System.Windows.Forms.GroupBox()
        Me.chkCanData_GearEvents_GearDetermined = New System.Windows.Forms.CheckBox()
        Me.chkCanData_GearEvents_GearPredicted = New System.Windows.Forms.CheckBox()
        Me.tabCanUnusualEvents = New System.Windows.Forms.TabPage()
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting = New System.Windows.Forms.CheckBox()
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode = New System.Windows.Forms.CheckBox()
        Me.chkCanData_UnusualEvents_Reset = New System.Windows.Forms.CheckBox()
        Me.tabFailsafes = New System.Windows.Forms.TabPage()
        Me.gbxFailSafes_EnterFailsafeModeWhen = New System.Windows.Forms.GroupBox()
        Me.btnFailsafes_TooManyBlipsWhatsThis = New System.Windows.Forms.Button()
        Me.chkFailsafeOnInternalError = New System.Windows.Forms.CheckBox()
        Me.chkFailsafeOnBlipFreq = New System.Windows.Forms.CheckBox()
        Me.chkFailsafeOnShiftFreq = New System.Windows.Forms.CheckBox()
        Me.chkFailsafeOnUnexpectedReset = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tabLog = New System.Windows.Forms.TabPage()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.lblNoLogDataExplanation = New System.Windows.Forms.Label()
        Me.btnTerminateEventLoad = New System.Windows.Forms.Button()
        Me.prgStoredEventsLoadingProgressBar = New System.Windows.Forms.ProgressBar()
        Me.rtxStoredEvents = New System.Windows.Forms.RichTextBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.chkLog_ClearShiftersEventLogLocked = New System.Windows.Forms.CheckBox()
        Me.btnLoadShiftersEventLog = New System.Windows.Forms.Button()
        Me.chkDevelopmentLogging = New System.Windows.Forms.CheckBox()
        Me.btnClearDisplayedLog = New System.Windows.Forms.Button()
        Me.btnLog_ClearShiftersEventLog = New System.Windows.Forms.Button()
        Me.lblNumEvents = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabRunTimeStats = New System.Windows.Forms.TabPage()
        Me.btnResetRunTimeStats = New System.Windows.Forms.Button()
        Me.btnGetRunTimeStats = New System.Windows.Forms.Button()
        Me.lblRunTimeStatistics = New System.Windows.Forms.Label()
        Me.tabFirmware = New System.Windows.Forms.TabPage()
        Me.chkForceBootLoaderControl = New System.Windows.Forms.CheckBox()
        Me.lblApplicationInDevice = New System.Windows.Forms.Label()
        Me.lblHexFileVersionInfo = New System.Windows.Forms.Label()
        Me.lblDeviceFound = New System.Windows.Forms.Label()
        Me.lblBootLoaderVersion = New System.Windows.Forms.Label()
        Me.rtxLogDisplay = New System.Windows.Forms.RichTextBox()
        Me.GrpStatus = New System.Windows.Forms.GroupBox()
        Me.ipgStatusProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.ssStatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblHexFilePath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnOpenHex = New System.Windows.Forms.Button()
        Me.btnUpdateFirmware = New System.Windows.Forms.Button()
        Me.gbxBasics_RpmLimitControls = New System.Windows.Forms.GroupBox()
        Me.updRPM_RpmLimit = New System.Windows.Forms.NumericUpDown()
        Me.lblRpmLimitUnits = New System.Windows.Forms.Label()
        Me.chkRPM_RpmLimitLocked = New System.Windows.Forms.CheckBox()
        Me.ssStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tslblUsbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslblFailsafe = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslblShift = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslblBlip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtRealTimeEventLog = New System.Windows.Forms.RichTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnClearRealTimeEventLog = New System.Windows.Forms.Button()
        Me.lblRealTimeLog = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblRealTimeForceValue = New System.Windows.Forms.Label()
        Me.chkDyno = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblRealTimeForceInKg = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblRealTimeGear = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblRealTTimeSpeedHz = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblRealTimeRpm = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnReadConfig = New System.Windows.Forms.Button()
        Me.btnWriteConfig = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.lblSelTab = New System.Windows.Forms.Label()
        Me.btnPrevTab = New System.Windows.Forms.Button()
        Me.btnNextTab = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_OpenConfigFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_SaveConfigFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_SaveEventLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_SaveEventLogAsRTF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_Contents = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrGetGpShifterData = New System.Windows.Forms.Timer(Me.components)
        Me.tmrResetUsb = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUsbThroughputMeasurement = New System.Windows.Forms.Timer(Me.components)
        Me.tmrShiftBlipHighlightOff = New System.Windows.Forms.Timer(Me.components)
        Me.tmrFailSafeFlash = New System.Windows.Forms.Timer(Me.components)
        Me.hpHelpProvider = New System.Windows.Forms.HelpProvider()
        Me.tmrBuildEventLogTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ttToolTipUtility = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxBasics_Cylinders = New System.Windows.Forms.GroupBox()
        Me.gbxBasics_FactorySettings = New System.Windows.Forms.GroupBox()
        Me.tcMainTabControl.SuspendLayout()
        Me.tabOverview.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabExternalInput.SuspendLayout()
        CType(Me.updInput_CylinderCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxInput_RpmPulseConfiguration.SuspendLayout()
        Me.gbxInput_CrankPositionSensorType.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updInput_RpmPulseWheelUnkeyedToothCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxInput_SpeedPulseConfiguration.SuspendLayout()
        Me.gbxInput_SpeedCalculation.SuspendLayout()
        CType(Me.updTireNumber3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updTireNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updTireNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updRearSprocketTeeth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updFrontSprocketTeeth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updInput_PulsesPerFrontSprocketRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGears.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.updGearCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRatioDisplayArea.SuspendLayout()
        Me.tabHMSS.SuspendLayout()
        Me.gbxHmss_MinimumKillTimeSelectionMethod.SuspendLayout()
        CType(Me.updCommonHmssMinimumKillTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxHmss_HmssCharacteristics.SuspendLayout()
        CType(Me.updHmssMinKillTimeFromUnknownGear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTimeForUnknownGear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssMinKillTime67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssMinKillTime56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssMinKillTime45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssMinKillTime34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssMinKillTime23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssMinKillTime12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTime67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTime56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTime45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTime34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTime23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updHmssAddKillTime12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxHmss_ShoeBootHardness.SuspendLayout()
        CType(Me.trkRiderShiftStyle_BootHardness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabShift.SuspendLayout()
        Me.tcShiftConfigurationGroupsTabControl.SuspendLayout()
        Me.tabBasicShiftConfiguration.SuspendLayout()
        Me.gbxShift_SensitivitySelectionMethod.SuspendLayout()
        CType(Me.updCommonShiftTriggerForce, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxShift_ShiftCharacteristics.SuspendLayout()
        CType(Me.updShiftTimeFromUnknownGear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForceFromUnknownGear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftTime67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftTime56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftTime45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftTime34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftTime23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftTime12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForce67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForce56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForce45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForce34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForce23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updShiftForce12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxShift_InhibitUnachievableShift.SuspendLayout()
        Me.tabPowerReintroConfiguration.SuspendLayout()
        Me.gbShift_PowerReintro_StrategiesByGear.SuspendLayout()
        Me.gbShift_PowerReintro_Configuration.SuspendLayout()
        CType(Me.updShift_PowerReintro_ThresholdRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPowerReintroStrategies.SuspendLayout()
        Me.tabBlip.SuspendLayout()
        Me.gbxBlip_SensitivitySelectionMethod.SuspendLayout()
        CType(Me.updCommonBlipTriggerForce, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxBlip_BlipCharacteristics.SuspendLayout()
        CType(Me.updBlipTimeFromUnknownGear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForceFromUnknownGear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipTime76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipTime65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipTime54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipTime43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipTime32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipTime21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForce76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForce65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForce54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForce43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForce32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlipForce21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxBlip_InhibitUnachievableBlip.SuspendLayout()
        Me.tabBasics.SuspendLayout()
        Me.gbxShiftBlipCommon_CompressionExtension.SuspendLayout()
        Me.gbxBasics_ReleaseForce.SuspendLayout()
        CType(Me.updShiftBlipCommon_ReleaseForceInKg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxShiftBlipCommon_FastGearLogic.SuspendLayout()
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.SuspendLayout()
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.SuspendLayout()
        CType(Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOutputs.SuspendLayout()
        Me.gbxOutput1Config.SuspendLayout()
        Me.gbxOutput1Function.SuspendLayout()
        Me.gbxOutput1Output.SuspendLayout()
        Me.gbxOutput2Config.SuspendLayout()
        Me.gbxOutput2Output.SuspendLayout()
        Me.gbxOutput2Function.SuspendLayout()
        Me.tabCanData.SuspendLayout()
        Me.gbxCanData_Mode.SuspendLayout()
        Me.gbxCanData_Identifier.SuspendLayout()
        CType(Me.updCanBaseIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCanData_BaudRate.SuspendLayout()
        Me.gbxCanData_IdentifierLength.SuspendLayout()
        Me.gbxCanData_DataToTransmit.SuspendLayout()
        Me.tcCanDataTabControl.SuspendLayout()
        Me.tabCanRealTimeData.SuspendLayout()
        Me.tabCanShiftEvents.SuspendLayout()
        Me.tabCanGearEvents.SuspendLayout()
        Me.gbxCanData_GearEvents_GearLearning.SuspendLayout()
        Me.gbxCanData_GearEvents_Gear.SuspendLayout()
        Me.tabCanUnusualEvents.SuspendLayout()
        Me.tabFailsafes.SuspendLayout()
        Me.gbxFailSafes_EnterFailsafeModeWhen.SuspendLayout()
        Me.tabLog.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.tabRunTimeStats.SuspendLayout()
        Me.tabFirmware.SuspendLayout()
        Me.GrpStatus.SuspendLayout()
        Me.ssStatusStrip1.SuspendLayout()
        Me.gbxBasics_RpmLimitControls.SuspendLayout()
        CType(Me.updRPM_RpmLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssStatusStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.gbxBasics_Cylinders.SuspendLayout()
        Me.gbxBasics_FactorySettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcMainTabControl
        '
        Me.tcMainTabControl.Controls.Add(Me.tabOverview)
        Me.tcMainTabControl.Controls.Add(Me.tabBasics)
        Me.tcMainTabControl.Controls.Add(Me.tabExternalInput)
        Me.tcMainTabControl.Controls.Add(Me.tabGears)
        Me.tcMainTabControl.Controls.Add(Me.tabHMSS)
        Me.tcMainTabControl.Controls.Add(Me.tabShift)
        Me.tcMainTabControl.Controls.Add(Me.tabBlip)
        Me.tcMainTabControl.Controls.Add(Me.tabOutputs)
        Me.tcMainTabControl.Controls.Add(Me.tabCanData)
        Me.tcMainTabControl.Controls.Add(Me.tabFailsafes)
        Me.tcMainTabControl.Controls.Add(Me.tabLog)
        Me.tcMainTabControl.Controls.Add(Me.tabRunTimeStats)
        Me.tcMainTabControl.Controls.Add(Me.tabFirmware)
        Me.tcMainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMainTabControl.Location = New System.Drawing.Point(0, 0)
        Me.tcMainTabControl.Multiline = True
        Me.tcMainTabControl.Name = "tcMainTabControl"
        Me.tcMainTabControl.SelectedIndex = 0
        Me.tcMainTabControl.Size = New System.Drawing.Size(703, 409)
        Me.tcMainTabControl.TabIndex = 0
        '
        'tabOverview
        '
        Me.tabOverview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tabOverview.Controls.Add(Me.lblSessionNumber)
        Me.tabOverview.Controls.Add(Me.Label35)
        Me.tabOverview.Controls.Add(Me.lblHMSSLifetimeTimeSaved)
        Me.tabOverview.Controls.Add(Me.lblLifetimeHMSSTimeSavedLabel)
        Me.tabOverview.Controls.Add(Me.Label34)
        Me.tabOverview.Controls.Add(Me.lblCurrentCalibrationValue)
        Me.tabOverview.Controls.Add(Me.lblLifetimeRecalCount)
        Me.tabOverview.Controls.Add(Me.lblLifetimeBlipCount)
        Me.tabOverview.Controls.Add(Me.Label65)
        Me.tabOverview.Controls.Add(Me.lblLifetimeShiftCount)
        Me.tabOverview.Controls.Add(Me.Label69)
        Me.tabOverview.Controls.Add(Me.btnResetMaxSpeed)
        Me.tabOverview.Controls.Add(Me.lblMaxSpeed)
        Me.tabOverview.Controls.Add(Me.Label70)
        Me.tabOverview.Controls.Add(Me.btnResetMaxRpm)
        Me.tabOverview.Controls.Add(Me.lblMaxRpm)
        Me.tabOverview.Controls.Add(Me.Label68)
        Me.tabOverview.Controls.Add(Me.btnResetService)
        Me.tabOverview.Controls.Add(Me.lblServiceRunTime)
        Me.tabOverview.Controls.Add(Me.Label66)
        Me.tabOverview.Controls.Add(Me.lblEngineRunTime)
        Me.tabOverview.Controls.Add(Me.Label64)
        Me.tabOverview.Controls.Add(Me.lblShifterRunTime)
        Me.tabOverview.Controls.Add(Me.Label63)
        Me.tabOverview.Controls.Add(Me.lblTotalPkts)
        Me.tabOverview.Controls.Add(Me.Label58)
        Me.tabOverview.Controls.Add(Me.lblUsbPktSec)
        Me.tabOverview.Controls.Add(Me.Label56)
        Me.tabOverview.Controls.Add(Me.lblFirmwareVersion)
        Me.tabOverview.Controls.Add(Me.lblSoftwareVersion)
        Me.tabOverview.Controls.Add(Me.PictureBox1)
        Me.tabOverview.Controls.Add(Me.lblLine)
        Me.tabOverview.Controls.Add(Me.Label38)
        Me.tabOverview.Location = New System.Drawing.Point(4, 22)
        Me.tabOverview.Name = "tabOverview"
        Me.tabOverview.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOverview.Size = New System.Drawing.Size(695, 383)
        Me.tabOverview.TabIndex = 0
        Me.tabOverview.Text = "Overview"
        Me.tabOverview.UseVisualStyleBackColor = True
        '
        'lblSessionNumber
        '
        Me.lblSessionNumber.AutoSize = True
        Me.lblSessionNumber.Location = New System.Drawing.Point(151, 258)
        Me.lblSessionNumber.Name = "lblSessionNumber"
        Me.lblSessionNumber.Size = New System.Drawing.Size(87, 13)
        Me.lblSessionNumber.TabIndex = 31
        Me.lblSessionNumber.Text = "Session Number:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(117, 343)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(115, 13)
        Me.Label35.TabIndex = 25
        Me.Label35.Text = "Internal Recalibrations:"
        '
        'lblHMSSLifetimeTimeSaved
        '
        Me.lblHMSSLifetimeTimeSaved.Location = New System.Drawing.Point(452, 258)
        Me.lblHMSSLifetimeTimeSaved.Name = "lblHMSSLifetimeTimeSaved"
        Me.lblHMSSLifetimeTimeSaved.Size = New System.Drawing.Size(73, 13)
        Me.lblHMSSLifetimeTimeSaved.TabIndex = 28
        Me.lblHMSSLifetimeTimeSaved.Text = "0"
        Me.lblHMSSLifetimeTimeSaved.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLifetimeHMSSTimeSavedLabel
        '
        Me.lblLifetimeHMSSTimeSavedLabel.AutoSize = True
        Me.lblLifetimeHMSSTimeSavedLabel.Location = New System.Drawing.Point(310, 258)
        Me.lblLifetimeHMSSTimeSavedLabel.Name = "lblLifetimeHMSSTimeSavedLabel"
        Me.lblLifetimeHMSSTimeSavedLabel.Size = New System.Drawing.Size(140, 13)
        Me.lblLifetimeHMSSTimeSavedLabel.TabIndex = 29
        Me.lblLifetimeHMSSTimeSavedLabel.Text = "Lifetime HMSS Time Saved:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(117, 361)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(126, 13)
        Me.Label34.TabIndex = 27
        Me.Label34.Text = "Current Calibration Value:"
        '
        'lblCurrentCalibrationValue
        '
        Me.lblCurrentCalibrationValue.Location = New System.Drawing.Point(249, 361)
        Me.lblCurrentCalibrationValue.Name = "lblCurrentCalibrationValue"
        Me.lblCurrentCalibrationValue.Size = New System.Drawing.Size(48, 13)
        Me.lblCurrentCalibrationValue.TabIndex = 26
        Me.lblCurrentCalibrationValue.Text = "0"
        Me.lblCurrentCalibrationValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLifetimeRecalCount
        '
        Me.lblLifetimeRecalCount.Location = New System.Drawing.Point(231, 343)
        Me.lblLifetimeRecalCount.Name = "lblLifetimeRecalCount"
        Me.lblLifetimeRecalCount.Size = New System.Drawing.Size(66, 13)
        Me.lblLifetimeRecalCount.TabIndex = 24
        Me.lblLifetimeRecalCount.Text = "0"
        Me.lblLifetimeRecalCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLifetimeBlipCount
        '
        Me.lblLifetimeBlipCount.Location = New System.Drawing.Point(470, 343)
        Me.lblLifetimeBlipCount.Name = "lblLifetimeBlipCount"
        Me.lblLifetimeBlipCount.Size = New System.Drawing.Size(55, 13)
        Me.lblLifetimeBlipCount.TabIndex = 22
        Me.lblLifetimeBlipCount.Text = "0"
        Me.lblLifetimeBlipCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(391, 343)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(64, 13)
        Me.Label65.TabIndex = 23
        Me.Label65.Text = "Back Shifts:"
        '
        'lblLifetimeShiftCount
        '
        Me.lblLifetimeShiftCount.Location = New System.Drawing.Point(470, 326)
        Me.lblLifetimeShiftCount.Name = "lblLifetimeShiftCount"
        Me.lblLifetimeShiftCount.Size = New System.Drawing.Size(55, 13)
        Me.lblLifetimeShiftCount.TabIndex = 21
        Me.lblLifetimeShiftCount.Text = "0"
        Me.lblLifetimeShiftCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(391, 325)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(36, 13)
        Me.Label69.TabIndex = 20
        Me.Label69.Text = "Shifts:"
        '
        'btnResetMaxSpeed
        '
        Me.btnResetMaxSpeed.Location = New System.Drawing.Point(530, 305)
        Me.btnResetMaxSpeed.Name = "btnResetMaxSpeed"
        Me.btnResetMaxSpeed.Size = New System.Drawing.Size(44, 21)
        Me.btnResetMaxSpeed.TabIndex = 16
        Me.btnResetMaxSpeed.Text = "Reset"
        Me.btnResetMaxSpeed.UseVisualStyleBackColor = True
        '
        'lblMaxSpeed
        '
        Me.lblMaxSpeed.Location = New System.Drawing.Point(490, 307)
        Me.lblMaxSpeed.Name = "lblMaxSpeed"
        Me.lblMaxSpeed.Size = New System.Drawing.Size(35, 13)
        Me.lblMaxSpeed.TabIndex = 15
        Me.lblMaxSpeed.Text = "0"
        Me.lblMaxSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(391, 307)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(80, 13)
        Me.Label70.TabIndex = 14
        Me.Label70.Text = "Max Speed Hz:"
        '
        'btnResetMaxRpm
        '
        Me.btnResetMaxRpm.Location = New System.Drawing.Point(530, 285)
        Me.btnResetMaxRpm.Name = "btnResetMaxRpm"
        Me.btnResetMaxRpm.Size = New System.Drawing.Size(44, 21)
        Me.btnResetMaxRpm.TabIndex = 11
        Me.btnResetMaxRpm.Text = "Reset"
        Me.btnResetMaxRpm.UseVisualStyleBackColor = True
        '
        'lblMaxRpm
        '
        Me.lblMaxRpm.Location = New System.Drawing.Point(478, 289)
        Me.lblMaxRpm.Name = "lblMaxRpm"
        Me.lblMaxRpm.Size = New System.Drawing.Size(47, 13)
        Me.lblMaxRpm.TabIndex = 10
        Me.lblMaxRpm.Text = "0"
        Me.lblMaxRpm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(391, 289)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(57, 13)
        Me.Label68.TabIndex = 9
        Me.Label68.Text = "Max RPM:"
        '
        'btnResetService
        '
        Me.btnResetService.Location = New System.Drawing.Point(302, 321)
        Me.btnResetService.Name = "btnResetService"
        Me.btnResetService.Size = New System.Drawing.Size(44, 21)
        Me.btnResetService.TabIndex = 19
        Me.btnResetService.Text = "Reset"
        Me.btnResetService.UseVisualStyleBackColor = True
        '
        'lblServiceRunTime
        '
        Me.lblServiceRunTime.Location = New System.Drawing.Point(215, 325)
        Me.lblServiceRunTime.Name = "lblServiceRunTime"
        Me.lblServiceRunTime.Size = New System.Drawing.Size(82, 13)
        Me.lblServiceRunTime.TabIndex = 18
        Me.lblServiceRunTime.Text = "0"
        Me.lblServiceRunTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(117, 325)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(95, 13)
        Me.Label66.TabIndex = 17
        Me.Label66.Text = "Service Run Time:"
        '
        'lblEngineRunTime
        '
        Me.lblEngineRunTime.Location = New System.Drawing.Point(215, 307)
        Me.lblEngineRunTime.Name = "lblEngineRunTime"
        Me.lblEngineRunTime.Size = New System.Drawing.Size(82, 13)
        Me.lblEngineRunTime.TabIndex = 13
        Me.lblEngineRunTime.Text = "0"
        Me.lblEngineRunTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(117, 307)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(92, 13)
        Me.Label64.TabIndex = 12
        Me.Label64.Text = "Engine Run Time:"
        '
        'lblShifterRunTime
        '
        Me.lblShifterRunTime.Location = New System.Drawing.Point(215, 289)
        Me.lblShifterRunTime.Name = "lblShifterRunTime"
        Me.lblShifterRunTime.Size = New System.Drawing.Size(82, 13)
        Me.lblShifterRunTime.TabIndex = 8
        Me.lblShifterRunTime.Text = "0"
        Me.lblShifterRunTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(117, 289)
        Me.Label63.Name = "Label63"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub
End Class
