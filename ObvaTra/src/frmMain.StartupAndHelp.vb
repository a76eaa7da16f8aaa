Imports GpFirmwareInfo

Partial Public Class frmMain

    ''' <summary>
    ''' New fixes the setup order: the CAN checkbox array is created before InitializeComponent and
    ''' everything else after it. Anything that runs while the designer code builds the form, such
    ''' as a CheckedChanged handler, sees Nothing for the objects created below, so such code must
    ''' not use them.
    ''' </summary>
    Public Sub New()
        ' InitializeComponentPart6 checks rbCanMode_Moto2, which clears the CAN custom data
        ' checkboxes while the form is being built, so the array must exist before it runs.
        ReDim iaCanCustomDataCheckboxes(14)

        InitializeComponent()

        ' The USB link, the HEX-file reader and the bit helper are created once here and held in
        ' fields for the life of the form.
        iGpShifterUSB = New GpShifterUSB()
        iHexFile = New GpShifterHexFile()
        iBBM = New BitAndByteManipulator()
        ' 4096 is only the starting capacity. The builder grows past it when more run-time
        ' statistics text is appended.
        isbRunTimeStatsStringBuilder = New System.Text.StringBuilder(4096)
        iBroadcastDeviceInterfaceStructure = New DEV_BROADCAST_DEVICEINTERFACE()
        ' ReDim takes upper bounds, not counts. 23 makes 24 crankshaft labels (0 to 23) and 4
        ' makes 5 select-all buttons (0 to 4), just as 14 above gives 15 CAN checkboxes.
        ReDim ilblaCrankshaftRotationNumberLabels(23)
        ReDim iPowerReintroStrategySelectAllButtons(4)

        ' As the tooltip on lblRealTimeGear says: green certain, orange uncertain.
        iclrGearCertaintyColor = Color.Green
        iclrGearUncertaintyColor = Color.Orange
        iclrFirmwareUpdateGoColor = Color.LightGreen
        iclrFirmwareUpdateStopColor = Color.LightCoral

        ' The shifter's HID VID and PID, as WipeOutFirmwareInfoPage writes them.
        iui16UsbDeviceVendorID = &H0
        iui16UsbDeviceProductID = &H180

        ' The no-shift-below ranges: the designer's for RPM; for wheel speed in Hz about 6 to 300 km/h,
        ' default about 30 km/h (100 Hz is about 59 km/h, frmMain.DataParser.vb).
        iui16NoActionBelowValue_MinRpmValue = 1500
        ' These values give RPM choices of 1500, 1600 and so on up to 5000, which is (5000 - 1500)
        ' / 100 + 1 = 36 of them. The default 2000 lies on that grid, five steps above the
        ' minimum.
        iui16NoActionBelowValue_MaxRpmValue = 5000
        iui16NoActionBelowValue_RpmIncrement = 100
        iui16NoActionBelowValue_DefaultRpmValue = 2000
        ' Speed choices run 10, 20 and so on up to 500 Hz, which is (500 - 10) / 10 + 1 = 50 of
        ' them. The default of 50 Hz is four steps above the minimum.
        iui16NoActionBelowValue_MinSpeedHzValue = 10
        iui16NoActionBelowValue_MaxSpeedHzValue = 500
        iui16NoActionBelowValue_SpeedHzIncrement = 10
        iui16NoActionBelowValue_DefaultSpeedHzValue = 50

        ' No passwords ship with this tool, so qboolIsAuthorizedToUnlock refuses every unlock.
        isaPasswordArray = New String() {}
        ' This is the word NotifyUserOfFirmwareIncompatibility puts into its warning, so the
        ' message reads "The firmware in the shifter (version) is not compatible".
        isDeviceProductName = "shifter"
    End Sub

    ''' <summary>
    ''' True when another instance of this program runs; its window is brought forward.
    ''' </summary>
    Private Function AlreadyRunning() As Boolean
        Dim lCurrent As Process = Process.GetCurrentProcess()
        For Each lOther As Process In Process.GetProcesses()
            ' The current process is skipped by Id, so a lone instance returns False. The first
            ' other process that qboolIsInstanceOfProgram accepts is the one raised, and later
            ' matches are never looked at.
            If lOther.Id <> lCurrent.Id AndAlso qboolIsInstanceOfProgram(lOther, lCurrent.ProcessName) Then
                Dim lhWnd As IntPtr = lOther.MainWindowHandle
                ' A minimised window is restored with ShowWindowAsync and any other window is
                ' shown normally. In both cases SetForegroundWindow then brings it to the front.
                If IsIconic(lhWnd) Then
                    ShowWindowAsync(lhWnd, SW_RESTORE)
                Else
                    ShowWindow(lhWnd, SW_SHOWNORMAL)
                End If
                SetForegroundWindow(lhWnd)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Under mono another instance runs as the runtime, with the program named in its command line.
    ''' </summary>
    Private Function qboolIsInstanceOfProgram(ByVal aProcess As Process, ByVal asProgramName As String) As Boolean
        Try
            ' A process started directly from the program's executable has that file name, without
            ' .exe, as its ProcessName, so it matches here.
            If aProcess.ProcessName = asProgramName Then Return True
            ' Only processes whose name starts with mono go on to the command-line test. Any other
            ' name that failed the first test is rejected.
            If Not aProcess.ProcessName.StartsWith("mono") Then Return False
            Dim lsCmdLine As String = "/proc/" & aProcess.Id & "/cmdline"
            ' /proc/<id>/cmdline holds the arguments separated by NUL characters, so splitting on
            ' ChrW(0) yields one piece per argument. For a command line of mono followed by
            ' ObvaTra.exe, the second piece ends in .exe. Its name without extension, ObvaTra, is
            ' then compared with asProgramName.
            Return IO.File.Exists(lsCmdLine) AndAlso IO.File.ReadAllText(lsCmdLine).Split(ChrW(0)).Any( _
                Function(a) a.EndsWith(".exe") AndAlso IO.Path.GetFileNameWithoutExtension(a) = asProgramName)
        Catch ex As Exception
            ' Any failure counts as "not an instance", such as a process that exits during the
            ' check or a /proc file that cannot be read. The scan in AlreadyRunning then moves on
            ' to the next process.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' No in-house bypass key ships with this tool, so none is found.
    ''' </summary>
    Private Sub CheckForInhousePasswordBypassKey()
        ' With the key never found,
        ' qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted returns exactly the
        ' RL-type flag.
        iboolInHousePasswordBypassKeyFound = False
    End Sub

    ''' <summary>
    ''' This tool writes configuration format version 2 (.gpcfg2), which firmware 2.x reads, for
    ''' the shifter application and its RL type.
    ''' </summary>
    Private Sub InitializeFirmwareVersionRestrictionValues()
        ' qboolIsFirmwareVersionAndTypeCompatible compares these limits as major * 256 + minor,
        ' which gives 2 * 256 + 0 = 512 up to 2 * 256 + 255 = 767. Firmware 2.3 gives 515 and
        ' passes. Firmware 1.255 gives 511 and 3.0 gives 768, so both fail.
        iuiMinimumCompatibleVersion_Major = 2
        iuiMinimumCompatibleVersion_Minor = 0
        iuiMaximumCompatibleVersion_Major = 2
        iuiMaximumCompatibleVersion_Minor = 255
        ' Firmware type IDs 1 and 2 pass. RegisterFirmwareTypeInDevice treats 2 as the RL type,
        ' and 1 takes its other branch.
        iuiMinimumCompatibleFirmwareTypeNumber = 1
        iuiMaximumCompatibleFirmwareTypeNumber = 2
        iMinimumCompatibleFirmwareVersion = New FirmwareVersion(iuiMinimumCompatibleVersion_Major, iuiMinimumCompatibleVersion_Minor, 0, True)
        iMaximumCompatibleFirmwareVersion = New FirmwareVersion(iuiMaximumCompatibleVersion_Major, iuiMaximumCompatibleVersion_Minor, 0, True)
        ' Clearing the flag lets NotifyUserOfFirmwareIncompatibility show its warning again once
        ' the limits have been set anew.
        iboolUserHasBeenAdvisedAboutIncompatibleFirmwareVersion = False
    End Sub

    Public Function qboolIsFirmwareVersionAndTypeCompatible() As Boolean
        ' Until a version has been read from the device, nothing counts as compatible.
        If iFirmwareVersionInDevice Is Nothing Then Return False
        ' Packing both parts into one number orders versions correctly as long as the minor part
        ' stays below 256, because each major step is worth 256.
        Dim luiVersion As UInteger = iFirmwareVersionInDevice.VersionMajor * 256UI + iFirmwareVersionInDevice.VersionMinor
        Dim lboolCompatible As Boolean = _
            luiVersion >= iuiMinimumCompatibleVersion_Major * 256UI + iuiMinimumCompatibleVersion_Minor And _
            luiVersion <= iuiMaximumCompatibleVersion_Major * 256UI + iuiMaximumCompatibleVersion_Minor
        ' The type range is only added once a type has been registered; until then the version
        ' alone decides. And evaluates every operand, unlike AndAlso, but nothing here can fail
        ' because the Nothing check comes first.
        If iFirmwareTypeInDevice IsNot Nothing Then
            lboolCompatible = lboolCompatible And _
                iFirmwareTypeInDevice.ID >= iuiMinimumCompatibleFirmwareTypeNumber And _
                iFirmwareTypeInDevice.ID <= iuiMaximumCompatibleFirmwareTypeNumber
        End If
        Return lboolCompatible
    End Function

    Private Sub NotifyUserOfFirmwareIncompatibility()
        ' This flag makes the warning appear once. InitializeFirmwareVersionRestrictionValues
        ' clears it again.
        If iboolUserHasBeenAdvisedAboutIncompatibleFirmwareVersion Then Exit Sub
        ' The flag is set before the modal MessageBox opens. A second call that arrives while the
        ' box is open therefore returns at once instead of showing another box.
        iboolUserHasBeenAdvisedAboutIncompatibleFirmwareVersion = True
        ' iFirmwareVersionInDevice must be set before this runs, because its ToShortString is
        ' called without a check.
        MessageBox.Show("The firmware in the " & isDeviceProductName & " (" & iFirmwareVersionInDevice.ToShortString(True) & _
                        ") is not compatible with this software, which works with firmware versions " & _
                        iMinimumCompatibleFirmwareVersion.ToShortString(False) & " to " & iMaximumCompatibleFirmwareVersion.ToShortString(False) & "." & vbCrLf & _
                        "The configuration cannot be written.  Update the firmware on the Firmware tab.", _
                        isAppWindowCaptionBase & " - Notice", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Event 118. RL (RPM-limiting) firmware shows the RPM-limit group and has no Blip, CAN or
    ''' Failsafes tabs; every other type the reverse.
    ''' </summary>
    Private Sub RegisterFirmwareTypeInDevice(ByVal aui32FirmwareType As UInt32)
        ' If the lookup yields Nothing, qboolIsFirmwareVersionAndTypeCompatible skips its type
        ' range and judges by version alone.
        iFirmwareTypeInDevice = New FirmwareTypes().qItemWithID(aui32FirmwareType)
        ' Only type 2 sets the RL flag. Type 1 and every other value take the Else branch.
        iboolFirmwareTypeIsRpmLimitingType = (aui32FirmwareType = 2UI)
        ' Each branch calls one show and one hide, so the tabs and the group are correct for the
        ' new type whatever the previous device was.
        If iboolFirmwareTypeIsRpmLimitingType Then
            RpmControlGroup_EnsureShown()
            BlipCanAndFailsafesTabs_EnsureHidden()
        Else
            RpmControlGroup_EnsureHidden()
            BlipCanAndFailsafesTabs_EnsureShown()
        End If
    End Sub

    Public Function qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted() As Boolean
        ' And acts here as a plain Boolean "and". The result is True only for RL-type firmware
        ' when no bypass key was found.
        Return iboolFirmwareTypeIsRpmLimitingType And Not iboolInHousePasswordBypassKeyFound
    End Function

    Private Sub InitializeHelp()
        ' The help file is looked up beside the executable, so ObvaTra.chm has to sit in the same
        ' folder as the program.
        hpHelpProvider.HelpNamespace = System.IO.Path.Combine(Application.StartupPath, "ObvaTra.chm")
        ' Each tab gets a numeric topic. tabShift and tabBasicShiftConfiguration share the same
        ' topic.
        SetTabHelpTopic(tabOverview, HelpTopicIds.IDH_TOPIC_OVERVIEW_TAB)
        SetTabHelpTopic(tabBasics, HelpTopicIds.IDH_TOPIC_SHIFT_BLIP_COMMON_TAB)
        SetTabHelpTopic(tabExternalInput, HelpTopicIds.IDH_TOPIC_INPUT_TAB)
        SetTabHelpTopic(tabGears, HelpTopicIds.IDH_TOPIC_GEARS_TAB)
        SetTabHelpTopic(tabHMSS, HelpTopicIds.IDH_TOPIC_HMSS_TAB)
        SetTabHelpTopic(tabShift, HelpTopicIds.IDH_TOPIC_SHIFT____BASIC_SETTINGS_TAB)
        SetTabHelpTopic(tabBasicShiftConfiguration, HelpTopicIds.IDH_TOPIC_SHIFT____BASIC_SETTINGS_TAB)
        SetTabHelpTopic(tabPowerReintroConfiguration, HelpTopicIds.IDH_TOPIC_SHIFT____POWER_REINTRODUCTION_TAB)
        SetTabHelpTopic(tabPowerReintroStrategies, HelpTopicIds.IDH_TOPIC_SHIFT____POWER_REINTRODUCTION_STRATEGIES_TAB)
        SetTabHelpTopic(tabBlip, HelpTopicIds.IDH_TOPIC_BLIP_TAB)
        SetTabHelpTopic(tabOutputs, HelpTopicIds.IDH_TOPIC_OUTPUTS_TAB)
        SetTabHelpTopic(tabCanData, HelpTopicIds.IDH_TOPIC_CAN_TAB)
        SetTabHelpTopic(tabFailsafes, HelpTopicIds.IDH_TOPIC_FAILSAFES_TAB)
        SetTabHelpTopic(tabLog, HelpTopicIds.IDH_TOPIC_LOG_TAB)
        SetTabHelpTopic(tabRunTimeStats, HelpTopicIds.IDH_TOPIC_STATS_TAB)
        SetTabHelpTopic(tabFirmware, HelpTopicIds.IDH_TOPIC_FIRMWARE_TAB)
    End Sub

    Private Sub SetTabHelpTopic(ByVal aTab As TabPage, ByVal aTopic As HelpTopicIds)
        ' With the TopicId navigator, the keyword carries the numeric topic ID as text, which is
        ' why the enum goes through CInt and then ToString. SetShowHelp makes the provider answer
        ' F1 on that tab.
        hpHelpProvider.SetHelpNavigator(aTab, HelpNavigator.TopicId)
        hpHelpProvider.SetHelpKeyword(aTab, CInt(aTopic).ToString())
        hpHelpProvider.SetShowHelp(aTab, True)
    End Sub

    Private Sub mnuHelp_Contents_Click(sender As Object, e As EventArgs) Handles mnuHelp_Contents.Click
        ' These menu handlers read HelpNamespace, so they depend on InitializeHelp having set it
        ' first.
        Help.ShowHelp(Me, hpHelpProvider.HelpNamespace, HelpNavigator.TableOfContents)
    End Sub

    Private Sub IndexToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IndexToolStripMenuItem.Click
        Help.ShowHelp(Me, hpHelpProvider.HelpNamespace, HelpNavigator.Index)
    End Sub

    Private Sub SearchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchToolStripMenuItem.Click
        Help.ShowHelp(Me, hpHelpProvider.HelpNamespace, HelpNavigator.Find, "")
    End Sub

    Private Sub mnuHelp_About_Click(sender As Object, e As EventArgs) Handles mnuHelp_About.Click
        ' Passing Me as the owner keeps the About box modal over this form.
        frmAbout.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Draws a frame around the grid of strategy checkboxes, as wide as the strokes that apply.
    ''' </summary>
    Private Sub OnPowerReintroStrategiesTabPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' The frame runs from two pixels left of the first power-stroke column to one pixel right
        ' of the last. Vertically it runs from two above the Very Fast row to the Very Soft row's
        ' top plus the checkbox spacing plus one. Example: left 100, right 300, Very Fast top 40,
        ' Very Soft top 120 and spacing 20 give a rectangle at 98, 38 of size 203 by 103. With no
        ' Handles clause, this runs only when added to a Paint event with AddHandler.
        Dim liDelta As Integer = CInt(quiPowerReintroStrategies_PixelDeltaBetweenCheckboxes())
        Dim liLeft As Integer = CInt(quiPowerReintroStrategies_PowerStrokesLeftEdge()) - 2
        Dim liTop As Integer = lblShift_PowerReintro_Strategies_VeryFast.Top - 2
        Dim liBottom As Integer = lblShift_PowerReintro_Strategies_VerySoft.Top + liDelta + 1
        Dim liRight As Integer = CInt(quiPowerReintroStrategies_PowerStrokesRightEdge()) + 1
        e.Graphics.DrawRectangle(Pens.Black, liLeft, liTop, liRight - liLeft, liBottom - liTop)
    End Sub

    Public Sub ZeroShiftOrBlipDataStructure()
        ' Assigning a freshly constructed value drops whatever iShiftOrBlipData held before, so
        ' its fields return to their defaults.
        iShiftOrBlipData = New structOperationData()
    End Sub

    Private Sub LoadEventConstants()
        mdlEventLookup.Load()
    End Sub

    Private Enum DeviceType As Integer
        ''' <summary>
        ''' 5 is the Windows device-notification value for a device interface, the kind of
        ''' notification described by the DEV_BROADCAST_DEVICEINTERFACE structure created in New.
        ''' </summary>
        DBT_DEVTYP_DEVICEINTERFACE = 5
    End Enum

    ''' <summary>
    ''' CAN event bits that the grouped checkboxes of the CAN tab stand for.
    ''' </summary>
    Public Enum ienumCanEventNumber As UInt32
        ''' <summary>
        ''' The values do not follow the numbers in the names: CAN_EVENT_2_BLIP_CUT_STARTED is 43
        ''' while CAN_EVENT_3_BLIP_NOCUT_STARTED is 5. Code must use the enum member, never the
        ''' number in its name. The leaf-spring variants carry values of their own.
        ''' </summary>
        CAN_EVENT_1_SHIFT_STARTED = 3
        CAN_EVENT_2_BLIP_CUT_STARTED = 43
        CAN_EVENT_3_BLIP_NOCUT_STARTED = 5
        CAN_EVENT_4_TC_ACTIVE = 8
        CAN_EVENT_1_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIGURATION = 78
        CAN_EVENT_3_BLIP_STARTED_FOR_LEAF_SPRING_CONFIGURATION = 76
        CAN_EVENT_15_UP_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG = 88
        CAN_EVENT_17_DOWN_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG = 90
        CAN_EVENT_16_NEUTRAL_TO_GEAR_STARTED_FOR_LS_CONFIG = 89
        CAN_EVENT_18_GEAR_TO_NEUTRAL_STARTED_FOR_LS_CONFIG = 91
        CAN_EVENT_5_SHIFT_ENDED = 4
        CAN_EVENT_6_BLIP_CUT_ENDED = 44
        CAN_EVENT_19_UP_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG = 79
        CAN_EVENT_20_DOWN_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG = 77
        CAN_EVENT_7_TC_INACTIVE = 52
        CAN_EVENT_8_TC_INFO = 49
    End Enum

End Class
