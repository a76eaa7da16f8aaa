Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkForceBootLoaderControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkShiftBlipCommon_UseFastGearLogic As System.Windows.Forms.CheckBox
    Friend WithEvents btnWhatIsFastGearLogic As System.Windows.Forms.Button
    Friend WithEvents gbxShiftBlipCommon_NoShiftOrBlipBelow As System.Windows.Forms.GroupBox
    Friend WithEvents gbxShiftBlipCommon_NoShiftOrBlipBelow_Select As System.Windows.Forms.GroupBox
    Friend WithEvents rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM As System.Windows.Forms.RadioButton
    Friend WithEvents rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz As System.Windows.Forms.RadioButton
    Friend WithEvents updShiftBlipCommon_NoShiftOrBlipBelow_Value As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkShiftBlipCommon_NoShiftOrBlipBelow_Enable As System.Windows.Forms.CheckBox
    Friend WithEvents chkInput_RpmConnected As System.Windows.Forms.CheckBox
    Friend WithEvents chkInput_SpeedConnected As System.Windows.Forms.CheckBox
    Friend WithEvents gbxInput_RpmPulseConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents gbxBasics_ReleaseForce As System.Windows.Forms.GroupBox
    Friend WithEvents btnWhatIsReleaseForce As System.Windows.Forms.Button
    Friend WithEvents updShiftBlipCommon_ReleaseForceInKg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents trkRiderShiftStyle_BootHardness As System.Windows.Forms.TrackBar
    Friend WithEvents gbxHmss_HmssCharacteristics As System.Windows.Forms.GroupBox
    Friend WithEvents updHmssMinKillTimeFromUnknownGear As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTimeForUnknownGear As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHmssMinKillTimeMsUnkGear As System.Windows.Forms.Label
    Friend WithEvents lblHmssAddKillTimeMsUnkGear As System.Windows.Forms.Label
    Friend WithEvents lblHmssCriterionFromUnknownGear As System.Windows.Forms.Label
    Friend WithEvents updHmssMinKillTime67 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssMinKillTime56 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssMinKillTime45 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssMinKillTime34 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssMinKillTime23 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssMinKillTime12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTime67 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTime56 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTime45 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTime34 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTime23 As System.Windows.Forms.NumericUpDown
    Friend WithEvents updHmssAddKillTime12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHmssMinKillTimeMs6 As System.Windows.Forms.Label
    Friend WithEvents lblHmssAddKillTimeMs6 As System.Windows.Forms.Label
    Friend WithEvents lblHmssCriterionGear6 As System.Windows.Forms.Label
    Friend WithEvents lblMinimumKillTime As System.Windows.Forms.Label
    Friend WithEvents lblAdditionalKillTime As System.Windows.Forms.Label
    Friend WithEvents lblHmssMinKillTimeMs5 As System.Windows.Forms.Label
    Friend WithEvents lblHmssAddKillTimeMs5 As System.Windows.Forms.Label
    Friend WithEvents lblHmssCriterionGear5 As System.Windows.Forms.Label
End Class
