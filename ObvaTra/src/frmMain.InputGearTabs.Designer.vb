Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'Label63
        '
        Me.Label63.Size = New System.Drawing.Size(89, 13)
        Me.Label63.TabIndex = 7
        Me.Label63.Text = "Shifter Run Time:"
        '
        'lblTotalPkts
        '
        Me.lblTotalPkts.Location = New System.Drawing.Point(478, 229)
        Me.lblTotalPkts.Name = "lblTotalPkts"
        Me.lblTotalPkts.Size = New System.Drawing.Size(47, 13)
        Me.lblTotalPkts.TabIndex = 5
        Me.lblTotalPkts.Text = "0"
        Me.lblTotalPkts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(391, 229)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(74, 13)
        Me.Label58.TabIndex = 4
        Me.Label58.Text = "USB Packets:"
        '
        'lblUsbPktSec
        '
        Me.lblUsbPktSec.Location = New System.Drawing.Point(481, 214)
        Me.lblUsbPktSec.Name = "lblUsbPktSec"
        Me.lblUsbPktSec.Size = New System.Drawing.Size(44, 13)
        Me.lblUsbPktSec.TabIndex = 2
        Me.lblUsbPktSec.Text = "0"
        Me.lblUsbPktSec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(391, 214)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(91, 13)
        Me.Label56.TabIndex = 1
        Me.Label56.Text = "USB Bytes / Sec:"
        '
        'lblFirmwareVersion
        '
        Me.lblFirmwareVersion.AutoSize = True
        Me.lblFirmwareVersion.Location = New System.Drawing.Point(151, 229)
        Me.lblFirmwareVersion.Name = "lblFirmwareVersion"
        Me.lblFirmwareVersion.Size = New System.Drawing.Size(96, 13)
        Me.lblFirmwareVersion.TabIndex = 3
        Me.lblFirmwareVersion.Text = "Firmware Version:  "
        '
        'lblSoftwareVersion
        '
        Me.lblSoftwareVersion.AutoSize = True
        Me.lblSoftwareVersion.Location = New System.Drawing.Point(151, 214)
        Me.lblSoftwareVersion.Name = "lblSoftwareVersion"
        Me.lblSoftwareVersion.Size = New System.Drawing.Size(96, 13)
        Me.lblSoftwareVersion.TabIndex = 0
        Me.lblSoftwareVersion.Text = "Software Version:  "
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(120, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(454, 200)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblLine
        '
        Me.lblLine.Location = New System.Drawing.Point(54, 267)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(586, 23)
        Me.lblLine.TabIndex = 6
        Me.lblLine.Text = "____________________________________________________________________________"
        Me.lblLine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(54, 237)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(586, 23)
        Me.Label38.TabIndex = 30
        Me.Label38.Text = "____________________________________________________________________________"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tabExternalInput
        '
        Me.tabExternalInput.Controls.Add(Me.gbxInput_RpmPulseConfiguration)
        Me.tabExternalInput.Controls.Add(Me.chkInput_RpmConnected)
        Me.tabExternalInput.Controls.Add(Me.chkInput_SpeedConnected)
        Me.tabExternalInput.Controls.Add(Me.gbxInput_SpeedPulseConfiguration)
        Me.tabExternalInput.Controls.Add(Me.chkInput_CpsTypeLocked)
        Me.tabExternalInput.Location = New System.Drawing.Point(4, 22)
        Me.tabExternalInput.Name = "tabExternalInput"
        Me.tabExternalInput.Size = New System.Drawing.Size(695, 383)
        Me.tabExternalInput.TabIndex = 13
        Me.tabExternalInput.Text = "External Input"
        Me.tabExternalInput.UseVisualStyleBackColor = True
        '
        'chkInput_CylindersLocked
        '
        Me.chkInput_CylindersLocked.AutoSize = True
        Me.chkInput_CylindersLocked.Checked = True
        Me.chkInput_CylindersLocked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInput_CylindersLocked.Location = New System.Drawing.Point(295, 17)
        Me.chkInput_CylindersLocked.Name = "chkInput_CylindersLocked"
        Me.chkInput_CylindersLocked.Size = New System.Drawing.Size(62, 17)
        Me.chkInput_CylindersLocked.TabIndex = 11
        Me.chkInput_CylindersLocked.Text = "Locked"
        Me.chkInput_CylindersLocked.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(80, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 10
        Me.Label29.Text = "Cylinders:"
        '
        'updInput_CylinderCount
        '
        Me.updInput_CylinderCount.Location = New System.Drawing.Point(138, 16)
        Me.updInput_CylinderCount.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updInput_CylinderCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updInput_CylinderCount.Name = "updInput_CylinderCount"
        Me.updInput_CylinderCount.Size = New System.Drawing.Size(30, 20)
        Me.updInput_CylinderCount.TabIndex = 9
        Me.updInput_CylinderCount.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'gbxInput_RpmPulseConfiguration
        '
        Me.gbxInput_RpmPulseConfiguration.Controls.Add(Me.gbxInput_CrankPositionSensorType)
        Me.gbxInput_RpmPulseConfiguration.Location = New System.Drawing.Point(132, 10)
        Me.gbxInput_RpmPulseConfiguration.Name = "gbxInput_RpmPulseConfiguration"
        Me.gbxInput_RpmPulseConfiguration.Size = New System.Drawing.Size(550, 202)
        Me.gbxInput_RpmPulseConfiguration.TabIndex = 8
        Me.gbxInput_RpmPulseConfiguration.TabStop = False
        Me.gbxInput_RpmPulseConfiguration.Text = "RPM Pulse Configuration"
        '
        'gbxInput_CrankPositionSensorType
        '
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.btnInput_CKPSWhatsThis)
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.PictureBox3)
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.PictureBox2)
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.lblInput_NumberOfTeeth)
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.updInput_RpmPulseWheelUnkeyedToothCount)
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.rbInput_CrankPositionSensorType_Unkeyed)
        Me.gbxInput_CrankPositionSensorType.Controls.Add(Me.rbInput_CrankPositionSensorType_Keyed)
        Me.gbxInput_CrankPositionSensorType.Location = New System.Drawing.Point(25, 16)
        Me.gbxInput_CrankPositionSensorType.Name = "gbxInput_CrankPositionSensorType"
        Me.gbxInput_CrankPositionSensorType.Size = New System.Drawing.Size(516, 177)
        Me.gbxInput_CrankPositionSensorType.TabIndex = 0
        Me.gbxInput_CrankPositionSensorType.TabStop = False
        Me.gbxInput_CrankPositionSensorType.Text = "Crank-Position Sensor Type"
        '
        'btnInput_CKPSWhatsThis
        '
        Me.btnInput_CKPSWhatsThis.Location = New System.Drawing.Point(180, 77)
        Me.btnInput_CKPSWhatsThis.Name = "btnInput_CKPSWhatsThis"
        Me.btnInput_CKPSWhatsThis.Size = New System.Drawing.Size(84, 23)
        Me.btnInput_CKPSWhatsThis.TabIndex = 0
        Me.btnInput_CKPSWhatsThis.Text = "What Is This?"
        Me.btnInput_CKPSWhatsThis.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(308, 20)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(130, 120)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(11, 20)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(130, 120)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'lblInput_NumberOfTeeth
        '
        Me.lblInput_NumberOfTeeth.Location = New System.Drawing.Point(364, 153)
        Me.lblInput_NumberOfTeeth.Name = "lblInput_NumberOfTeeth"
        Me.lblInput_NumberOfTeeth.Size = New System.Drawing.Size(90, 13)
        Me.lblInput_NumberOfTeeth.TabIndex = 3
        Me.lblInput_NumberOfTeeth.Text = "Number of Teeth:"
        Me.lblInput_NumberOfTeeth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updInput_RpmPulseWheelUnkeyedToothCount
        '
        Me.updInput_RpmPulseWheelUnkeyedToothCount.Location = New System.Drawing.Point(455, 151)
        Me.updInput_RpmPulseWheelUnkeyedToothCount.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.updInput_RpmPulseWheelUnkeyedToothCount.Name = "updInput_RpmPulseWheelUnkeyedToothCount"
        Me.updInput_RpmPulseWheelUnkeyedToothCount.Size = New System.Drawing.Size(51, 20)
        Me.updInput_RpmPulseWheelUnkeyedToothCount.TabIndex = 4
        Me.updInput_RpmPulseWheelUnkeyedToothCount.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'rbInput_CrankPositionSensorType_Unkeyed
        '
        Me.rbInput_CrankPositionSensorType_Unkeyed.AutoSize = True
        Me.rbInput_CrankPositionSensorType_Unkeyed.Location = New System.Drawing.Point(264, 151)
        Me.rbInput_CrankPositionSensorType_Unkeyed.Name = "rbInput_CrankPositionSensorType_Unkeyed"
        Me.rbInput_CrankPositionSensorType_Unkeyed.Size = New System.Drawing.Size(86, 17)
        Me.rbInput_CrankPositionSensorType_Unkeyed.TabIndex = 2
        Me.rbInput_CrankPositionSensorType_Unkeyed.Text = "Non-Indexed"
        Me.rbInput_CrankPositionSensorType_Unkeyed.UseVisualStyleBackColor = True
        '
        'rbInput_CrankPositionSensorType_Keyed
        '
        Me.rbInput_CrankPositionSensorType_Keyed.AutoSize = True
        Me.rbInput_CrankPositionSensorType_Keyed.Checked = True
        Me.rbInput_CrankPositionSensorType_Keyed.Location = New System.Drawing.Point(49, 151)
        Me.rbInput_CrankPositionSensorType_Keyed.Name = "rbInput_CrankPositionSensorType_Keyed"
        Me.rbInput_CrankPositionSensorType_Keyed.Size = New System.Drawing.Size(63, 17)
        Me.rbInput_CrankPositionSensorType_Keyed.TabIndex = 1
        Me.rbInput_CrankPositionSensorType_Keyed.TabStop = True
        Me.rbInput_CrankPositionSensorType_Keyed.Text = "Indexed"
        Me.rbInput_CrankPositionSensorType_Keyed.UseVisualStyleBackColor = True
        '
        'chkInput_RpmConnected
        '
        Me.chkInput_RpmConnected.AutoSize = True
        Me.chkInput_RpmConnected.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkInput_RpmConnected.Location = New System.Drawing.Point(20, 82)
        Me.chkInput_RpmConnected.Name = "chkInput_RpmConnected"
        Me.chkInput_RpmConnected.Size = New System.Drawing.Size(96, 31)
        Me.chkInput_RpmConnected.TabIndex = 0
        Me.chkInput_RpmConnected.Text = "RPM Connected?"
        Me.chkInput_RpmConnected.UseVisualStyleBackColor = True
        '
        'chkInput_SpeedConnected
        '
        Me.chkInput_SpeedConnected.AutoSize = True
        Me.chkInput_SpeedConnected.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkInput_SpeedConnected.Location = New System.Drawing.Point(13, 281)
        Me.chkInput_SpeedConnected.Name = "chkInput_SpeedConnected"
        Me.chkInput_SpeedConnected.Size = New System.Drawing.Size(103, 31)
        Me.chkInput_SpeedConnected.TabIndex = 3
        Me.chkInput_SpeedConnected.Text = "Speed Connected?"
        Me.chkInput_SpeedConnected.UseVisualStyleBackColor = True
        '
        'gbxInput_SpeedPulseConfiguration
        '
        Me.gbxInput_SpeedPulseConfiguration.Controls.Add(Me.gbxInput_SpeedCalculation)
        Me.gbxInput_SpeedPulseConfiguration.Controls.Add(Me.Label39)
        Me.gbxInput_SpeedPulseConfiguration.Controls.Add(Me.updInput_PulsesPerFrontSprocketRotation)
        Me.gbxInput_SpeedPulseConfiguration.Controls.Add(Me.chkComputeSpeed)
        Me.gbxInput_SpeedPulseConfiguration.Location = New System.Drawing.Point(132, 226)
        Me.gbxInput_SpeedPulseConfiguration.Name = "gbxInput_SpeedPulseConfiguration"
        Me.gbxInput_SpeedPulseConfiguration.Size = New System.Drawing.Size(550, 140)
        Me.gbxInput_SpeedPulseConfiguration.TabIndex = 2
        Me.gbxInput_SpeedPulseConfiguration.TabStop = False
        Me.gbxInput_SpeedPulseConfiguration.Text = "Speed Pulse Configuration (Required for Gear-Position Calculation)"
        '
        'gbxInput_SpeedCalculation
        '
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.chkKMH)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.lblSpeedUnits)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.lblSpeedLabel)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.lblSpeed)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.updTireNumber3)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.updTireNumber2)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.lblTireNumbers)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.updTireNumber1)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.lblSprocketTeethSlash)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.updRearSprocketTeeth)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.lblSprocketTeeth)
        Me.gbxInput_SpeedCalculation.Controls.Add(Me.updFrontSprocketTeeth)
        Me.gbxInput_SpeedCalculation.Enabled = False
        Me.gbxInput_SpeedCalculation.Location = New System.Drawing.Point(116, 54)
        Me.gbxInput_SpeedCalculation.Name = "gbxInput_SpeedCalculation"
        Me.gbxInput_SpeedCalculation.Size = New System.Drawing.Size(425, 77)
        Me.gbxInput_SpeedCalculation.TabIndex = 2
        Me.gbxInput_SpeedCalculation.TabStop = False
        Me.gbxInput_SpeedCalculation.Text = "Speed Calculation"
        '
        'chkKMH
        '
        Me.chkKMH.AutoSize = True
        Me.chkKMH.Location = New System.Drawing.Point(367, 26)
        Me.chkKMH.Name = "chkKMH"
        Me.chkKMH.Size = New System.Drawing.Size(50, 17)
        Me.chkKMH.TabIndex = 5
        Me.chkKMH.Text = "KMH"
        Me.chkKMH.UseVisualStyleBackColor = True
        '
        'lblSpeedUnits
        '
        Me.lblSpeedUnits.AutoSize = True
        Me.lblSpeedUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeedUnits.Location = New System.Drawing.Point(345, 49)
        Me.lblSpeedUnits.Name = "lblSpeedUnits"
        Me.lblSpeedUnits.Size = New System.Drawing.Size(34, 13)
        Me.lblSpeedUnits.TabIndex = 11
        Me.lblSpeedUnits.Text = "MPH"
        '
        'lblSpeedLabel
        '
        Me.lblSpeedLabel.AutoSize = True
        Me.lblSpeedLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeedLabel.Location = New System.Drawing.Point(314, 27)
        Me.lblSpeedLabel.Name = "lblSpeedLabel"
        Me.lblSpeedLabel.Size = New System.Drawing.Size(47, 13)
        Me.lblSpeedLabel.TabIndex = 4
        Me.lblSpeedLabel.Text = "Speed:"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeed.Location = New System.Drawing.Point(314, 49)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(14, 13)
        Me.lblSpeed.TabIndex = 10
        Me.lblSpeed.Text = "0"
        '
        'updTireNumber3
        '
        Me.updTireNumber3.Location = New System.Drawing.Point(247, 47)
        Me.updTireNumber3.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.updTireNumber3.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.updTireNumber3.Name = "updTireNumber3"
        Me.updTireNumber3.Size = New System.Drawing.Size(38, 20)
        Me.updTireNumber3.TabIndex = 9
        Me.updTireNumber3.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'updTireNumber2
        '
        Me.updTireNumber2.Location = New System.Drawing.Point(201, 47)
        Me.updTireNumber2.Maximum = New Decimal(New Integer() {95, 0, 0, 0})
        Me.updTireNumber2.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updTireNumber2.Name = "updTireNumber2"
        Me.updTireNumber2.Size = New System.Drawing.Size(38, 20)
        Me.updTireNumber2.TabIndex = 8
        Me.updTireNumber2.Value = New Decimal(New Integer() {55, 0, 0, 0})
        '
        'lblTireNumbers
        '
        Me.lblTireNumbers.AutoSize = True
        Me.lblTireNumbers.Location = New System.Drawing.Point(8, 49)
        Me.lblTireNumbers.Name = "lblTireNumbers"
        Me.lblTireNumbers.Size = New System.Drawing.Size(99, 13)
        Me.lblTireNumbers.TabIndex = 6
        Me.lblTireNumbers.Text = "Rear Tire Numbers:"
        '
        'updTireNumber1
        '
        Me.updTireNumber1.Location = New System.Drawing.Point(151, 47)
        Me.updTireNumber1.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.updTireNumber1.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.updTireNumber1.Name = "updTireNumber1"
        Me.updTireNumber1.Size = New System.Drawing.Size(45, 20)
        Me.updTireNumber1.TabIndex = 7
        Me.updTireNumber1.Value = New Decimal(New Integer() {180, 0, 0, 0})
        '
        'lblSprocketTeethSlash
        '
        Me.lblSprocketTeethSlash.AutoSize = True
        Me.lblSprocketTeethSlash.Location = New System.Drawing.Point(194, 24)
        Me.lblSprocketTeethSlash.Name = "lblSprocketTeethSlash"
        Me.lblSprocketTeethSlash.Size = New System.Drawing.Size(12, 13)
        Me.lblSprocketTeethSlash.TabIndex = 2
        Me.lblSprocketTeethSlash.Text = "/"
        '
        'updRearSprocketTeeth
        '
        Me.updRearSprocketTeeth.Location = New System.Drawing.Point(209, 22)
        Me.updRearSprocketTeeth.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updRearSprocketTeeth.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.updRearSprocketTeeth.Name = "updRearSprocketTeeth"
        Me.updRearSprocketTeeth.Size = New System.Drawing.Size(41, 20)
        Me.updRearSprocketTeeth.TabIndex = 3
        Me.updRearSprocketTeeth.Value = New Decimal(New Integer() {41, 0, 0, 0})
        '
        'lblSprocketTeeth
        '
        Me.lblSprocketTeeth.AutoSize = True
        Me.lblSprocketTeeth.Location = New System.Drawing.Point(8, 24)
        Me.lblSprocketTeeth.Name = "lblSprocketTeeth"
        Me.lblSprocketTeeth.Size = New System.Drawing.Size(139, 13)
        Me.lblSprocketTeeth.TabIndex = 0
        Me.lblSprocketTeeth.Text = "Front/Rear Sprocket Teeth:"
        '
        'updFrontSprocketTeeth
        '
        Me.updFrontSprocketTeeth.Location = New System.Drawing.Point(151, 22)
        Me.updFrontSprocketTeeth.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.updFrontSprocketTeeth.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.updFrontSprocketTeeth.Name = "updFrontSprocketTeeth"
        Me.updFrontSprocketTeeth.Size = New System.Drawing.Size(40, 20)
        Me.updFrontSprocketTeeth.TabIndex = 1
        Me.updFrontSprocketTeeth.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(116, 23)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(176, 13)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Pulses Per Front-Sprocket Rotation:"
        '
        'updInput_PulsesPerFrontSprocketRotation
        '
        Me.updInput_PulsesPerFrontSprocketRotation.Location = New System.Drawing.Point(316, 21)
        Me.updInput_PulsesPerFrontSprocketRotation.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.updInput_PulsesPerFrontSprocketRotation.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.updInput_PulsesPerFrontSprocketRotation.Name = "updInput_PulsesPerFrontSprocketRotation"
        Me.updInput_PulsesPerFrontSprocketRotation.Size = New System.Drawing.Size(52, 20)
        Me.updInput_PulsesPerFrontSprocketRotation.TabIndex = 1
        Me.updInput_PulsesPerFrontSprocketRotation.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chkComputeSpeed
        '
        Me.chkComputeSpeed.AutoSize = True
        Me.chkComputeSpeed.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkComputeSpeed.Location = New System.Drawing.Point(28, 83)
        Me.chkComputeSpeed.Name = "chkComputeSpeed"
        Me.chkComputeSpeed.Size = New System.Drawing.Size(90, 31)
        Me.chkComputeSpeed.TabIndex = 3
        Me.chkComputeSpeed.Text = "Compute Speed:"
        Me.chkComputeSpeed.UseVisualStyleBackColor = True
        '
        'chkInput_CpsTypeLocked
        '
        Me.chkInput_CpsTypeLocked.AutoSize = True
        Me.chkInput_CpsTypeLocked.Checked = True
        Me.chkInput_CpsTypeLocked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInput_CpsTypeLocked.Location = New System.Drawing.Point(61, 124)
        Me.chkInput_CpsTypeLocked.Name = "chkInput_CpsTypeLocked"
        Me.chkInput_CpsTypeLocked.Size = New System.Drawing.Size(62, 17)
        Me.chkInput_CpsTypeLocked.TabIndex = 1
        Me.chkInput_CpsTypeLocked.Text = "Locked"
        Me.chkInput_CpsTypeLocked.UseVisualStyleBackColor = True
        '
        'tabGears
        '
        Me.tabGears.Controls.Add(Me.GroupBox1)
        Me.tabGears.Controls.Add(Me.updGearCount)
        Me.tabGears.Controls.Add(Me.Label53)
        Me.tabGears.Controls.Add(Me.grpRatioDisplayArea)
        Me.tabGears.Location = New System.Drawing.Point(4, 22)
        Me.tabGears.Name = "tabGears"
        Me.tabGears.Size = New System.Drawing.Size(695, 383)
        Me.tabGears.TabIndex = 3
        Me.tabGears.Text = "Gears"
        Me.tabGears.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblOverallLearningProgress)
        Me.GroupBox1.Controls.Add(Me.prgRatioLearning_CurrentSegment)
        Me.GroupBox1.Controls.Add(Me.prgRatioLearning_Overall)
        Me.GroupBox1.Controls.Add(Me.btnWhatIsRelearn)
        Me.GroupBox1.Controls.Add(Me.Label72)
        Me.GroupBox1.Controls.Add(Me.btnReLearnRatios)
        Me.GroupBox1.Controls.Add(Me.Label71)
        Me.GroupBox1.Controls.Add(Me.lblLearningPhaseMessage)
        Me.GroupBox1.Controls.Add(Me.lblRatioLearningPhase)
        Me.GroupBox1.Controls.Add(Me.lblRatioToleranceValue)
        Me.GroupBox1.Controls.Add(Me.lblRatioLearningDataStable)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(142, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 93)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ratio Learning Status"
        '
        'lblOverallLearningProgress
        '
        Me.lblOverallLearningProgress.AutoSize = True
        Me.lblOverallLearningProgress.Location = New System.Drawing.Point(118, 40)
        Me.lblOverallLearningProgress.Name = "lblOverallLearningProgress"
        Me.lblOverallLearningProgress.Size = New System.Drawing.Size(131, 13)
        Me.lblOverallLearningProgress.TabIndex = 13
        Me.lblOverallLearningProgress.Text = "Overall Learning Progress:"
        Me.lblOverallLearningProgress.Visible = False
        '
        'prgRatioLearning_CurrentSegment
        '
        Me.prgRatioLearning_CurrentSegment.Location = New System.Drawing.Point(266, 25)
        Me.prgRatioLearning_CurrentSegment.Name = "prgRatioLearning_CurrentSegment"
        Me.prgRatioLearning_CurrentSegment.Size = New System.Drawing.Size(133, 10)
        Me.prgRatioLearning_CurrentSegment.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgRatioLearning_CurrentSegment.TabIndex = 12
        Me.prgRatioLearning_CurrentSegment.Visible = False
        '
        'prgRatioLearning_Overall
        '
        Me.prgRatioLearning_Overall.Location = New System.Drawing.Point(266, 43)
        Me.prgRatioLearning_Overall.Maximum = 7
        Me.prgRatioLearning_Overall.Name = "prgRatioLearning_Overall"
        Me.prgRatioLearning_Overall.Size = New System.Drawing.Size(133, 10)
        Me.prgRatioLearning_Overall.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgRatioLearning_Overall.TabIndex = 11
        Me.prgRatioLearning_Overall.Visible = False
        '
        'btnWhatIsRelearn
        '
        Me.btnWhatIsRelearn.Location = New System.Drawing.Point(315, 61)
        Me.btnWhatIsRelearn.Name = "btnWhatIsRelearn"
        Me.btnWhatIsRelearn.Size = New System.Drawing.Size(84, 23)
        Me.btnWhatIsRelearn.TabIndex = 10
        Me.btnWhatIsRelearn.Text = "What Is This?"
        Me.btnWhatIsRelearn.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(12, 22)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(40, 13)
        Me.Label72.TabIndex = 2
        Me.Label72.Text = "Phase:"
        '
        'btnReLearnRatios
        '
        Me.btnReLearnRatios.Location = New System.Drawing.Point(211, 61)
        Me.btnReLearnRatios.Name = "btnReLearnRatios"
        Me.btnReLearnRatios.Size = New System.Drawing.Size(101, 23)
        Me.btnReLearnRatios.TabIndex = 9
        Me.btnReLearnRatios.Text = "Re-Learn Ratios"
        Me.btnReLearnRatios.UseVisualStyleBackColor = True
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(12, 44)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(66, 13)
        Me.Label71.TabIndex = 5
        Me.Label71.Text = "Data Stable:"
        '
        'lblLearningPhaseMessage
        '
        Me.lblLearningPhaseMessage.AutoSize = True
        Me.lblLearningPhaseMessage.Location = New System.Drawing.Point(118, 22)
        Me.lblLearningPhaseMessage.Name = "lblLearningPhaseMessage"
        Me.lblLearningPhaseMessage.Size = New System.Drawing.Size(133, 13)
        Me.lblLearningPhaseMessage.TabIndex = 4
        Me.lblLearningPhaseMessage.Text = "5% done with current gear."
        '
        'lblRatioLearningPhase
        '
        Me.lblRatioLearningPhase.AutoSize = True
        Me.lblRatioLearningPhase.Location = New System.Drawing.Point(85, 22)
        Me.lblRatioLearningPhase.Name = "lblRatioLearningPhase"
        Me.lblRatioLearningPhase.Size = New System.Drawing.Size(13, 13)
        Me.lblRatioLearningPhase.TabIndex = 3
        Me.lblRatioLearningPhase.Text = "0"
        '
        'lblRatioToleranceValue
        '
        Me.lblRatioToleranceValue.AutoSize = True
        Me.lblRatioToleranceValue.Location = New System.Drawing.Point(85, 66)
        Me.lblRatioToleranceValue.Name = "lblRatioToleranceValue"
        Me.lblRatioToleranceValue.Size = New System.Drawing.Size(40, 13)
        Me.lblRatioToleranceValue.TabIndex = 8
        Me.lblRatioToleranceValue.Text = "0.0000"
        '
        'lblRatioLearningDataStable
        '
        Me.lblRatioLearningDataStable.AutoSize = True
        Me.lblRatioLearningDataStable.Location = New System.Drawing.Point(85, 44)
        Me.lblRatioLearningDataStable.Name = "lblRatioLearningDataStable"
        Me.lblRatioLearningDataStable.Size = New System.Drawing.Size(15, 13)
        Me.lblRatioLearningDataStable.TabIndex = 6
        Me.lblRatioLearningDataStable.Text = "N"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Tolerance:"
        '
        'updGearCount
        '
        Me.updGearCount.Location = New System.Drawing.Point(381, 18)
        Me.updGearCount.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.updGearCount.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.updGearCount.Name = "updGearCount"
        Me.updGearCount.Size = New System.Drawing.Size(30, 20)
        Me.updGearCount.TabIndex = 1
        Me.updGearCount.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(284, 18)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(90, 13)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "Number of Gears:"
        '
        'grpRatioDisplayArea
        '
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator7)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator6)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator5)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator4)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator3)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator2)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleColorIndicator1)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear7)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear6)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear5)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear4)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear3)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear2)
        Me.grpRatioDisplayArea.Controls.Add(Me.lblSampleCountGear1)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear7SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear6SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear5SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear4SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear3SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear2SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear1SampleCount)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear7Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl7thGearRatio)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear6Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl6thGearRatio)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear5Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl5thGearRatio)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear4Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl4thGearRatio)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear3Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl3rdGearRatio)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear2Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl2ndGearRatio)
        Me.grpRatioDisplayArea.Controls.Add(Me.txtGear1Ratio)
        Me.grpRatioDisplayArea.Controls.Add(Me.lbl1stGearRatio)
        Me.grpRatioDisplayArea.Location = New System.Drawing.Point(142, 146)
        Me.grpRatioDisplayArea.Name = "grpRatioDisplayArea"
        Me.grpRatioDisplayArea.Size = New System.Drawing.Size(411, 212)
        Me.grpRatioDisplayArea.TabIndex = 10
        Me.grpRatioDisplayArea.TabStop = False
        Me.grpRatioDisplayArea.Text = "Current Ratios"
        '
        'lblSampleColorIndicator7
        '
        Me.lblSampleColorIndicator7.AutoSize = True
        Me.lblSampleColorIndicator7.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator7.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator7.Location = New System.Drawing.Point(364, 179)
        Me.lblSampleColorIndicator7.Name = "lblSampleColorIndicator7"
        Me.lblSampleColorIndicator7.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator7.TabIndex = 34
        Me.lblSampleColorIndicator7.Text = "__"
        '
        'lblSampleColorIndicator6
        '
        Me.lblSampleColorIndicator6.AutoSize = True
        Me.lblSampleColorIndicator6.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator6.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator6.Location = New System.Drawing.Point(364, 153)
        Me.lblSampleColorIndicator6.Name = "lblSampleColorIndicator6"
        Me.lblSampleColorIndicator6.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator6.TabIndex = 33
        Me.lblSampleColorIndicator6.Text = "__"
        '
        'lblSampleColorIndicator5
        '
        Me.lblSampleColorIndicator5.AutoSize = True
        Me.lblSampleColorIndicator5.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator5.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator5.Location = New System.Drawing.Point(364, 127)
        Me.lblSampleColorIndicator5.Name = "lblSampleColorIndicator5"
        Me.lblSampleColorIndicator5.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator5.TabIndex = 32
        Me.lblSampleColorIndicator5.Text = "__"
        '
        'lblSampleColorIndicator4
        '
        Me.lblSampleColorIndicator4.AutoSize = True
        Me.lblSampleColorIndicator4.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator4.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator4.Location = New System.Drawing.Point(364, 101)
        Me.lblSampleColorIndicator4.Name = "lblSampleColorIndicator4"
        Me.lblSampleColorIndicator4.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator4.TabIndex = 31
        Me.lblSampleColorIndicator4.Text = "__"
        '
        'lblSampleColorIndicator3
        '
        Me.lblSampleColorIndicator3.AutoSize = True
        Me.lblSampleColorIndicator3.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator3.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator3.Location = New System.Drawing.Point(364, 75)
        Me.lblSampleColorIndicator3.Name = "lblSampleColorIndicator3"
        Me.lblSampleColorIndicator3.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator3.TabIndex = 30
        Me.lblSampleColorIndicator3.Text = "__"
        '
        'lblSampleColorIndicator2
        '
        Me.lblSampleColorIndicator2.AutoSize = True
        Me.lblSampleColorIndicator2.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator2.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator2.Location = New System.Drawing.Point(365, 49)
        Me.lblSampleColorIndicator2.Name = "lblSampleColorIndicator2"
        Me.lblSampleColorIndicator2.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator2.TabIndex = 29
        Me.lblSampleColorIndicator2.Text = "__"
        '
        'lblSampleColorIndicator1
        '
        Me.lblSampleColorIndicator1.AutoSize = True
        Me.lblSampleColorIndicator1.BackColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator1.ForeColor = System.Drawing.Color.Transparent
        Me.lblSampleColorIndicator1.Location = New System.Drawing.Point(365, 23)
        Me.lblSampleColorIndicator1.Name = "lblSampleColorIndicator1"
        Me.lblSampleColorIndicator1.Size = New System.Drawing.Size(19, 13)
        Me.lblSampleColorIndicator1.TabIndex = 28
        Me.lblSampleColorIndicator1.Text = "__"
        '
        'lblSampleCountGear7
        '
        Me.lblSampleCountGear7.AutoSize = True
        Me.lblSampleCountGear7.Location = New System.Drawing.Point(285, 179)
        Me.lblSampleCountGear7.Name = "lblSampleCountGear7"
        Me.lblSampleCountGear7.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear7.TabIndex = 27
        Me.lblSampleCountGear7.Text = "Sample Count"
        '
        'lblSampleCountGear6
        '
        Me.lblSampleCountGear6.AutoSize = True
        Me.lblSampleCountGear6.Location = New System.Drawing.Point(285, 153)
        Me.lblSampleCountGear6.Name = "lblSampleCountGear6"
        Me.lblSampleCountGear6.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear6.TabIndex = 23
        Me.lblSampleCountGear6.Text = "Sample Count"
        '
        'lblSampleCountGear5
        '
        Me.lblSampleCountGear5.AutoSize = True
        Me.lblSampleCountGear5.Location = New System.Drawing.Point(285, 127)
        Me.lblSampleCountGear5.Name = "lblSampleCountGear5"
        Me.lblSampleCountGear5.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear5.TabIndex = 19
        Me.lblSampleCountGear5.Text = "Sample Count"
        '
        'lblSampleCountGear4
        '
        Me.lblSampleCountGear4.AutoSize = True
        Me.lblSampleCountGear4.Location = New System.Drawing.Point(285, 101)
        Me.lblSampleCountGear4.Name = "lblSampleCountGear4"
        Me.lblSampleCountGear4.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear4.TabIndex = 15
        Me.lblSampleCountGear4.Text = "Sample Count"
        '
        'lblSampleCountGear3
        '
        Me.lblSampleCountGear3.AutoSize = True
        Me.lblSampleCountGear3.Location = New System.Drawing.Point(285, 75)
        Me.lblSampleCountGear3.Name = "lblSampleCountGear3"
        Me.lblSampleCountGear3.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear3.TabIndex = 11
        Me.lblSampleCountGear3.Text = "Sample Count"
        '
        'lblSampleCountGear2
        '
        Me.lblSampleCountGear2.AutoSize = True
        Me.lblSampleCountGear2.Location = New System.Drawing.Point(285, 49)
        Me.lblSampleCountGear2.Name = "lblSampleCountGear2"
        Me.lblSampleCountGear2.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear2.TabIndex = 7
        Me.lblSampleCountGear2.Text = "Sample Count"
        '
        'lblSampleCountGear1
        '
        Me.lblSampleCountGear1.AutoSize = True
        Me.lblSampleCountGear1.Location = New System.Drawing.Point(285, 23)
        Me.lblSampleCountGear1.Name = "lblSampleCountGear1"
        Me.lblSampleCountGear1.Size = New System.Drawing.Size(73, 13)
        Me.lblSampleCountGear1.TabIndex = 3
        Me.lblSampleCountGear1.Text = "Sample Count"
        '
        'txtGear7SampleCount
        '
        Me.txtGear7SampleCount.Location = New System.Drawing.Point(208, 176)
        Me.txtGear7SampleCount.Name = "txtGear7SampleCount"
        Me.txtGear7SampleCount.ReadOnly = True
        Me.txtGear7SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear7SampleCount.TabIndex = 26
        Me.txtGear7SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear6SampleCount
        '
        Me.txtGear6SampleCount.Location = New System.Drawing.Point(208, 150)
        Me.txtGear6SampleCount.Name = "txtGear6SampleCount"
        Me.txtGear6SampleCount.ReadOnly = True
        Me.txtGear6SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear6SampleCount.TabIndex = 22
        Me.txtGear6SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear5SampleCount
        '
        Me.txtGear5SampleCount.Location = New System.Drawing.Point(208, 124)
        Me.txtGear5SampleCount.Name = "txtGear5SampleCount"
        Me.txtGear5SampleCount.ReadOnly = True
        Me.txtGear5SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear5SampleCount.TabIndex = 18
        Me.txtGear5SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear4SampleCount
        '
        Me.txtGear4SampleCount.Location = New System.Drawing.Point(208, 98)
        Me.txtGear4SampleCount.Name = "txtGear4SampleCount"
        Me.txtGear4SampleCount.ReadOnly = True
        Me.txtGear4SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear4SampleCount.TabIndex = 14
        Me.txtGear4SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear3SampleCount
        '
        Me.txtGear3SampleCount.Location = New System.Drawing.Point(208, 72)
        Me.txtGear3SampleCount.Name = "txtGear3SampleCount"
        Me.txtGear3SampleCount.ReadOnly = True
        Me.txtGear3SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear3SampleCount.TabIndex = 10
        Me.txtGear3SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear2SampleCount
        '
        Me.txtGear2SampleCount.Location = New System.Drawing.Point(208, 46)
        Me.txtGear2SampleCount.Name = "txtGear2SampleCount"
        Me.txtGear2SampleCount.ReadOnly = True
        Me.txtGear2SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear2SampleCount.TabIndex = 6
        Me.txtGear2SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear1SampleCount
        '
        Me.txtGear1SampleCount.Location = New System.Drawing.Point(208, 20)
        Me.txtGear1SampleCount.Name = "txtGear1SampleCount"
        Me.txtGear1SampleCount.ReadOnly = True
        Me.txtGear1SampleCount.Size = New System.Drawing.Size(71, 20)
        Me.txtGear1SampleCount.TabIndex = 2
        Me.txtGear1SampleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGear7Ratio
        '
        Me.txtGear7Ratio.Location = New System.Drawing.Point(131, 176)
        Me.txtGear7Ratio.Name = "txtGear7Ratio"
        Me.txtGear7Ratio.ReadOnly = True
        Me.txtGear7Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear7Ratio.TabIndex = 25
        Me.txtGear7Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl7thGearRatio
        '
        Me.lbl7thGearRatio.Location = New System.Drawing.Point(6, 179)
        Me.lbl7thGearRatio.Name = "lbl7thGearRatio"
        Me.lbl7thGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl7thGearRatio.TabIndex = 24
        Me.lbl7thGearRatio.Text = "Ratio for 7th Gear:"
        Me.lbl7thGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGear6Ratio
        '
        Me.txtGear6Ratio.Location = New System.Drawing.Point(131, 150)
        Me.txtGear6Ratio.Name = "txtGear6Ratio"
        Me.txtGear6Ratio.ReadOnly = True
        Me.txtGear6Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear6Ratio.TabIndex = 21
        Me.txtGear6Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl6thGearRatio
        '
        Me.lbl6thGearRatio.Location = New System.Drawing.Point(6, 153)
        Me.lbl6thGearRatio.Name = "lbl6thGearRatio"
        Me.lbl6thGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl6thGearRatio.TabIndex = 20
        Me.lbl6thGearRatio.Text = "Ratio for 6th Gear:"
        Me.lbl6thGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGear5Ratio
        '
        Me.txtGear5Ratio.Location = New System.Drawing.Point(131, 124)
        Me.txtGear5Ratio.Name = "txtGear5Ratio"
        Me.txtGear5Ratio.ReadOnly = True
        Me.txtGear5Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear5Ratio.TabIndex = 17
        Me.txtGear5Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl5thGearRatio
        '
        Me.lbl5thGearRatio.Location = New System.Drawing.Point(6, 127)
        Me.lbl5thGearRatio.Name = "lbl5thGearRatio"
        Me.lbl5thGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl5thGearRatio.TabIndex = 16
        Me.lbl5thGearRatio.Text = "Ratio for 5th Gear:"
        Me.lbl5thGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGear4Ratio
        '
        Me.txtGear4Ratio.Location = New System.Drawing.Point(131, 98)
        Me.txtGear4Ratio.Name = "txtGear4Ratio"
        Me.txtGear4Ratio.ReadOnly = True
        Me.txtGear4Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear4Ratio.TabIndex = 13
        Me.txtGear4Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl4thGearRatio
        '
        Me.lbl4thGearRatio.Location = New System.Drawing.Point(6, 101)
        Me.lbl4thGearRatio.Name = "lbl4thGearRatio"
        Me.lbl4thGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl4thGearRatio.TabIndex = 12
        Me.lbl4thGearRatio.Text = "Ratio for 4th Gear:"
        Me.lbl4thGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGear3Ratio
        '
        Me.txtGear3Ratio.Location = New System.Drawing.Point(131, 72)
        Me.txtGear3Ratio.Name = "txtGear3Ratio"
        Me.txtGear3Ratio.ReadOnly = True
        Me.txtGear3Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear3Ratio.TabIndex = 9
        Me.txtGear3Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl3rdGearRatio
        '
        Me.lbl3rdGearRatio.Location = New System.Drawing.Point(6, 75)
        Me.lbl3rdGearRatio.Name = "lbl3rdGearRatio"
        Me.lbl3rdGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl3rdGearRatio.TabIndex = 8
        Me.lbl3rdGearRatio.Text = "Ratio for 3rd Gear:"
        Me.lbl3rdGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
    End Sub

End Class
