Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.txtGear2Ratio.Location = New System.Drawing.Point(131, 46)
        Me.txtGear2Ratio.Name = "txtGear2Ratio"
        Me.txtGear2Ratio.ReadOnly = True
        Me.txtGear2Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear2Ratio.TabIndex = 5
        Me.txtGear2Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl2ndGearRatio
        '
        Me.lbl2ndGearRatio.Location = New System.Drawing.Point(6, 49)
        Me.lbl2ndGearRatio.Name = "lbl2ndGearRatio"
        Me.lbl2ndGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl2ndGearRatio.TabIndex = 4
        Me.lbl2ndGearRatio.Text = "Ratio for 2nd Gear:"
        Me.lbl2ndGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGear1Ratio
        '
        Me.txtGear1Ratio.Location = New System.Drawing.Point(131, 20)
        Me.txtGear1Ratio.Name = "txtGear1Ratio"
        Me.txtGear1Ratio.ReadOnly = True
        Me.txtGear1Ratio.Size = New System.Drawing.Size(71, 20)
        Me.txtGear1Ratio.TabIndex = 1
        Me.txtGear1Ratio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl1stGearRatio
        '
        Me.lbl1stGearRatio.Location = New System.Drawing.Point(6, 23)
        Me.lbl1stGearRatio.Name = "lbl1stGearRatio"
        Me.lbl1stGearRatio.Size = New System.Drawing.Size(119, 13)
        Me.lbl1stGearRatio.TabIndex = 0
        Me.lbl1stGearRatio.Text = "Ratio for 1st Gear:"
        Me.lbl1stGearRatio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabHMSS
        '
        Me.tabHMSS.Controls.Add(Me.gbxHmss_MinimumKillTimeSelectionMethod)
        Me.tabHMSS.Controls.Add(Me.btnWhatsIsHMSS)
        Me.tabHMSS.Controls.Add(Me.btnWhatsIsHmssShoeBootHardness)
        Me.tabHMSS.Controls.Add(Me.Label37)
        Me.tabHMSS.Controls.Add(Me.chkUseHmssShiftTechnology)
        Me.tabHMSS.Controls.Add(Me.lblHMSSNoteOnMaxKillTimes)
        Me.tabHMSS.Controls.Add(Me.gbxHmss_HmssCharacteristics)
        Me.tabHMSS.Controls.Add(Me.gbxHmss_ShoeBootHardness)
        Me.tabHMSS.Location = New System.Drawing.Point(4, 22)
        Me.tabHMSS.Name = "tabHMSS"
        Me.tabHMSS.Size = New System.Drawing.Size(695, 383)
        Me.tabHMSS.TabIndex = 11
        Me.tabHMSS.Text = "HMSS"
        Me.tabHMSS.UseVisualStyleBackColor = True
        '
        'gbxHmss_MinimumKillTimeSelectionMethod
        '
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Controls.Add(Me.updCommonHmssMinimumKillTime)
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Controls.Add(Me.lblCommonHmssCriterionMs)
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Controls.Add(Me.chkUseOneMinimumKillTime)
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Location = New System.Drawing.Point(151, 34)
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Name = "gbxHmss_MinimumKillTimeSelectionMethod"
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Size = New System.Drawing.Size(392, 46)
        Me.gbxHmss_MinimumKillTimeSelectionMethod.TabIndex = 3
        Me.gbxHmss_MinimumKillTimeSelectionMethod.TabStop = False
        Me.gbxHmss_MinimumKillTimeSelectionMethod.Text = "Minimum Kill Time Selection Method"
        '
        'updCommonHmssMinimumKillTime
        '
        Me.updCommonHmssMinimumKillTime.Location = New System.Drawing.Point(257, 19)
        Me.updCommonHmssMinimumKillTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updCommonHmssMinimumKillTime.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updCommonHmssMinimumKillTime.Name = "updCommonHmssMinimumKillTime"
        Me.updCommonHmssMinimumKillTime.Size = New System.Drawing.Size(59, 20)
        Me.updCommonHmssMinimumKillTime.TabIndex = 1
        Me.updCommonHmssMinimumKillTime.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'lblCommonHmssCriterionMs
        '
        Me.lblCommonHmssCriterionMs.Location = New System.Drawing.Point(322, 21)
        Me.lblCommonHmssCriterionMs.Name = "lblCommonHmssCriterionMs"
        Me.lblCommonHmssCriterionMs.Size = New System.Drawing.Size(30, 13)
        Me.lblCommonHmssCriterionMs.TabIndex = 2
        Me.lblCommonHmssCriterionMs.Text = "ms"
        Me.lblCommonHmssCriterionMs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUseOneMinimumKillTime
        '
        Me.chkUseOneMinimumKillTime.AutoSize = True
        Me.chkUseOneMinimumKillTime.Location = New System.Drawing.Point(22, 20)
        Me.chkUseOneMinimumKillTime.Name = "chkUseOneMinimumKillTime"
        Me.chkUseOneMinimumKillTime.Size = New System.Drawing.Size(209, 17)
        Me.chkUseOneMinimumKillTime.TabIndex = 0
        Me.chkUseOneMinimumKillTime.Text = "Use one minimum kill time for all gears?"
        Me.chkUseOneMinimumKillTime.UseVisualStyleBackColor = True
        '
        'btnWhatsIsHMSS
        '
        Me.btnWhatsIsHMSS.Location = New System.Drawing.Point(574, 4)
        Me.btnWhatsIsHMSS.Name = "btnWhatsIsHMSS"
        Me.btnWhatsIsHMSS.Size = New System.Drawing.Size(94, 23)
        Me.btnWhatsIsHMSS.TabIndex = 2
        Me.btnWhatsIsHMSS.Text = "What Is HMSS?"
        Me.btnWhatsIsHMSS.UseVisualStyleBackColor = True
        '
        'btnWhatsIsHmssShoeBootHardness
        '
        Me.btnWhatsIsHmssShoeBootHardness.Location = New System.Drawing.Point(574, 329)
        Me.btnWhatsIsHmssShoeBootHardness.Name = "btnWhatsIsHmssShoeBootHardness"
        Me.btnWhatsIsHmssShoeBootHardness.Size = New System.Drawing.Size(84, 23)
        Me.btnWhatsIsHmssShoeBootHardness.TabIndex = 7
        Me.btnWhatsIsHmssShoeBootHardness.Text = "What Is This?"
        Me.btnWhatsIsHmssShoeBootHardness.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(147, 5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(400, 29)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "HMSS stands for HM Seamless Shift Technology"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkUseHmssShiftTechnology
        '
        Me.chkUseHmssShiftTechnology.AutoSize = True
        Me.chkUseHmssShiftTechnology.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkUseHmssShiftTechnology.Location = New System.Drawing.Point(42, 169)
        Me.chkUseHmssShiftTechnology.Name = "chkUseHmssShiftTechnology"
        Me.chkUseHmssShiftTechnology.Size = New System.Drawing.Size(70, 31)
        Me.chkUseHmssShiftTechnology.TabIndex = 0
        Me.chkUseHmssShiftTechnology.Text = "Use HMSS?"
        Me.chkUseHmssShiftTechnology.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkUseHmssShiftTechnology.UseVisualStyleBackColor = True
        '
        'lblHMSSNoteOnMaxKillTimes
        '
        Me.lblHMSSNoteOnMaxKillTimes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHMSSNoteOnMaxKillTimes.Location = New System.Drawing.Point(562, 155)
        Me.lblHMSSNoteOnMaxKillTimes.Name = "lblHMSSNoteOnMaxKillTimes"
        Me.lblHMSSNoteOnMaxKillTimes.Size = New System.Drawing.Size(118, 72)
        Me.lblHMSSNoteOnMaxKillTimes.TabIndex = 5
        Me.lblHMSSNoteOnMaxKillTimes.Text = "Note:  Maximum Kill Times are the durations set in the Shift Tab."
        Me.lblHMSSNoteOnMaxKillTimes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbxHmss_HmssCharacteristics
        '
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.chkUseHmssGear6)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.chkUseHmssGear5)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.chkUseHmssGear4)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.chkUseHmssGear3)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.chkUseHmssGear2)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.Label42)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.chkUseHmssGear1)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTimeFromUnknownGear)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTimeForUnknownGear)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMsUnkGear)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMsUnkGear)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionFromUnknownGear)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTime67)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTime56)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTime45)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTime34)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTime23)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssMinKillTime12)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTime67)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTime56)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTime45)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTime34)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTime23)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.updHmssAddKillTime12)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMs6)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMs6)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionGear6)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblMinimumKillTime)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblAdditionalKillTime)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMs5)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMs5)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionGear5)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMs4)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMs4)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionGear4)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMs3)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMs3)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionGear3)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMs2)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMs2)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionGear2)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssMinKillTimeMs1)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssAddKillTimeMs1)
        Me.gbxHmss_HmssCharacteristics.Controls.Add(Me.lblHmssCriterionGear1)
        Me.gbxHmss_HmssCharacteristics.Location = New System.Drawing.Point(151, 85)
        Me.gbxHmss_HmssCharacteristics.Name = "gbxHmss_HmssCharacteristics"
        Me.gbxHmss_HmssCharacteristics.Size = New System.Drawing.Size(392, 217)
        Me.gbxHmss_HmssCharacteristics.TabIndex = 4
        Me.gbxHmss_HmssCharacteristics.TabStop = False
        Me.gbxHmss_HmssCharacteristics.Text = "Hmss Characteristics"
        '
        'chkUseHmssGear6
        '
        Me.chkUseHmssGear6.AutoSize = True
        Me.chkUseHmssGear6.Location = New System.Drawing.Point(141, 156)
        Me.chkUseHmssGear6.Name = "chkUseHmssGear6"
        Me.chkUseHmssGear6.Size = New System.Drawing.Size(15, 14)
        Me.chkUseHmssGear6.TabIndex = 34
        Me.chkUseHmssGear6.UseVisualStyleBackColor = True
        '
        'chkUseHmssGear5
        '
        Me.chkUseHmssGear5.AutoSize = True
        Me.chkUseHmssGear5.Location = New System.Drawing.Point(141, 132)
        Me.chkUseHmssGear5.Name = "chkUseHmssGear5"
        Me.chkUseHmssGear5.Size = New System.Drawing.Size(15, 14)
        Me.chkUseHmssGear5.TabIndex = 28
        Me.chkUseHmssGear5.UseVisualStyleBackColor = True
        '
        'chkUseHmssGear4
        '
        Me.chkUseHmssGear4.AutoSize = True
        Me.chkUseHmssGear4.Location = New System.Drawing.Point(141, 108)
        Me.chkUseHmssGear4.Name = "chkUseHmssGear4"
        Me.chkUseHmssGear4.Size = New System.Drawing.Size(15, 14)
        Me.chkUseHmssGear4.TabIndex = 22
        Me.chkUseHmssGear4.UseVisualStyleBackColor = True
        '
        'chkUseHmssGear3
        '
        Me.chkUseHmssGear3.AutoSize = True
        Me.chkUseHmssGear3.Location = New System.Drawing.Point(141, 84)
        Me.chkUseHmssGear3.Name = "chkUseHmssGear3"
        Me.chkUseHmssGear3.Size = New System.Drawing.Size(15, 14)
        Me.chkUseHmssGear3.TabIndex = 16
        Me.chkUseHmssGear3.UseVisualStyleBackColor = True
        '
        'chkUseHmssGear2
        '
        Me.chkUseHmssGear2.AutoSize = True
        Me.chkUseHmssGear2.Location = New System.Drawing.Point(141, 60)
        Me.chkUseHmssGear2.Name = "chkUseHmssGear2"
        Me.chkUseHmssGear2.Size = New System.Drawing.Size(15, 14)
        Me.chkUseHmssGear2.TabIndex = 10
        Me.chkUseHmssGear2.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(133, 11)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 13)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Use?"
        '
        'chkUseHmssGear1
        '
        Me.chkUseHmssGear1.AutoSize = True
        Me.chkUseHmssGear1.Location = New System.Drawing.Point(141, 36)
        Me.chkUseHmssGear1.Name = "chkUseHmssGear1"
        Me.chkUseHmssGear1.Size = New System.Drawing.Size(15, 14)
        Me.chkUseHmssGear1.TabIndex = 4
        Me.chkUseHmssGear1.UseVisualStyleBackColor = True
        '
        'updHmssMinKillTimeFromUnknownGear
        '
        Me.updHmssMinKillTimeFromUnknownGear.Location = New System.Drawing.Point(183, 188)
        Me.updHmssMinKillTimeFromUnknownGear.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTimeFromUnknownGear.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTimeFromUnknownGear.Name = "updHmssMinKillTimeFromUnknownGear"
        Me.updHmssMinKillTimeFromUnknownGear.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTimeFromUnknownGear.TabIndex = 40
        Me.updHmssMinKillTimeFromUnknownGear.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssAddKillTimeForUnknownGear
        '
        Me.updHmssAddKillTimeForUnknownGear.Location = New System.Drawing.Point(293, 188)
        Me.updHmssAddKillTimeForUnknownGear.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTimeForUnknownGear.Name = "updHmssAddKillTimeForUnknownGear"
        Me.updHmssAddKillTimeForUnknownGear.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTimeForUnknownGear.TabIndex = 42
        '
        'lblHmssMinKillTimeMsUnkGear
        '
        Me.lblHmssMinKillTimeMsUnkGear.Location = New System.Drawing.Point(248, 190)
        Me.lblHmssMinKillTimeMsUnkGear.Name = "lblHmssMinKillTimeMsUnkGear"
        Me.lblHmssMinKillTimeMsUnkGear.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMsUnkGear.TabIndex = 41
        Me.lblHmssMinKillTimeMsUnkGear.Text = "ms"
        Me.lblHmssMinKillTimeMsUnkGear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMsUnkGear
        '
        Me.lblHmssAddKillTimeMsUnkGear.Location = New System.Drawing.Point(358, 190)
        Me.lblHmssAddKillTimeMsUnkGear.Name = "lblHmssAddKillTimeMsUnkGear"
        Me.lblHmssAddKillTimeMsUnkGear.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMsUnkGear.TabIndex = 43
        Me.lblHmssAddKillTimeMsUnkGear.Text = "ms"
        Me.lblHmssAddKillTimeMsUnkGear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionFromUnknownGear
        '
        Me.lblHmssCriterionFromUnknownGear.AutoSize = True
        Me.lblHmssCriterionFromUnknownGear.Location = New System.Drawing.Point(42, 190)
        Me.lblHmssCriterionFromUnknownGear.Name = "lblHmssCriterionFromUnknownGear"
        Me.lblHmssCriterionFromUnknownGear.Size = New System.Drawing.Size(114, 13)
        Me.lblHmssCriterionFromUnknownGear.TabIndex = 39
        Me.lblHmssCriterionFromUnknownGear.Text = "When Gear Unknown:"
        '
        'updHmssMinKillTime67
        '
        Me.updHmssMinKillTime67.Location = New System.Drawing.Point(183, 154)
        Me.updHmssMinKillTime67.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTime67.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTime67.Name = "updHmssMinKillTime67"
        Me.updHmssMinKillTime67.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTime67.TabIndex = 35
        Me.updHmssMinKillTime67.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssMinKillTime56
        '
        Me.updHmssMinKillTime56.Location = New System.Drawing.Point(183, 130)
        Me.updHmssMinKillTime56.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTime56.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTime56.Name = "updHmssMinKillTime56"
        Me.updHmssMinKillTime56.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTime56.TabIndex = 29
        Me.updHmssMinKillTime56.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssMinKillTime45
        '
        Me.updHmssMinKillTime45.Location = New System.Drawing.Point(183, 106)
        Me.updHmssMinKillTime45.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTime45.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTime45.Name = "updHmssMinKillTime45"
        Me.updHmssMinKillTime45.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTime45.TabIndex = 23
        Me.updHmssMinKillTime45.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssMinKillTime34
        '
        Me.updHmssMinKillTime34.Location = New System.Drawing.Point(183, 82)
        Me.updHmssMinKillTime34.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTime34.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTime34.Name = "updHmssMinKillTime34"
        Me.updHmssMinKillTime34.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTime34.TabIndex = 17
        Me.updHmssMinKillTime34.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssMinKillTime23
        '
        Me.updHmssMinKillTime23.Location = New System.Drawing.Point(183, 58)
        Me.updHmssMinKillTime23.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTime23.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTime23.Name = "updHmssMinKillTime23"
        Me.updHmssMinKillTime23.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTime23.TabIndex = 11
        Me.updHmssMinKillTime23.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssMinKillTime12
        '
        Me.updHmssMinKillTime12.Location = New System.Drawing.Point(183, 34)
        Me.updHmssMinKillTime12.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.updHmssMinKillTime12.Minimum = New Decimal(New Integer() {28, 0, 0, 0})
        Me.updHmssMinKillTime12.Name = "updHmssMinKillTime12"
        Me.updHmssMinKillTime12.Size = New System.Drawing.Size(59, 20)
        Me.updHmssMinKillTime12.TabIndex = 5
        Me.updHmssMinKillTime12.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'updHmssAddKillTime67
        '
        Me.updHmssAddKillTime67.Location = New System.Drawing.Point(293, 154)
        Me.updHmssAddKillTime67.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTime67.Name = "updHmssAddKillTime67"
        Me.updHmssAddKillTime67.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTime67.TabIndex = 37
        '
        'updHmssAddKillTime56
        '
        Me.updHmssAddKillTime56.Location = New System.Drawing.Point(293, 130)
        Me.updHmssAddKillTime56.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTime56.Name = "updHmssAddKillTime56"
        Me.updHmssAddKillTime56.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTime56.TabIndex = 31
        '
        'updHmssAddKillTime45
        '
        Me.updHmssAddKillTime45.Location = New System.Drawing.Point(293, 106)
        Me.updHmssAddKillTime45.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTime45.Name = "updHmssAddKillTime45"
        Me.updHmssAddKillTime45.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTime45.TabIndex = 25
        '
        'updHmssAddKillTime34
        '
        Me.updHmssAddKillTime34.Location = New System.Drawing.Point(293, 82)
        Me.updHmssAddKillTime34.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTime34.Name = "updHmssAddKillTime34"
        Me.updHmssAddKillTime34.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTime34.TabIndex = 19
        '
        'updHmssAddKillTime23
        '
        Me.updHmssAddKillTime23.Location = New System.Drawing.Point(293, 58)
        Me.updHmssAddKillTime23.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTime23.Name = "updHmssAddKillTime23"
        Me.updHmssAddKillTime23.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTime23.TabIndex = 13
        '
        'updHmssAddKillTime12
        '
        Me.updHmssAddKillTime12.Location = New System.Drawing.Point(293, 34)
        Me.updHmssAddKillTime12.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.updHmssAddKillTime12.Name = "updHmssAddKillTime12"
        Me.updHmssAddKillTime12.Size = New System.Drawing.Size(59, 20)
        Me.updHmssAddKillTime12.TabIndex = 7
        '
        'lblHmssMinKillTimeMs6
        '
        Me.lblHmssMinKillTimeMs6.Location = New System.Drawing.Point(248, 156)
        Me.lblHmssMinKillTimeMs6.Name = "lblHmssMinKillTimeMs6"
        Me.lblHmssMinKillTimeMs6.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMs6.TabIndex = 36
        Me.lblHmssMinKillTimeMs6.Text = "ms"
        Me.lblHmssMinKillTimeMs6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMs6
        '
        Me.lblHmssAddKillTimeMs6.Location = New System.Drawing.Point(358, 156)
        Me.lblHmssAddKillTimeMs6.Name = "lblHmssAddKillTimeMs6"
        Me.lblHmssAddKillTimeMs6.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMs6.TabIndex = 38
        Me.lblHmssAddKillTimeMs6.Text = "ms"
        Me.lblHmssAddKillTimeMs6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionGear6
        '
        Me.lblHmssCriterionGear6.AutoSize = True
        Me.lblHmssCriterionGear6.Location = New System.Drawing.Point(43, 156)
        Me.lblHmssCriterionGear6.Name = "lblHmssCriterionGear6"
        Me.lblHmssCriterionGear6.Size = New System.Drawing.Size(81, 13)
        Me.lblHmssCriterionGear6.TabIndex = 33
        Me.lblHmssCriterionGear6.Text = "6th to 7th Gear:"
        '
        'lblMinimumKillTime
        '
        Me.lblMinimumKillTime.AutoSize = True
        Me.lblMinimumKillTime.Location = New System.Drawing.Point(179, 11)
        Me.lblMinimumKillTime.Name = "lblMinimumKillTime"
        Me.lblMinimumKillTime.Size = New System.Drawing.Size(90, 13)
        Me.lblMinimumKillTime.TabIndex = 1
        Me.lblMinimumKillTime.Text = "Minimum Kill Time"
        '
        'lblAdditionalKillTime
        '
        Me.lblAdditionalKillTime.AutoSize = True
        Me.lblAdditionalKillTime.Location = New System.Drawing.Point(286, 11)
        Me.lblAdditionalKillTime.Name = "lblAdditionalKillTime"
        Me.lblAdditionalKillTime.Size = New System.Drawing.Size(95, 13)
        Me.lblAdditionalKillTime.TabIndex = 2
        Me.lblAdditionalKillTime.Text = "Additional Kill Time"
        '
        'lblHmssMinKillTimeMs5
        '
        Me.lblHmssMinKillTimeMs5.Location = New System.Drawing.Point(248, 132)
        Me.lblHmssMinKillTimeMs5.Name = "lblHmssMinKillTimeMs5"
        Me.lblHmssMinKillTimeMs5.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMs5.TabIndex = 30
        Me.lblHmssMinKillTimeMs5.Text = "ms"
        Me.lblHmssMinKillTimeMs5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMs5
        '
        Me.lblHmssAddKillTimeMs5.Location = New System.Drawing.Point(358, 132)
        Me.lblHmssAddKillTimeMs5.Name = "lblHmssAddKillTimeMs5"
        Me.lblHmssAddKillTimeMs5.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMs5.TabIndex = 32
        Me.lblHmssAddKillTimeMs5.Text = "ms"
        Me.lblHmssAddKillTimeMs5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionGear5
        '
        Me.lblHmssCriterionGear5.AutoSize = True
        Me.lblHmssCriterionGear5.Location = New System.Drawing.Point(43, 132)
        Me.lblHmssCriterionGear5.Name = "lblHmssCriterionGear5"
        Me.lblHmssCriterionGear5.Size = New System.Drawing.Size(81, 13)
        Me.lblHmssCriterionGear5.TabIndex = 27
        Me.lblHmssCriterionGear5.Text = "5th to 6th Gear:"
        '
        'lblHmssMinKillTimeMs4
        '
        Me.lblHmssMinKillTimeMs4.Location = New System.Drawing.Point(248, 108)
        Me.lblHmssMinKillTimeMs4.Name = "lblHmssMinKillTimeMs4"
        Me.lblHmssMinKillTimeMs4.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMs4.TabIndex = 24
        Me.lblHmssMinKillTimeMs4.Text = "ms"
        Me.lblHmssMinKillTimeMs4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMs4
        '
        Me.lblHmssAddKillTimeMs4.Location = New System.Drawing.Point(358, 108)
        Me.lblHmssAddKillTimeMs4.Name = "lblHmssAddKillTimeMs4"
        Me.lblHmssAddKillTimeMs4.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMs4.TabIndex = 26
        Me.lblHmssAddKillTimeMs4.Text = "ms"
        Me.lblHmssAddKillTimeMs4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionGear4
        '
        Me.lblHmssCriterionGear4.AutoSize = True
        Me.lblHmssCriterionGear4.Location = New System.Drawing.Point(43, 108)
        Me.lblHmssCriterionGear4.Name = "lblHmssCriterionGear4"
        Me.lblHmssCriterionGear4.Size = New System.Drawing.Size(81, 13)
        Me.lblHmssCriterionGear4.TabIndex = 21
        Me.lblHmssCriterionGear4.Text = "4th to 5th Gear:"
        '
        'lblHmssMinKillTimeMs3
        '
        Me.lblHmssMinKillTimeMs3.Location = New System.Drawing.Point(248, 84)
        Me.lblHmssMinKillTimeMs3.Name = "lblHmssMinKillTimeMs3"
        Me.lblHmssMinKillTimeMs3.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMs3.TabIndex = 18
        Me.lblHmssMinKillTimeMs3.Text = "ms"
        Me.lblHmssMinKillTimeMs3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMs3
        '
        Me.lblHmssAddKillTimeMs3.Location = New System.Drawing.Point(358, 84)
        Me.lblHmssAddKillTimeMs3.Name = "lblHmssAddKillTimeMs3"
        Me.lblHmssAddKillTimeMs3.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMs3.TabIndex = 20
        Me.lblHmssAddKillTimeMs3.Text = "ms"
        Me.lblHmssAddKillTimeMs3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionGear3
        '
        Me.lblHmssCriterionGear3.AutoSize = True
        Me.lblHmssCriterionGear3.Location = New System.Drawing.Point(43, 84)
        Me.lblHmssCriterionGear3.Name = "lblHmssCriterionGear3"
        Me.lblHmssCriterionGear3.Size = New System.Drawing.Size(81, 13)
        Me.lblHmssCriterionGear3.TabIndex = 15
        Me.lblHmssCriterionGear3.Text = "3rd to 4th Gear:"
        '
        'lblHmssMinKillTimeMs2
        '
        Me.lblHmssMinKillTimeMs2.Location = New System.Drawing.Point(248, 60)
        Me.lblHmssMinKillTimeMs2.Name = "lblHmssMinKillTimeMs2"
        Me.lblHmssMinKillTimeMs2.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMs2.TabIndex = 12
        Me.lblHmssMinKillTimeMs2.Text = "ms"
        Me.lblHmssMinKillTimeMs2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMs2
        '
        Me.lblHmssAddKillTimeMs2.Location = New System.Drawing.Point(358, 60)
        Me.lblHmssAddKillTimeMs2.Name = "lblHmssAddKillTimeMs2"
        Me.lblHmssAddKillTimeMs2.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMs2.TabIndex = 14
        Me.lblHmssAddKillTimeMs2.Text = "ms"
        Me.lblHmssAddKillTimeMs2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionGear2
        '
        Me.lblHmssCriterionGear2.AutoSize = True
        Me.lblHmssCriterionGear2.Location = New System.Drawing.Point(40, 60)
        Me.lblHmssCriterionGear2.Name = "lblHmssCriterionGear2"
        Me.lblHmssCriterionGear2.Size = New System.Drawing.Size(84, 13)
        Me.lblHmssCriterionGear2.TabIndex = 9
        Me.lblHmssCriterionGear2.Text = "2nd to 3rd Gear:"
        '
        'lblHmssMinKillTimeMs1
        '
        Me.lblHmssMinKillTimeMs1.Location = New System.Drawing.Point(248, 36)
        Me.lblHmssMinKillTimeMs1.Name = "lblHmssMinKillTimeMs1"
        Me.lblHmssMinKillTimeMs1.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssMinKillTimeMs1.TabIndex = 6
        Me.lblHmssMinKillTimeMs1.Text = "ms"
        Me.lblHmssMinKillTimeMs1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssAddKillTimeMs1
        '
        Me.lblHmssAddKillTimeMs1.Location = New System.Drawing.Point(358, 36)
        Me.lblHmssAddKillTimeMs1.Name = "lblHmssAddKillTimeMs1"
        Me.lblHmssAddKillTimeMs1.Size = New System.Drawing.Size(30, 13)
        Me.lblHmssAddKillTimeMs1.TabIndex = 8
        Me.lblHmssAddKillTimeMs1.Text = "ms"
        Me.lblHmssAddKillTimeMs1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHmssCriterionGear1
        '
        Me.lblHmssCriterionGear1.AutoSize = True
        Me.lblHmssCriterionGear1.Location = New System.Drawing.Point(41, 36)
        Me.lblHmssCriterionGear1.Name = "lblHmssCriterionGear1"
        Me.lblHmssCriterionGear1.Size = New System.Drawing.Size(83, 13)
        Me.lblHmssCriterionGear1.TabIndex = 3
        Me.lblHmssCriterionGear1.Text = "1st to 2nd Gear:"
        '
        'gbxHmss_ShoeBootHardness
        '
        Me.gbxHmss_ShoeBootHardness.Controls.Add(Me.Label80)
        Me.gbxHmss_ShoeBootHardness.Controls.Add(Me.Label81)
        Me.gbxHmss_ShoeBootHardness.Controls.Add(Me.trkRiderShiftStyle_BootHardness)
        Me.gbxHmss_ShoeBootHardness.Location = New System.Drawing.Point(151, 307)
        Me.gbxHmss_ShoeBootHardness.Name = "gbxHmss_ShoeBootHardness"
        Me.gbxHmss_ShoeBootHardness.Size = New System.Drawing.Size(392, 64)
        Me.gbxHmss_ShoeBootHardness.TabIndex = 6
        Me.gbxHmss_ShoeBootHardness.TabStop = False
        Me.gbxHmss_ShoeBootHardness.Text = "Rider Shift Style"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(259, 31)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(30, 13)
        Me.Label80.TabIndex = 2
        Me.Label80.Text = "Hard"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(103, 31)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(26, 13)
        Me.Label81.TabIndex = 0
        Me.Label81.Text = "Soft"
        '
        'trkRiderShiftStyle_BootHardness
        '
        Me.trkRiderShiftStyle_BootHardness.LargeChange = 1
        Me.trkRiderShiftStyle_BootHardness.Location = New System.Drawing.Point(135, 12)
        Me.trkRiderShiftStyle_BootHardness.Maximum = 7
        Me.trkRiderShiftStyle_BootHardness.Name = "trkRiderShiftStyle_BootHardness"
        Me.trkRiderShiftStyle_BootHardness.Size = New System.Drawing.Size(117, 45)
        Me.trkRiderShiftStyle_BootHardness.TabIndex = 1
        '
        'tabShift
        '
        Me.tabShift.Controls.Add(Me.Label1)
        Me.tabShift.Controls.Add(Me.tcShiftConfigurationGroupsTabControl)
        Me.tabShift.Location = New System.Drawing.Point(4, 22)
        Me.tabShift.Name = "tabShift"
        Me.tabShift.Padding = New System.Windows.Forms.Padding(3)
        Me.tabShift.Size = New System.Drawing.Size(695, 383)
        Me.tabShift.TabIndex = 1
        Me.tabShift.Text = "Shift"
        Me.tabShift.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(365, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(324, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = """Shift"" = upshift to next higher gear."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tcShiftConfigurationGroupsTabControl
        '
        Me.tcShiftConfigurationGroupsTabControl.Controls.Add(Me.tabBasicShiftConfiguration)
        Me.tcShiftConfigurationGroupsTabControl.Controls.Add(Me.tabPowerReintroConfiguration)
        Me.tcShiftConfigurationGroupsTabControl.Controls.Add(Me.tabPowerReintroStrategies)
        Me.tcShiftConfigurationGroupsTabControl.Location = New System.Drawing.Point(2, 8)
        Me.tcShiftConfigurationGroupsTabControl.Name = "tcShiftConfigurationGroupsTabControl"
        Me.tcShiftConfigurationGroupsTabControl.SelectedIndex = 0
        Me.tcShiftConfigurationGroupsTabControl.Size = New System.Drawing.Size(690, 377)
        Me.tcShiftConfigurationGroupsTabControl.TabIndex = 8
        '
        'tabBasicShiftConfiguration
        '
        Me.tabBasicShiftConfiguration.Controls.Add(Me.gbxShift_SensitivitySelectionMethod)
        Me.tabBasicShiftConfiguration.Controls.Add(Me.gbxShift_ShiftCharacteristics)
        Me.tabBasicShiftConfiguration.Controls.Add(Me.gbxShift_InhibitUnachievableShift)
        Me.tabBasicShiftConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.tabBasicShiftConfiguration.Name = "tabBasicShiftConfiguration"
        Me.tabBasicShiftConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasicShiftConfiguration.Size = New System.Drawing.Size(682, 351)
        Me.tabBasicShiftConfiguration.TabIndex = 0
        Me.tabBasicShiftConfiguration.Text = "Basic Settings"
        Me.tabBasicShiftConfiguration.UseVisualStyleBackColor = True
        '
        'gbxShift_SensitivitySelectionMethod
        '
        Me.gbxShift_SensitivitySelectionMethod.Controls.Add(Me.updCommonShiftTriggerForce)
        Me.gbxShift_SensitivitySelectionMethod.Controls.Add(Me.lblCommonShiftCriterionKg)
        Me.gbxShift_SensitivitySelectionMethod.Controls.Add(Me.chkUseOneShiftTriggerForce)
        Me.gbxShift_SensitivitySelectionMethod.Location = New System.Drawing.Point(145, 8)
        Me.gbxShift_SensitivitySelectionMethod.Name = "gbxShift_SensitivitySelectionMethod"
        Me.gbxShift_SensitivitySelectionMethod.Size = New System.Drawing.Size(392, 46)
        Me.gbxShift_SensitivitySelectionMethod.TabIndex = 1
        Me.gbxShift_SensitivitySelectionMethod.TabStop = False
        Me.gbxShift_SensitivitySelectionMethod.Text = "Shift Sensitivity Selection Method"
        '
        'updCommonShiftTriggerForce
        '
        Me.updCommonShiftTriggerForce.DecimalPlaces = 1
        Me.updCommonShiftTriggerForce.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updCommonShiftTriggerForce.Location = New System.Drawing.Point(281, 19)
        Me.updCommonShiftTriggerForce.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updCommonShiftTriggerForce.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updCommonShiftTriggerForce.Name = "updCommonShiftTriggerForce"
        Me.updCommonShiftTriggerForce.Size = New System.Drawing.Size(59, 20)
        Me.updCommonShiftTriggerForce.TabIndex = 1
        Me.updCommonShiftTriggerForce.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblCommonShiftCriterionKg
        '
        Me.lblCommonShiftCriterionKg.Location = New System.Drawing.Point(346, 21)
        Me.lblCommonShiftCriterionKg.Name = "lblCommonShiftCriterionKg"
        Me.lblCommonShiftCriterionKg.Size = New System.Drawing.Size(30, 13)
        Me.lblCommonShiftCriterionKg.TabIndex = 2
        Me.lblCommonShiftCriterionKg.Text = "Kg"
        Me.lblCommonShiftCriterionKg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUseOneShiftTriggerForce
        '
        Me.chkUseOneShiftTriggerForce.AutoSize = True
        Me.chkUseOneShiftTriggerForce.Location = New System.Drawing.Point(22, 20)
        Me.chkUseOneShiftTriggerForce.Name = "chkUseOneShiftTriggerForce"
        Me.chkUseOneShiftTriggerForce.Size = New System.Drawing.Size(210, 17)
        Me.chkUseOneShiftTriggerForce.TabIndex = 0
        Me.chkUseOneShiftTriggerForce.Text = "Use one shift trigger force for all gears?"
        Me.chkUseOneShiftTriggerForce.UseVisualStyleBackColor = True
        '
        'gbxShift_ShiftCharacteristics
        '
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTimeFromUnknownGear)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForceFromUnknownGear)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMsFromUnknownGear)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKgFromUnknownGear)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionFromUnknownGear)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTime67)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTime56)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTime45)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTime34)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTime23)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftTime12)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForce67)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForce56)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForce45)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForce34)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForce23)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.updShiftForce12)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMs6)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKg6)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionGear6)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.Label2)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftForce)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMs5)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKg5)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionGear5)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMs4)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKg4)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionGear4)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMs3)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKg3)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionGear3)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMs2)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKg2)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionGear2)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionMs1)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionKg1)
        Me.gbxShift_ShiftCharacteristics.Controls.Add(Me.lblShiftCriterionGear1)
        Me.gbxShift_ShiftCharacteristics.Location = New System.Drawing.Point(145, 65)
        Me.gbxShift_ShiftCharacteristics.Name = "gbxShift_ShiftCharacteristics"
        Me.gbxShift_ShiftCharacteristics.Size = New System.Drawing.Size(392, 217)
        Me.gbxShift_ShiftCharacteristics.TabIndex = 2
        Me.gbxShift_ShiftCharacteristics.TabStop = False
        Me.gbxShift_ShiftCharacteristics.Text = "Shift Characteristics"
        '
        'updShiftTimeFromUnknownGear
        '
        Me.updShiftTimeFromUnknownGear.Location = New System.Drawing.Point(171, 188)
        Me.updShiftTimeFromUnknownGear.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.updShiftTimeFromUnknownGear.Minimum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.updShiftTimeFromUnknownGear.Name = "updShiftTimeFromUnknownGear"
        Me.updShiftTimeFromUnknownGear.Size = New System.Drawing.Size(59, 20)
        Me.updShiftTimeFromUnknownGear.TabIndex = 33
        Me.updShiftTimeFromUnknownGear.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updShiftForceFromUnknownGear
        '
        Me.updShiftForceFromUnknownGear.DecimalPlaces = 1
        Me.updShiftForceFromUnknownGear.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftForceFromUnknownGear.Location = New System.Drawing.Point(281, 188)
        Me.updShiftForceFromUnknownGear.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updShiftForceFromUnknownGear.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updShiftForceFromUnknownGear.Name = "updShiftForceFromUnknownGear"
        Me.updShiftForceFromUnknownGear.Size = New System.Drawing.Size(59, 20)
        Me.updShiftForceFromUnknownGear.TabIndex = 35
        Me.updShiftForceFromUnknownGear.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblShiftCriterionMsFromUnknownGear
        '
        Me.lblShiftCriterionMsFromUnknownGear.Location = New System.Drawing.Point(236, 190)
        Me.lblShiftCriterionMsFromUnknownGear.Name = "lblShiftCriterionMsFromUnknownGear"
        Me.lblShiftCriterionMsFromUnknownGear.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionMsFromUnknownGear.TabIndex = 34
        Me.lblShiftCriterionMsFromUnknownGear.Text = "ms"
        Me.lblShiftCriterionMsFromUnknownGear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionKgFromUnknownGear
        '
        Me.lblShiftCriterionKgFromUnknownGear.Location = New System.Drawing.Point(346, 190)
        Me.lblShiftCriterionKgFromUnknownGear.Name = "lblShiftCriterionKgFromUnknownGear"
        Me.lblShiftCriterionKgFromUnknownGear.Size = New System.Drawing.Size(30, 13)
        Me.lblShiftCriterionKgFromUnknownGear.TabIndex = 36
        Me.lblShiftCriterionKgFromUnknownGear.Text = "Kg"
        Me.lblShiftCriterionKgFromUnknownGear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShiftCriterionFromUnknownGear
        '
        Me.lblShiftCriterionFromUnknownGear.AutoSize = True
        Me.lblShiftCriterionFromUnknownGear.Location = New System.Drawing.Point(30, 190)
        Me.lblShiftCriterionFromUnknownGear.Name = "lblShiftCriterionFromUnknownGear"
        Me.lblShiftCriterionFromUnknownGear.Size = New System.Drawing.Size(136, 13)
        Me.lblShiftCriterionFromUnknownGear.TabIndex = 32
        Me.lblShiftCriterionFromUnknownGear.Text = "Use When Gear Unknown:"
        '
        'updShiftTime67
        '
        Me.updShiftTime67.Location = New System.Drawing.Point(171, 154)
        Me.updShiftTime67.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
    End Sub

End Class
