Partial Class frmMain
    Inherits System.Windows.Forms.Form
    
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp
        '
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Size = New System.Drawing.Size(293, 17)
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.TabIndex = 1
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Text = "Signal Level:  Normally taken to ground,  float during shift"
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.UseVisualStyleBackColor = True
        '
        'rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp
        '
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.AutoSize = True
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Location = New System.Drawing.Point(22, 20)
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Name = "rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp"
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Size = New System.Drawing.Size(330, 17)
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.TabIndex = 0
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Text = "Signal Level (PC):  Normally floating,  taken to ground during shift"
        Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.UseVisualStyleBackColor = True
        '
        'rbOutput1Output_HighCurrent_Normally12v_FloatForOp
        '
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.AutoSize = True
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Checked = True
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Location = New System.Drawing.Point(22, 60)
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Name = "rbOutput1Output_HighCurrent_Normally12v_FloatForOp"
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Size = New System.Drawing.Size(274, 17)
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.TabIndex = 2
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.TabStop = True
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Text = "High Current (PLUS):  Normally 12v,  float during shift"
        Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.UseVisualStyleBackColor = True
        '
        'gbxOutput2Config
        '
        Me.gbxOutput2Config.Controls.Add(Me.gbxOutput2Output)
        Me.gbxOutput2Config.Controls.Add(Me.gbxOutput2Function)
        Me.gbxOutput2Config.Location = New System.Drawing.Point(92, 180)
        Me.gbxOutput2Config.Name = "gbxOutput2Config"
        Me.gbxOutput2Config.Size = New System.Drawing.Size(510, 153)
        Me.gbxOutput2Config.TabIndex = 1
        Me.gbxOutput2Config.TabStop = False
        Me.gbxOutput2Config.Text = "Output 2"
        '
        'gbxOutput2Output
        '
        Me.gbxOutput2Output.Controls.Add(Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp)
        Me.gbxOutput2Output.Controls.Add(Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp)
        Me.gbxOutput2Output.Location = New System.Drawing.Point(117, 19)
        Me.gbxOutput2Output.Name = "gbxOutput2Output"
        Me.gbxOutput2Output.Size = New System.Drawing.Size(374, 74)
        Me.gbxOutput2Output.TabIndex = 1
        Me.gbxOutput2Output.TabStop = False
        Me.gbxOutput2Output.Text = "Output Type"
        '
        'rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp
        '
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.AutoSize = True
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Location = New System.Drawing.Point(22, 20)
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Name = "rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp"
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Size = New System.Drawing.Size(330, 17)
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.TabIndex = 0
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Text = "Signal Level:  Normally taken to ground, taken to 12v during shift"
        Me.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.UseVisualStyleBackColor = True
        '
        'rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp
        '
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.AutoSize = True
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Checked = True
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Location = New System.Drawing.Point(22, 40)
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Name = "rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp"
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Size = New System.Drawing.Size(333, 17)
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.TabIndex = 1
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.TabStop = True
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Tag = "2"
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Text = "Signal Level:  Normally taken to 12v,  taken to ground during shift"
        Me.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.UseVisualStyleBackColor = True
        '
        'gbxOutput2Function
        '
        Me.gbxOutput2Function.Controls.Add(Me.rbOutput2Function_Off)
        Me.gbxOutput2Function.Controls.Add(Me.rbOutput2Function_CanData)
        Me.gbxOutput2Function.Controls.Add(Me.rbOutput2Function_Shift)
        Me.gbxOutput2Function.Controls.Add(Me.rbOutput2Function_Blip)
        Me.gbxOutput2Function.Location = New System.Drawing.Point(17, 19)
        Me.gbxOutput2Function.Name = "gbxOutput2Function"
        Me.gbxOutput2Function.Size = New System.Drawing.Size(91, 122)
        Me.gbxOutput2Function.TabIndex = 0
        Me.gbxOutput2Function.TabStop = False
        Me.gbxOutput2Function.Text = "Function"
        '
        'rbOutput2Function_Off
        '
        Me.rbOutput2Function_Off.AutoSize = True
        Me.rbOutput2Function_Off.Checked = True
        Me.rbOutput2Function_Off.Location = New System.Drawing.Point(22, 20)
        Me.rbOutput2Function_Off.Name = "rbOutput2Function_Off"
        Me.rbOutput2Function_Off.Size = New System.Drawing.Size(39, 17)
        Me.rbOutput2Function_Off.TabIndex = 0
        Me.rbOutput2Function_Off.TabStop = True
        Me.rbOutput2Function_Off.Text = "Off"
        Me.rbOutput2Function_Off.UseVisualStyleBackColor = True
        '
        'rbOutput2Function_CanData
        '
        Me.rbOutput2Function_CanData.AutoSize = True
        Me.rbOutput2Function_CanData.Location = New System.Drawing.Point(22, 43)
        Me.rbOutput2Function_CanData.Name = "rbOutput2Function_CanData"
        Me.rbOutput2Function_CanData.Size = New System.Drawing.Size(47, 17)
        Me.rbOutput2Function_CanData.TabIndex = 1
        Me.rbOutput2Function_CanData.Text = "CAN"
        Me.rbOutput2Function_CanData.UseVisualStyleBackColor = True
        '
        'rbOutput2Function_Shift
        '
        Me.rbOutput2Function_Shift.AutoSize = True
        Me.rbOutput2Function_Shift.Location = New System.Drawing.Point(22, 89)
        Me.rbOutput2Function_Shift.Name = "rbOutput2Function_Shift"
        Me.rbOutput2Function_Shift.Size = New System.Drawing.Size(46, 17)
        Me.rbOutput2Function_Shift.TabIndex = 3
        Me.rbOutput2Function_Shift.Text = "Shift"
        Me.rbOutput2Function_Shift.UseVisualStyleBackColor = True
        '
        'rbOutput2Function_Blip
        '
        Me.rbOutput2Function_Blip.AutoSize = True
        Me.rbOutput2Function_Blip.Location = New System.Drawing.Point(22, 66)
        Me.rbOutput2Function_Blip.Name = "rbOutput2Function_Blip"
        Me.rbOutput2Function_Blip.Size = New System.Drawing.Size(42, 17)
        Me.rbOutput2Function_Blip.TabIndex = 2
        Me.rbOutput2Function_Blip.Text = "Blip"
        Me.rbOutput2Function_Blip.UseVisualStyleBackColor = True
        '
        'tabCanData
        '
        Me.tabCanData.Controls.Add(Me.gbxCanData_Mode)
        Me.tabCanData.Controls.Add(Me.btnCanData_DataToTransmit_FormatTerms)
        Me.tabCanData.Controls.Add(Me.gbxCanData_Identifier)
        Me.tabCanData.Controls.Add(Me.gbxCanData_BaudRate)
        Me.tabCanData.Controls.Add(Me.gbxShiftBlipCommon_FastGearLogic)
        Me.tabCanData.Controls.Add(Me.gbxCanData_IdentifierLength)
        Me.tabCanData.Controls.Add(Me.gbxCanData_DataToTransmit)
        Me.tabCanData.Location = New System.Drawing.Point(4, 22)
        Me.tabCanData.Name = "tabCanData"
        Me.tabCanData.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCanData.Size = New System.Drawing.Size(695, 383)
        Me.tabCanData.TabIndex = 9
        Me.tabCanData.Text = "CAN"
        Me.tabCanData.UseVisualStyleBackColor = True
        '
        'gbxCanData_Mode
        '
        Me.gbxCanData_Mode.Controls.Add(Me.rbCanMode_Moto2)
        Me.gbxCanData_Mode.Controls.Add(Me.rbCanMode_Custom)
        Me.gbxCanData_Mode.Location = New System.Drawing.Point(26, 17)
        Me.gbxCanData_Mode.Name = "gbxCanData_Mode"
        Me.gbxCanData_Mode.Size = New System.Drawing.Size(144, 71)
        Me.gbxCanData_Mode.TabIndex = 0
        Me.gbxCanData_Mode.TabStop = False
        Me.gbxCanData_Mode.Text = "Mode"
        '
        'rbCanMode_Moto2
        '
        Me.rbCanMode_Moto2.AutoSize = True
        Me.rbCanMode_Moto2.Checked = True
        Me.rbCanMode_Moto2.Location = New System.Drawing.Point(12, 20)
        Me.rbCanMode_Moto2.Name = "rbCanMode_Moto2"
        Me.rbCanMode_Moto2.Size = New System.Drawing.Size(55, 17)
        Me.rbCanMode_Moto2.TabIndex = 0
        Me.rbCanMode_Moto2.TabStop = True
        Me.rbCanMode_Moto2.Text = "Moto2"
        Me.rbCanMode_Moto2.UseVisualStyleBackColor = True
        '
        'rbCanMode_Custom
        '
        Me.rbCanMode_Custom.AutoSize = True
        Me.rbCanMode_Custom.Location = New System.Drawing.Point(12, 40)
        Me.rbCanMode_Custom.Name = "rbCanMode_Custom"
        Me.rbCanMode_Custom.Size = New System.Drawing.Size(60, 17)
        Me.rbCanMode_Custom.TabIndex = 1
        Me.rbCanMode_Custom.Text = "Custom"
        Me.rbCanMode_Custom.UseVisualStyleBackColor = True
        '
        'btnCanData_DataToTransmit_FormatTerms
        '
        Me.btnCanData_DataToTransmit_FormatTerms.Location = New System.Drawing.Point(591, 13)
        Me.btnCanData_DataToTransmit_FormatTerms.Name = "btnCanData_DataToTransmit_FormatTerms"
        Me.btnCanData_DataToTransmit_FormatTerms.Size = New System.Drawing.Size(78, 20)
        Me.btnCanData_DataToTransmit_FormatTerms.TabIndex = 5
        Me.btnCanData_DataToTransmit_FormatTerms.Text = "Data Formats"
        Me.btnCanData_DataToTransmit_FormatTerms.UseVisualStyleBackColor = True
        '
        'gbxCanData_Identifier
        '
        Me.gbxCanData_Identifier.Controls.Add(Me.lblCanData_BaseIdentifierDefinition)
        Me.gbxCanData_Identifier.Controls.Add(Me.updCanBaseIdentifier)
        Me.gbxCanData_Identifier.Controls.Add(Me.chkCanBaseIdentifier_DisplayInHex)
        Me.gbxCanData_Identifier.Location = New System.Drawing.Point(25, 285)
        Me.gbxCanData_Identifier.Name = "gbxCanData_Identifier"
        Me.gbxCanData_Identifier.Size = New System.Drawing.Size(144, 90)
        Me.gbxCanData_Identifier.TabIndex = 3
        Me.gbxCanData_Identifier.TabStop = False
        Me.gbxCanData_Identifier.Text = "Base Identifier"
        '
        'lblCanData_BaseIdentifierDefinition
        '
        Me.lblCanData_BaseIdentifierDefinition.Location = New System.Drawing.Point(7, 15)
        Me.lblCanData_BaseIdentifierDefinition.Name = "lblCanData_BaseIdentifierDefinition"
        Me.lblCanData_BaseIdentifierDefinition.Size = New System.Drawing.Size(138, 43)
        Me.lblCanData_BaseIdentifierDefinition.TabIndex = 0
        Me.lblCanData_BaseIdentifierDefinition.Text = "(Event numbers are added to this value to produce unique CAN IDs.)"
        '
        'updCanBaseIdentifier
        '
        Me.updCanBaseIdentifier.Enabled = False
        Me.updCanBaseIdentifier.Location = New System.Drawing.Point(10, 59)
        Me.updCanBaseIdentifier.Maximum = New Decimal(New Integer() {2047, 0, 0, 0})
        Me.updCanBaseIdentifier.Name = "updCanBaseIdentifier"
        Me.updCanBaseIdentifier.Size = New System.Drawing.Size(81, 20)
        Me.updCanBaseIdentifier.TabIndex = 1
        Me.updCanBaseIdentifier.Value = New Decimal(New Integer() {480, 0, 0, 0})
        '
        'chkCanBaseIdentifier_DisplayInHex
        '
        Me.chkCanBaseIdentifier_DisplayInHex.AutoSize = True
        Me.chkCanBaseIdentifier_DisplayInHex.Location = New System.Drawing.Point(100, 60)
        Me.chkCanBaseIdentifier_DisplayInHex.Name = "chkCanBaseIdentifier_DisplayInHex"
        Me.chkCanBaseIdentifier_DisplayInHex.Size = New System.Drawing.Size(45, 17)
        Me.chkCanBaseIdentifier_DisplayInHex.TabIndex = 2
        Me.chkCanBaseIdentifier_DisplayInHex.Text = "Hex"
        Me.chkCanBaseIdentifier_DisplayInHex.UseVisualStyleBackColor = True
        '
        'gbxCanData_BaudRate
        '
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_12_5k)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_125k)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_20k)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_50k)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_250k)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_1M)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_500k)
        Me.gbxCanData_BaudRate.Controls.Add(Me.rbCanBaudRate_625k)
        Me.gbxCanData_BaudRate.Enabled = False
        Me.gbxCanData_BaudRate.Location = New System.Drawing.Point(25, 94)
        Me.gbxCanData_BaudRate.Name = "gbxCanData_BaudRate"
        Me.gbxCanData_BaudRate.Size = New System.Drawing.Size(144, 107)
        Me.gbxCanData_BaudRate.TabIndex = 1
        Me.gbxCanData_BaudRate.TabStop = False
        Me.gbxCanData_BaudRate.Text = "Baud Rate"
        '
        'rbCanBaudRate_12_5k
        '
        Me.rbCanBaudRate_12_5k.AutoSize = True
        Me.rbCanBaudRate_12_5k.Location = New System.Drawing.Point(82, 80)
        Me.rbCanBaudRate_12_5k.Name = "rbCanBaudRate_12_5k"
        Me.rbCanBaudRate_12_5k.Size = New System.Drawing.Size(52, 17)
        Me.rbCanBaudRate_12_5k.TabIndex = 7
        Me.rbCanBaudRate_12_5k.Text = "12.5k"
        Me.rbCanBaudRate_12_5k.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_125k
        '
        Me.rbCanBaudRate_125k.AutoSize = True
        Me.rbCanBaudRate_125k.Location = New System.Drawing.Point(82, 20)
        Me.rbCanBaudRate_125k.Name = "rbCanBaudRate_125k"
        Me.rbCanBaudRate_125k.Size = New System.Drawing.Size(49, 17)
        Me.rbCanBaudRate_125k.TabIndex = 1
        Me.rbCanBaudRate_125k.Text = "125k"
        Me.rbCanBaudRate_125k.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_20k
        '
        Me.rbCanBaudRate_20k.AutoSize = True
        Me.rbCanBaudRate_20k.Location = New System.Drawing.Point(82, 60)
        Me.rbCanBaudRate_20k.Name = "rbCanBaudRate_20k"
        Me.rbCanBaudRate_20k.Size = New System.Drawing.Size(43, 17)
        Me.rbCanBaudRate_20k.TabIndex = 5
        Me.rbCanBaudRate_20k.Text = "20k"
        Me.rbCanBaudRate_20k.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_50k
        '
        Me.rbCanBaudRate_50k.AutoSize = True
        Me.rbCanBaudRate_50k.Location = New System.Drawing.Point(82, 40)
        Me.rbCanBaudRate_50k.Name = "rbCanBaudRate_50k"
        Me.rbCanBaudRate_50k.Size = New System.Drawing.Size(43, 17)
        Me.rbCanBaudRate_50k.TabIndex = 3
        Me.rbCanBaudRate_50k.Text = "50k"
        Me.rbCanBaudRate_50k.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_250k
        '
        Me.rbCanBaudRate_250k.AutoSize = True
        Me.rbCanBaudRate_250k.Location = New System.Drawing.Point(12, 80)
        Me.rbCanBaudRate_250k.Name = "rbCanBaudRate_250k"
        Me.rbCanBaudRate_250k.Size = New System.Drawing.Size(49, 17)
        Me.rbCanBaudRate_250k.TabIndex = 6
        Me.rbCanBaudRate_250k.Text = "250k"
        Me.rbCanBaudRate_250k.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_1M
        '
        Me.rbCanBaudRate_1M.AutoSize = True
        Me.rbCanBaudRate_1M.Checked = True
        Me.rbCanBaudRate_1M.Location = New System.Drawing.Point(12, 20)
        Me.rbCanBaudRate_1M.Name = "rbCanBaudRate_1M"
        Me.rbCanBaudRate_1M.Size = New System.Drawing.Size(43, 17)
        Me.rbCanBaudRate_1M.TabIndex = 0
        Me.rbCanBaudRate_1M.TabStop = True
        Me.rbCanBaudRate_1M.Text = "1 M"
        Me.rbCanBaudRate_1M.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_500k
        '
        Me.rbCanBaudRate_500k.AutoSize = True
        Me.rbCanBaudRate_500k.Location = New System.Drawing.Point(12, 60)
        Me.rbCanBaudRate_500k.Name = "rbCanBaudRate_500k"
        Me.rbCanBaudRate_500k.Size = New System.Drawing.Size(49, 17)
        Me.rbCanBaudRate_500k.TabIndex = 4
        Me.rbCanBaudRate_500k.Text = "500k"
        Me.rbCanBaudRate_500k.UseVisualStyleBackColor = True
        '
        'rbCanBaudRate_625k
        '
        Me.rbCanBaudRate_625k.AutoSize = True
        Me.rbCanBaudRate_625k.Location = New System.Drawing.Point(12, 40)
        Me.rbCanBaudRate_625k.Name = "rbCanBaudRate_625k"
        Me.rbCanBaudRate_625k.Size = New System.Drawing.Size(49, 17)
        Me.rbCanBaudRate_625k.TabIndex = 2
        Me.rbCanBaudRate_625k.Text = "625k"
        Me.rbCanBaudRate_625k.UseVisualStyleBackColor = True
        '
        'gbxCanData_IdentifierLength
        '
        Me.gbxCanData_IdentifierLength.Controls.Add(Me.rbCanIdentifierLength_29Bit)
        Me.gbxCanData_IdentifierLength.Controls.Add(Me.rbCanIdentifierLength_11Bit)
        Me.gbxCanData_IdentifierLength.Enabled = False
        Me.gbxCanData_IdentifierLength.Location = New System.Drawing.Point(25, 207)
        Me.gbxCanData_IdentifierLength.Name = "gbxCanData_IdentifierLength"
        Me.gbxCanData_IdentifierLength.Size = New System.Drawing.Size(144, 72)
        Me.gbxCanData_IdentifierLength.TabIndex = 2
        Me.gbxCanData_IdentifierLength.TabStop = False
        Me.gbxCanData_IdentifierLength.Text = "Identifier Length"
        '
        'rbCanIdentifierLength_29Bit
        '
        Me.rbCanIdentifierLength_29Bit.AutoSize = True
        Me.rbCanIdentifierLength_29Bit.Location = New System.Drawing.Point(42, 40)
        Me.rbCanIdentifierLength_29Bit.Name = "rbCanIdentifierLength_29Bit"
        Me.rbCanIdentifierLength_29Bit.Size = New System.Drawing.Size(51, 17)
        Me.rbCanIdentifierLength_29Bit.TabIndex = 1
        Me.rbCanIdentifierLength_29Bit.Text = "29 bit"
        Me.rbCanIdentifierLength_29Bit.UseVisualStyleBackColor = True
        '
        'rbCanIdentifierLength_11Bit
        '
        Me.rbCanIdentifierLength_11Bit.AutoSize = True
        Me.rbCanIdentifierLength_11Bit.Checked = True
        Me.rbCanIdentifierLength_11Bit.Location = New System.Drawing.Point(42, 20)
        Me.rbCanIdentifierLength_11Bit.Name = "rbCanIdentifierLength_11Bit"
        Me.rbCanIdentifierLength_11Bit.Size = New System.Drawing.Size(51, 17)
        Me.rbCanIdentifierLength_11Bit.TabIndex = 0
        Me.rbCanIdentifierLength_11Bit.TabStop = True
        Me.rbCanIdentifierLength_11Bit.Text = "11 bit"
        Me.rbCanIdentifierLength_11Bit.UseVisualStyleBackColor = True
        '
        'gbxCanData_DataToTransmit
        '
        Me.gbxCanData_DataToTransmit.Controls.Add(Me.tcCanDataTabControl)
        Me.gbxCanData_DataToTransmit.Location = New System.Drawing.Point(202, 38)
        Me.gbxCanData_DataToTransmit.Name = "gbxCanData_DataToTransmit"
        Me.gbxCanData_DataToTransmit.Size = New System.Drawing.Size(467, 275)
        Me.gbxCanData_DataToTransmit.TabIndex = 4
        Me.gbxCanData_DataToTransmit.TabStop = False
        Me.gbxCanData_DataToTransmit.Text = "Data to Transmit"
        '
        'tcCanDataTabControl
        '
        Me.tcCanDataTabControl.Controls.Add(Me.tabCanRealTimeData)
        Me.tcCanDataTabControl.Controls.Add(Me.tabCanShiftEvents)
        Me.tcCanDataTabControl.Controls.Add(Me.tabCanGearEvents)
        Me.tcCanDataTabControl.Controls.Add(Me.tabCanUnusualEvents)
        Me.tcCanDataTabControl.Location = New System.Drawing.Point(26, 21)
        Me.tcCanDataTabControl.Name = "tcCanDataTabControl"
        Me.tcCanDataTabControl.SelectedIndex = 0
        Me.tcCanDataTabControl.Size = New System.Drawing.Size(415, 243)
        Me.tcCanDataTabControl.TabIndex = 0
        '
        'tabCanRealTimeData
        '
        Me.tabCanRealTimeData.Controls.Add(Me.lblCanData_RealTime_CustomDescription)
        Me.tabCanRealTimeData.Controls.Add(Me.lblCanData_RealTime_Moto2ExtendedDescription)
        Me.tabCanRealTimeData.Controls.Add(Me.chkCanData_RealTime_Moto2DataExtended)
        Me.tabCanRealTimeData.Controls.Add(Me.chkCanData_RealTime_Moto2Data)
        Me.tabCanRealTimeData.Controls.Add(Me.chkCanData_RealTime_Rpm)
        Me.tabCanRealTimeData.Controls.Add(Me.chkCanData_RealTime_CurrentShiftForce)
        Me.tabCanRealTimeData.Controls.Add(Me.chkCanData_RealTime_SpeedPulseHz)
        Me.tabCanRealTimeData.Location = New System.Drawing.Point(4, 22)
        Me.tabCanRealTimeData.Name = "tabCanRealTimeData"
        Me.tabCanRealTimeData.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCanRealTimeData.Size = New System.Drawing.Size(407, 217)
        Me.tabCanRealTimeData.TabIndex = 0
        Me.tabCanRealTimeData.Text = "Real-Time Data"
        Me.tabCanRealTimeData.UseVisualStyleBackColor = True
        '
        'lblCanData_RealTime_CustomDescription
        '
        Me.lblCanData_RealTime_CustomDescription.AutoSize = True
        Me.lblCanData_RealTime_CustomDescription.Location = New System.Drawing.Point(20, 20)
        Me.lblCanData_RealTime_CustomDescription.Name = "lblCanData_RealTime_CustomDescription"
        Me.lblCanData_RealTime_CustomDescription.Size = New System.Drawing.Size(366, 13)
        Me.lblCanData_RealTime_CustomDescription.TabIndex = 0
        Me.lblCanData_RealTime_CustomDescription.Text = "These events, if selected, will be sent to CAN (Output 2) 5 times per second."
        Me.lblCanData_RealTime_CustomDescription.Visible = False
        '
        'lblCanData_RealTime_Moto2ExtendedDescription
        '
        Me.lblCanData_RealTime_Moto2ExtendedDescription.AutoSize = True
        Me.lblCanData_RealTime_Moto2ExtendedDescription.Location = New System.Drawing.Point(20, 20)
        Me.lblCanData_RealTime_Moto2ExtendedDescription.Name = "lblCanData_RealTime_Moto2ExtendedDescription"
        Me.lblCanData_RealTime_Moto2ExtendedDescription.Size = New System.Drawing.Size(300, 52)
        Me.lblCanData_RealTime_Moto2ExtendedDescription.TabIndex = 1
        Me.lblCanData_RealTime_Moto2ExtendedDescription.Text = "Moto2 data always includes Current Shift Force 100X/sec." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Extended" & _
    " Moto2 Data additionally includes RPM, speed, gear," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "last shift duration, and Failsafe settings."
        '
        'chkCanData_RealTime_Moto2DataExtended
        '
        Me.chkCanData_RealTime_Moto2DataExtended.AutoSize = True
        Me.chkCanData_RealTime_Moto2DataExtended.Location = New System.Drawing.Point(20, 94)
        Me.chkCanData_RealTime_Moto2DataExtended.Name = "chkCanData_RealTime_Moto2DataExtended"
        Me.chkCanData_RealTime_Moto2DataExtended.Size = New System.Drawing.Size(130, 17)
        Me.chkCanData_RealTime_Moto2DataExtended.TabIndex = 4
        Me.chkCanData_RealTime_Moto2DataExtended.Tag = "5"
        Me.chkCanData_RealTime_Moto2DataExtended.Text = "Extended Moto2 Data"
        Me.chkCanData_RealTime_Moto2DataExtended.UseVisualStyleBackColor = False
        '
        'chkCanData_RealTime_Moto2Data
        '
        Me.chkCanData_RealTime_Moto2Data.AutoSize = True
        Me.chkCanData_RealTime_Moto2Data.Checked = True
        Me.chkCanData_RealTime_Moto2Data.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCanData_RealTime_Moto2Data.Enabled = False
        Me.chkCanData_RealTime_Moto2Data.Location = New System.Drawing.Point(20, 154)
        Me.chkCanData_RealTime_Moto2Data.Name = "chkCanData_RealTime_Moto2Data"
        Me.chkCanData_RealTime_Moto2Data.Size = New System.Drawing.Size(82, 17)
        Me.chkCanData_RealTime_Moto2Data.TabIndex = 6
        Me.chkCanData_RealTime_Moto2Data.Tag = "4"
        Me.chkCanData_RealTime_Moto2Data.Text = "Moto2 Data"
        Me.chkCanData_RealTime_Moto2Data.UseVisualStyleBackColor = False
        Me.chkCanData_RealTime_Moto2Data.Visible = False
        '
        'chkCanData_RealTime_Rpm
        '
        Me.chkCanData_RealTime_Rpm.AutoSize = True
        Me.chkCanData_RealTime_Rpm.Location = New System.Drawing.Point(20, 83)
        Me.chkCanData_RealTime_Rpm.Name = "chkCanData_RealTime_Rpm"
        Me.chkCanData_RealTime_Rpm.Size = New System.Drawing.Size(50, 17)
        Me.chkCanData_RealTime_Rpm.TabIndex = 3
        Me.chkCanData_RealTime_Rpm.Tag = "1"
        Me.chkCanData_RealTime_Rpm.Text = "RPM"
        Me.chkCanData_RealTime_Rpm.UseVisualStyleBackColor = True
        Me.chkCanData_RealTime_Rpm.Visible = False
        '
        'chkCanData_RealTime_CurrentShiftForce
        '
        Me.chkCanData_RealTime_CurrentShiftForce.AutoSize = True
        Me.chkCanData_RealTime_CurrentShiftForce.Location = New System.Drawing.Point(20, 106)
        Me.chkCanData_RealTime_CurrentShiftForce.Name = "chkCanData_RealTime_CurrentShiftForce"
        Me.chkCanData_RealTime_CurrentShiftForce.Size = New System.Drawing.Size(114, 17)
        Me.chkCanData_RealTime_CurrentShiftForce.TabIndex = 5
        Me.chkCanData_RealTime_CurrentShiftForce.Tag = "2"
        Me.chkCanData_RealTime_CurrentShiftForce.Text = "Current Shift Force"
        Me.chkCanData_RealTime_CurrentShiftForce.UseVisualStyleBackColor = True
        Me.chkCanData_RealTime_CurrentShiftForce.Visible = False
        '
        'chkCanData_RealTime_SpeedPulseHz
        '
        Me.chkCanData_RealTime_SpeedPulseHz.AutoSize = True
        Me.chkCanData_RealTime_SpeedPulseHz.Location = New System.Drawing.Point(20, 60)
        Me.chkCanData_RealTime_SpeedPulseHz.Name = "chkCanData_RealTime_SpeedPulseHz"
        Me.chkCanData_RealTime_SpeedPulseHz.Size = New System.Drawing.Size(102, 17)
        Me.chkCanData_RealTime_SpeedPulseHz.TabIndex = 2
        Me.chkCanData_RealTime_SpeedPulseHz.Tag = "0"
        Me.chkCanData_RealTime_SpeedPulseHz.Text = "Speed Pulse Hz"
        Me.chkCanData_RealTime_SpeedPulseHz.UseVisualStyleBackColor = True
        Me.chkCanData_RealTime_SpeedPulseHz.Visible = False
        '
        'tabCanShiftEvents
        '
        Me.tabCanShiftEvents.Controls.Add(Me.chkCanData_ShiftEvents_EventStarted)
        Me.tabCanShiftEvents.Controls.Add(Me.chkCanData_ShiftEvents_EventEnded)
        Me.tabCanShiftEvents.Controls.Add(Me.chkCanData_ShiftEvents_EventInformation)
        Me.tabCanShiftEvents.Location = New System.Drawing.Point(4, 22)
        Me.tabCanShiftEvents.Name = "tabCanShiftEvents"
        Me.tabCanShiftEvents.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCanShiftEvents.Size = New System.Drawing.Size(407, 217)
        Me.tabCanShiftEvents.TabIndex = 1
        Me.tabCanShiftEvents.Text = "Shift/Blip Events"
        Me.tabCanShiftEvents.UseVisualStyleBackColor = True
        '
        'chkCanData_ShiftEvents_EventStarted
        '
        Me.chkCanData_ShiftEvents_EventStarted.AutoSize = True
        Me.chkCanData_ShiftEvents_EventStarted.Location = New System.Drawing.Point(20, 20)
        Me.chkCanData_ShiftEvents_EventStarted.Name = "chkCanData_ShiftEvents_EventStarted"
        Me.chkCanData_ShiftEvents_EventStarted.Size = New System.Drawing.Size(91, 17)
        Me.chkCanData_ShiftEvents_EventStarted.TabIndex = 0
        Me.chkCanData_ShiftEvents_EventStarted.Tag = "EVENT STARTED"
        Me.chkCanData_ShiftEvents_EventStarted.Text = "Event Started"
        Me.chkCanData_ShiftEvents_EventStarted.UseVisualStyleBackColor = True
        '
        'chkCanData_ShiftEvents_EventEnded
        '
        Me.chkCanData_ShiftEvents_EventEnded.AutoSize = True
        Me.chkCanData_ShiftEvents_EventEnded.Location = New System.Drawing.Point(20, 43)
        Me.chkCanData_ShiftEvents_EventEnded.Name = "chkCanData_ShiftEvents_EventEnded"
        Me.chkCanData_ShiftEvents_EventEnded.Size = New System.Drawing.Size(88, 17)
        Me.chkCanData_ShiftEvents_EventEnded.TabIndex = 1
        Me.chkCanData_ShiftEvents_EventEnded.Tag = "EVENT ENDED"
        Me.chkCanData_ShiftEvents_EventEnded.Text = "Event Ended"
        Me.chkCanData_ShiftEvents_EventEnded.UseVisualStyleBackColor = True
        '
        'chkCanData_ShiftEvents_EventInformation
        '
        Me.chkCanData_ShiftEvents_EventInformation.AutoSize = True
        Me.chkCanData_ShiftEvents_EventInformation.Location = New System.Drawing.Point(20, 66)
        Me.chkCanData_ShiftEvents_EventInformation.Name = "chkCanData_ShiftEvents_EventInformation"
        Me.chkCanData_ShiftEvents_EventInformation.Size = New System.Drawing.Size(109, 17)
        Me.chkCanData_ShiftEvents_EventInformation.TabIndex = 2
        Me.chkCanData_ShiftEvents_EventInformation.Tag = "EVENT INFO"
        Me.chkCanData_ShiftEvents_EventInformation.Text = "Event Information"
        Me.chkCanData_ShiftEvents_EventInformation.UseVisualStyleBackColor = True
        '
        'tabCanGearEvents
        '
        Me.tabCanGearEvents.Controls.Add(Me.gbxCanData_GearEvents_GearLearning)
        Me.tabCanGearEvents.Controls.Add(Me.gbxCanData_GearEvents_Gear)
        Me.tabCanGearEvents.Location = New System.Drawing.Point(4, 22)
        Me.tabCanGearEvents.Name = "tabCanGearEvents"
        Me.tabCanGearEvents.Size = New System.Drawing.Size(407, 217)
        Me.tabCanGearEvents.TabIndex = 2
        Me.tabCanGearEvents.Text = "Gear Events"
        Me.tabCanGearEvents.UseVisualStyleBackColor = True
        '
        'gbxCanData_GearEvents_GearLearning
        '
        Me.gbxCanData_GearEvents_GearLearning.Controls.Add(Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone)
        Me.gbxCanData_GearEvents_GearLearning.Controls.Add(Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear)
        Me.gbxCanData_GearEvents_GearLearning.Controls.Add(Me.chkCanData_GearEvents_GearLearning_StartedWithReason)
        Me.gbxCanData_GearEvents_GearLearning.Controls.Add(Me.chkCanData_GearEvents_GearLearning_PhaseChange)
        Me.gbxCanData_GearEvents_GearLearning.Location = New System.Drawing.Point(20, 82)
        Me.gbxCanData_GearEvents_GearLearning.Name = "gbxCanData_GearEvents_GearLearning"
        Me.gbxCanData_GearEvents_GearLearning.Size = New System.Drawing.Size(357, 119)
        Me.gbxCanData_GearEvents_GearLearning.TabIndex = 1
        Me.gbxCanData_GearEvents_GearLearning.TabStop = False
        Me.gbxCanData_GearEvents_GearLearning.Text = "Gear Learning"
        '
        'chkCanData_GearEvents_GearLearning_Phase1_PercentDone
        '
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.AutoSize = True
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.Location = New System.Drawing.Point(20, 66)
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.Name = "chkCanData_GearEvents_GearLearning_Phase1_PercentDone"
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.Size = New System.Drawing.Size(235, 17)
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.TabIndex = 2
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.Tag = "36"
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.Text = "Gear Learning -- Percent Done with Phase 1"
        Me.chkCanData_GearEvents_GearLearning_Phase1_PercentDone.UseVisualStyleBackColor = True
        '
        'chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear
        '
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.AutoSize = True
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.Location = New System.Drawing.Point(20, 89)
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.Name = "chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear"
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.Size = New System.Drawing.Size(278, 17)
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.TabIndex = 3
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.Tag = "37"
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.Text = "Gear Learning -- Phase 2 -- % Done with Current Gear"
        Me.chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear.UseVisualStyleBackColor = True
        '
        'chkCanData_GearEvents_GearLearning_StartedWithReason
        '
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.AutoSize = True
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.Location = New System.Drawing.Point(20, 20)
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.Name = "chkCanData_GearEvents_GearLearning_StartedWithReason"
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.Size = New System.Drawing.Size(192, 17)
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.TabIndex = 0
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.Tag = "48"
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.Text = "Gear Learning Started with Reason"
        Me.chkCanData_GearEvents_GearLearning_StartedWithReason.UseVisualStyleBackColor = True
        '
        'chkCanData_GearEvents_GearLearning_PhaseChange
        '
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.AutoSize = True
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.Location = New System.Drawing.Point(20, 43)
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.Name = "chkCanData_GearEvents_GearLearning_PhaseChange"
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.Size = New System.Drawing.Size(166, 17)
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.TabIndex = 1
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.Tag = "35"
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.Text = "Gear Learning Phase Change"
        Me.chkCanData_GearEvents_GearLearning_PhaseChange.UseVisualStyleBackColor = True
        '
        'gbxCanData_GearEvents_Gear
        '
        Me.gbxCanData_GearEvents_Gear.Controls.Add(Me.chkCanData_GearEvents_GearDetermined)
        Me.gbxCanData_GearEvents_Gear.Controls.Add(Me.chkCanData_GearEvents_GearPredicted)
        Me.gbxCanData_GearEvents_Gear.Location = New System.Drawing.Point(20, 12)
        Me.gbxCanData_GearEvents_Gear.Name = "gbxCanData_GearEvents_Gear"
        Me.gbxCanData_GearEvents_Gear.Size = New System.Drawing.Size(357, 70)
        Me.gbxCanData_GearEvents_Gear.TabIndex = 0
        Me.gbxCanData_GearEvents_Gear.TabStop = False
        Me.gbxCanData_GearEvents_Gear.Text = "Gear"
        '
        'chkCanData_GearEvents_GearDetermined
        '
        Me.chkCanData_GearEvents_GearDetermined.AutoSize = True
        Me.chkCanData_GearEvents_GearDetermined.Location = New System.Drawing.Point(20, 20)
        Me.chkCanData_GearEvents_GearDetermined.Name = "chkCanData_GearEvents_GearDetermined"
        Me.chkCanData_GearEvents_GearDetermined.Size = New System.Drawing.Size(124, 17)
        Me.chkCanData_GearEvents_GearDetermined.TabIndex = 0
        Me.chkCanData_GearEvents_GearDetermined.Tag = "38"
        Me.chkCanData_GearEvents_GearDetermined.Text = "New Gear Confirmed"
        Me.chkCanData_GearEvents_GearDetermined.UseVisualStyleBackColor = True
        '
        'chkCanData_GearEvents_GearPredicted
        '
        Me.chkCanData_GearEvents_GearPredicted.AutoSize = True
        Me.chkCanData_GearEvents_GearPredicted.Location = New System.Drawing.Point(20, 43)
        Me.chkCanData_GearEvents_GearPredicted.Name = "chkCanData_GearEvents_GearPredicted"
        Me.chkCanData_GearEvents_GearPredicted.Size = New System.Drawing.Size(186, 17)
        Me.chkCanData_GearEvents_GearPredicted.TabIndex = 1
        Me.chkCanData_GearEvents_GearPredicted.Tag = "87"
        Me.chkCanData_GearEvents_GearPredicted.Text = """Fast Gears"" New Gear Predicted"
        Me.chkCanData_GearEvents_GearPredicted.UseVisualStyleBackColor = True
        '
        'tabCanUnusualEvents
        '
        Me.tabCanUnusualEvents.Controls.Add(Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting)
        Me.tabCanUnusualEvents.Controls.Add(Me.chkCanData_UnusualEvents_EnteredFailsafeMode)
        Me.tabCanUnusualEvents.Controls.Add(Me.chkCanData_UnusualEvents_Reset)
        Me.tabCanUnusualEvents.Location = New System.Drawing.Point(4, 22)
        Me.tabCanUnusualEvents.Name = "tabCanUnusualEvents"
        Me.tabCanUnusualEvents.Size = New System.Drawing.Size(407, 217)
        Me.tabCanUnusualEvents.TabIndex = 3
        Me.tabCanUnusualEvents.Text = "Unusual Events"
        Me.tabCanUnusualEvents.UseVisualStyleBackColor = True
        '
        'chkCanData_UnusualEvents_ContinuingSelfCheckReporting
        '
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.AutoSize = True
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.Location = New System.Drawing.Point(20, 66)
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.Name = "chkCanData_UnusualEvents_ContinuingSelfCheckReporting"
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.Size = New System.Drawing.Size(183, 17)
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.TabIndex = 2
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.Tag = "20"
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.Text = "Continuous Self-Check Reporting"
        Me.chkCanData_UnusualEvents_ContinuingSelfCheckReporting.UseVisualStyleBackColor = True
        '
        'chkCanData_UnusualEvents_EnteredFailsafeMode
        '
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.AutoSize = True
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.Location = New System.Drawing.Point(20, 43)
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.Name = "chkCanData_UnusualEvents_EnteredFailsafeMode"
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.Size = New System.Drawing.Size(132, 17)
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.TabIndex = 1
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.Tag = "29"
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.Text = "Entered Failsafe Mode"
        Me.chkCanData_UnusualEvents_EnteredFailsafeMode.UseVisualStyleBackColor = True
        '
        'chkCanData_UnusualEvents_Reset
        '
        Me.chkCanData_UnusualEvents_Reset.AutoSize = True
        Me.chkCanData_UnusualEvents_Reset.Location = New System.Drawing.Point(20, 20)
        Me.chkCanData_UnusualEvents_Reset.Name = "chkCanData_UnusualEvents_Reset"
        Me.chkCanData_UnusualEvents_Reset.Size = New System.Drawing.Size(54, 17)
        Me.chkCanData_UnusualEvents_Reset.TabIndex = 0
        Me.chkCanData_UnusualEvents_Reset.Tag = "1"
        Me.chkCanData_UnusualEvents_Reset.Text = "Reset"
        Me.chkCanData_UnusualEvents_Reset.UseVisualStyleBackColor = True
        '
        'tabFailsafes
        '
        Me.tabFailsafes.Controls.Add(Me.gbxFailSafes_EnterFailsafeModeWhen)
        Me.tabFailsafes.Controls.Add(Me.Label9)
        Me.tabFailsafes.Controls.Add(Me.Label16)
        Me.tabFailsafes.Location = New System.Drawing.Point(4, 22)
        Me.tabFailsafes.Name = "tabFailsafes"
        Me.tabFailsafes.Size = New System.Drawing.Size(695, 383)
        Me.tabFailsafes.TabIndex = 4
        Me.tabFailsafes.Text = "Failsafes"
        Me.tabFailsafes.UseVisualStyleBackColor = True
        '
        'gbxFailSafes_EnterFailsafeModeWhen
        '
        Me.gbxFailSafes_EnterFailsafeModeWhen.Controls.Add(Me.btnFailsafes_TooManyBlipsWhatsThis)
        Me.gbxFailSafes_EnterFailsafeModeWhen.Controls.Add(Me.chkFailsafeOnInternalError)
        Me.gbxFailSafes_EnterFailsafeModeWhen.Controls.Add(Me.chkFailsafeOnBlipFreq)
        Me.gbxFailSafes_EnterFailsafeModeWhen.Controls.Add(Me.chkFailsafeOnShiftFreq)
        Me.gbxFailSafes_EnterFailsafeModeWhen.Controls.Add(Me.chkFailsafeOnUnexpectedReset)
        Me.gbxFailSafes_EnterFailsafeModeWhen.Location = New System.Drawing.Point(135, 80)
        Me.gbxFailSafes_EnterFailsafeModeWhen.Name = "gbxFailSafes_EnterFailsafeModeWhen"
        Me.gbxFailSafes_EnterFailsafeModeWhen.Size = New System.Drawing.Size(428, 142)
        Me.gbxFailSafes_EnterFailsafeModeWhen.TabIndex = 1
        Me.gbxFailSafes_EnterFailsafeModeWhen.TabStop = False
        Me.gbxFailSafes_EnterFailsafeModeWhen.Text = "Enter Failsafe Mode When..."
        '
        'btnFailsafes_TooManyBlipsWhatsThis
        '
        Me.btnFailsafes_TooManyBlipsWhatsThis.BackColor = System.Drawing.Color.Red
        Me.btnFailsafes_TooManyBlipsWhatsThis.Location = New System.Drawing.Point(264, 74)
        Me.btnFailsafes_TooManyBlipsWhatsThis.Name = "btnFailsafes_TooManyBlipsWhatsThis"
        Me.btnFailsafes_TooManyBlipsWhatsThis.Size = New System.Drawing.Size(84, 23)
        Me.btnFailsafes_TooManyBlipsWhatsThis.TabIndex = 11
        Me.btnFailsafes_TooManyBlipsWhatsThis.Text = "What Is This?"
        Me.btnFailsafes_TooManyBlipsWhatsThis.UseVisualStyleBackColor = False
        '
        'chkFailsafeOnInternalError
        '
        Me.chkFailsafeOnInternalError.AutoSize = True
        Me.chkFailsafeOnInternalError.Location = New System.Drawing.Point(79, 101)
        Me.chkFailsafeOnInternalError.Name = "chkFailsafeOnInternalError"
        Me.chkFailsafeOnInternalError.Size = New System.Drawing.Size(86, 17)
        Me.chkFailsafeOnInternalError.TabIndex = 3
        Me.chkFailsafeOnInternalError.Text = "Internal Error"
        Me.chkFailsafeOnInternalError.UseVisualStyleBackColor = True
        '
        'chkFailsafeOnBlipFreq
        '
        Me.chkFailsafeOnBlipFreq.AutoSize = True
        Me.chkFailsafeOnBlipFreq.Location = New System.Drawing.Point(79, 78)
        Me.chkFailsafeOnBlipFreq.Name = "chkFailsafeOnBlipFreq"
        Me.chkFailsafeOnBlipFreq.Size = New System.Drawing.Size(179, 17)
        Me.chkFailsafeOnBlipFreq.TabIndex = 2
        Me.chkFailsafeOnBlipFreq.Text = "More than 10 Blips in 5 Seconds"
        Me.chkFailsafeOnBlipFreq.UseVisualStyleBackColor = True
        '
        'chkFailsafeOnShiftFreq
        '
        Me.chkFailsafeOnShiftFreq.AutoSize = True
        Me.chkFailsafeOnShiftFreq.Location = New System.Drawing.Point(79, 55)
        Me.chkFailsafeOnShiftFreq.Name = "chkFailsafeOnShiftFreq"
        Me.chkFailsafeOnShiftFreq.Size = New System.Drawing.Size(183, 17)
        Me.chkFailsafeOnShiftFreq.TabIndex = 1
        Me.chkFailsafeOnShiftFreq.Text = "More than 10 Shifts in 5 Seconds"
        Me.chkFailsafeOnShiftFreq.UseVisualStyleBackColor = True
        '
        'chkFailsafeOnUnexpectedReset
        '
        Me.chkFailsafeOnUnexpectedReset.AutoSize = True
        Me.chkFailsafeOnUnexpectedReset.Location = New System.Drawing.Point(79, 32)
        Me.chkFailsafeOnUnexpectedReset.Name = "chkFailsafeOnUnexpectedReset"
        Me.chkFailsafeOnUnexpectedReset.Size = New System.Drawing.Size(290, 17)
        Me.chkFailsafeOnUnexpectedReset.TabIndex = 0
        Me.chkFailsafeOnUnexpectedReset.Text = "Device Resets for Reason Other than Normal Power-Up"
        Me.chkFailsafeOnUnexpectedReset.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(132, 247)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(431, 68)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "If device enters failsafe mode, the SHIFTER and BLIPPER outputs will be put into " & _
            "the configured OFF state.  If there is a complete failure, outputs will be in a h" & _
            "igh-impedance state."
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(132, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(431, 35)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Check the conditions that you want to cause the shifter to go into failsafe mode." & _
            ""
        '
        'tabLog
        '
        Me.tabLog.Controls.Add(Me.Panel11)
        Me.tabLog.Controls.Add(Me.Panel10)
        Me.tabLog.Location = New System.Drawing.Point(4, 22)
        Me.tabLog.Name = "tabLog"
        Me.tabLog.Size = New System.Drawing.Size(695, 383)
        Me.tabLog.TabIndex = 5
        Me.tabLog.Text = "Log"
        Me.tabLog.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.lblNoLogDataExplanation)
        Me.Panel11.Controls.Add(Me.btnTerminateEventLoad)
        Me.Panel11.Controls.Add(Me.prgStoredEventsLoadingProgressBar)
        Me.Panel11.Controls.Add(Me.rtxStoredEvents)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(695, 356)
        Me.Panel11.TabIndex = 2
        '
        'lblNoLogDataExplanation
        '
        Me.lblNoLogDataExplanation.Enabled = False
        Me.lblNoLogDataExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNoLogDataExplanation.Location = New System.Drawing.Point(97, 91)
        Me.lblNoLogDataExplanation.Name = "lblNoLogDataExplanation"
        Me.lblNoLogDataExplanation.Size = New System.Drawing.Size(500, 126)
        Me.lblNoLogDataExplanation.TabIndex = 0
        Me.lblNoLogDataExplanation.Text = resources.GetString("lblNoLogDataExplanation.Text")
        Me.lblNoLogDataExplanation.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnTerminateEventLoad
        '
        Me.btnTerminateEventLoad.Location = New System.Drawing.Point(267, 274)
        Me.btnTerminateEventLoad.Name = "btnTerminateEventLoad"
        Me.btnTerminateEventLoad.Size = New System.Drawing.Size(160, 23)
        Me.btnTerminateEventLoad.TabIndex = 1
        Me.btnTerminateEventLoad.Text = "Terminate Event Log Load"
        Me.btnTerminateEventLoad.UseVisualStyleBackColor = True
        Me.btnTerminateEventLoad.Visible = False
        '
        'prgStoredEventsLoadingProgressBar
        '
        Me.prgStoredEventsLoadingProgressBar.Location = New System.Drawing.Point(11, 325)
        Me.prgStoredEventsLoadingProgressBar.Name = "prgStoredEventsLoadingProgressBar"
        Me.prgStoredEventsLoadingProgressBar.Size = New System.Drawing.Size(674, 23)
        Me.prgStoredEventsLoadingProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgStoredEventsLoadingProgressBar.TabIndex = 2
        Me.prgStoredEventsLoadingProgressBar.Visible = False
        '
        'rtxStoredEvents
        '
        Me.rtxStoredEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxStoredEvents.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtxStoredEvents.HideSelection = False
        Me.rtxStoredEvents.Location = New System.Drawing.Point(0, 0)
        Me.rtxStoredEvents.Name = "rtxStoredEvents"
        Me.rtxStoredEvents.ReadOnly = True
        Me.rtxStoredEvents.Size = New System.Drawing.Size(695, 356)
        Me.rtxStoredEvents.TabIndex = 0
        Me.rtxStoredEvents.Text = ""
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.chkLog_ClearShiftersEventLogLocked)
        Me.Panel10.Controls.Add(Me.btnLoadShiftersEventLog)
        Me.Panel10.Controls.Add(Me.chkDevelopmentLogging)
        Me.Panel10.Controls.Add(Me.btnClearDisplayedLog)
        Me.Panel10.Controls.Add(Me.btnLog_ClearShiftersEventLog)
        Me.Panel10.Controls.Add(Me.lblNumEvents)
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 356)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(695, 27)
        Me.Panel10.TabIndex = 0
        '
        'chkLog_ClearShiftersEventLogLocked
        '
        Me.chkLog_ClearShiftersEventLogLocked.AutoSize = True
        Me.chkLog_ClearShiftersEventLogLocked.Checked = True
        Me.chkLog_ClearShiftersEventLogLocked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLog_ClearShiftersEventLogLocked.Location = New System.Drawing.Point(489, 6)
        Me.chkLog_ClearShiftersEventLogLocked.Name = "chkLog_ClearShiftersEventLogLocked"
        Me.chkLog_ClearShiftersEventLogLocked.Size = New System.Drawing.Size(62, 17)
        Me.chkLog_ClearShiftersEventLogLocked.TabIndex = 6
        Me.chkLog_ClearShiftersEventLogLocked.Text = "Locked"
        Me.chkLog_ClearShiftersEventLogLocked.UseVisualStyleBackColor = True
        '
        'btnLoadShiftersEventLog
        '
        Me.btnLoadShiftersEventLog.Location = New System.Drawing.Point(209, 3)
        Me.btnLoadShiftersEventLog.Name = "btnLoadShiftersEventLog"
        Me.btnLoadShiftersEventLog.Size = New System.Drawing.Size(135, 23)
        Me.btnLoadShiftersEventLog.TabIndex = 2
        Me.btnLoadShiftersEventLog.Text = "Load Shifter's Event Log"
        Me.btnLoadShiftersEventLog.UseVisualStyleBackColor = True
        '
        'chkDevelopmentLogging
        '
        Me.chkDevelopmentLogging.AutoSize = True
        Me.chkDevelopmentLogging.Location = New System.Drawing.Point(110, 6)
        Me.chkDevelopmentLogging.Name = "chkDevelopmentLogging"
        Me.chkDevelopmentLogging.Size = New System.Drawing.Size(87, 17)
        Me.chkDevelopmentLogging.TabIndex = 5
        Me.chkDevelopmentLogging.Text = "Dev Logging"
        Me.chkDevelopmentLogging.UseVisualStyleBackColor = True
        Me.chkDevelopmentLogging.Visible = False
        '
        'btnClearDisplayedLog
        '
        Me.btnClearDisplayedLog.Enabled = False
        Me.btnClearDisplayedLog.Location = New System.Drawing.Point(575, 3)
        Me.btnClearDisplayedLog.Name = "btnClearDisplayedLog"
        Me.btnClearDisplayedLog.Size = New System.Drawing.Size(110, 22)
        Me.btnClearDisplayedLog.TabIndex = 4
        Me.btnClearDisplayedLog.Text = "Clear Displayed Log"
        Me.btnClearDisplayedLog.UseVisualStyleBackColor = True
        '
        'btnLog_ClearShiftersEventLog
        '
        Me.btnLog_ClearShiftersEventLog.Location = New System.Drawing.Point(350, 3)
        Me.btnLog_ClearShiftersEventLog.Name = "btnLog_ClearShiftersEventLog"
        Me.btnLog_ClearShiftersEventLog.Size = New System.Drawing.Size(136, 22)
        Me.btnLog_ClearShiftersEventLog.TabIndex = 3
        Me.btnLog_ClearShiftersEventLog.Text = "Clear Shifter's Event Log"
        Me.btnLog_ClearShiftersEventLog.UseVisualStyleBackColor = True
        '
        'lblNumEvents
        '
        Me.lblNumEvents.AutoSize = True
    End Sub
End Class
