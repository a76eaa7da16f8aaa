Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        'updShiftTime67
        '
        Me.updShiftTime67.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTime67.Name = "updShiftTime67"
        Me.updShiftTime67.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTime67.TabIndex = 28
        Me.updShiftTime67.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updShiftTime56
        '
        Me.updShiftTime56.Location = New System.Drawing.Point(171, 130)
        Me.updShiftTime56.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.updShiftTime56.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTime56.Name = "updShiftTime56"
        Me.updShiftTime56.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTime56.TabIndex = 23
        Me.updShiftTime56.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updShiftTime45
        '
        Me.updShiftTime45.Location = New System.Drawing.Point(171, 106)
        Me.updShiftTime45.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.updShiftTime45.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTime45.Name = "updShiftTime45"
        Me.updShiftTime45.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTime45.TabIndex = 18
        Me.updShiftTime45.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updShiftTime34
        '
        Me.updShiftTime34.Location = New System.Drawing.Point(171, 82)
        Me.updShiftTime34.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.updShiftTime34.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTime34.Name = "updShiftTime34"
        Me.updShiftTime34.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTime34.TabIndex = 13
        Me.updShiftTime34.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updShiftTime23
        '
        Me.updShiftTime23.Location = New System.Drawing.Point(171, 58)
        Me.updShiftTime23.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.updShiftTime23.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTime23.Name = "updShiftTime23"
        Me.updShiftTime23.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTime23.TabIndex = 8
        Me.updShiftTime23.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updShiftTime12
        '
        Me.updShiftTime12.Location = New System.Drawing.Point(171, 34)
        Me.updShiftTime12.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.updShiftTime12.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTime12.Name = "updShiftTime12"
        Me.updShiftTime12.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTime12.TabIndex = 3
        Me.updShiftTime12.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'updShiftForce67
        '
        Me.updShiftForce67.DecimalPlaces = 1
        Me.updShiftForce67.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForce67.Location = New System.Drawing.Point(281, 154)
        Me.updShiftForce67.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForce67.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForce67.Name = "updShiftForce67"
        Me.updShiftForce67.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForce67.TabIndex = 30
        Me.updShiftForce67.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updShiftForce56
        '
        Me.updShiftForce56.DecimalPlaces = 1
        Me.updShiftForce56.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForce56.Location = New System.Drawing.Point(281, 130)
        Me.updShiftForce56.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForce56.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForce56.Name = "updShiftForce56"
        Me.updShiftForce56.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForce56.TabIndex = 25
        Me.updShiftForce56.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updShiftForce45
        '
        Me.updShiftForce45.DecimalPlaces = 1
        Me.updShiftForce45.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForce45.Location = New System.Drawing.Point(281, 106)
        Me.updShiftForce45.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForce45.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForce45.Name = "updShiftForce45"
        Me.updShiftForce45.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForce45.TabIndex = 20
        Me.updShiftForce45.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updShiftForce34
        '
        Me.updShiftForce34.DecimalPlaces = 1
        Me.updShiftForce34.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForce34.Location = New System.Drawing.Point(281, 82)
        Me.updShiftForce34.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForce34.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForce34.Name = "updShiftForce34"
        Me.updShiftForce34.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForce34.TabIndex = 15
        Me.updShiftForce34.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updShiftForce23
        '
        Me.updShiftForce23.DecimalPlaces = 1
        Me.updShiftForce23.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForce23.Location = New System.Drawing.Point(281, 58)
        Me.updShiftForce23.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForce23.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForce23.Name = "updShiftForce23"
        Me.updShiftForce23.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForce23.TabIndex = 10
        Me.updShiftForce23.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updShiftForce12
        '
        Me.updShiftForce12.DecimalPlaces = 1
        Me.updShiftForce12.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForce12.Location = New System.Drawing.Point(281, 34)
        Me.updShiftForce12.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForce12.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForce12.Name = "updShiftForce12"
        Me.updShiftForce12.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForce12.TabIndex = 5
        Me.updShiftForce12.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblShiftCriterionMs6
        '
        Me.lblShiftCriterionMs6.Location = New System.Drawing.Point(236, 156)
        Me.lblShiftCriterionMs6.Name = "lblShiftCriterionMs6"
        Me.lblShiftCriterionMs6.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMs6.TabIndex = 29
        Me.lblShiftCriterionMs6.Text = "ms"
        Me.lblShiftCriterionMs6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKg6
        '
        Me.lblShiftCriterionKg6.Location = New System.Drawing.Point(346, 156)
        Me.lblShiftCriterionKg6.Name = "lblShiftCriterionKg6"
        Me.lblShiftCriterionKg6.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKg6.TabIndex = 31
        Me.lblShiftCriterionKg6.Text = "Kg"
        Me.lblShiftCriterionKg6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionGear6
        '
        Me.lblShiftCriterionGear6.AutoSize = True
        Me.lblShiftCriterionGear6.Location = New System.Drawing.Point(85, 156)
        Me.lblShiftCriterionGear6.Name = "lblShiftCriterionGear6"
        Me.lblShiftCriterionGear6.Size = New System.Drawing.Size(81, 13)
        Me.lblShiftCriterionGear6.TabIndex = 27
        Me.lblShiftCriterionGear6.Text = "6th to 7th Gear:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "DURATION"
        '
        'lblShiftForce
        '
        Me.lblShiftForce.AutoSize = True
        Me.lblShiftForce.Location = New System.Drawing.Point(290, 11)
        Me.lblShiftForce.Name = "lblShiftForce"
        Me.lblShiftForce.Size = New System.Drawing.Size(43, 13)
        Me.lblShiftForce.TabIndex = 1
        Me.lblShiftForce.Text = "FORCE"
        '
        'lblShiftCriterionMs5
        '
        Me.lblShiftCriterionMs5.Location = New System.Drawing.Point(236, 132)
        Me.lblShiftCriterionMs5.Name = "lblShiftCriterionMs5"
        Me.lblShiftCriterionMs5.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMs5.TabIndex = 24
        Me.lblShiftCriterionMs5.Text = "ms"
        Me.lblShiftCriterionMs5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKg5
        '
        Me.lblShiftCriterionKg5.Location = New System.Drawing.Point(346, 132)
        Me.lblShiftCriterionKg5.Name = "lblShiftCriterionKg5"
        Me.lblShiftCriterionKg5.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKg5.TabIndex = 26
        Me.lblShiftCriterionKg5.Text = "Kg"
        Me.lblShiftCriterionKg5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionGear5
        '
        Me.lblShiftCriterionGear5.AutoSize = True
        Me.lblShiftCriterionGear5.Location = New System.Drawing.Point(85, 132)
        Me.lblShiftCriterionGear5.Name = "lblShiftCriterionGear5"
        Me.lblShiftCriterionGear5.Size = New System.Drawing.Size(81, 13)
        Me.lblShiftCriterionGear5.TabIndex = 22
        Me.lblShiftCriterionGear5.Text = "5th to 6th Gear:"
        '
        'lblShiftCriterionMs4
        '
        Me.lblShiftCriterionMs4.Location = New System.Drawing.Point(236, 108)
        Me.lblShiftCriterionMs4.Name = "lblShiftCriterionMs4"
        Me.lblShiftCriterionMs4.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMs4.TabIndex = 19
        Me.lblShiftCriterionMs4.Text = "ms"
        Me.lblShiftCriterionMs4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKg4
        '
        Me.lblShiftCriterionKg4.Location = New System.Drawing.Point(346, 108)
        Me.lblShiftCriterionKg4.Name = "lblShiftCriterionKg4"
        Me.lblShiftCriterionKg4.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKg4.TabIndex = 21
        Me.lblShiftCriterionKg4.Text = "Kg"
        Me.lblShiftCriterionKg4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionGear4
        '
        Me.lblShiftCriterionGear4.AutoSize = True
        Me.lblShiftCriterionGear4.Location = New System.Drawing.Point(85, 108)
        Me.lblShiftCriterionGear4.Name = "lblShiftCriterionGear4"
        Me.lblShiftCriterionGear4.Size = New System.Drawing.Size(81, 13)
        Me.lblShiftCriterionGear4.TabIndex = 17
        Me.lblShiftCriterionGear4.Text = "4th to 5th Gear:"
        '
        'lblShiftCriterionMs3
        '
        Me.lblShiftCriterionMs3.Location = New System.Drawing.Point(236, 84)
        Me.lblShiftCriterionMs3.Name = "lblShiftCriterionMs3"
        Me.lblShiftCriterionMs3.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMs3.TabIndex = 14
        Me.lblShiftCriterionMs3.Text = "ms"
        Me.lblShiftCriterionMs3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKg3
        '
        Me.lblShiftCriterionKg3.Location = New System.Drawing.Point(346, 84)
        Me.lblShiftCriterionKg3.Name = "lblShiftCriterionKg3"
        Me.lblShiftCriterionKg3.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKg3.TabIndex = 16
        Me.lblShiftCriterionKg3.Text = "Kg"
        Me.lblShiftCriterionKg3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionGear3
        '
        Me.lblShiftCriterionGear3.AutoSize = True
        Me.lblShiftCriterionGear3.Location = New System.Drawing.Point(85, 84)
        Me.lblShiftCriterionGear3.Name = "lblShiftCriterionGear3"
        Me.lblShiftCriterionGear3.Size = New System.Drawing.Size(81, 13)
        Me.lblShiftCriterionGear3.TabIndex = 12
        Me.lblShiftCriterionGear3.Text = "3rd to 4th Gear:"
        '
        'lblShiftCriterionMs2
        '
        Me.lblShiftCriterionMs2.Location = New System.Drawing.Point(236, 60)
        Me.lblShiftCriterionMs2.Name = "lblShiftCriterionMs2"
        Me.lblShiftCriterionMs2.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMs2.TabIndex = 9
        Me.lblShiftCriterionMs2.Text = "ms"
        Me.lblShiftCriterionMs2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKg2
        '
        Me.lblShiftCriterionKg2.Location = New System.Drawing.Point(346, 60)
        Me.lblShiftCriterionKg2.Name = "lblShiftCriterionKg2"
        Me.lblShiftCriterionKg2.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKg2.TabIndex = 11
        Me.lblShiftCriterionKg2.Text = "Kg"
        Me.lblShiftCriterionKg2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionGear2
        '
        Me.lblShiftCriterionGear2.AutoSize = True
        Me.lblShiftCriterionGear2.Location = New System.Drawing.Point(82, 60)
        Me.lblShiftCriterionGear2.Name = "lblShiftCriterionGear2"
        Me.lblShiftCriterionGear2.Size = New System.Drawing.Size(84, 13)
        Me.lblShiftCriterionGear2.TabIndex = 7
        Me.lblShiftCriterionGear2.Text = "2nd to 3rd Gear:"
        '
        'lblShiftCriterionMs1
        '
        Me.lblShiftCriterionMs1.Location = New System.Drawing.Point(236, 36)
        Me.lblShiftCriterionMs1.Name = "lblShiftCriterionMs1"
        Me.lblShiftCriterionMs1.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMs1.TabIndex = 4
        Me.lblShiftCriterionMs1.Text = "ms"
        Me.lblShiftCriterionMs1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKg1
        '
        Me.lblShiftCriterionKg1.Location = New System.Drawing.Point(346, 36)
        Me.lblShiftCriterionKg1.Name = "lblShiftCriterionKg1"
        Me.lblShiftCriterionKg1.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKg1.TabIndex = 6
        Me.lblShiftCriterionKg1.Text = "Kg"
        Me.lblShiftCriterionKg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionGear1
        '
        Me.lblShiftCriterionGear1.AutoSize = True
        Me.lblShiftCriterionGear1.Location = New System.Drawing.Point(83, 36)
        Me.lblShiftCriterionGear1.Name = "lblShiftCriterionGear1"
        Me.lblShiftCriterionGear1.Size = New System.Drawing.Size(83, 13)
        Me.lblShiftCriterionGear1.TabIndex = 2
        Me.lblShiftCriterionGear1.Text = "1st to 2nd Gear:"
        '
        'gbxShift_InhibitUnachievableShift
        '
        Me.gbxShift_InhibitUnachievableShift.Controls.Add(Me.chkInhibitShiftFromHighGear)
        Me.gbxShift_InhibitUnachievableShift.Location = New System.Drawing.Point(145, 293)
        Me.gbxShift_InhibitUnachievableShift.Name = "gbxShift_InhibitUnachievableShift"
        Me.gbxShift_InhibitUnachievableShift.Size = New System.Drawing.Size(392, 46)
        Me.gbxShift_InhibitUnachievableShift.TabIndex = 3
        Me.gbxShift_InhibitUnachievableShift.TabStop = False
        Me.gbxShift_InhibitUnachievableShift.Text = "Inhibit Shift in High Gear?"
        '
        'chkInhibitShiftFromHighGear
        '
        Me.chkInhibitShiftFromHighGear.AutoSize = True
        Me.chkInhibitShiftFromHighGear.Location = New System.Drawing.Point(22, 20)
        Me.chkInhibitShiftFromHighGear.Name = "chkInhibitShiftFromHighGear"
        Me.chkInhibitShiftFromHighGear.Size = New System.Drawing.Size(229, 17)
        Me.chkInhibitShiftFromHighGear.TabIndex = 0
        Me.chkInhibitShiftFromHighGear.Text = "Do NOT shift when already in highest gear."
        Me.chkInhibitShiftFromHighGear.UseVisualStyleBackColor = True
        '
        'tabPowerReintroConfiguration
        '
        Me.tabPowerReintroConfiguration.Controls.Add(Me.gbShift_PowerReintro_StrategiesByGear)
        Me.tabPowerReintroConfiguration.Controls.Add(Me.gbShift_PowerReintro_Configuration)
        Me.tabPowerReintroConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tabPowerReintroConfiguration.Name = "tabPowerReintroConfiguration"
        Me.tabPowerReintroConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPowerReintroConfiguration.Size = New System.Drawing.Size(682, 351)
        Me.tabPowerReintroConfiguration.TabIndex = 1
        Me.tabPowerReintroConfiguration.Text = "Power Reintroduction"
        Me.tabPowerReintroConfiguration.UseVisualStyleBackColor = True
        '
        'gbShift_PowerReintro_StrategiesByGear
        '
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_Plan12)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_Plan23)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_Plan67)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_Plan23)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_Plan67)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_Plan34)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_Plan12)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_Plan34)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_Plan45)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_PlanUnk)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_Plan45)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_PlanUnk)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.lblShift_PowerReintro_Plan56)
        Me.gbShift_PowerReintro_StrategiesByGear.Controls.Add(Me.cboShift_PowerReintro_Plan56)
        Me.gbShift_PowerReintro_StrategiesByGear.Location = New System.Drawing.Point(360, 18)
        Me.gbShift_PowerReintro_StrategiesByGear.Name = "gbShift_PowerReintro_StrategiesByGear"
        Me.gbShift_PowerReintro_StrategiesByGear.Size = New System.Drawing.Size(200, 310)
        Me.gbShift_PowerReintro_StrategiesByGear.TabIndex = 31
        Me.gbShift_PowerReintro_StrategiesByGear.TabStop = False
        Me.gbShift_PowerReintro_StrategiesByGear.Text = "Strategies by Gear"
        '
        'lblShift_PowerReintro_Plan12
        '
        Me.lblShift_PowerReintro_Plan12.Location = New System.Drawing.Point(26, 38)
        Me.lblShift_PowerReintro_Plan12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_Plan12.Name = "lblShift_PowerReintro_Plan12"
        Me.lblShift_PowerReintro_Plan12.Size = New System.Drawing.Size(60, 13)
        Me.lblShift_PowerReintro_Plan12.TabIndex = 25
        Me.lblShift_PowerReintro_Plan12.Text = "1st-2nd"
        Me.lblShift_PowerReintro_Plan12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShift_PowerReintro_Plan23
        '
        Me.lblShift_PowerReintro_Plan23.Location = New System.Drawing.Point(26, 72)
        Me.lblShift_PowerReintro_Plan23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_Plan23.Name = "lblShift_PowerReintro_Plan23"
        Me.lblShift_PowerReintro_Plan23.Size = New System.Drawing.Size(60, 13)
        Me.lblShift_PowerReintro_Plan23.TabIndex = 15
        Me.lblShift_PowerReintro_Plan23.Text = "2nd-3rd"
        Me.lblShift_PowerReintro_Plan23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboShift_PowerReintro_Plan67
        '
        Me.cboShift_PowerReintro_Plan67.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_Plan67.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_Plan67.FormattingEnabled = True
        Me.cboShift_PowerReintro_Plan67.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_Plan67.Location = New System.Drawing.Point(91, 205)
        Me.cboShift_PowerReintro_Plan67.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_Plan67.Name = "cboShift_PowerReintro_Plan67"
        Me.cboShift_PowerReintro_Plan67.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_Plan67.TabIndex = 29
        '
        'cboShift_PowerReintro_Plan23
        '
        Me.cboShift_PowerReintro_Plan23.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_Plan23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_Plan23.FormattingEnabled = True
        Me.cboShift_PowerReintro_Plan23.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_Plan23.Location = New System.Drawing.Point(91, 69)
        Me.cboShift_PowerReintro_Plan23.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_Plan23.Name = "cboShift_PowerReintro_Plan23"
        Me.cboShift_PowerReintro_Plan23.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_Plan23.TabIndex = 16
        '
        'lblShift_PowerReintro_Plan67
        '
        Me.lblShift_PowerReintro_Plan67.Location = New System.Drawing.Point(26, 208)
        Me.lblShift_PowerReintro_Plan67.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_Plan67.Name = "lblShift_PowerReintro_Plan67"
        Me.lblShift_PowerReintro_Plan67.Size = New System.Drawing.Size(60, 13)
        Me.lblShift_PowerReintro_Plan67.TabIndex = 28
        Me.lblShift_PowerReintro_Plan67.Text = "6th-7th"
        Me.lblShift_PowerReintro_Plan67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShift_PowerReintro_Plan34
        '
        Me.lblShift_PowerReintro_Plan34.Location = New System.Drawing.Point(26, 106)
        Me.lblShift_PowerReintro_Plan34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_Plan34.Name = "lblShift_PowerReintro_Plan34"
        Me.lblShift_PowerReintro_Plan34.Size = New System.Drawing.Size(60, 13)
        Me.lblShift_PowerReintro_Plan34.TabIndex = 17
        Me.lblShift_PowerReintro_Plan34.Text = "3rd-4th"
        Me.lblShift_PowerReintro_Plan34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboShift_PowerReintro_Plan12
        '
        Me.cboShift_PowerReintro_Plan12.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_Plan12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_Plan12.FormattingEnabled = True
        Me.cboShift_PowerReintro_Plan12.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_Plan12.Location = New System.Drawing.Point(91, 35)
        Me.cboShift_PowerReintro_Plan12.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_Plan12.Name = "cboShift_PowerReintro_Plan12"
        Me.cboShift_PowerReintro_Plan12.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_Plan12.TabIndex = 26
        '
        'cboShift_PowerReintro_Plan34
        '
        Me.cboShift_PowerReintro_Plan34.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_Plan34.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_Plan34.FormattingEnabled = True
        Me.cboShift_PowerReintro_Plan34.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_Plan34.Location = New System.Drawing.Point(91, 103)
        Me.cboShift_PowerReintro_Plan34.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_Plan34.Name = "cboShift_PowerReintro_Plan34"
        Me.cboShift_PowerReintro_Plan34.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_Plan34.TabIndex = 18
        '
        'lblShift_PowerReintro_Plan45
        '
        Me.lblShift_PowerReintro_Plan45.Location = New System.Drawing.Point(26, 140)
        Me.lblShift_PowerReintro_Plan45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_Plan45.Name = "lblShift_PowerReintro_Plan45"
        Me.lblShift_PowerReintro_Plan45.Size = New System.Drawing.Size(60, 13)
        Me.lblShift_PowerReintro_Plan45.TabIndex = 19
        Me.lblShift_PowerReintro_Plan45.Text = "4th-5th"
        Me.lblShift_PowerReintro_Plan45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboShift_PowerReintro_PlanUnk
        '
        Me.cboShift_PowerReintro_PlanUnk.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_PlanUnk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_PlanUnk.FormattingEnabled = True
        Me.cboShift_PowerReintro_PlanUnk.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_PlanUnk.Location = New System.Drawing.Point(91, 255)
        Me.cboShift_PowerReintro_PlanUnk.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_PlanUnk.Name = "cboShift_PowerReintro_PlanUnk"
        Me.cboShift_PowerReintro_PlanUnk.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_PlanUnk.TabIndex = 24
        '
        'cboShift_PowerReintro_Plan45
        '
        Me.cboShift_PowerReintro_Plan45.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_Plan45.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_Plan45.FormattingEnabled = True
        Me.cboShift_PowerReintro_Plan45.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_Plan45.Location = New System.Drawing.Point(91, 137)
        Me.cboShift_PowerReintro_Plan45.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_Plan45.Name = "cboShift_PowerReintro_Plan45"
        Me.cboShift_PowerReintro_Plan45.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_Plan45.TabIndex = 20
        '
        'lblShift_PowerReintro_PlanUnk
        '
        Me.lblShift_PowerReintro_PlanUnk.Location = New System.Drawing.Point(7, 258)
        Me.lblShift_PowerReintro_PlanUnk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_PlanUnk.Name = "lblShift_PowerReintro_PlanUnk"
        Me.lblShift_PowerReintro_PlanUnk.Size = New System.Drawing.Size(80, 13)
        Me.lblShift_PowerReintro_PlanUnk.TabIndex = 23
        Me.lblShift_PowerReintro_PlanUnk.Text = "Gear Unknown"
        Me.lblShift_PowerReintro_PlanUnk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShift_PowerReintro_Plan56
        '
        Me.lblShift_PowerReintro_Plan56.Location = New System.Drawing.Point(26, 174)
        Me.lblShift_PowerReintro_Plan56.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShift_PowerReintro_Plan56.Name = "lblShift_PowerReintro_Plan56"
        Me.lblShift_PowerReintro_Plan56.Size = New System.Drawing.Size(60, 13)
        Me.lblShift_PowerReintro_Plan56.TabIndex = 21
        Me.lblShift_PowerReintro_Plan56.Text = "5th-6th"
        Me.lblShift_PowerReintro_Plan56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboShift_PowerReintro_Plan56
        '
        Me.cboShift_PowerReintro_Plan56.BackColor = System.Drawing.Color.White
        Me.cboShift_PowerReintro_Plan56.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift_PowerReintro_Plan56.FormattingEnabled = True
        Me.cboShift_PowerReintro_Plan56.Items.AddRange(New Object() {"Very Fast", "Fast", "Medium", "Soft", "Very Soft"})
        Me.cboShift_PowerReintro_Plan56.Location = New System.Drawing.Point(91, 171)
        Me.cboShift_PowerReintro_Plan56.Margin = New System.Windows.Forms.Padding(2)
        Me.cboShift_PowerReintro_Plan56.Name = "cboShift_PowerReintro_Plan56"
        Me.cboShift_PowerReintro_Plan56.Size = New System.Drawing.Size(70, 21)
        Me.cboShift_PowerReintro_Plan56.TabIndex = 22
        '
        'gbShift_PowerReintro_Configuration
        '
        Me.gbShift_PowerReintro_Configuration.Controls.Add(Me.chkShift_PowerReintro_WaitForTweenSparks)
        Me.gbShift_PowerReintro_Configuration.Controls.Add(Me.updShift_PowerReintro_ThresholdRPM)
        Me.gbShift_PowerReintro_Configuration.Controls.Add(Me.Label43)
        Me.gbShift_PowerReintro_Configuration.Location = New System.Drawing.Point(122, 18)
        Me.gbShift_PowerReintro_Configuration.Name = "gbShift_PowerReintro_Configuration"
        Me.gbShift_PowerReintro_Configuration.Size = New System.Drawing.Size(200, 310)
        Me.gbShift_PowerReintro_Configuration.TabIndex = 30
        Me.gbShift_PowerReintro_Configuration.TabStop = False
        Me.gbShift_PowerReintro_Configuration.Text = "Configuration"
        '
        'chkShift_PowerReintro_WaitForTweenSparks
        '
        Me.chkShift_PowerReintro_WaitForTweenSparks.Location = New System.Drawing.Point(25, 124)
        Me.chkShift_PowerReintro_WaitForTweenSparks.Name = "chkShift_PowerReintro_WaitForTweenSparks"
        Me.chkShift_PowerReintro_WaitForTweenSparks.Size = New System.Drawing.Size(137, 59)
        Me.chkShift_PowerReintro_WaitForTweenSparks.TabIndex = 0
        Me.chkShift_PowerReintro_WaitForTweenSparks.Text = "Preserve Whole Power Strokes at Shift Start"
        Me.chkShift_PowerReintro_WaitForTweenSparks.UseVisualStyleBackColor = True
        '
        'updShift_PowerReintro_ThresholdRPM
        '
        Me.updShift_PowerReintro_ThresholdRPM.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.updShift_PowerReintro_ThresholdRPM.Location = New System.Drawing.Point(54, 76)
        Me.updShift_PowerReintro_ThresholdRPM.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.updShift_PowerReintro_ThresholdRPM.Minimum = New Decimal(New Integer() {4000, 0, 0, 0})
        Me.updShift_PowerReintro_ThresholdRPM.Name = "updShift_PowerReintro_ThresholdRPM"
        Me.updShift_PowerReintro_ThresholdRPM.Size = New System.Drawing.Size(79, 20)
        Me.updShift_PowerReintro_ThresholdRPM.TabIndex = 4
        Me.updShift_PowerReintro_ThresholdRPM.Value = New Decimal(New Integer() {8000, 0, 0, 0})
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(18, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(151, 13)
        Me.Label43.TabIndex = 5
        Me.Label43.Text = "Do Not Apply Below this RPM:"
        '
        'tabPowerReintroStrategies
        '
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_EndOfShift)
        Me.tabPowerReintroStrategies.Controls.Add(Me.btnShift_PowerReintroStrat_4_SelectAll)
        Me.tabPowerReintroStrategies.Controls.Add(Me.btnShift_PowerReintroStrat_3_SelectAll)
        Me.tabPowerReintroStrategies.Controls.Add(Me.btnShift_PowerReintroStrat_2_SelectAll)
        Me.tabPowerReintroStrategies.Controls.Add(Me.btnShift_PowerReintroStrat_1_SelectAll)
        Me.tabPowerReintroStrategies.Controls.Add(Me.btnShift_PowerReintroStrat_0_SelectAll)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_SparksToApply)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_Time)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_VerySoft)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_Medium)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_Soft)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_Fast)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_VeryFast)
        Me.tabPowerReintroStrategies.Controls.Add(Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution)
        Me.tabPowerReintroStrategies.Location = New System.Drawing.Point(4, 22)
        Me.tabPowerReintroStrategies.Name = "tabPowerReintroStrategies"
        Me.tabPowerReintroStrategies.Size = New System.Drawing.Size(682, 351)
        Me.tabPowerReintroStrategies.TabIndex = 2
        Me.tabPowerReintroStrategies.Text = "Power-Reintroduction Strategies"
        Me.tabPowerReintroStrategies.UseVisualStyleBackColor = True
        '
        'lblShift_PowerReintro_Strategies_EndOfShift
        '
        Me.lblShift_PowerReintro_Strategies_EndOfShift.AutoSize = True
        Me.lblShift_PowerReintro_Strategies_EndOfShift.Location = New System.Drawing.Point(42, 15)
        Me.lblShift_PowerReintro_Strategies_EndOfShift.Name = "lblShift_PowerReintro_Strategies_EndOfShift"
        Me.lblShift_PowerReintro_Strategies_EndOfShift.Size = New System.Drawing.Size(62, 13)
        Me.lblShift_PowerReintro_Strategies_EndOfShift.TabIndex = 13
        Me.lblShift_PowerReintro_Strategies_EndOfShift.Text = "End of Shift"
        '
        'btnShift_PowerReintroStrat_4_SelectAll
        '
        Me.btnShift_PowerReintroStrat_4_SelectAll.Location = New System.Drawing.Point(604, 235)
        Me.btnShift_PowerReintroStrat_4_SelectAll.Name = "btnShift_PowerReintroStrat_4_SelectAll"
        Me.btnShift_PowerReintroStrat_4_SelectAll.Size = New System.Drawing.Size(61, 23)
        Me.btnShift_PowerReintroStrat_4_SelectAll.TabIndex = 12
        Me.btnShift_PowerReintroStrat_4_SelectAll.Text = "Select All"
        Me.btnShift_PowerReintroStrat_4_SelectAll.UseVisualStyleBackColor = True
        '
        'btnShift_PowerReintroStrat_3_SelectAll
        '
        Me.btnShift_PowerReintroStrat_3_SelectAll.Location = New System.Drawing.Point(604, 205)
        Me.btnShift_PowerReintroStrat_3_SelectAll.Name = "btnShift_PowerReintroStrat_3_SelectAll"
        Me.btnShift_PowerReintroStrat_3_SelectAll.Size = New System.Drawing.Size(61, 23)
        Me.btnShift_PowerReintroStrat_3_SelectAll.TabIndex = 11
        Me.btnShift_PowerReintroStrat_3_SelectAll.Text = "Select All"
        Me.btnShift_PowerReintroStrat_3_SelectAll.UseVisualStyleBackColor = True
        '
        'btnShift_PowerReintroStrat_2_SelectAll
        '
        Me.btnShift_PowerReintroStrat_2_SelectAll.Location = New System.Drawing.Point(604, 175)
        Me.btnShift_PowerReintroStrat_2_SelectAll.Name = "btnShift_PowerReintroStrat_2_SelectAll"
        Me.btnShift_PowerReintroStrat_2_SelectAll.Size = New System.Drawing.Size(61, 23)
        Me.btnShift_PowerReintroStrat_2_SelectAll.TabIndex = 10
        Me.btnShift_PowerReintroStrat_2_SelectAll.Text = "Select All"
        Me.btnShift_PowerReintroStrat_2_SelectAll.UseVisualStyleBackColor = True
        '
        'btnShift_PowerReintroStrat_1_SelectAll
        '
        Me.btnShift_PowerReintroStrat_1_SelectAll.Location = New System.Drawing.Point(604, 145)
        Me.btnShift_PowerReintroStrat_1_SelectAll.Name = "btnShift_PowerReintroStrat_1_SelectAll"
        Me.btnShift_PowerReintroStrat_1_SelectAll.Size = New System.Drawing.Size(61, 23)
        Me.btnShift_PowerReintroStrat_1_SelectAll.TabIndex = 9
        Me.btnShift_PowerReintroStrat_1_SelectAll.Text = "Select All"
        Me.btnShift_PowerReintroStrat_1_SelectAll.UseVisualStyleBackColor = True
        '
        'btnShift_PowerReintroStrat_0_SelectAll
        '
        Me.btnShift_PowerReintroStrat_0_SelectAll.Location = New System.Drawing.Point(604, 115)
        Me.btnShift_PowerReintroStrat_0_SelectAll.Name = "btnShift_PowerReintroStrat_0_SelectAll"
        Me.btnShift_PowerReintroStrat_0_SelectAll.Size = New System.Drawing.Size(61, 23)
        Me.btnShift_PowerReintroStrat_0_SelectAll.TabIndex = 8
        Me.btnShift_PowerReintroStrat_0_SelectAll.Text = "Select All"
        Me.btnShift_PowerReintroStrat_0_SelectAll.UseVisualStyleBackColor = True
        '
        'lblShift_PowerReintro_Strategies_SparksToApply
        '
        Me.lblShift_PowerReintro_Strategies_SparksToApply.AutoSize = True
        Me.lblShift_PowerReintro_Strategies_SparksToApply.Location = New System.Drawing.Point(270, 283)
        Me.lblShift_PowerReintro_Strategies_SparksToApply.Name = "lblShift_PowerReintro_Strategies_SparksToApply"
        Me.lblShift_PowerReintro_Strategies_SparksToApply.Size = New System.Drawing.Size(72, 13)
        Me.lblShift_PowerReintro_Strategies_SparksToApply.TabIndex = 7
        Me.lblShift_PowerReintro_Strategies_SparksToApply.Text = "Sparks to Fire"
        Me.lblShift_PowerReintro_Strategies_SparksToApply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblShift_PowerReintro_Strategies_Time
        '
        Me.lblShift_PowerReintro_Strategies_Time.AutoSize = True
        Me.lblShift_PowerReintro_Strategies_Time.Location = New System.Drawing.Point(540, 55)
        Me.lblShift_PowerReintro_Strategies_Time.Name = "lblShift_PowerReintro_Strategies_Time"
        Me.lblShift_PowerReintro_Strategies_Time.Size = New System.Drawing.Size(30, 13)
        Me.lblShift_PowerReintro_Strategies_Time.TabIndex = 6
        Me.lblShift_PowerReintro_Strategies_Time.Text = "Time"
        '
        'lblShift_PowerReintro_Strategies_VerySoft
        '
        Me.lblShift_PowerReintro_Strategies_VerySoft.Location = New System.Drawing.Point(6, 240)
        Me.lblShift_PowerReintro_Strategies_VerySoft.Name = "lblShift_PowerReintro_Strategies_VerySoft"
        Me.lblShift_PowerReintro_Strategies_VerySoft.Size = New System.Drawing.Size(62, 13)
        Me.lblShift_PowerReintro_Strategies_VerySoft.TabIndex = 5
        Me.lblShift_PowerReintro_Strategies_VerySoft.Text = "Very Soft:"
        Me.lblShift_PowerReintro_Strategies_VerySoft.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShift_PowerReintro_Strategies_Medium
        '
        Me.lblShift_PowerReintro_Strategies_Medium.Location = New System.Drawing.Point(6, 180)
        Me.lblShift_PowerReintro_Strategies_Medium.Name = "lblShift_PowerReintro_Strategies_Medium"
        Me.lblShift_PowerReintro_Strategies_Medium.Size = New System.Drawing.Size(62, 13)
        Me.lblShift_PowerReintro_Strategies_Medium.TabIndex = 4
        Me.lblShift_PowerReintro_Strategies_Medium.Text = "Medium:"
        Me.lblShift_PowerReintro_Strategies_Medium.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShift_PowerReintro_Strategies_Soft
        '
        Me.lblShift_PowerReintro_Strategies_Soft.Location = New System.Drawing.Point(6, 210)
        Me.lblShift_PowerReintro_Strategies_Soft.Name = "lblShift_PowerReintro_Strategies_Soft"
        Me.lblShift_PowerReintro_Strategies_Soft.Size = New System.Drawing.Size(62, 13)
        Me.lblShift_PowerReintro_Strategies_Soft.TabIndex = 3
        Me.lblShift_PowerReintro_Strategies_Soft.Text = "Soft:"
        Me.lblShift_PowerReintro_Strategies_Soft.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShift_PowerReintro_Strategies_Fast
        '
        Me.lblShift_PowerReintro_Strategies_Fast.Location = New System.Drawing.Point(6, 150)
        Me.lblShift_PowerReintro_Strategies_Fast.Name = "lblShift_PowerReintro_Strategies_Fast"
        Me.lblShift_PowerReintro_Strategies_Fast.Size = New System.Drawing.Size(62, 13)
        Me.lblShift_PowerReintro_Strategies_Fast.TabIndex = 2
        Me.lblShift_PowerReintro_Strategies_Fast.Text = "Fast:"
        Me.lblShift_PowerReintro_Strategies_Fast.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShift_PowerReintro_Strategies_VeryFast
        '
        Me.lblShift_PowerReintro_Strategies_VeryFast.Location = New System.Drawing.Point(6, 120)
        Me.lblShift_PowerReintro_Strategies_VeryFast.Name = "lblShift_PowerReintro_Strategies_VeryFast"
        Me.lblShift_PowerReintro_Strategies_VeryFast.Size = New System.Drawing.Size(62, 13)
        Me.lblShift_PowerReintro_Strategies_VeryFast.TabIndex = 1
        Me.lblShift_PowerReintro_Strategies_VeryFast.Text = "Very Fast:"
        Me.lblShift_PowerReintro_Strategies_VeryFast.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShift_PowerReintro_Strategies_CranskshaftRevolution
        '
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution.Location = New System.Drawing.Point(6, 72)
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution.Name = "lblShift_PowerReintro_Strategies_CranskshaftRevolution"
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution.Size = New System.Drawing.Size(62, 35)
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution.TabIndex = 0
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution.Text = "Crankshaft Revolution:"
        Me.lblShift_PowerReintro_Strategies_CranskshaftRevolution.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabBlip
        '
        Me.tabBlip.Controls.Add(Me.Label4)
        Me.tabBlip.Controls.Add(Me.gbxBlip_SensitivitySelectionMethod)
        Me.tabBlip.Controls.Add(Me.gbxBlip_BlipCharacteristics)
        Me.tabBlip.Controls.Add(Me.gbxBlip_InhibitUnachievableBlip)
        Me.tabBlip.Location = New System.Drawing.Point(4, 22)
        Me.tabBlip.Name = "tabBlip"
        Me.tabBlip.Size = New System.Drawing.Size(695, 383)
        Me.tabBlip.TabIndex = 2
        Me.tabBlip.Text = "Blip"
        Me.tabBlip.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(151, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(392, 24)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = """Blip"" = downshift to next lower gear."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbxBlip_SensitivitySelectionMethod
        '
        Me.gbxBlip_SensitivitySelectionMethod.Controls.Add(Me.updCommonBlipTriggerForce)
        Me.gbxBlip_SensitivitySelectionMethod.Controls.Add(Me.lblCommonBlipCriterionKg)
        Me.gbxBlip_SensitivitySelectionMethod.Controls.Add(Me.chkUseOneBlipTriggerForce)
        Me.gbxBlip_SensitivitySelectionMethod.Location = New System.Drawing.Point(151, 34)
        Me.gbxBlip_SensitivitySelectionMethod.Name = "gbxBlip_SensitivitySelectionMethod"
        Me.gbxBlip_SensitivitySelectionMethod.Size = New System.Drawing.Size(392, 46)
        Me.gbxBlip_SensitivitySelectionMethod.TabIndex = 1
        Me.gbxBlip_SensitivitySelectionMethod.TabStop = False
        Me.gbxBlip_SensitivitySelectionMethod.Text = "Blip Sensitivity Selection Method"
        '
        'updCommonBlipTriggerForce
        '
        Me.updCommonBlipTriggerForce.DecimalPlaces = 1
        Me.updCommonBlipTriggerForce.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updCommonBlipTriggerForce.Location = New System.Drawing.Point(281, 19)
        Me.updCommonBlipTriggerForce.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updCommonBlipTriggerForce.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updCommonBlipTriggerForce.Name = "updCommonBlipTriggerForce"
        Me.updCommonBlipTriggerForce.Size = New System.Drawing.Size(59, 20)
        Me.updCommonBlipTriggerForce.TabIndex = 1
        Me.updCommonBlipTriggerForce.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblCommonBlipCriterionKg
        '
        Me.lblCommonBlipCriterionKg.Location = New System.Drawing.Point(346, 21)
    End Sub

End Class
