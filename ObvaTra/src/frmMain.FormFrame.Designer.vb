Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'lblNumEvents
        '
        Me.lblNumEvents.Location = New System.Drawing.Point(64, 8)
        Me.lblNumEvents.Name = "lblNumEvents"
        Me.lblNumEvents.Size = New System.Drawing.Size(13, 13)
        Me.lblNumEvents.TabIndex = 1
        Me.lblNumEvents.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Events #"
        '
        'tabRunTimeStats
        '
        Me.tabRunTimeStats.Controls.Add(Me.btnResetRunTimeStats)
        Me.tabRunTimeStats.Controls.Add(Me.btnGetRunTimeStats)
        Me.tabRunTimeStats.Controls.Add(Me.lblRunTimeStatistics)
        Me.tabRunTimeStats.Location = New System.Drawing.Point(4, 22)
        Me.tabRunTimeStats.Name = "tabRunTimeStats"
        Me.tabRunTimeStats.Size = New System.Drawing.Size(695, 383)
        Me.tabRunTimeStats.TabIndex = 7
        Me.tabRunTimeStats.Text = "Stats"
        Me.tabRunTimeStats.UseVisualStyleBackColor = True
        '
        'btnResetRunTimeStats
        '
        Me.btnResetRunTimeStats.Location = New System.Drawing.Point(613, 348)
        Me.btnResetRunTimeStats.Name = "btnResetRunTimeStats"
        Me.btnResetRunTimeStats.Size = New System.Drawing.Size(60, 23)
        Me.btnResetRunTimeStats.TabIndex = 2
        Me.btnResetRunTimeStats.Text = "Reset"
        Me.btnResetRunTimeStats.UseVisualStyleBackColor = True
        '
        'btnGetRunTimeStats
        '
        Me.btnGetRunTimeStats.Location = New System.Drawing.Point(281, 348)
        Me.btnGetRunTimeStats.Name = "btnGetRunTimeStats"
        Me.btnGetRunTimeStats.Size = New System.Drawing.Size(137, 23)
        Me.btnGetRunTimeStats.TabIndex = 1
        Me.btnGetRunTimeStats.Text = "Get Run-Time Statistics"
        Me.btnGetRunTimeStats.UseVisualStyleBackColor = True
        '
        'lblRunTimeStatistics
        '
        Me.lblRunTimeStatistics.AutoSize = True
        Me.lblRunTimeStatistics.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRunTimeStatistics.Location = New System.Drawing.Point(219, 9)
        Me.lblRunTimeStatistics.Name = "lblRunTimeStatistics"
        Me.lblRunTimeStatistics.Size = New System.Drawing.Size(161, 14)
        Me.lblRunTimeStatistics.TabIndex = 0
        Me.lblRunTimeStatistics.Text = "Run-Time Statistics..."
        '
        'tabFirmware
        '
        Me.tabFirmware.Controls.Add(Me.chkForceBootLoaderControl)
        Me.tabFirmware.Controls.Add(Me.lblApplicationInDevice)
        Me.tabFirmware.Controls.Add(Me.lblHexFileVersionInfo)
        Me.tabFirmware.Controls.Add(Me.lblDeviceFound)
        Me.tabFirmware.Controls.Add(Me.lblBootLoaderVersion)
        Me.tabFirmware.Controls.Add(Me.rtxLogDisplay)
        Me.tabFirmware.Controls.Add(Me.GrpStatus)
        Me.tabFirmware.Controls.Add(Me.ssStatusStrip1)
        Me.tabFirmware.Controls.Add(Me.btnOpenHex)
        Me.tabFirmware.Controls.Add(Me.btnUpdateFirmware)
        Me.tabFirmware.Location = New System.Drawing.Point(4, 22)
        Me.tabFirmware.Name = "tabFirmware"
        Me.tabFirmware.Size = New System.Drawing.Size(695, 383)
        Me.tabFirmware.TabIndex = 12
        Me.tabFirmware.Text = "Firmware"
        Me.tabFirmware.UseVisualStyleBackColor = True
        '
        'chkForceBootLoaderControl
        '
        Me.chkForceBootLoaderControl.AutoSize = True
        Me.chkForceBootLoaderControl.Location = New System.Drawing.Point(472, 45)
        Me.chkForceBootLoaderControl.Name = "chkForceBootLoaderControl"
        Me.chkForceBootLoaderControl.Size = New System.Drawing.Size(215, 17)
        Me.chkForceBootLoaderControl.TabIndex = 9
        Me.chkForceBootLoaderControl.Text = "Force Boot Loader Control on Power Up"
        Me.chkForceBootLoaderControl.UseVisualStyleBackColor = True
        '
        'lblApplicationInDevice
        '
        Me.lblApplicationInDevice.AutoSize = True
        Me.lblApplicationInDevice.BackColor = System.Drawing.Color.Transparent
        Me.lblApplicationInDevice.Location = New System.Drawing.Point(51, 117)
        Me.lblApplicationInDevice.Name = "lblApplicationInDevice"
        Me.lblApplicationInDevice.Size = New System.Drawing.Size(295, 13)
        Me.lblApplicationInDevice.TabIndex = 5
        Me.lblApplicationInDevice.Text = "Firmware in Device:   DalteRex GP, Version 1.0 beta 2"
        '
        'lblHexFileVersionInfo
        '
        Me.lblHexFileVersionInfo.AutoSize = True
        Me.lblHexFileVersionInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblHexFileVersionInfo.Location = New System.Drawing.Point(51, 66)
        Me.lblHexFileVersionInfo.Name = "lblHexFileVersionInfo"
        Me.lblHexFileVersionInfo.Size = New System.Drawing.Size(282, 13)
        Me.lblHexFileVersionInfo.TabIndex = 2
        Me.lblHexFileVersionInfo.Text = "Hex File Loaded:   DalteRex GP, Version 1.0 beta 3"
        '
        'lblDeviceFound
        '
        Me.lblDeviceFound.AutoSize = True
        Me.lblDeviceFound.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceFound.Location = New System.Drawing.Point(51, 83)
        Me.lblDeviceFound.Name = "lblDeviceFound"
        Me.lblDeviceFound.Size = New System.Drawing.Size(183, 13)
        Me.lblDeviceFound.TabIndex = 3
        Me.lblDeviceFound.Text = "Device Found:   DalteRex GP."
        '
        'lblBootLoaderVersion
        '
        Me.lblBootLoaderVersion.AutoSize = True
        Me.lblBootLoaderVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblBootLoaderVersion.Location = New System.Drawing.Point(51, 100)
        Me.lblBootLoaderVersion.Name = "lblBootLoaderVersion"
        Me.lblBootLoaderVersion.Size = New System.Drawing.Size(130, 13)
        Me.lblBootLoaderVersion.TabIndex = 4
        Me.lblBootLoaderVersion.Text = "Boot Loader Version:   1.0"
        '
        'rtxLogDisplay
        '
        Me.rtxLogDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxLogDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxLogDisplay.Location = New System.Drawing.Point(51, 214)
        Me.rtxLogDisplay.Name = "rtxLogDisplay"
        Me.rtxLogDisplay.ReadOnly = True
        Me.rtxLogDisplay.Size = New System.Drawing.Size(593, 130)
        Me.rtxLogDisplay.TabIndex = 7
        Me.rtxLogDisplay.Text = "testing 1" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 2" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 3" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 4" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 5" & Global.Microsoft.VisualBasic.ChrW(10) & "testi" & _
            "ng 6" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 7" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 8" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 9" & Global.Microsoft.VisualBasic.ChrW(10) & "testing " & _
            "10" & Global.Microsoft.VisualBasic.ChrW(10) & "testing 11"
        '
        'GrpStatus
        '
        Me.GrpStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpStatus.Controls.Add(Me.ipgStatusProgressBar)
        Me.GrpStatus.Controls.Add(Me.lblStatus)
        Me.GrpStatus.Location = New System.Drawing.Point(51, 136)
        Me.GrpStatus.Name = "GrpStatus"
        Me.GrpStatus.Size = New System.Drawing.Size(593, 72)
        Me.GrpStatus.TabIndex = 6
        Me.GrpStatus.TabStop = False
        '
        'ipgStatusProgressBar
        '
        Me.ipgStatusProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ipgStatusProgressBar.Location = New System.Drawing.Point(5, 41)
        Me.ipgStatusProgressBar.Name = "ipgStatusProgressBar"
        Me.ipgStatusProgressBar.Size = New System.Drawing.Size(583, 20)
        Me.ipgStatusProgressBar.TabIndex = 1
        Me.ipgStatusProgressBar.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(6, 13)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(582, 22)
        Me.lblStatus.TabIndex = 0
        '
        'ssStatusStrip1
        '
        Me.ssStatusStrip1.BackColor = System.Drawing.Color.White
        Me.ssStatusStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ssStatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHexFilePath})
        Me.ssStatusStrip1.Location = New System.Drawing.Point(0, 361)
        Me.ssStatusStrip1.Name = "ssStatusStrip1"
        Me.ssStatusStrip1.Size = New System.Drawing.Size(695, 22)
        Me.ssStatusStrip1.SizingGrip = False
        Me.ssStatusStrip1.TabIndex = 8
        Me.ssStatusStrip1.Text = "StatusStrip1"
        '
        'lblHexFilePath
        '
        Me.lblHexFilePath.BackColor = System.Drawing.Color.White
        Me.lblHexFilePath.Name = "lblHexFilePath"
        Me.lblHexFilePath.Size = New System.Drawing.Size(0, 17)
        '
        'btnOpenHex
        '
        Me.btnOpenHex.Location = New System.Drawing.Point(51, 16)
        Me.btnOpenHex.Name = "btnOpenHex"
        Me.btnOpenHex.Size = New System.Drawing.Size(105, 27)
        Me.btnOpenHex.TabIndex = 0
        Me.btnOpenHex.Text = "Load Hex File"
        Me.btnOpenHex.UseVisualStyleBackColor = True
        '
        'btnUpdateFirmware
        '
        Me.btnUpdateFirmware.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateFirmware.BackColor = System.Drawing.Color.OrangeRed
        Me.btnUpdateFirmware.Enabled = False
        Me.btnUpdateFirmware.Location = New System.Drawing.Point(536, 16)
        Me.btnUpdateFirmware.Name = "btnUpdateFirmware"
        Me.btnUpdateFirmware.Size = New System.Drawing.Size(108, 27)
        Me.btnUpdateFirmware.TabIndex = 1
        Me.btnUpdateFirmware.Text = "Update Firmware"
        Me.btnUpdateFirmware.UseVisualStyleBackColor = False
        '
        'gbxBasics_RpmLimitControls
        '
        Me.gbxBasics_RpmLimitControls.Controls.Add(Me.updRPM_RpmLimit)
        Me.gbxBasics_RpmLimitControls.Controls.Add(Me.lblRpmLimitUnits)
        Me.gbxBasics_RpmLimitControls.Controls.Add(Me.chkRPM_RpmLimitLocked)
        Me.gbxBasics_RpmLimitControls.Location = New System.Drawing.Point(151, 331)
        Me.gbxBasics_RpmLimitControls.Name = "gbxBasics_RpmLimitControls"
        Me.gbxBasics_RpmLimitControls.Size = New System.Drawing.Size(392, 46)
        Me.gbxBasics_RpmLimitControls.TabIndex = 2
        Me.gbxBasics_RpmLimitControls.TabStop = False
        Me.gbxBasics_RpmLimitControls.Text = "RPM Limit"
        Me.gbxBasics_RpmLimitControls.Visible = False
        '
        'updRPM_RpmLimit
        '
        Me.updRPM_RpmLimit.Enabled = False
        Me.updRPM_RpmLimit.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.updRPM_RpmLimit.Location = New System.Drawing.Point(83, 17)
        Me.updRPM_RpmLimit.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.updRPM_RpmLimit.Minimum = New Decimal(New Integer() {6000, 0, 0, 0})
        Me.updRPM_RpmLimit.Name = "updRPM_RpmLimit"
        Me.updRPM_RpmLimit.Size = New System.Drawing.Size(59, 20)
        Me.updRPM_RpmLimit.TabIndex = 1
        Me.updRPM_RpmLimit.Value = New Decimal(New Integer() {20000, 0, 0, 0})
        '
        'lblRpmLimitUnits
        '
        Me.lblRpmLimitUnits.Location = New System.Drawing.Point(148, 19)
        Me.lblRpmLimitUnits.Name = "lblRpmLimitUnits"
        Me.lblRpmLimitUnits.Size = New System.Drawing.Size(60, 13)
        Me.lblRpmLimitUnits.TabIndex = 2
        Me.lblRpmLimitUnits.Text = "RPM Limit"
        Me.lblRpmLimitUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRPM_RpmLimitLocked
        '
        Me.chkRPM_RpmLimitLocked.AutoSize = True
        Me.chkRPM_RpmLimitLocked.Checked = True
        Me.chkRPM_RpmLimitLocked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRPM_RpmLimitLocked.Location = New System.Drawing.Point(295, 18)
        Me.chkRPM_RpmLimitLocked.Name = "chkRPM_RpmLimitLocked"
        Me.chkRPM_RpmLimitLocked.Size = New System.Drawing.Size(62, 17)
        Me.chkRPM_RpmLimitLocked.TabIndex = 0
        Me.chkRPM_RpmLimitLocked.Text = "Locked"
        Me.chkRPM_RpmLimitLocked.UseVisualStyleBackColor = True
        '
        'ssStatusStrip
        '
        Me.ssStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblUsbStatus, Me.tslblFailsafe, Me.tslblShift, Me.tslblBlip, Me.ToolStripStatusLabel1})
        Me.ssStatusStrip.Location = New System.Drawing.Point(0, 471)
        Me.ssStatusStrip.Name = "ssStatusStrip"
        Me.ssStatusStrip.Size = New System.Drawing.Size(982, 22)
        Me.ssStatusStrip.SizingGrip = False
        Me.ssStatusStrip.TabIndex = 1
        Me.ssStatusStrip.Text = "StatusStrip1"
        '
        'tslblUsbStatus
        '
        Me.tslblUsbStatus.AutoSize = False
        Me.tslblUsbStatus.BackColor = System.Drawing.Color.Red
        Me.tslblUsbStatus.Name = "tslblUsbStatus"
        Me.tslblUsbStatus.Size = New System.Drawing.Size(121, 17)
        Me.tslblUsbStatus.Text = "NOT CONNECTED"
        '
        'tslblFailsafe
        '
        Me.tslblFailsafe.AutoSize = False
        Me.tslblFailsafe.Name = "tslblFailsafe"
        Me.tslblFailsafe.Size = New System.Drawing.Size(80, 17)
        '
        'tslblShift
        '
        Me.tslblShift.AutoSize = False
        Me.tslblShift.BackColor = System.Drawing.Color.Silver
        Me.tslblShift.ForeColor = System.Drawing.Color.White
        Me.tslblShift.Name = "tslblShift"
        Me.tslblShift.Size = New System.Drawing.Size(80, 17)
        Me.tslblShift.Text = "SHIFT"
        '
        'tslblBlip
        '
        Me.tslblBlip.AutoSize = False
        Me.tslblBlip.BackColor = System.Drawing.Color.Silver
        Me.tslblBlip.ForeColor = System.Drawing.Color.White
        Me.tslblBlip.Name = "tslblBlip"
        Me.tslblBlip.Size = New System.Drawing.Size(80, 17)
        Me.tslblBlip.Text = "BACK SHIFT"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(30, 17)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Location = New System.Drawing.Point(703, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(279, 447)
        Me.Panel1.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.txtRealTimeEventLog)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 27)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(279, 188)
        Me.Panel5.TabIndex = 3
        '
        'txtRealTimeEventLog
        '
        Me.txtRealTimeEventLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRealTimeEventLog.Font = New System.Drawing.Font("Arial Narrow", 8.5!)
        Me.txtRealTimeEventLog.HideSelection = False
        Me.txtRealTimeEventLog.Location = New System.Drawing.Point(0, 0)
        Me.txtRealTimeEventLog.Name = "txtRealTimeEventLog"
        Me.txtRealTimeEventLog.ReadOnly = True
        Me.txtRealTimeEventLog.Size = New System.Drawing.Size(279, 188)
        Me.txtRealTimeEventLog.TabIndex = 0
        Me.txtRealTimeEventLog.Text = ""
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnClearRealTimeEventLog)
        Me.Panel4.Controls.Add(Me.lblRealTimeLog)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(279, 27)
        Me.Panel4.TabIndex = 2
        '
        'btnClearRealTimeEventLog
        '
        Me.btnClearRealTimeEventLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearRealTimeEventLog.Location = New System.Drawing.Point(212, 4)
        Me.btnClearRealTimeEventLog.Name = "btnClearRealTimeEventLog"
        Me.btnClearRealTimeEventLog.Size = New System.Drawing.Size(51, 21)
        Me.btnClearRealTimeEventLog.TabIndex = 1
        Me.btnClearRealTimeEventLog.Text = "Clear"
        Me.btnClearRealTimeEventLog.UseVisualStyleBackColor = True
        '
        'lblRealTimeLog
        '
        Me.lblRealTimeLog.AutoSize = True
        Me.lblRealTimeLog.Location = New System.Drawing.Point(10, 6)
        Me.lblRealTimeLog.Name = "lblRealTimeLog"
        Me.lblRealTimeLog.Size = New System.Drawing.Size(141, 15)
        Me.lblRealTimeLog.TabIndex = 0
        Me.lblRealTimeLog.Text = "Real-Time Event Log"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 215)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(279, 232)
        Me.Panel3.TabIndex = 1
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.lblRealTimeForceValue)
        Me.Panel7.Controls.Add(Me.chkDyno)
        Me.Panel7.Controls.Add(Me.Label44)
        Me.Panel7.Controls.Add(Me.Label24)
        Me.Panel7.Controls.Add(Me.lblRealTimeForceInKg)
        Me.Panel7.Controls.Add(Me.Label40)
        Me.Panel7.Controls.Add(Me.lblRealTimeGear)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.lblRealTTimeSpeedHz)
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.lblRealTimeRpm)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(279, 193)
        Me.Panel7.TabIndex = 0
        '
        'lblRealTimeForceValue
        '
        Me.lblRealTimeForceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRealTimeForceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRealTimeForceValue.Location = New System.Drawing.Point(54, 159)
        Me.lblRealTimeForceValue.Name = "lblRealTimeForceValue"
        Me.lblRealTimeForceValue.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblRealTimeForceValue.Size = New System.Drawing.Size(46, 22)
        Me.lblRealTimeForceValue.TabIndex = 11
        Me.lblRealTimeForceValue.Text = "0"
        Me.lblRealTimeForceValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRealTimeForceValue.Visible = False
        '
        'chkDyno
        '
        Me.chkDyno.AutoSize = True
        Me.chkDyno.Location = New System.Drawing.Point(198, 6)
        Me.chkDyno.Name = "chkDyno"
        Me.chkDyno.Size = New System.Drawing.Size(77, 17)
        Me.chkDyno.TabIndex = 1
        Me.chkDyno.Text = "Dyno View"
        Me.chkDyno.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(9, 5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(118, 16)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Real-Time Data"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(181, 133)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 22)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Kg"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRealTimeForceInKg
        '
        Me.lblRealTimeForceInKg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRealTimeForceInKg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRealTimeForceInKg.Location = New System.Drawing.Point(116, 133)
        Me.lblRealTimeForceInKg.Name = "lblRealTimeForceInKg"
        Me.lblRealTimeForceInKg.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblRealTimeForceInKg.Size = New System.Drawing.Size(59, 22)
        Me.lblRealTimeForceInKg.TabIndex = 12
        Me.lblRealTimeForceInKg.Text = "0.000"
        Me.lblRealTimeForceInKg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(14, 133)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(98, 22)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Force:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRealTimeGear
        '
        Me.lblRealTimeGear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRealTimeGear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRealTimeGear.Location = New System.Drawing.Point(116, 105)
        Me.lblRealTimeGear.Name = "lblRealTimeGear"
        Me.lblRealTimeGear.Size = New System.Drawing.Size(30, 22)
        Me.lblRealTimeGear.TabIndex = 9
        Me.lblRealTimeGear.Text = "0"
        Me.lblRealTimeGear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(14, 105)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(98, 22)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "Gear:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(183, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 22)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Hz"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRealTTimeSpeedHz
        '
        Me.lblRealTTimeSpeedHz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRealTTimeSpeedHz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRealTTimeSpeedHz.Location = New System.Drawing.Point(116, 77)
        Me.lblRealTTimeSpeedHz.Name = "lblRealTTimeSpeedHz"
        Me.lblRealTTimeSpeedHz.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblRealTTimeSpeedHz.Size = New System.Drawing.Size(61, 22)
        Me.lblRealTTimeSpeedHz.TabIndex = 6
        Me.lblRealTTimeSpeedHz.Text = "0"
        Me.lblRealTTimeSpeedHz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(14, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 22)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Wheel Speed:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(183, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 22)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "RPM"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRealTimeRpm
        '
        Me.lblRealTimeRpm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRealTimeRpm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRealTimeRpm.Location = New System.Drawing.Point(116, 49)
        Me.lblRealTimeRpm.Name = "lblRealTimeRpm"
        Me.lblRealTimeRpm.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblRealTimeRpm.Size = New System.Drawing.Size(61, 22)
        Me.lblRealTimeRpm.TabIndex = 3
        Me.lblRealTimeRpm.Text = "0"
        Me.lblRealTimeRpm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 22)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Engine Speed:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(101, 159)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(12, 22)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "≈"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Visible = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnReadConfig)
        Me.Panel6.Controls.Add(Me.btnWriteConfig)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 193)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(279, 39)
        Me.Panel6.TabIndex = 0
        '
        'btnReadConfig
        '
        Me.btnReadConfig.Location = New System.Drawing.Point(6, 6)
        Me.btnReadConfig.Name = "btnReadConfig"
        Me.btnReadConfig.Size = New System.Drawing.Size(131, 27)
        Me.btnReadConfig.TabIndex = 0
        Me.btnReadConfig.Text = "Read Config from Shifter"
        Me.btnReadConfig.UseVisualStyleBackColor = True
        Me.btnReadConfig.Visible = False
        '
        'btnWriteConfig
        '
        Me.btnWriteConfig.Enabled = False
        Me.btnWriteConfig.Location = New System.Drawing.Point(142, 6)
        Me.btnWriteConfig.Name = "btnWriteConfig"
        Me.btnWriteConfig.Size = New System.Drawing.Size(134, 27)
        Me.btnWriteConfig.TabIndex = 1
        Me.btnWriteConfig.Text = "Write Config to Shifter"
        Me.btnWriteConfig.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Location = New System.Drawing.Point(0, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(703, 447)
        Me.Panel2.TabIndex = 3
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.tcMainTabControl)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(703, 409)
        Me.Panel9.TabIndex = 1
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnTest)
        Me.Panel8.Controls.Add(Me.lblSelTab)
        Me.Panel8.Controls.Add(Me.btnPrevTab)
        Me.Panel8.Controls.Add(Me.btnNextTab)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(0, 409)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(703, 38)
        Me.Panel8.TabIndex = 0
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(568, 6)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(89, 26)
        Me.btnTest.TabIndex = 3
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        Me.btnTest.Visible = False
        '
        'lblSelTab
        '
        Me.lblSelTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelTab.Location = New System.Drawing.Point(285, 8)
        Me.lblSelTab.Name = "lblSelTab"
        Me.lblSelTab.Size = New System.Drawing.Size(132, 20)
        Me.lblSelTab.TabIndex = 1
        Me.lblSelTab.Text = "Overview"
        Me.lblSelTab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrevTab
        '
        Me.btnPrevTab.Location = New System.Drawing.Point(190, 6)
        Me.btnPrevTab.Name = "btnPrevTab"
        Me.btnPrevTab.Size = New System.Drawing.Size(89, 26)
        Me.btnPrevTab.TabIndex = 0
        Me.btnPrevTab.Text = "<<"
        Me.btnPrevTab.UseVisualStyleBackColor = True
        '
        'btnNextTab
        '
        Me.btnNextTab.Location = New System.Drawing.Point(423, 6)
        Me.btnNextTab.Name = "btnNextTab"
        Me.btnNextTab.Size = New System.Drawing.Size(89, 26)
        Me.btnNextTab.TabIndex = 2
        Me.btnNextTab.Text = ">>"
        Me.btnNextTab.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(982, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_OpenConfigFile, Me.mnuFile_SaveConfigFile, Me.ToolStripSeparator1, Me.mnuFile_SaveEventLog, Me.mnuFile_SaveEventLogAsRTF})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuFile_OpenConfigFile
        '
        Me.mnuFile_OpenConfigFile.Name = "mnuFile_OpenConfigFile"
        Me.mnuFile_OpenConfigFile.Size = New System.Drawing.Size(190, 22)
        Me.mnuFile_OpenConfigFile.Text = "Open Config File"
        '
        'mnuFile_SaveConfigFile
        '
        Me.mnuFile_SaveConfigFile.Name = "mnuFile_SaveConfigFile"
        Me.mnuFile_SaveConfigFile.Size = New System.Drawing.Size(190, 22)
        Me.mnuFile_SaveConfigFile.Text = "Save Config File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        'mnuFile_SaveEventLog
        '
        Me.mnuFile_SaveEventLog.Name = "mnuFile_SaveEventLog"
        Me.mnuFile_SaveEventLog.Size = New System.Drawing.Size(190, 22)
        Me.mnuFile_SaveEventLog.Text = "Save Event Log"
        '
        'mnuFile_SaveEventLogAsRTF
        '
        Me.mnuFile_SaveEventLogAsRTF.Name = "mnuFile_SaveEventLogAsRTF"
        Me.mnuFile_SaveEventLogAsRTF.Size = New System.Drawing.Size(190, 22)
        Me.mnuFile_SaveEventLogAsRTF.Text = "Save Event Log as RTF"
        '
        'mnuHelp
        '
        Me.mnuHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_Contents, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.mnuHelp_About})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelp_Contents
        '
        Me.mnuHelp_Contents.Name = "mnuHelp_Contents"
        Me.mnuHelp_Contents.Size = New System.Drawing.Size(131, 22)
        Me.mnuHelp_Contents.Text = "Contents..."
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.IndexToolStripMenuItem.Text = "Index..."
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.SearchToolStripMenuItem.Text = "Search..."
        '
        'mnuHelp_About
        '
        Me.mnuHelp_About.Name = "mnuHelp_About"
        Me.mnuHelp_About.Size = New System.Drawing.Size(131, 22)
        Me.mnuHelp_About.Text = "About..."
        '
        'tmrGetGpShifterData
        '
        Me.tmrGetGpShifterData.Interval = 50
        '
        'tmrUsbThroughputMeasurement
        '
        Me.tmrUsbThroughputMeasurement.Interval = 250
        '
        'tmrFailSafeFlash
        '
        Me.tmrFailSafeFlash.Interval = 250
        '
        'hpHelpProvider
        '
        Me.hpHelpProvider.HelpNamespace = ""
        '
        'ttToolTipUtility
        '
        Me.ttToolTipUtility.AutoPopDelay = 25000
        Me.ttToolTipUtility.InitialDelay = 500
        Me.ttToolTipUtility.ReshowDelay = 100
        '
        'gbxBasics_Cylinders
        '
        Me.gbxBasics_Cylinders.Controls.Add(Me.chkInput_CylindersLocked)
        Me.gbxBasics_Cylinders.Controls.Add(Me.Label29)
        Me.gbxBasics_Cylinders.Controls.Add(Me.updInput_CylinderCount)
        Me.gbxBasics_Cylinders.Location = New System.Drawing.Point(151, 81)
        Me.gbxBasics_Cylinders.Name = "gbxBasics_Cylinders"
        Me.gbxBasics_Cylinders.Size = New System.Drawing.Size(392, 46)
        Me.gbxBasics_Cylinders.TabIndex = 12
        Me.gbxBasics_Cylinders.TabStop = False
        Me.gbxBasics_Cylinders.Text = "Cylinders"
        '
        'gbxBasics_FactorySettings
        '
        Me.gbxBasics_FactorySettings.Controls.Add(Me.chkShiftBlip_RestoreFactorySettingsLocked)
        Me.gbxBasics_FactorySettings.Controls.Add(Me.btnBasics_RestoreFactorySettings)
        Me.gbxBasics_FactorySettings.Location = New System.Drawing.Point(151, 284)
        Me.gbxBasics_FactorySettings.Name = "gbxBasics_FactorySettings"
        Me.gbxBasics_FactorySettings.Size = New System.Drawing.Size(392, 46)
        Me.gbxBasics_FactorySettings.TabIndex = 13
        Me.gbxBasics_FactorySettings.TabStop = False
        Me.gbxBasics_FactorySettings.Text = "Factory Settings"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(982, 493)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ssStatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "DalteRex GP Configuration Tool"
        Me.tcMainTabControl.ResumeLayout(False)
        Me.tabOverview.ResumeLayout(False)
        Me.tabOverview.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabExternalInput.ResumeLayout(False)
        Me.tabExternalInput.PerformLayout()
        CType(Me.updInput_CylinderCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxInput_RpmPulseConfiguration.ResumeLayout(False)
        Me.gbxInput_CrankPositionSensorType.ResumeLayout(False)
        Me.gbxInput_CrankPositionSensorType.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updInput_RpmPulseWheelUnkeyedToothCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxInput_SpeedPulseConfiguration.ResumeLayout(False)
        Me.gbxInput_SpeedPulseConfiguration.PerformLayout()
        Me.gbxInput_SpeedCalculation.ResumeLayout(False)
        Me.gbxInput_SpeedCalculation.PerformLayout()
        CType(Me.updTireNumber3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updTireNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updTireNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updRearSprocketTeeth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updFrontSprocketTeeth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updInput_PulsesPerFrontSprocketRotation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGears.ResumeLayout(False)
        Me.tabGears.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.updGearCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRatioDisplayArea.ResumeLayout(False)
        Me.grpRatioDisplayArea.PerformLayout()
        Me.tabHMSS.ResumeLayout(False)
        Me.tabHMSS.PerformLayout()
        Me.gbxHmss_MinimumKillTimeSelectionMethod.ResumeLayout(False)
        Me.gbxHmss_MinimumKillTimeSelectionMethod.PerformLayout()
        CType(Me.updCommonHmssMinimumKillTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxHmss_HmssCharacteristics.ResumeLayout(False)
        Me.gbxHmss_HmssCharacteristics.PerformLayout()
        CType(Me.updHmssMinKillTimeFromUnknownGear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTimeForUnknownGear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssMinKillTime67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssMinKillTime56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssMinKillTime45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssMinKillTime34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssMinKillTime23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssMinKillTime12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTime67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTime56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTime45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTime34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTime23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updHmssAddKillTime12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxHmss_ShoeBootHardness.ResumeLayout(False)
        Me.gbxHmss_ShoeBootHardness.PerformLayout()
        CType(Me.trkRiderShiftStyle_BootHardness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabShift.ResumeLayout(False)
        Me.tcShiftConfigurationGroupsTabControl.ResumeLayout(False)
        Me.tabBasicShiftConfiguration.ResumeLayout(False)
        Me.gbxShift_SensitivitySelectionMethod.ResumeLayout(False)
        Me.gbxShift_SensitivitySelectionMethod.PerformLayout()
        CType(Me.updCommonShiftTriggerForce, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxShift_ShiftCharacteristics.ResumeLayout(False)
        Me.gbxShift_ShiftCharacteristics.PerformLayout()
        CType(Me.updShiftTimeFromUnknownGear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForceFromUnknownGear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftTime67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftTime56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftTime45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftTime34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftTime23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftTime12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForce67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForce56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForce45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForce34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForce23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updShiftForce12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxShift_InhibitUnachievableShift.ResumeLayout(False)
        Me.gbxShift_InhibitUnachievableShift.PerformLayout()
        Me.tabPowerReintroConfiguration.ResumeLayout(False)
        Me.gbShift_PowerReintro_StrategiesByGear.ResumeLayout(False)
        Me.gbShift_PowerReintro_Configuration.ResumeLayout(False)
        Me.gbShift_PowerReintro_Configuration.PerformLayout()
        CType(Me.updShift_PowerReintro_ThresholdRPM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPowerReintroStrategies.ResumeLayout(False)
        Me.tabPowerReintroStrategies.PerformLayout()
        Me.tabBlip.ResumeLayout(False)
        Me.gbxBlip_SensitivitySelectionMethod.ResumeLayout(False)
        Me.gbxBlip_SensitivitySelectionMethod.PerformLayout()
        CType(Me.updCommonBlipTriggerForce, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxBlip_BlipCharacteristics.ResumeLayout(False)
        Me.gbxBlip_BlipCharacteristics.PerformLayout()
        CType(Me.updBlipTimeFromUnknownGear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForceFromUnknownGear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipTime76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipTime65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipTime54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipTime43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipTime32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipTime21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForce76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForce65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForce54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForce43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForce32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlipForce21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxBlip_InhibitUnachievableBlip.ResumeLayout(False)
        Me.gbxBlip_InhibitUnachievableBlip.PerformLayout()
        Me.tabBasics.ResumeLayout(False)
        Me.gbxShiftBlipCommon_CompressionExtension.ResumeLayout(False)
        Me.gbxShiftBlipCommon_CompressionExtension.PerformLayout()
        Me.gbxBasics_ReleaseForce.ResumeLayout(False)
        CType(Me.updShiftBlipCommon_ReleaseForceInKg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxShiftBlipCommon_FastGearLogic.ResumeLayout(False)
        Me.gbxShiftBlipCommon_FastGearLogic.PerformLayout()
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.ResumeLayout(False)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow.PerformLayout()
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.ResumeLayout(False)
        Me.gbxShiftBlipCommon_NoShiftOrBlipBelow_Select.PerformLayout()
        CType(Me.updShiftBlipCommon_NoShiftOrBlipBelow_Value, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOutputs.ResumeLayout(False)
        Me.gbxOutput1Config.ResumeLayout(False)
        Me.gbxOutput1Function.ResumeLayout(False)
        Me.gbxOutput1Function.PerformLayout()
        Me.gbxOutput1Output.ResumeLayout(False)
        Me.gbxOutput1Output.PerformLayout()
        Me.gbxOutput2Config.ResumeLayout(False)
        Me.gbxOutput2Output.ResumeLayout(False)
        Me.gbxOutput2Output.PerformLayout()
        Me.gbxOutput2Function.ResumeLayout(False)
        Me.gbxOutput2Function.PerformLayout()
        Me.tabCanData.ResumeLayout(False)
        Me.gbxCanData_Mode.ResumeLayout(False)
        Me.gbxCanData_Mode.PerformLayout()
        Me.gbxCanData_Identifier.ResumeLayout(False)
        Me.gbxCanData_Identifier.PerformLayout()
        CType(Me.updCanBaseIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCanData_BaudRate.ResumeLayout(False)
        Me.gbxCanData_BaudRate.PerformLayout()
        Me.gbxCanData_IdentifierLength.ResumeLayout(False)
        Me.gbxCanData_IdentifierLength.PerformLayout()
        Me.gbxCanData_DataToTransmit.ResumeLayout(False)
        Me.tcCanDataTabControl.ResumeLayout(False)
        Me.tabCanRealTimeData.ResumeLayout(False)
        Me.tabCanRealTimeData.PerformLayout()
        Me.tabCanShiftEvents.ResumeLayout(False)
        Me.tabCanShiftEvents.PerformLayout()
        Me.tabCanGearEvents.ResumeLayout(False)
        Me.gbxCanData_GearEvents_GearLearning.ResumeLayout(False)
        Me.gbxCanData_GearEvents_GearLearning.PerformLayout()
        Me.gbxCanData_GearEvents_Gear.ResumeLayout(False)
        Me.gbxCanData_GearEvents_Gear.PerformLayout()
        Me.tabCanUnusualEvents.ResumeLayout(False)
        Me.tabCanUnusualEvents.PerformLayout()
        Me.tabFailsafes.ResumeLayout(False)
        Me.gbxFailSafes_EnterFailsafeModeWhen.ResumeLayout(False)
        Me.gbxFailSafes_EnterFailsafeModeWhen.PerformLayout()
        Me.tabLog.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.tabRunTimeStats.ResumeLayout(False)
        Me.tabRunTimeStats.PerformLayout()
        Me.tabFirmware.ResumeLayout(False)
        Me.tabFirmware.PerformLayout()
        Me.GrpStatus.ResumeLayout(False)
        Me.ssStatusStrip1.ResumeLayout(False)
        Me.ssStatusStrip1.PerformLayout()
        Me.gbxBasics_RpmLimitControls.ResumeLayout(False)
        Me.gbxBasics_RpmLimitControls.PerformLayout()
        CType(Me.updRPM_RpmLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssStatusStrip.ResumeLayout(False)
        Me.ssStatusStrip.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbxBasics_Cylinders.ResumeLayout(False)
        Me.gbxBasics_Cylinders.PerformLayout()
        Me.gbxBasics_FactorySettings.ResumeLayout(False)
        Me.gbxBasics_FactorySettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
