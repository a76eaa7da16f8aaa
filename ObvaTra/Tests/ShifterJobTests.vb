Imports System.IO

''' <summary>The jobs that talk to the shifter's application, with a simulated shifter plugged in.</summary>
Public Class ShifterJobTests
    ''' <summary>
    ''' ShifterFolder turns each "; " into a line break, giving one "name value" line per counter in
    ''' state.txt.
    ''' </summary>
    Private Const COUNTS As String = "shifts 1234; session 42; service_run_time 100; max_rpm 13500; max_speed 250"

    Private Shared Sub WaitConnected(ByVal ui As UiDriver)
        Dim f = ui.Form
        ' Being connected here means Read Config is enabled, more than 8 packets have been
        ' exchanged and the form's private command queue is empty. Tests that start right after
        ' this see no leftover commands.
        UiDriver.WaitFor(Function() f.btnReadConfig.Enabled AndAlso ui.Field(Of UInteger)("iui32PacketTotal") > 8 AndAlso
                                   ui.Field(Of Collections.Queue)("iDeviceCommandQueue").Count = 0)
    End Sub

    ''' <summary>Puts events in the shifter's stored log and presses Load Shifter's Event Log.</summary>
    Private Shared Sub LoadLog(ByVal sh As ShifterFolder, ByVal f As ObvaTra.frmMain, ByVal aType As Byte, ByVal aCount As Integer)
        f.tcMainTabControl.SelectedTab = f.tabLog
        File.WriteAllBytes(sh.Path("events.bin"), ShifterFolder.Events(aType, aCount))
        f.btnLoadShiftersEventLog.PerformClick()
    End Sub

    Private Shared Function StateOf(ByVal sh As ShifterFolder, ByVal asName As String) As String
        ' This returns the second word of the first state.txt line that starts with the name and a
        ' space.
        Return File.ReadAllLines(sh.Path("state.txt")).First(Function(l) l.StartsWith(asName & " ")).Split(" "c)(1)
    End Function

    <Fact>
    Public Sub ConnectingShowsFirmwareCountersAndSessionAndFollowsThePlug()
        Using sh As New ShifterFolder(COUNTS), ui As New UiDriver()
            Dim f = ui.Form
            UiDriver.WaitFor(Function() f.lblSessionNumber.Text = "Session Number:  42")
            Assert.Equal("CONNECTED", f.tslblUsbStatus.Text)
            Assert.Equal("Firmware Version:  2.3R", f.lblFirmwareVersion.Text)
            Assert.Equal("1234", f.lblLifetimeShiftCount.Text)
            ' The service run time of 100 seconds is shown as 00:01:40.
            Assert.Equal("00:01:40", f.lblServiceRunTime.Text)
            Assert.True(f.btnReadConfig.Enabled)
            f.updGearCount.Value = 4
            Assert.True(f.btnWriteConfig.Enabled)

            ' Moving the folder away unplugs the shifter. Both config buttons must then disable,
            ' and plugging it back in must re-enable Read Config.
            Directory.Move(sh.Dir, sh.Dir & ".away")
            UiDriver.WaitFor(Function() f.tslblUsbStatus.Text = "NOT CONNECTED")
            Assert.False(f.btnReadConfig.Enabled)
            Assert.False(f.btnWriteConfig.Enabled)
            Directory.Move(sh.Dir & ".away", sh.Dir)
            UiDriver.WaitFor(Function() f.tslblUsbStatus.Text = "CONNECTED" AndAlso f.btnReadConfig.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeDataShowsTheReadoutsEventsAndThroughput()
        Using sh As New ShifterFolder("speed 120; force 500; rpm 8500; gear 3; gear_certain 1; failsafe 1; shift 1; blip 1"), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            Assert.Equal("8,500", f.lblRealTimeRpm.Text)
            Assert.Equal("120", f.lblRealTTimeSpeedHz.Text)
            Assert.Equal("3", f.lblRealTimeGear.Text)
            ' gear_certain 1 paints the gear with the form's certainty color. The state written
            ' later omits it, and the uncertainty color follows.
            Assert.Equal(ui.Field(Of Color)("iclrGearCertaintyColor"), f.lblRealTimeGear.BackColor)
            Assert.Equal("70.0", f.lblRealTimeForceInKg.Text)
            UiDriver.WaitFor(Function() f.tslblFailsafe.Text = "FAILSAFE")
            Assert.Equal(Color.Red, f.tslblShift.ForeColor)
            Assert.Equal(Color.Red, f.tslblBlip.ForeColor)

            ' A 180/55-17 tire is 17 × 25.4 + 2 × 180 × 0.55 = 629.8 mm across, about 1.979 m
            ' around. With 45/15 = 3 front turns per wheel turn, each front sprocket turn moves
            ' the bike 0.6595 m.
            f.updTireNumber1.Value = 180
            f.updTireNumber2.Value = 55
            f.updTireNumber3.Value = 17
            f.updFrontSprocketTeeth.Value = 15
            f.updRearSprocketTeeth.Value = 45
            f.updInput_PulsesPerFrontSprocketRotation.Value = 8
            f.chkComputeSpeed.Checked = True
            f.chkKMH.Checked = False
            UiDriver.WaitFor(Function() Double.Parse(ui.Field(Of Label)("lblSpeed").Text) > 0)
            Dim lMph As Double = Double.Parse(ui.Field(Of Label)("lblSpeed").Text)
            f.chkKMH.Checked = True
            UiDriver.WaitFor(Function() Double.Parse(ui.Field(Of Label)("lblSpeed").Text) > lMph)
            ' The same speed read in km/h over mph should be about 1.609. The range allows for
            ' rounding of whole-number displays.
            Assert.InRange(Double.Parse(ui.Field(Of Label)("lblSpeed").Text) / lMph, 1.55, 1.67)
            ' 120 Hz / 8 pulses = 15 sprocket turns a second, × 0.6595 m × 3600 / 1000 ≈ 36 km/h.
            Assert.Equal("36", ui.Field(Of Label)("lblSpeed").Text)

            File.WriteAllBytes(sh.Path("realtime.bin"), ShifterFolder.Events(3, 1))
            UiDriver.WaitFor(Function() f.txtRealTimeEventLog.Text.Contains("Shift Start"))
            ' The program reads one real-time event and the shifter's real-time store is left
            ' empty.
            Assert.Empty(File.ReadAllBytes(sh.Path("realtime.bin")))

            f.chkDyno.Checked = True
            ' Rewriting state.txt changes the readouts live. The dyno window must show them while
            ' it is open.
            File.WriteAllText(sh.Path("state.txt"), "rpm 9100; gear 4".Replace("; ", vbLf))
            UiDriver.WaitFor(Function() ObvaTra.My.MyProject.Forms.frmDyno.lblRPM.Text = "9,100")
            Assert.Equal("4", ObvaTra.My.MyProject.Forms.frmDyno.lblGear.Text)
            Assert.Equal(ui.Field(Of Color)("iclrGearUncertaintyColor"), f.lblRealTimeGear.BackColor)
            f.chkDyno.Checked = False
            ' The throughput labels only become nonzero once packets have been counted over time.
            UiDriver.WaitFor(Function() CInt(f.lblUsbPktSec.Text) > 0 AndAlso CInt(f.lblTotalPkts.Text) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub ReadConfigShowsTheShiftersConfigurationOverUnsavedEdits()
        Dim lSaved As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".gpcfg2")
        Using ui As New UiDriver()
            ui.Form.updGearCount.Value = 5
            ui.Run(Sub() ui.Form.mnuFile_SaveConfigFile.PerformClick(), UiDriver.ChooseFile(lSaved))
        End Using
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            ' config.bin is the shifter's stored configuration. It is copied from a file saved
            ' with 5 gears while the form shows an unsaved 4.
            File.Copy(lSaved, sh.Path("config.bin"))
            f.updGearCount.Value = 4
            ' The form's btnRead_Click handler is invoked directly, and its notice is answered OK.
            ui.Run(Sub() ui.ClickHidden("btnRead_Click"), UiDriver.Press("OK"))
            Assert.Contains("have been overwritten by the configuration read from the shifter", ui.Messages.Single())
            Assert.Equal(5D, f.updGearCount.Value)
            ' The read-back values replace the edits and clear the unsaved marker.
            Assert.False(f.Text.EndsWith("  *"))
        End Using
    End Sub

    <Fact>
    Public Sub WriteConfigStoresTheShownSettingsAndReadsThemBack()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            f.updGearCount.Value = 4
            Assert.EndsWith("  *", f.Text)
            f.btnWriteConfig.PerformClick()
            UiDriver.WaitFor(Function() ui.Field(Of Collections.Queue)("iDeviceCommandQueue").Count = 0)
            Dim lConfig = File.ReadAllBytes(sh.Path("config.bin"))
            Assert.Equal("gpcfg2", Text.Encoding.ASCII.GetString(lConfig, 1, 6))
            ' Byte 13 of the written configuration holds the gear count. The first byte of each
            ' 64-byte quarter is checked against fixed values.
            Assert.Equal(4, lConfig(13))
            Assert.Equal(New Byte() {58, 59, 72, 74}, {lConfig(0), lConfig(64), lConfig(128), lConfig(192)})
            Assert.Equal(4D, f.updGearCount.Value)
            Assert.False(f.Text.EndsWith("  *"))
            ' After the write nothing is unsaved, so Write Config disables again.
            Assert.False(f.btnWriteConfig.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ResetButtonsRelearnAndFactoryResets()
        Using sh As New ShifterFolder(COUNTS), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            UiDriver.WaitFor(Function() f.lblMaxRpm.Text = "13,500")
            f.btnResetService.PerformClick()
            f.btnResetMaxRpm.PerformClick()
            f.btnResetMaxSpeed.PerformClick()
            ' These three resets clear only their own counters. The lifetime shift count keeps
            ' 1234.
            UiDriver.WaitFor(Function() f.lblServiceRunTime.Text = "00:00:00" AndAlso f.lblMaxRpm.Text = "0" AndAlso f.lblMaxSpeed.Text = "0")
            Assert.Equal("0", StateOf(sh, "max_speed"))
            Assert.Equal("1234", f.lblLifetimeShiftCount.Text)

            f.tcMainTabControl.SelectedTab = f.tabGears
            f.btnReLearnRatios.PerformClick()
            UiDriver.WaitFor(Function() f.lblRatioLearningPhase.Text = "1")
            Assert.Equal("0% done with phase 1.", f.lblLearningPhaseMessage.Text)

            f.updGearCount.Value = 4
            f.btnWriteConfig.PerformClick()
            UiDriver.WaitFor(Function() ui.Field(Of Collections.Queue)("iDeviceCommandQueue").Count = 0)
            f.tcMainTabControl.SelectedTab = f.tabBasics
            ' Restoring factory settings zeroes the stored configuration and the form reloads it,
            ' so the 4 gears just written are gone.
            ui.Run(Sub() f.btnBasics_RestoreFactorySettings.PerformClick(), UiDriver.Press("Yes"))
            UiDriver.WaitFor(Function() ui.Field(Of Collections.Queue)("iDeviceCommandQueue").Count = 0)
            Assert.All(File.ReadAllBytes(sh.Path("config.bin")), Sub(b) Assert.Equal(0, b))
            Assert.NotEqual(4D, f.updGearCount.Value)

            File.WriteAllBytes(sh.Path("events.bin"), ShifterFolder.Events(3, 5))
            File.WriteAllBytes(sh.Path("config.bin"), Enumerable.Repeat(CByte(1), 256).ToArray())
            ' A hard reset also empties the event log and zeroes the session and lifetime counts.
            ' The wait includes the data timer being enabled again, since polling resumes
            ' afterwards.
            ui.Run(Sub() ui.ClickHidden("btnHardFactoryReset_Click"), UiDriver.Press("Yes"))
            UiDriver.WaitFor(Function() f.lblLifetimeShiftCount.Text = "0" AndAlso f.tmrGetGpShifterData.Enabled)
            Assert.Empty(File.ReadAllBytes(sh.Path("events.bin")))
            Assert.All(File.ReadAllBytes(sh.Path("config.bin")), Sub(b) Assert.Equal(0, b))
            Assert.Equal("0", StateOf(sh, "session"))
        End Using
    End Sub

    <Fact>
    Public Sub EventLogLoadsStopsClearsAndSaves()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            ' A shift from 2nd gear with an HMSS finish of 50 ms, then nine other events.
            f.tcMainTabControl.SelectedTab = f.tabLog
            ' Ten events of 8 bytes each, the three given here plus seven shift starts, make an
            ' 80-byte log.
            File.WriteAllBytes(sh.Path("events.bin"), Words(&H3020000UI, 0, &H2D00320AUI, 10, &H4030000UI, 20).Concat(ShifterFolder.Events(3, 7)).ToArray())
            f.btnLoadShiftersEventLog.PerformClick()
            UiDriver.WaitFor(Function() f.btnLoadShiftersEventLog.Enabled)
            Assert.Equal("10", f.lblNumEvents.Text)
            Assert.Equal(10, ObvaTra.mdlEventLogProc.iStoredEventList.Count)
            Assert.Contains("Shift Start", f.rtxStoredEvents.Text)
            Assert.Contains("HMSS Shift Tabulation by Gear:", f.rtxStoredEvents.Text)
            Assert.Matches("2-3 +050 ms +050 ms +050 ms +0*1", f.rtxStoredEvents.Text)
            ' A banner and the event after it stand on lines of their own.
            Dim lBanner As Integer = Array.FindIndex(f.rtxStoredEvents.Lines, Function(l) l.StartsWith("****** Shift Initiated 2nd Gear"))
            Assert.Matches("\)\*+$", f.rtxStoredEvents.Lines(lBanner))
            Assert.StartsWith("[S0] E1 [00:00:00.000] Shift Start", f.rtxStoredEvents.Lines(lBanner + 1))
            Assert.False(f.prgStoredEventsLoadingProgressBar.Visible)

            Dim lText As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
            ' Answering No after saving the text keeps the shifter's log, as the 80-byte check
            ' shows. Saving as RTF with two Yes answers clears both the log and the display.
            ui.Run(Sub() f.mnuFile_SaveEventLog.PerformClick(), UiDriver.ChooseFile(lText), UiDriver.Press("No"))
            Assert.Equal(f.rtxStoredEvents.Lines, File.ReadAllLines(lText))
            Assert.Equal(80, File.ReadAllBytes(sh.Path("events.bin")).Length)
            Dim lRtf As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".rtf")
            ui.Run(Sub() f.mnuFile_SaveEventLogAsRTF.PerformClick(), UiDriver.ChooseFile(lRtf), UiDriver.Press("Yes"), UiDriver.Press("Yes"))
            Assert.StartsWith("{\rtf", File.ReadAllText(lRtf))
            UiDriver.WaitFor(Function() File.ReadAllBytes(sh.Path("events.bin")).Length = 0)
            Assert.Equal("", f.rtxStoredEvents.Text)

            LoadLog(sh, f, 4, 3000)
            ' With 3000 events, loading is still running once more than 30 have arrived.
            ' Terminating must keep what was loaded, between 31 and 2999 events, and report that
            ' count.
            UiDriver.WaitFor(Function() f.btnTerminateEventLoad.Visible AndAlso ui.Field(Of UInteger)("iui32NumberEventsLoadedThusFar") > 30)
            f.btnTerminateEventLoad.PerformClick()
            UiDriver.WaitFor(Function() f.btnLoadShiftersEventLog.Enabled)
            Dim lKept As Integer = ObvaTra.mdlEventLogProc.iStoredEventList.Count
            Assert.InRange(lKept, 31, 2999)
            Assert.Equal(lKept.ToString(), f.lblNumEvents.Text)
            Assert.Contains("Shift Finish", f.rtxStoredEvents.Text)

            ui.Run(Sub() f.btnLog_ClearShiftersEventLog.PerformClick(), UiDriver.Press("Yes"))
            UiDriver.WaitFor(Function() File.ReadAllBytes(sh.Path("events.bin")).Length = 0)
            ' Clearing the displayed log also disables saving it.
            f.btnClearDisplayedLog.PerformClick()
            Assert.Equal("", f.rtxStoredEvents.Text)
            Assert.False(f.mnuFile_SaveEventLog.Enabled)

            ' A power-stroke map of 12 keyed teeth, a calibration value of -32768, and two
            ' sessions' traction control settings, on in the first and off in the second.
            File.WriteAllBytes(sh.Path("events.bin"), Words(&H62000005UI, 0, &H63020C00UI, 100, &H9008000UI, 200,
                                                            &H71010000UI, 300, &H74010203UI, 400, &H71000000UI, 500, &H74010203UI, 600))
            f.btnLoadShiftersEventLog.PerformClick()
            UiDriver.WaitFor(Function() f.btnLoadShiftersEventLog.Enabled AndAlso f.rtxStoredEvents.Text <> "")
            ' The map event's data value 5 is printed as 24 bits ending in 101.
            Assert.Matches("(?m)Bits: 24\):  0b0{21}101$", f.rtxStoredEvents.Text)
            Assert.Contains("Calibration Value", f.rtxStoredEvents.Text)
            Assert.Single(f.rtxStoredEvents.Lines, Function(l) l.Contains("TC Settings:"))
        End Using
    End Sub

    <Fact>
    Public Sub RunTimeStatisticsGetResetAndGetAgain()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            f.tcMainTabControl.SelectedTab = f.tabRunTimeStats
            f.btnGetRunTimeStats.PerformClick()
            UiDriver.WaitFor(Function() f.lblRunTimeStatistics.Text.Contains("Polls answered: "))
            Assert.Matches("Time since plugged in: 00:00:\d\d$", f.lblRunTimeStatistics.Text)
            Assert.True(PollsIn(f.lblRunTimeStatistics.Text) > 5)
            f.btnResetRunTimeStats.PerformClick()
            ' After a reset the statistics count again from the poll that follows, so they show 1.
            UiDriver.WaitFor(Function() PollsIn(f.lblRunTimeStatistics.Text) = 1)
        End Using
    End Sub

    Private Shared Function PollsIn(ByVal asText As String) As Integer
        Return CInt(Text.RegularExpressions.Regex.Match(asText, "Polls answered: (\d+)").Groups(1).Value)
    End Function

    <Fact>
    Public Sub FirmwareOutsideTheCompatibleRangeLeavesWritingDisabled()
        ' Firmware 3.0R is outside 2.0 to 2.255. The message shown at connect is answered OK from
        ' the start, and both config buttons stay disabled while the max-RPM reset still works.
        Using sh As New ShifterFolder("", 1UI, &H30080UI), ui As New UiDriver(UiDriver.Press("OK"))
            Dim f = ui.Form
            Assert.Contains("(3.0R) is not compatible with this software, which works with firmware versions 2.0 to 2.255", ui.Messages.Single())
            UiDriver.WaitFor(Function() ui.Field(Of Collections.Queue)("iDeviceCommandQueue").Count = 0)
            Assert.False(f.btnWriteConfig.Enabled)
            Assert.False(f.btnReadConfig.Enabled)
            Assert.True(f.btnResetMaxRpm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RlFirmwareShowsTheRpmLimitHidesTabsAndKeepsItsLocks()
        Using sh As New ShifterFolder("", 2UI), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            ' Type 2 firmware is labeled RL. It hides the Blip, CAN Data and Failsafes tabs and
            ' shows the RPM limit group.
            Assert.Equal("Firmware Version:  2.3R (RL)", f.lblFirmwareVersion.Text)
            f.tcMainTabControl.SelectedTab = f.tabBasics
            Assert.True(f.gbxBasics_RpmLimitControls.Visible)
            Assert.DoesNotContain(f.tabBlip, f.tcMainTabControl.TabPages.Cast(Of TabPage)())
            Assert.DoesNotContain(f.tabCanData, f.tcMainTabControl.TabPages.Cast(Of TabPage)())
            Assert.DoesNotContain(f.tabFailsafes, f.tcMainTabControl.TabPages.Cast(Of TabPage)())
            Assert.True(f.chkRPM_RpmLimitLocked.Visible AndAlso f.chkRPM_RpmLimitLocked.Checked)
            Assert.False(f.updRPM_RpmLimit.Enabled)
            ' Unchecking the lock asks for authorization. The password given is refused, so the
            ' lock stays and the limit stays disabled.
            ui.Run(Sub() f.chkRPM_RpmLimitLocked.Checked = False,
                   Sub(auth)
                       CType(auth, ObvaTra.frmAuthorization).txtPassword.Text = "letmein"
                       CType(auth, ObvaTra.frmAuthorization).btnOK.PerformClick()
                   End Sub)
            Assert.True(f.chkRPM_RpmLimitLocked.Checked)
            Assert.False(f.updRPM_RpmLimit.Enabled)
            ' Loading the log leaves the clearing of the shifter's log locked.
            LoadLog(sh, f, 3, 12)
            UiDriver.WaitFor(Function() f.btnLoadShiftersEventLog.Enabled)
            Assert.True(f.chkLog_ClearShiftersEventLogLocked.Checked)
            Assert.False(f.btnLog_ClearShiftersEventLog.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ParcFermeInfoReachesConfigurationPartThree()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            ' The form's btnTest_Click handler opens the parc fermé form, which is filled in and
            ' confirmed with OK.
            ui.Run(Sub() ui.ClickHidden("btnTest_Click"),
                   Sub(pf)
                       Dim lInfo = CType(pf, ObvaTra.frmParcFermeInfo)
                       lInfo.updRiderNumber.Value = 300
                       lInfo.cboManufacturer.SelectedIndex = 2
                       UiDriver.Press("OK")(pf)
                   End Sub)
            UiDriver.WaitFor(Function() File.Exists(sh.Path("config.bin")))
            ' Configuration part three starts at byte 128. From byte 60 of that part, rider number
            ' 300 = &H12C is stored low byte first as 44 and 1, followed by manufacturer index 2.
            Assert.Equal(New Byte() {44, 1, 2}, File.ReadAllBytes(sh.Path("config.bin")).Skip(128 + 60).Take(3).ToArray())
            Assert.False(f.btnTest.Visible)
        End Using
    End Sub

    ' Rules the jobs rest on.

    <Fact>
    Public Sub StoredLogOfWholePacketsEndsWithAnEmptyPacketAndRealTimeEventsSpreadOverPackets()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            LoadLog(sh, f, 3, 12)
            UiDriver.WaitFor(Function() f.btnLoadShiftersEventLog.Enabled)
            Assert.Equal(12, ObvaTra.mdlEventLogProc.iStoredEventList.Count)
            ' Once the stored log is loaded, the data timer must be back at its original interval.
            Assert.Equal(ui.Field(Of UInteger)("iui32OriginalGetDataTimerInterval"), CUInt(f.tmrGetGpShifterData.Interval))

            File.WriteAllBytes(sh.Path("realtime.bin"), ShifterFolder.Events(4, 10))
            ' All ten real-time events must arrive even though they span more than one packet.
            UiDriver.WaitFor(Function() f.txtRealTimeEventLog.Lines.Count(Function(l) l.Contains("Shift Finish")) = 10)
        End Using
    End Sub

    <Fact>
    Public Sub UnpluggingDuringALogLoadAbortsIt()
        Using sh As New ShifterFolder(""), ui As New UiDriver()
            Dim f = ui.Form
            WaitConnected(ui)
            LoadLog(sh, f, 3, 3000)
            UiDriver.WaitFor(Function() ui.Field(Of UInteger)("iui32NumberEventsLoadedThusFar") > 30)
            ' Unplugging after more than 30 events have loaded aborts the load. The display then
            ' shows only the abort message and the Terminate button is hidden.
            Directory.Move(sh.Dir, sh.Dir & ".away")
            UiDriver.WaitFor(Function() f.rtxStoredEvents.Text = "USB connection with device severed.  Load aborted.")
            Assert.False(f.btnTerminateEventLoad.Visible)
            Directory.Move(sh.Dir & ".away", sh.Dir)
        End Using
    End Sub
End Class
