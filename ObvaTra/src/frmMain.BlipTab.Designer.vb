Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'lblCommonBlipCriterionKg
        '
        Me.lblCommonBlipCriterionKg.Name = "lblCommonBlipCriterionKg"
        Me.lblCommonBlipCriterionKg.Size = New System.Drawing.Size(30, 13)
        Me.lblCommonBlipCriterionKg.TabIndex = 2
        Me.lblCommonBlipCriterionKg.Text = "Kg"
        Me.lblCommonBlipCriterionKg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUseOneBlipTriggerForce
        '
        Me.chkUseOneBlipTriggerForce.AutoSize = True
        Me.chkUseOneBlipTriggerForce.Location = New System.Drawing.Point(22, 20)
        Me.chkUseOneBlipTriggerForce.Name = "chkUseOneBlipTriggerForce"
        Me.chkUseOneBlipTriggerForce.Size = New System.Drawing.Size(207, 17)
        Me.chkUseOneBlipTriggerForce.TabIndex = 0
        Me.chkUseOneBlipTriggerForce.Text = "Use one blip trigger force for all gears?"
        Me.chkUseOneBlipTriggerForce.UseVisualStyleBackColor = True
        '
        'gbxBlip_BlipCharacteristics
        '
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTimeFromUnknownGear)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForceFromUnknownGear)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromUnknownGear)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromUnknownGear)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromUnknownGear)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTime76)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTime65)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTime54)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTime43)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTime32)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipTime21)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForce76)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForce65)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForce54)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForce43)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForce32)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.updBlipForce21)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromGear7)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromGear7)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromGear7)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.Label3)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipForce)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromGear6)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromGear6)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromGear6)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromGear5)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromGear5)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromGear5)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromGear4)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromGear4)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromGear4)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromGear3)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromGear3)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromGear3)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionMsFromGear2)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionKgFromGear2)
        Me.gbxBlip_BlipCharacteristics.Controls.Add(Me.lblBlipCriterionFromGear2)
        Me.gbxBlip_BlipCharacteristics.Location = New System.Drawing.Point(151, 91)
        Me.gbxBlip_BlipCharacteristics.Name = "gbxBlip_BlipCharacteristics"
        Me.gbxBlip_BlipCharacteristics.Size = New System.Drawing.Size(392, 217)
        Me.gbxBlip_BlipCharacteristics.TabIndex = 2
        Me.gbxBlip_BlipCharacteristics.TabStop = False
        Me.gbxBlip_BlipCharacteristics.Text = "Blip Characteristics"
        '
        'updBlipTimeFromUnknownGear
        '
        Me.updBlipTimeFromUnknownGear.Location = New System.Drawing.Point(171, 188)
        Me.updBlipTimeFromUnknownGear.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTimeFromUnknownGear.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTimeFromUnknownGear.Name = "updBlipTimeFromUnknownGear"
        Me.updBlipTimeFromUnknownGear.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTimeFromUnknownGear.TabIndex = 33
        Me.updBlipTimeFromUnknownGear.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updBlipForceFromUnknownGear
        '
        Me.updBlipForceFromUnknownGear.DecimalPlaces = 1
        Me.updBlipForceFromUnknownGear.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForceFromUnknownGear.Location = New System.Drawing.Point(281, 188)
        Me.updBlipForceFromUnknownGear.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForceFromUnknownGear.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForceFromUnknownGear.Name = "updBlipForceFromUnknownGear"
        Me.updBlipForceFromUnknownGear.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForceFromUnknownGear.TabIndex = 35
        Me.updBlipForceFromUnknownGear.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblBlipCriterionMsFromUnknownGear
        '
        Me.lblBlipCriterionMsFromUnknownGear.Location = New System.Drawing.Point(236, 190)
        Me.lblBlipCriterionMsFromUnknownGear.Name = "lblBlipCriterionMsFromUnknownGear"
        Me.lblBlipCriterionMsFromUnknownGear.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromUnknownGear.TabIndex = 34
        Me.lblBlipCriterionMsFromUnknownGear.Text = "ms"
        Me.lblBlipCriterionMsFromUnknownGear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromUnknownGear
        '
        Me.lblBlipCriterionKgFromUnknownGear.Location = New System.Drawing.Point(346, 190)
        Me.lblBlipCriterionKgFromUnknownGear.Name = "lblBlipCriterionKgFromUnknownGear"
        Me.lblBlipCriterionKgFromUnknownGear.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromUnknownGear.TabIndex = 36
        Me.lblBlipCriterionKgFromUnknownGear.Text = "Kg"
        Me.lblBlipCriterionKgFromUnknownGear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromUnknownGear
        '
        Me.lblBlipCriterionFromUnknownGear.AutoSize = True
        Me.lblBlipCriterionFromUnknownGear.Location = New System.Drawing.Point(30, 190)
        Me.lblBlipCriterionFromUnknownGear.Name = "lblBlipCriterionFromUnknownGear"
        Me.lblBlipCriterionFromUnknownGear.Size = New System.Drawing.Size(136, 13)
        Me.lblBlipCriterionFromUnknownGear.TabIndex = 32
        Me.lblBlipCriterionFromUnknownGear.Text = "Use When Gear Unknown:"
        '
        'updBlipTime76
        '
        Me.updBlipTime76.Location = New System.Drawing.Point(171, 154)
        Me.updBlipTime76.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTime76.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTime76.Name = "updBlipTime76"
        Me.updBlipTime76.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTime76.TabIndex = 28
        Me.updBlipTime76.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updBlipTime65
        '
        Me.updBlipTime65.Location = New System.Drawing.Point(171, 130)
        Me.updBlipTime65.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTime65.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTime65.Name = "updBlipTime65"
        Me.updBlipTime65.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTime65.TabIndex = 23
        Me.updBlipTime65.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updBlipTime54
        '
        Me.updBlipTime54.Location = New System.Drawing.Point(171, 106)
        Me.updBlipTime54.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTime54.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTime54.Name = "updBlipTime54"
        Me.updBlipTime54.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTime54.TabIndex = 18
        Me.updBlipTime54.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updBlipTime43
        '
        Me.updBlipTime43.Location = New System.Drawing.Point(171, 82)
        Me.updBlipTime43.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTime43.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTime43.Name = "updBlipTime43"
        Me.updBlipTime43.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTime43.TabIndex = 13
        Me.updBlipTime43.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updBlipTime32
        '
        Me.updBlipTime32.Location = New System.Drawing.Point(171, 58)
        Me.updBlipTime32.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTime32.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTime32.Name = "updBlipTime32"
        Me.updBlipTime32.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTime32.TabIndex = 8
        Me.updBlipTime32.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'updBlipTime21
        '
        Me.updBlipTime21.Location = New System.Drawing.Point(171, 34)
        Me.updBlipTime21.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updBlipTime21.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updBlipTime21.Name = "updBlipTime21"
        Me.updBlipTime21.Size = New System.Drawing.Size(59, 20)
        Me.updBlipTime21.TabIndex = 3
        Me.updBlipTime21.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'updBlipForce76
        '
        Me.updBlipForce76.DecimalPlaces = 1
        Me.updBlipForce76.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForce76.Location = New System.Drawing.Point(281, 154)
        Me.updBlipForce76.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForce76.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForce76.Name = "updBlipForce76"
        Me.updBlipForce76.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForce76.TabIndex = 30
        Me.updBlipForce76.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updBlipForce65
        '
        Me.updBlipForce65.DecimalPlaces = 1
        Me.updBlipForce65.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForce65.Location = New System.Drawing.Point(281, 130)
        Me.updBlipForce65.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForce65.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForce65.Name = "updBlipForce65"
        Me.updBlipForce65.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForce65.TabIndex = 25
        Me.updBlipForce65.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updBlipForce54
        '
        Me.updBlipForce54.DecimalPlaces = 1
        Me.updBlipForce54.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForce54.Location = New System.Drawing.Point(281, 106)
        Me.updBlipForce54.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForce54.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForce54.Name = "updBlipForce54"
        Me.updBlipForce54.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForce54.TabIndex = 20
        Me.updBlipForce54.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updBlipForce43
        '
        Me.updBlipForce43.DecimalPlaces = 1
        Me.updBlipForce43.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForce43.Location = New System.Drawing.Point(281, 82)
        Me.updBlipForce43.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForce43.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForce43.Name = "updBlipForce43"
        Me.updBlipForce43.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForce43.TabIndex = 15
        Me.updBlipForce43.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updBlipForce32
        '
        Me.updBlipForce32.DecimalPlaces = 1
        Me.updBlipForce32.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForce32.Location = New System.Drawing.Point(281, 58)
        Me.updBlipForce32.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForce32.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForce32.Name = "updBlipForce32"
        Me.updBlipForce32.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForce32.TabIndex = 10
        Me.updBlipForce32.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'updBlipForce21
        '
        Me.updBlipForce21.DecimalPlaces = 1
        Me.updBlipForce21.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updBlipForce21.Location = New System.Drawing.Point(281, 34)
        Me.updBlipForce21.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlipForce21.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.updBlipForce21.Name = "updBlipForce21"
        Me.updBlipForce21.Size = New System.Drawing.Size(59, 20)
        Me.updBlipForce21.TabIndex = 5
        Me.updBlipForce21.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblBlipCriterionMsFromGear7
        '
        Me.lblBlipCriterionMsFromGear7.Location = New System.Drawing.Point(236, 156)
        Me.lblBlipCriterionMsFromGear7.Name = "lblBlipCriterionMsFromGear7"
        Me.lblBlipCriterionMsFromGear7.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromGear7.TabIndex = 29
        Me.lblBlipCriterionMsFromGear7.Text = "ms"
        Me.lblBlipCriterionMsFromGear7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromGear7
        '
        Me.lblBlipCriterionKgFromGear7.Location = New System.Drawing.Point(346, 156)
        Me.lblBlipCriterionKgFromGear7.Name = "lblBlipCriterionKgFromGear7"
        Me.lblBlipCriterionKgFromGear7.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromGear7.TabIndex = 31
        Me.lblBlipCriterionKgFromGear7.Text = "Kg"
        Me.lblBlipCriterionKgFromGear7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromGear7
        '
        Me.lblBlipCriterionFromGear7.AutoSize = True
        Me.lblBlipCriterionFromGear7.Location = New System.Drawing.Point(85, 156)
        Me.lblBlipCriterionFromGear7.Name = "lblBlipCriterionFromGear7"
        Me.lblBlipCriterionFromGear7.Size = New System.Drawing.Size(81, 13)
        Me.lblBlipCriterionFromGear7.TabIndex = 27
        Me.lblBlipCriterionFromGear7.Text = "7th to 6th Gear:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(170, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "DURATION"
        '
        'lblBlipForce
        '
        Me.lblBlipForce.AutoSize = True
        Me.lblBlipForce.Location = New System.Drawing.Point(290, 11)
        Me.lblBlipForce.Name = "lblBlipForce"
        Me.lblBlipForce.Size = New System.Drawing.Size(43, 13)
        Me.lblBlipForce.TabIndex = 1
        Me.lblBlipForce.Text = "FORCE"
        '
        'lblBlipCriterionMsFromGear6
        '
        Me.lblBlipCriterionMsFromGear6.Location = New System.Drawing.Point(236, 132)
        Me.lblBlipCriterionMsFromGear6.Name = "lblBlipCriterionMsFromGear6"
        Me.lblBlipCriterionMsFromGear6.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromGear6.TabIndex = 24
        Me.lblBlipCriterionMsFromGear6.Text = "ms"
        Me.lblBlipCriterionMsFromGear6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromGear6
        '
        Me.lblBlipCriterionKgFromGear6.Location = New System.Drawing.Point(346, 132)
        Me.lblBlipCriterionKgFromGear6.Name = "lblBlipCriterionKgFromGear6"
        Me.lblBlipCriterionKgFromGear6.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromGear6.TabIndex = 26
        Me.lblBlipCriterionKgFromGear6.Text = "Kg"
        Me.lblBlipCriterionKgFromGear6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromGear6
        '
        Me.lblBlipCriterionFromGear6.AutoSize = True
        Me.lblBlipCriterionFromGear6.Location = New System.Drawing.Point(85, 132)
        Me.lblBlipCriterionFromGear6.Name = "lblBlipCriterionFromGear6"
        Me.lblBlipCriterionFromGear6.Size = New System.Drawing.Size(81, 13)
        Me.lblBlipCriterionFromGear6.TabIndex = 22
        Me.lblBlipCriterionFromGear6.Text = "6th to 5th Gear:"
        '
        'lblBlipCriterionMsFromGear5
        '
        Me.lblBlipCriterionMsFromGear5.Location = New System.Drawing.Point(236, 108)
        Me.lblBlipCriterionMsFromGear5.Name = "lblBlipCriterionMsFromGear5"
        Me.lblBlipCriterionMsFromGear5.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromGear5.TabIndex = 19
        Me.lblBlipCriterionMsFromGear5.Text = "ms"
        Me.lblBlipCriterionMsFromGear5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromGear5
        '
        Me.lblBlipCriterionKgFromGear5.Location = New System.Drawing.Point(346, 108)
        Me.lblBlipCriterionKgFromGear5.Name = "lblBlipCriterionKgFromGear5"
        Me.lblBlipCriterionKgFromGear5.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromGear5.TabIndex = 21
        Me.lblBlipCriterionKgFromGear5.Text = "Kg"
        Me.lblBlipCriterionKgFromGear5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromGear5
        '
        Me.lblBlipCriterionFromGear5.AutoSize = True
        Me.lblBlipCriterionFromGear5.Location = New System.Drawing.Point(85, 108)
        Me.lblBlipCriterionFromGear5.Name = "lblBlipCriterionFromGear5"
        Me.lblBlipCriterionFromGear5.Size = New System.Drawing.Size(81, 13)
        Me.lblBlipCriterionFromGear5.TabIndex = 17
        Me.lblBlipCriterionFromGear5.Text = "5th to 4th Gear:"
        '
        'lblBlipCriterionMsFromGear4
        '
        Me.lblBlipCriterionMsFromGear4.Location = New System.Drawing.Point(236, 84)
        Me.lblBlipCriterionMsFromGear4.Name = "lblBlipCriterionMsFromGear4"
        Me.lblBlipCriterionMsFromGear4.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromGear4.TabIndex = 14
        Me.lblBlipCriterionMsFromGear4.Text = "ms"
        Me.lblBlipCriterionMsFromGear4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromGear4
        '
        Me.lblBlipCriterionKgFromGear4.Location = New System.Drawing.Point(346, 84)
        Me.lblBlipCriterionKgFromGear4.Name = "lblBlipCriterionKgFromGear4"
        Me.lblBlipCriterionKgFromGear4.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromGear4.TabIndex = 16
        Me.lblBlipCriterionKgFromGear4.Text = "Kg"
        Me.lblBlipCriterionKgFromGear4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromGear4
        '
        Me.lblBlipCriterionFromGear4.AutoSize = True
        Me.lblBlipCriterionFromGear4.Location = New System.Drawing.Point(85, 84)
        Me.lblBlipCriterionFromGear4.Name = "lblBlipCriterionFromGear4"
        Me.lblBlipCriterionFromGear4.Size = New System.Drawing.Size(81, 13)
        Me.lblBlipCriterionFromGear4.TabIndex = 12
        Me.lblBlipCriterionFromGear4.Text = "4th to 3rd Gear:"
        '
        'lblBlipCriterionMsFromGear3
        '
        Me.lblBlipCriterionMsFromGear3.Location = New System.Drawing.Point(236, 60)
        Me.lblBlipCriterionMsFromGear3.Name = "lblBlipCriterionMsFromGear3"
        Me.lblBlipCriterionMsFromGear3.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromGear3.TabIndex = 9
        Me.lblBlipCriterionMsFromGear3.Text = "ms"
        Me.lblBlipCriterionMsFromGear3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromGear3
        '
        Me.lblBlipCriterionKgFromGear3.Location = New System.Drawing.Point(346, 60)
        Me.lblBlipCriterionKgFromGear3.Name = "lblBlipCriterionKgFromGear3"
        Me.lblBlipCriterionKgFromGear3.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromGear3.TabIndex = 11
        Me.lblBlipCriterionKgFromGear3.Text = "Kg"
        Me.lblBlipCriterionKgFromGear3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromGear3
        '
        Me.lblBlipCriterionFromGear3.AutoSize = True
        Me.lblBlipCriterionFromGear3.Location = New System.Drawing.Point(82, 60)
        Me.lblBlipCriterionFromGear3.Name = "lblBlipCriterionFromGear3"
        Me.lblBlipCriterionFromGear3.Size = New System.Drawing.Size(84, 13)
        Me.lblBlipCriterionFromGear3.TabIndex = 7
        Me.lblBlipCriterionFromGear3.Text = "3rd to 2nd Gear:"
        '
        'lblBlipCriterionMsFromGear2
        '
        Me.lblBlipCriterionMsFromGear2.Location = New System.Drawing.Point(236, 36)
        Me.lblBlipCriterionMsFromGear2.Name = "lblBlipCriterionMsFromGear2"
        Me.lblBlipCriterionMsFromGear2.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionMsFromGear2.TabIndex = 4
        Me.lblBlipCriterionMsFromGear2.Text = "ms"
        Me.lblBlipCriterionMsFromGear2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionKgFromGear2
        '
        Me.lblBlipCriterionKgFromGear2.Location = New System.Drawing.Point(346, 36)
        Me.lblBlipCriterionKgFromGear2.Name = "lblBlipCriterionKgFromGear2"
        Me.lblBlipCriterionKgFromGear2.Size = New System.Drawing.Size(30, 13)
        Me.lblBlipCriterionKgFromGear2.TabIndex = 6
        Me.lblBlipCriterionKgFromGear2.Text = "Kg"
        Me.lblBlipCriterionKgFromGear2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBlipCriterionFromGear2
        '
        Me.lblBlipCriterionFromGear2.AutoSize = True
        Me.lblBlipCriterionFromGear2.Location = New System.Drawing.Point(83, 36)
        Me.lblBlipCriterionFromGear2.Name = "lblBlipCriterionFromGear2"
        Me.lblBlipCriterionFromGear2.Size = New System.Drawing.Size(83, 13)
        Me.lblBlipCriterionFromGear2.TabIndex = 2
        Me.lblBlipCriterionFromGear2.Text = "2nd to 1st Gear:"
        '
        'gbxBlip_InhibitUnachievableBlip
        '
        Me.gbxBlip_InhibitUnachievableBlip.Controls.Add(Me.chkInhibitBlipFrom1stGear)
        Me.gbxBlip_InhibitUnachievableBlip.Location = New System.Drawing.Point(151, 319)
        Me.gbxBlip_InhibitUnachievableBlip.Name = "gbxBlip_InhibitUnachievableBlip"
        Me.gbxBlip_InhibitUnachievableBlip.Size = New System.Drawing.Size(392, 46)
        Me.gbxBlip_InhibitUnachievableBlip.TabIndex = 3
        Me.gbxBlip_InhibitUnachievableBlip.TabStop = False
        Me.gbxBlip_InhibitUnachievableBlip.Text = "Inhibit Blip in 1st Gear?"
        '
        'chkInhibitBlipFrom1stGear
        '
        Me.chkInhibitBlipFrom1stGear.AutoSize = True
        Me.chkInhibitBlipFrom1stGear.Location = New System.Drawing.Point(22, 20)
        Me.chkInhibitBlipFrom1stGear.Name = "chkInhibitBlipFrom1stGear"
        Me.chkInhibitBlipFrom1stGear.Size = New System.Drawing.Size(226, 17)
        Me.chkInhibitBlipFrom1stGear.TabIndex = 0
        Me.chkInhibitBlipFrom1stGear.Text = "Do NOT back shift / blip when in 1st gear."
        Me.chkInhibitBlipFrom1stGear.UseVisualStyleBackColor = True
        '
        'tabBasics
        '
        Me.tabBasics.Controls.Add(Me.btnHardFactoryReset)
        Me.tabBasics.Controls.Add(Me.btnResetAdcChip)
        Me.tabBasics.Controls.Add(Me.gbxShiftBlipCommon_CompressionExtension)
        Me.tabBasics.Controls.Add(Me.gbxBasics_Cylinders)
        Me.tabBasics.Controls.Add(Me.gbxBasics_ReleaseForce)
        Me.tabBasics.Controls.Add(Me.gbxShiftBlipCommon_NoShiftOrBlipBelow)
        Me.tabBasics.Controls.Add(Me.gbxBasics_FactorySettings)
        Me.tabBasics.Controls.Add(Me.gbxBasics_RpmLimitControls)
        Me.tabBasics.Location = New System.Drawing.Point(4, 22)
        Me.tabBasics.Name = "tabBasics"
        Me.tabBasics.Size = New System.Drawing.Size(695, 383)
        Me.tabBasics.TabIndex = 6
        Me.tabBasics.Text = "Basics"
        Me.tabBasics.UseVisualStyleBackColor = True
        '
        'chkShiftBlip_RestoreFactorySettingsLocked
        '
        Me.chkShiftBlip_RestoreFactorySettingsLocked.AutoSize = True
        Me.chkShiftBlip_RestoreFactorySettingsLocked.Checked = True
        Me.chkShiftBlip_RestoreFactorySettingsLocked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShiftBlip_RestoreFactorySettingsLocked.Location = New System.Drawing.Point(295, 19)
        Me.chkShiftBlip_RestoreFactorySettingsLocked.Name = "chkShiftBlip_RestoreFactorySettingsLocked"
        Me.chkShiftBlip_RestoreFactorySettingsLocked.Size = New System.Drawing.Size(62, 17)
        Me.chkShiftBlip_RestoreFactorySettingsLocked.TabIndex = 7
        Me.chkShiftBlip_RestoreFactorySettingsLocked.Text = "Locked"
        Me.chkShiftBlip_RestoreFactorySettingsLocked.UseVisualStyleBackColor = True
        '
        'btnHardFactoryReset
        '
        Me.btnHardFactoryReset.Location = New System.Drawing.Point(24, 350)
        Me.btnHardFactoryReset.Name = "btnHardFactoryReset"
        Me.btnHardFactoryReset.Size = New System.Drawing.Size(120, 23)
        Me.btnHardFactoryReset.TabIndex = 6
        Me.btnHardFactoryReset.Text = "Hard Factory Reset"
        Me.btnHardFactoryReset.UseVisualStyleBackColor = True
        Me.btnHardFactoryReset.Visible = False
        '
        'btnWhatIsFastGearLogic
        '
        Me.btnWhatIsFastGearLogic.Location = New System.Drawing.Point(353, 15)
        Me.btnWhatIsFastGearLogic.Name = "btnWhatIsFastGearLogic"
        Me.btnWhatIsFastGearLogic.Size = New System.Drawing.Size(84, 23)
        Me.btnWhatIsFastGearLogic.TabIndex = 1
        Me.btnWhatIsFastGearLogic.Text = "What Is This?"
        Me.btnWhatIsFastGearLogic.UseVisualStyleBackColor = True
        '
        'btnResetAdcChip
        '
        Me.btnResetAdcChip.Location = New System.Drawing.Point(575, 350)
        Me.btnResetAdcChip.Name = "btnResetAdcChip"
        Me.btnResetAdcChip.Size = New System.Drawing.Size(101, 23)
        Me.btnResetAdcChip.TabIndex = 5
        Me.btnResetAdcChip.Text = "Reset ADC Chip"
        Me.btnResetAdcChip.UseVisualStyleBackColor = True
        Me.btnResetAdcChip.Visible = False
        '
        'btnBasics_RestoreFactorySettings
        '
        Me.btnBasics_RestoreFactorySettings.Enabled = False
        Me.btnBasics_RestoreFactorySettings.Location = New System.Drawing.Point(83, 14)
        Me.btnBasics_RestoreFactorySettings.Name = "btnBasics_RestoreFactorySettings"
        Me.btnBasics_RestoreFactorySettings.Size = New System.Drawing.Size(175, 23)
        Me.btnBasics_RestoreFactorySettings.TabIndex = 4
        Me.btnBasics_RestoreFactorySettings.Text = "Restore Shifter Factory Settings"
        Me.btnBasics_RestoreFactorySettings.UseVisualStyleBackColor = True
        '
        'btnWhatIsReleaseForce
        '
        Me.btnWhatIsReleaseForce.Location = New System.Drawing.Point(302, 15)
        Me.btnWhatIsReleaseForce.Name = "btnWhatIsReleaseForce"
        Me.btnWhatIsReleaseForce.Size = New System.Drawing.Size(84, 23)
        Me.btnWhatIsReleaseForce.TabIndex = 2
        Me.btnWhatIsReleaseForce.Text = "What Is This?"
        Me.btnWhatIsReleaseForce.UseVisualStyleBackColor = True
        '
        'gbxShiftBlipCommon_CompressionExtension
        '
        Me.gbxShiftBlipCommon_CompressionExtension.Controls.Add(Me.rbShiftBlipCommon_ShiftDirection_Negative)
        Me.gbxShiftBlipCommon_CompressionExtension.Controls.Add(Me.rbShiftBlipCommon_ShiftDirection_Positive)
        Me.gbxShiftBlipCommon_CompressionExtension.Location = New System.Drawing.Point(151, 4)
        Me.gbxShiftBlipCommon_CompressionExtension.Name = "gbxShiftBlipCommon_CompressionExtension"
        Me.gbxShiftBlipCommon_CompressionExtension.Size = New System.Drawing.Size(392, 76)
        Me.gbxShiftBlipCommon_CompressionExtension.TabIndex = 0
        Me.gbxShiftBlipCommon_CompressionExtension.TabStop = False
        Me.gbxShiftBlipCommon_CompressionExtension.Text = "Direction of SHIFT (Push/Pull  Compression/Extension)"
        '
        'rbShiftBlipCommon_ShiftDirection_Negative
        '
        Me.rbShiftBlipCommon_ShiftDirection_Negative.AutoSize = True
        Me.rbShiftBlipCommon_ShiftDirection_Negative.Checked = True
        Me.rbShiftBlipCommon_ShiftDirection_Negative.Location = New System.Drawing.Point(83, 42)
        Me.rbShiftBlipCommon_ShiftDirection_Negative.Name = "rbShiftBlipCommon_ShiftDirection_Negative"
        Me.rbShiftBlipCommon_ShiftDirection_Negative.Size = New System.Drawing.Size(212, 17)
        Me.rbShiftBlipCommon_ShiftDirection_Negative.TabIndex = 1
        Me.rbShiftBlipCommon_ShiftDirection_Negative.TabStop = True
        Me.rbShiftBlipCommon_ShiftDirection_Negative.Text = "SHIFT on NEGATIVE Force (extension)"
        Me.rbShiftBlipCommon_ShiftDirection_Negative.UseVisualStyleBackColor = True
        '
        'rbShiftBlipCommon_ShiftDirection_Positive
        '
        Me.rbShiftBlipCommon_ShiftDirection_Positive.AutoSize = True
        Me.rbShiftBlipCommon_ShiftDirection_Positive.Location = New System.Drawing.Point(83, 22)
        Me.rbShiftBlipCommon_ShiftDirection_Positive.Name = "rbShiftBlipCommon_ShiftDirection_Positive"
        Me.rbShiftBlipCommon_ShiftDirection_Positive.Size = New System.Drawing.Size(221, 17)
        Me.rbShiftBlipCommon_ShiftDirection_Positive.TabIndex = 0
        Me.rbShiftBlipCommon_ShiftDirection_Positive.Text = "SHIFT on POSITIVE Force (compression)"
        Me.rbShiftBlipCommon_ShiftDirection_Positive.UseVisualStyleBackColor = True
        '
        'gbxBasics_ReleaseForce
        '
        Me.gbxBasics_ReleaseForce.Controls.Add(Me.btnSuggestReleaseForceValue)
        Me.gbxBasics_ReleaseForce.Controls.Add(Me.Label31)
        Me.gbxBasics_ReleaseForce.Controls.Add(Me.updShiftBlipCommon_ReleaseForceInKg)
        Me.gbxBasics_ReleaseForce.Controls.Add(Me.btnWhatIsReleaseForce)
        Me.gbxBasics_ReleaseForce.Location = New System.Drawing.Point(151, 128)
        Me.gbxBasics_ReleaseForce.Name = "gbxBasics_ReleaseForce"
        Me.gbxBasics_ReleaseForce.Size = New System.Drawing.Size(392, 46)
        Me.gbxBasics_ReleaseForce.TabIndex = 1
        Me.gbxBasics_ReleaseForce.TabStop = False
        Me.gbxBasics_ReleaseForce.Text = "Release Force"
        '
        'btnSuggestReleaseForceValue
        '
        Me.btnSuggestReleaseForceValue.Location = New System.Drawing.Point(191, 15)
        Me.btnSuggestReleaseForceValue.Name = "btnSuggestReleaseForceValue"
        Me.btnSuggestReleaseForceValue.Size = New System.Drawing.Size(84, 23)
        Me.btnSuggestReleaseForceValue.TabIndex = 3
        Me.btnSuggestReleaseForceValue.Text = "Suggest Value"
        Me.btnSuggestReleaseForceValue.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(156, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(30, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Kg"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'updShiftBlipCommon_ReleaseForceInKg
        '
        Me.updShiftBlipCommon_ReleaseForceInKg.DecimalPlaces = 1
        Me.updShiftBlipCommon_ReleaseForceInKg.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.updShiftBlipCommon_ReleaseForceInKg.Location = New System.Drawing.Point(83, 18)
        Me.updShiftBlipCommon_ReleaseForceInKg.Maximum = New Decimal(New Integer() {1280, 0, 0, 65536})
        Me.updShiftBlipCommon_ReleaseForceInKg.Minimum = New Decimal(New Integer() {24, 0, 0, 65536})
        Me.updShiftBlipCommon_ReleaseForceInKg.Name = "updShiftBlipCommon_ReleaseForceInKg"
        Me.updShiftBlipCommon_ReleaseForceInKg.Size = New System.Drawing.Size(67, 20)
        Me.updShiftBlipCommon_ReleaseForceInKg.TabIndex = 0
        Me.updShiftBlipCommon_ReleaseForceInKg.Value = New Decimal(New Integer() {24, 0, 0, 65536})
        '
        'gbxShiftBlipCommon_FastGearLogic
        '
        Me.gbxShiftBlipCommon_FastGearLogic.Controls.Add(Me.chkShiftBlipCommon_UseFastGearLogic)
        Me.gbxShiftBlipCommon_FastGearLogic.Controls.Add(Me.btnWhatIsFastGearLogic)
        Me.gbxShiftBlipCommon_FastGearLogic.Location = New System.Drawing.Point(202, 319)
        Me.gbxShiftBlipCommon_FastGearLogic.Name = "gbxShiftBlipCommon_FastGearLogic"
        Me.gbxShiftBlipCommon_FastGearLogic.Size = New System.Drawing.Size(467, 46)
        Me.gbxShiftBlipCommon_FastGearLogic.TabIndex = 2
        Me.gbxShiftBlipCommon_FastGearLogic.TabStop = False
        Me.gbxShiftBlipCommon_FastGearLogic.Text = "Fast Gear Logic"
        '
        'chkShiftBlipCommon_UseFastGearLogic
        '
        Me.chkShiftBlipCommon_UseFastGearLogic.AutoSize = True
        Me.chkShiftBlipCommon_UseFastGearLogic.Location = New System.Drawing.Point(83, 19)
        Me.chkShiftBlipCommon_UseFastGearLogic.Name = "chkShiftBlipCommon_UseFastGearLogic"
        Me.chkShiftBlipCommon_UseFastGearLogic.Size = New System.Drawing.Size(123, 17)
        Me.chkShiftBlipCommon_UseFastGearLogic.TabIndex = 0
        Me.chkShiftBlipCommon_UseFastGearLogic.Text = "Use Fast Gear Logic"
        Me.chkShiftBlipCommon_UseFastGearLogic.UseVisualStyleBackColor = True
        '
        'gbxShiftBlipCommon_NoShiftOrBlipBelow
        '
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.Controls.Add(Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.Controls.Add(Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.Location = New System.Drawing.Point(151, 175)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.Name = "gbxShiftBlipCommon_NoShiftOrBlipBelow"
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.Size = New System.Drawing.Size(392, 108)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.TabIndex = 3
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.TabStop = False
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.Text = "No Shift or Blip Below..."
        '
        'gbxShiftBlipCommon_NoShiftOrBlipBelow_Select
        '
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Controls.Add(Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Controls.Add(Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Controls.Add(Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Enabled = False
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Location = New System.Drawing.Point(83, 19)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Name = "gbxShiftBlipCommon_NoShiftOrBlipBelow_Select"
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Size = New System.Drawing.Size(274, 75)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.TabIndex = 1
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.TabStop = False
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.Text = "Select"
        '
        'rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM
        '
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.AutoSize = True
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Checked = True
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Location = New System.Drawing.Point(19, 19)
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Name = "rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM"
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Size = New System.Drawing.Size(49, 17)
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.TabIndex = 0
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.TabStop = True
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Text = "RPM"
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.UseVisualStyleBackColor = True
        '
        'rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz
        '
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.AutoSize = True
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Location = New System.Drawing.Point(19, 43)
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Name = "rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz"
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Size = New System.Drawing.Size(135, 17)
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.TabIndex = 1
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Text = "Wheel Speed Pulse Hz"
        Me.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.UseVisualStyleBackColor = True
        '
        'updShiftBlipCommon_NoShiftOrBlipBelow_Value
        '
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Location = New System.Drawing.Point(169, 30)
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Minimum = New Decimal(New Integer() {1500, 0, 0, 0})
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Name = "updShiftBlipCommon_NoShiftOrBlipBelow_Value"
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Size = New System.Drawing.Size(61, 20)
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.TabIndex = 2
        Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'chkShiftBlipCommon_NoShiftOrBlipBelow_Enable
        '
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.AutoSize = True
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Location = New System.Drawing.Point(17, 48)
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Name = "chkShiftBlipCommon_NoShiftOrBlipBelow_Enable"
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Size = New System.Drawing.Size(59, 17)
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.TabIndex = 0
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Text = "Enable"
        Me.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.UseVisualStyleBackColor = True
        '
        'tabOutputs
        '
        Me.tabOutputs.Controls.Add(Me.gbxOutput1Config)
        Me.tabOutputs.Controls.Add(Me.gbxOutput2Config)
        Me.tabOutputs.Location = New System.Drawing.Point(4, 22)
        Me.tabOutputs.Name = "tabOutputs"
        Me.tabOutputs.Size = New System.Drawing.Size(695, 383)
        Me.tabOutputs.TabIndex = 10
        Me.tabOutputs.Text = "Outputs"
        Me.tabOutputs.UseVisualStyleBackColor = True
        '
        'gbxOutput1Config
        '
        Me.gbxOutput1Config.Controls.Add(Me.gbxOutput1Function)
        Me.gbxOutput1Config.Controls.Add(Me.gbxOutput1Output)
        Me.gbxOutput1Config.Location = New System.Drawing.Point(92, 16)
        Me.gbxOutput1Config.Name = "gbxOutput1Config"
        Me.gbxOutput1Config.Size = New System.Drawing.Size(510, 153)
        Me.gbxOutput1Config.TabIndex = 0
        Me.gbxOutput1Config.TabStop = False
        Me.gbxOutput1Config.Text = "Output 1"
        '
        'gbxOutput1Function
        '
        Me.gbxOutput1Function.Controls.Add(Me.rbOutput1Function_Blip)
        Me.gbxOutput1Function.Controls.Add(Me.rbOutput1Function_Shift)
        Me.gbxOutput1Function.Location = New System.Drawing.Point(17, 19)
        Me.gbxOutput1Function.Name = "gbxOutput1Function"
        Me.gbxOutput1Function.Size = New System.Drawing.Size(91, 77)
        Me.gbxOutput1Function.TabIndex = 0
        Me.gbxOutput1Function.TabStop = False
        Me.gbxOutput1Function.Text = "Function"
        '
        'rbOutput1Function_Blip
        '
        Me.rbOutput1Function_Blip.AutoSize = True
        Me.rbOutput1Function_Blip.Location = New System.Drawing.Point(22, 43)
        Me.rbOutput1Function_Blip.Name = "rbOutput1Function_Blip"
        Me.rbOutput1Function_Blip.Size = New System.Drawing.Size(42, 17)
        Me.rbOutput1Function_Blip.TabIndex = 1
        Me.rbOutput1Function_Blip.Text = "Blip"
        Me.rbOutput1Function_Blip.UseVisualStyleBackColor = True
        '
        'rbOutput1Function_Shift
        '
        Me.rbOutput1Function_Shift.AutoSize = True
        Me.rbOutput1Function_Shift.Checked = True
        Me.rbOutput1Function_Shift.Location = New System.Drawing.Point(22, 20)
        Me.rbOutput1Function_Shift.Name = "rbOutput1Function_Shift"
        Me.rbOutput1Function_Shift.Size = New System.Drawing.Size(46, 17)
        Me.rbOutput1Function_Shift.TabIndex = 0
        Me.rbOutput1Function_Shift.TabStop = True
        Me.rbOutput1Function_Shift.Text = "Shift"
        Me.rbOutput1Function_Shift.UseVisualStyleBackColor = True
        '
        'gbxOutput1Output
        '
        Me.gbxOutput1Output.Controls.Add(Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp)
        Me.gbxOutput1Output.Controls.Add(Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp)
        Me.gbxOutput1Output.Controls.Add(Me.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp)
        Me.gbxOutput1Output.Controls.Add(Me.rbOutput1Output_HighCurrent_Normally12v_FloatForOp)
        Me.gbxOutput1Output.Location = New System.Drawing.Point(117, 19)
        Me.gbxOutput1Output.Name = "gbxOutput1Output"
        Me.gbxOutput1Output.Size = New System.Drawing.Size(374, 112)
        Me.gbxOutput1Output.TabIndex = 1
        Me.gbxOutput1Output.TabStop = False
        Me.gbxOutput1Output.Text = "Output Type"
        '
        'rbOutput1Output_HighCurrent_NormallyFloat_12vForOp
        '
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.AutoSize = True
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Location = New System.Drawing.Point(22, 80)
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Name = "rbOutput1Output_HighCurrent_NormallyFloat_12vForOp"
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Size = New System.Drawing.Size(237, 17)
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.TabIndex = 3
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.TabStop = True
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Text = "High Current:  Normally float,  12v during shift"
        Me.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.UseVisualStyleBackColor = True
        '
        'rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp
        '
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.AutoSize = True
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Location = New System.Drawing.Point(22, 40)
        Me.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Name = "rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp"
    End Sub
End Class
