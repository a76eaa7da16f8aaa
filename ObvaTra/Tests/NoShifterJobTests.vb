''' <summary>The program's jobs with no shifter attached, through frmMain as the program builds it.</summary>
Public Class NoShifterJobTests

    <Fact>
    Public Sub TabButtonsMoveOneTabAndStopAtTheEnds()
        ' No ShifterFolder is created here, so the form runs with no shifter attached.
        Using ui As New UiDriver()
            Dim f = ui.Form
            f.btnNextTab.PerformClick()
            Assert.Equal(1, f.tcMainTabControl.SelectedIndex)
            Assert.Equal("Basics", f.lblSelTab.Text)
            Assert.True(f.btnPrevTab.Enabled)
            ' Twenty more clicks overshoot the last tab. The index must stop at 12 (Firmware) with
            ' Next disabled, and one Previous click must land on Stats.
            For i As Integer = 1 To 20
                f.btnNextTab.PerformClick()
            Next
            Assert.Equal(12, f.tcMainTabControl.SelectedIndex)
            Assert.Equal("Firmware", f.lblSelTab.Text)
            Assert.False(f.btnNextTab.Enabled)
            f.btnPrevTab.PerformClick()
            Assert.Equal("Stats", f.lblSelTab.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationEditingRules()
        Using ui As New UiDriver()
            Dim f = ui.Form
            f.tcMainTabControl.SelectedTab = f.tabGears
            ' The gear count decides which ratio boxes are visible. Any edit marks the window
            ' title with "  *" as unsaved.
            f.updGearCount.Value = 4
            Assert.False(f.txtGear5Ratio.Visible)
            f.updGearCount.Value = 6
            Assert.True(f.txtGear6Ratio.Visible)
            Assert.False(f.txtGear7Ratio.Visible)
            Assert.EndsWith("  *", f.Text)

            ' Each common value is copied into the matching per-shift controls, as checked here
            ' for shift 1-2 and blip 2-1.
            f.updCommonShiftTriggerForce.Value = 7
            Assert.Equal(7D, f.updShiftForce12.Value)
            f.updCommonBlipTriggerForce.Value = 6
            Assert.Equal(6D, f.updBlipForce21.Value)
            f.updCommonHmssMinimumKillTime.Value = f.updCommonHmssMinimumKillTime.Minimum + 1
            Assert.Equal(f.updCommonHmssMinimumKillTime.Value, f.updHmssMinKillTime12.Value)

            ' No shift below needs RPM or speed connected.
            f.chkInput_RpmConnected.Checked = False
            f.chkInput_SpeedConnected.Checked = False
            ' With neither input connected, enabling the option brings up a message, answered OK,
            ' and the box is unchecked again.
            ui.Run(Sub() f.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = True, UiDriver.Press("OK"))
            Assert.False(f.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked)
            Assert.Contains("neither RPM nor SPEED", ui.Messages.Single())
            f.chkInput_SpeedConnected.Checked = True
            f.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = True
            Assert.True(f.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Checked)
            Assert.False(f.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Enabled)
            Dim lBelow = f.updShiftBlipCommon_NoShiftOrBlipBelow_Value
            Assert.Equal(50D, lBelow.Value)
            ' RPM and wheel speed in Hz each have their own range.
            f.chkInput_RpmConnected.Checked = True
            f.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_RPM.Checked = True
            ' Switching the value type resets the range, step and value. RPM uses 1500–5000 in
            ' steps of 100 with value 2000, and speed in Hz uses 10–500 in steps of 10 with value
            ' 50.
            Assert.Equal({1500D, 5000D, 100D, 2000D}, {lBelow.Minimum, lBelow.Maximum, lBelow.Increment, lBelow.Value})
            f.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Checked = True
            Assert.Equal({10D, 500D, 10D, 50D}, {lBelow.Minimum, lBelow.Maximum, lBelow.Increment, lBelow.Value})

            ' Output 2 set to CAN data enables the CAN groups; Moto2 forces its settings.
            Assert.False(f.gbxCanData_Mode.Enabled)
            f.rbOutput2Function_CanData.Checked = True
            Assert.True(f.gbxCanData_Mode.Enabled)
            ' The rbCanMode_Moto2 option forces 1M baud, 11-bit identifiers and base identifier
            ' 480, and locks the baud-rate group.
            f.rbCanMode_Moto2.Checked = True
            Assert.True(f.rbCanBaudRate_1M.Checked)
            Assert.True(f.rbCanIdentifierLength_11Bit.Checked)
            Assert.Equal(480D, f.updCanBaseIdentifier.Value)
            Assert.False(f.gbxCanData_BaudRate.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PowerReintroductionGridFollowsTheCylinderCount()
        Using ui As New UiDriver()
            Dim f = ui.Form
            f.tcMainTabControl.SelectedTab = f.tabShift
            f.tabShift.Controls.OfType(Of TabControl)().First().SelectedTab = f.tabPowerReintroStrategies
            ' Controls on a tab page that is not shown read Visible as False. The inner page is
            ' selected and pending messages are pumped before counting.
            Application.DoEvents()
            ' This counts only the visible bit boxes of strategy 0. A larger cylinder count must
            ' show more of them.
            Dim lVisibleBoxes = Function() f.tabPowerReintroStrategies.Controls.OfType(Of CheckBox)().Count(Function(c) c.Name.StartsWith("chkPowerReintroStrategy_0_Bit_") AndAlso c.Visible)
            f.updInput_CylinderCount.Value = 2
            Dim lTwoCylinders As Integer = lVisibleBoxes()
            f.updInput_CylinderCount.Value = 4
            Assert.True(lVisibleBoxes() > lTwoCylinders)
        End Using
    End Sub

    <Fact>
    Public Sub SaveConfigFileThenOpenItShowsTheSettingsAgain()
        Dim lPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".gpcfg2")
        Using ui As New UiDriver()
            ui.Form.updGearCount.Value = 5
            ui.Form.updCommonShiftTriggerForce.Value = 9
            ui.Form.chkShiftBlipCommon_NoShiftOrBlipBelow_Enable.Checked = True
            ui.Form.rbShiftBlipCommon_NoShiftOrBlipBelow_ValueType_SpeedHz.Checked = True
            ui.Form.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value = 120
            ui.Run(Sub() ui.Form.mnuFile_SaveConfigFile.PerformClick(), UiDriver.ChooseFile(lPath))
        End Using
        Dim lBytes = IO.File.ReadAllBytes(lPath)
        ' A saved configuration file is 256 bytes with "gpcfg2" in bytes 1 to 6.
        Assert.Equal(256, lBytes.Length)
        Assert.Equal("gpcfg2", Text.Encoding.ASCII.GetString(lBytes, 1, 6))
        Using ui As New UiDriver()
            ' A fresh form does not start with 5 gears, so matching 5 after the open proves the
            ' file was read.
            Assert.NotEqual(5D, ui.Form.updGearCount.Value)
            ui.Run(Sub() ui.Form.mnuFile_OpenConfigFile.PerformClick(), UiDriver.ChooseFile(lPath))
            Assert.Equal(5D, ui.Form.updGearCount.Value)
            ' The common shift trigger force of 9 comes back through the per-shift control it was
            ' copied to.
            Assert.Equal(9D, ui.Form.updShiftForce12.Value)
            Assert.Equal(120D, ui.Form.updShiftBlipCommon_NoShiftOrBlipBelow_Value.Value)
        End Using
    End Sub

    <Fact>
    Public Sub LoadingAValidHexFileLogsAndShowsItsFirmwareInfo()
        ' Version word &H20180 reads as 2.1 (Release).
        Dim lPath = WriteHex(ShifterHexLines(&HF48UI, 1UI, &H20180UI))
        Using ui As New UiDriver()
            ui.Form.tcMainTabControl.SelectedTab = ui.Form.tabFirmware
            ui.Run(Sub() ui.Form.btnOpenHex.PerformClick(), UiDriver.ChooseFile(lPath))
            Assert.True(ui.Form.iHexFile.iboolLoadedAndValid)
            Assert.StartsWith("Hex File Loaded:  Vortex Gear Unit Family, Vortex Gear Unit (1), Version 2.1 (Release)", ui.Form.lblHexFileVersionInfo.Text)
            Assert.Contains("Version 2.1 (Release)", ui.Form.rtxLogDisplay.Text)
            Assert.EndsWith(IO.Path.GetFileName(lPath), ui.Form.lblHexFilePath.Text)
            ' A valid file alone does not enable Update, because no shifter is connected.
            Assert.False(ui.Form.btnUpdateFirmware.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub HexFileForAnotherDeviceBadChecksumOrTooShortIsRefused()
        Dim lLines = ShifterHexLines(&HF49UI, 1UI, &H20180UI)
        Dim lBadChecksum = ShifterHexLines(&HF48UI, 1UI, &H20180UI)
        lBadChecksum(10) = lBadChecksum(10).Substring(0, lBadChecksum(10).Length - 2) & "00"
        Using ui As New UiDriver()
            ui.Form.tcMainTabControl.SelectedTab = ui.Form.tabFirmware
            ui.Run(Sub() ui.Form.btnOpenHex.PerformClick(), UiDriver.ChooseFile(WriteHex(lLines)))
            Assert.False(ui.Form.iHexFile.iboolLoadedAndValid)
            Assert.Contains("HEX file is for a different device.  Load rejected.", ui.Form.rtxLogDisplay.Text)
            ui.Run(Sub() ui.Form.btnOpenHex.PerformClick(), UiDriver.ChooseFile(WriteHex(lBadChecksum)))
            Assert.False(ui.Form.iHexFile.iboolLoadedAndValid)
            Assert.Contains("line 11 is not a valid record or has a bad checksum", ui.Form.rtxLogDisplay.Text)
            ' The first 100 lines form a well-formed start but too few records. The rejection is
            ' logged in red, and Update stays disabled.
            ui.Run(Sub() ui.Form.btnOpenHex.PerformClick(), UiDriver.ChooseFile(WriteHex(lLines.Take(100))))
            Assert.Contains("too short", ui.Form.rtxLogDisplay.Text)
            Assert.Equal(Color.Red, GetSelectionColorOfLastLine(ui.Form.rtxLogDisplay))
            Assert.False(ui.Form.btnUpdateFirmware.Enabled)
        End Using
    End Sub

    Private Shared Function GetSelectionColorOfLastLine(ByVal aBox As RichTextBox) As Color
        ' Starting three characters before the end skips the trailing line break and lands inside
        ' the last logged line.
        aBox.Select(aBox.TextLength - 3, 1)
        Return aBox.SelectionColor
    End Function

    <Fact>
    Public Sub HelpAboutShowsVersionAndCopyrightAndHelpMenuReachesTheHelpProvider()
        Using ui As New UiDriver()
            Dim lAboutText As String = Nothing
            ' The handler reads the About form's description and closes the form so that Run can
            ' return.
            ui.Run(Sub() ui.Form.mnuHelp_About.PerformClick(),
                   Sub(about)
                       lAboutText = CType(about, ObvaTra.frmAbout).lblDescription.Text
                       about.Close()
                   End Sub)
            Assert.Contains("Version:  1.0", lAboutText)
            Assert.Contains("Copyright (c) 2013-" & DateTime.Now.Year, lAboutText)
            Assert.EndsWith("ObvaTra.chm", ui.Form.hpHelpProvider.HelpNamespace)
            Assert.Equal(HelpNavigator.TopicId, ui.Form.hpHelpProvider.GetHelpNavigator(ui.Form.tabFirmware))
            Assert.Equal("1753", ui.Form.hpHelpProvider.GetHelpKeyword(ui.Form.tabFirmware))
            ' These menu items only have to run without throwing.
            ui.Form.mnuHelp_Contents.PerformClick()
            ui.Form.IndexToolStripMenuItem.PerformClick()
            ui.Form.SearchToolStripMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub DynoViewShowsAndHidesAndDataFormatsOpensItsTable()
        Using ui As New UiDriver()
            ' The dyno window's visibility follows the checkbox. DoEvents lets the show complete
            ' before it is checked.
            ui.Form.chkDyno.Checked = True
            Application.DoEvents()
            Assert.True(ObvaTra.My.MyProject.Forms.frmDyno.Visible)
            ui.Form.chkDyno.Checked = False
            Assert.False(ObvaTra.My.MyProject.Forms.frmDyno.Visible)
            ui.Form.tcMainTabControl.SelectedTab = ui.Form.tabCanData
            ui.Form.btnCanData_DataToTransmit_FormatTerms.PerformClick()
            Dim lTable = ObvaTra.My.MyProject.Forms.frmCanIdsTable
            Assert.True(lTable.Visible)
            ' Each row's text maps to its second column, the event numbers that term covers.
            ' "Event Ended" covers five of them.
            Dim lRows = lTable.lvwItems.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
            Assert.Equal("1", lRows("RPM"))
            Assert.Equal("4, 44, 79, 77, 52", lRows("Event Ended"))
            lTable.Close()
        End Using
    End Sub
End Class
