Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the hover text for every settings control. It must run after the per-gear control
    ''' arrays (iaShiftCriteriaControls, iaHmssCriteriaControls, iaBlipCriteriaControls) are filled,
    ''' because the loops below read their Length and index their elements. A Nothing array or a
    ''' Nothing element throws here. Calling this again only replaces each control's text, since
    ''' SetToolTip keeps one string per control.
    ''' </summary>
    Private Sub AddToolTips()
        ' Headers tabs and overall display
        ttToolTipUtility.SetToolTip(btnPrevTab, "Change view to previous tab.")
        ' The previous and next buttons carry matching texts, and lblSelTab names the tab they
        ' have moved to.
        ttToolTipUtility.SetToolTip(btnNextTab, "Change view to next tab.")
        ttToolTipUtility.SetToolTip(lblSelTab, "Name of current tab displayed.")
        ttToolTipUtility.SetToolTip(btnReadConfig, "Read and display configuration data from shifter.")
        ' Read fills the form from the shifter and write sends the form to it. Writing is the step
        ' that the warning in NotifyUserOfFirmwareIncompatibility says cannot be done with
        ' incompatible firmware.
        ttToolTipUtility.SetToolTip(btnWriteConfig, "Write displayed configuration data to shifter.")
        ' This text stresses that clearing happens only in this window. btnClearDisplayedLog on
        ' the Event Log tab says the same, while btnLog_ClearShiftersEventLog is the one that
        ' erases stored events.
        ttToolTipUtility.SetToolTip(btnClearRealTimeEventLog, "Clears display below only.  Does not affect events stored in shifter.")
        ttToolTipUtility.SetToolTip(chkDyno, "Check this to display the below data in a large format.")

        ' General Settings/Actuals block
        ttToolTipUtility.SetToolTip(lblRealTimeRpm, "Engine speed in revolutions per minute")
        ' Speed here is a pulse rate, not km/h or mph. It is the same unit as the 10 to 500 Hz
        ' no-shift-below speed range set in New.
        ttToolTipUtility.SetToolTip(lblRealTTimeSpeedHz, "Wheel speed in output-shaft pulses per second")
        ' s is reused for many tooltips. Reassigning it later does not change texts already passed
        ' to SetToolTip, because a String is immutable and the variable is only rebound. A control
        ' set from s gets whatever s holds at that moment, so keep each assignment just before its
        ' own SetToolTip calls.
        Dim s As String
        ' The colours named in this text are iclrGearCertaintyColor and iclrGearUncertaintyColor,
        ' set in New to Green and Orange. If either colour changes there, this text has to change
        ' with it.
        s = "Current gear." & vbCrLf & _
            "    0 = unknown," & vbCrLf & _
            "    orange background = gear uncertain at current moment" & vbCrLf & _
            "    green background = shifter is certain about the gear."
        ttToolTipUtility.SetToolTip(lblRealTimeGear, s)

        ' The force value is the raw internal number, while lblRealTimeForceInKg shows the
        ' estimate in kilograms. The two texts keep that split clear.
        ttToolTipUtility.SetToolTip(lblRealTimeForceValue, "Numeric internal force value detected in shift linkage")
        ttToolTipUtility.SetToolTip(lblRealTimeForceInKg, "Estimated shift-linkage force currently being applied in kilograms")
        ' This rate is given in bytes per second, while lblTotalPkts counts packets, so the two
        ' readouts use different units.
        ttToolTipUtility.SetToolTip(lblUsbPktSec, "Current bytes per second arriving from shifter via USB cable.")
        ttToolTipUtility.SetToolTip(lblTotalPkts, "Total number of USB packets exchanged with shifter since this application started running.")

        ' Permanent Data block
        ttToolTipUtility.SetToolTip(lblShifterRunTime, "Number of days, hours, minutes and seconds the shifter has run during its lifetime.")
        ' Engine and service run times both count only time with RPM pulses arriving. Service time
        ' differs from engine time only in that it can be reset.
        ttToolTipUtility.SetToolTip(lblEngineRunTime, "Number of days, hours, minutes and seconds the shifter has detected RPM pulses arriving from motorcycle.")
        ttToolTipUtility.SetToolTip(lblServiceRunTime, "Number of days, hours, minutes and seconds the shifter has detected RPM pulses arriving from motorcycle since this value was last reset.")
        ' The text quotes the reset value 0.00:00:00 in days.hours:minutes:seconds form, the same
        ' form as the run-time labels. One day, two hours and three minutes would read 1.02:03:00.
        ttToolTipUtility.SetToolTip(btnResetService, "Clears Service Run Time back to 0.00:00:00.")
        ' Each maximum has its own reset button, and the texts pair them: btnResetMaxRpm with
        ' lblMaxRpm and btnResetMaxSpeed with lblMaxSpeed.
        ttToolTipUtility.SetToolTip(lblMaxRpm, "Highest RPM detected by device since this value was last reset.")
        ttToolTipUtility.SetToolTip(btnResetMaxRpm, "Clears Max RPM value.")
        ' Max Speed is in Hz, the same pulse-rate unit as the real-time speed, not a road speed.
        ttToolTipUtility.SetToolTip(lblMaxSpeed, "Highest Speed Hz detected by device since this value was last reset.")
        ttToolTipUtility.SetToolTip(btnResetMaxSpeed, "Clears Max Speed Hz value.")
        ttToolTipUtility.SetToolTip(lblLifetimeRecalCount, "Number of internal re-calibrations shifter has performed during its lifetime.")
        ' Shift and blip counts are split by direction: shifts are up-shifts and blips are
        ' down-shifts. The Output radio buttons use the same meaning for up-shift and down-shift
        ' equipment.
        ttToolTipUtility.SetToolTip(lblLifetimeShiftCount, "Number of up-shifts performed by shifter during its lifetime.")
        ttToolTipUtility.SetToolTip(lblLifetimeBlipCount, "Number of down-shifts performed by shifter during its lifetime.")
        ttToolTipUtility.SetToolTip(lblCurrentCalibrationValue, "This is the HM Quickshifter GP's force measurement on the shift linkage when the shift lever is at rest.")
        ttToolTipUtility.SetToolTip(lblHMSSLifetimeTimeSaved, "Total Time Saved (with power to the rear wheel) using HMSS shift technology, for the lifetime of the Shifter.")
        ' The value and its caption label get the same text, so hovering over either shows it.
        ttToolTipUtility.SetToolTip(lblLifetimeHMSSTimeSavedLabel, "Total Time Saved (with power to the rear wheel) using HMSS shift technology, for the lifetime of the Shifter.")


        ' Gear Ratio data
        s = "Set this value to the number of teeth on the UNKEYED RPM pulse wheel." & vbCrLf & _
            "When this value changes, the shifter will be forced to re-learn the" & vbCrLf & _
            "its gear ratios again."
        ' This text says a change always forces a re-learn, while the keyed and unkeyed radio
        ' texts below say "usually". btnReLearnRatios starts the same re-learn on demand.
        ttToolTipUtility.SetToolTip(updInput_RpmPulseWheelUnkeyedToothCount, s)
        s = "Click this radio button to indicate that the RPM pulse wheel is KEYED (see picture)." & vbCrLf & _
            "When this changes, the shifter will usually be forced to re-learn the its gear ratios again."
        ttToolTipUtility.SetToolTip(rbInput_CrankPositionSensorType_Keyed, s)
        ' The keyed and unkeyed texts differ only in the capitalised word, so the two radio
        ' buttons read alike apart from the wheel type each selects.
        s = "Click this radio button to indicate that the RPM pulse wheel is UNKEYED (see picture)." & vbCrLf & _
            "When this changes, the shifter will usually be forced to re-learn the its gear ratios again."
        ttToolTipUtility.SetToolTip(rbInput_CrankPositionSensorType_Unkeyed, s)
        ' This pulse count is what chkComputeSpeed helps find. With speed computed, the user
        ' adjusts this value until lblSpeed shows the true speed.
        s = "Set this value to the number of speed pulses delivered to the shifter for exactly one" & vbCrLf & _
            "revolution of the front sprocket shaft."
        ttToolTipUtility.SetToolTip(updInput_PulsesPerFrontSprocketRotation, s)
        s = "If you do not know how many speed pulses are delivered to the Shifter for each revolution" & vbCrLf & _
            "of the front sprocket shaft, check this option to compute speed so pulses per front" & vbCrLf & _
            "sprocket revolution can be adjusted until the displayed speed is correct."
        ttToolTipUtility.SetToolTip(chkComputeSpeed, s)
        s = "Set this value to the number of teeth on your front sprocket."
        ttToolTipUtility.SetToolTip(updFrontSprocketTeeth, s)
        s = "Set this value to the number of teeth on your rear sprocket."
        ttToolTipUtility.SetToolTip(updRearSprocketTeeth, s)
        ' There is no vbCrLf between the two parts, so this tooltip shows as one long line. The
        ' two spaces only separate the sentences.
        s = "Set this value to the rear tire's Section Width in millimeters.  " & _
            "Example:  If your tire numbers are 180/55ZR-17, set this value to 180."
        ttToolTipUtility.SetToolTip(updTireNumber1, s)
        ' The three tire texts split one size, 180/55ZR-17, into its parts: 180 goes to
        ' updTireNumber1, 55 to updTireNumber2 and 17 to updTireNumber3. Keep the same example
        ' tire in all three so they read as one set.
        s = "Set this value to the rear tire's Aspect Ratio in percent.  " & _
            "Example:  If your tire numbers are 180/55ZR-17, set this value to 55."
        ttToolTipUtility.SetToolTip(updTireNumber2, s)
        s = "Set this value to the rear tire's Rim Diameter in inches.  " & _
            "Example:  If your tire numbers are 180/55ZR-17, set this value to 17."
        ttToolTipUtility.SetToolTip(updTireNumber3, s)
        ' The text names only two units: checked means km/h and unchecked means mph.
        s = "Check this control to display speed in KMH.  Leave unchecked for MPH."
        ttToolTipUtility.SetToolTip(chkKMH, s)
        ' This is the speed that the pulses-per-rotation adjustment aims at. The text tells the
        ' user to match true speed, not the speedometer, which may read as much as 25% high.
        s = "When the rear tire of the motorcycle is rotating, the speed will be displayed under the Speed label." & vbCrLf & _
            "Note that some motorcycle speedometers can read a speed higher than actual speed by as much as 25%." & vbCrLf & _
            "While adjusting this value, you want the displayed speed to be the actual speed, not the speed" & vbCrLf & _
            "displayed on the speedometer."
        ttToolTipUtility.SetToolTip(lblSpeed, s)
        ' The speed value and its units label share the text built above.
        ttToolTipUtility.SetToolTip(lblSpeedUnits, s)

        ' The wire colours, YELLOW for RPM and BLUE for speed, are fixed text. Nothing in this
        ' method reads them from the device, so they must be edited by hand if the wiring changes.
        s = "Check this checkbox to indicate that the Shifter can expect signals from the Crank Position Sensor" & vbCrLf & _
            "(not the ECU's RPM output) on its YELLOW input wire."
        ttToolTipUtility.SetToolTip(chkInput_RpmConnected, s)
        s = "Check this checkbox to indicate that the Shifter can expect signals from the Vehicle Speed Sensor" & vbCrLf & _
            "on its BLUE input wire."
        ttToolTipUtility.SetToolTip(chkInput_SpeedConnected, s)
        ' This is the first of four lock checkboxes in this method, along with
        ' chkInput_CylindersLocked, chkShiftBlip_RestoreFactorySettingsLocked and
        ' chkRPM_RpmLimitLocked. Their texts share the opening about the RPM-Limit Authority's
        ' designated user and differ only in what unchecking allows.
        s = "The RPM-Limit Authority's designated user unchecks this control to change the Crank-Position Sensor settings."
        ttToolTipUtility.SetToolTip(chkInput_CpsTypeLocked, s)

        ' The failsafe texts further down define their limits N from this same number of gears:
        ' gears minus one for shifts and gears plus four for blips.
        ttToolTipUtility.SetToolTip(updGearCount, "Number of gears on motorcycle." & vbCrLf & _
            "CAUTION: this MUST match motorcycle's gear-box or shifter will not be able to determine gears.")

        ' The phases are listed in the order the shifter passes through them, 1 then 2, with 0
        ' last for normal operation. A reading of 0 therefore means learning has finished, not
        ' that it has yet to begin.
        s = "This value indicates whether the Shifter can determine gears, and if not, what phase" & vbCrLf & _
            "it is in towards learning them." & vbCrLf & vbCrLf & _
            "1 = Just Starting -- the Shifter watches the incoming RPM and Wheel Speed pulses to" & vbCrLf & _
            "determine certain characteristics of the incoming data." & vbCrLf & vbCrLf & _
            "2 = Learning Gears -- the Shifter gathers information on each gear.  During this phase," & vbCrLf & _
            "you can view the Sample Count and Progress Bar for the current gear to determine if" & vbCrLf & _
            "enough data has been gathered for that gear." & vbCrLf & vbCrLf & _
            "0 = Normal Operation -- the Shifter has gathered all needed information to determine" & vbCrLf & _
            "gear from the incoming pulse information.  The training is completed."
        ttToolTipUtility.SetToolTip(lblRatioLearningPhase, s)

        ' A doubled quote inside a VB string literal gives one literal quote character, so the
        ' tooltip shows "band" and "ratio" in quotes.
        s = "This is an internal value the Shifter uses to determine a ""band"" around a center ratio" & vbCrLf & _
            "for each gear.  The current ""ratio"" is determined by comparing RPM and Wheel Speed pulse" & vbCrLf & _
            "frequencies.  When the current ratio value is within ""Tolerance"" range from a known ratio," & vbCrLf & _
            "then the Shifter knows which gear the motorcycle is in.  This value is tuned automatically" & vbCrLf & _
            "by the Shifter during its training period, and thereafter automatically tuned and refined" & vbCrLf & _
            "over the lifetime of the Shifter."
        ttToolTipUtility.SetToolTip(lblRatioToleranceValue, s)

        ' The label shows a single letter, N or Y, and the text spells out both.
        ttToolTipUtility.SetToolTip(lblRatioLearningDataStable, "N = No, Y = Yes." & vbCrLf & _
            "This indicates when data is able to be used by shifter to learn gear ratios or determine gear.")
        ' The [?] named in this text is btnWhatIsRelearn, whose own tooltip is set on the next
        ' line.
        ttToolTipUtility.SetToolTip(btnReLearnRatios, "Forces shifter to start re-learning ratios immediately." & vbCrLf & _
            "For more information, click [?] button.")
        ttToolTipUtility.SetToolTip(btnWhatIsRelearn, "Displays a more detailed explanation of why you would want to tell the shifter to re-learn ratios.")
        ' The ratio labels first name positions in a list; only after learning finishes does
        ' position n become gear n. There are seven labels, matching the seven text boxes and the
        ' sample-count sets below.
        ttToolTipUtility.SetToolTip(lbl1stGearRatio, "First ratio in internal list.  Once all ratios are determined, this is the ratio for 1st gear.")
        ttToolTipUtility.SetToolTip(lbl2ndGearRatio, "Second ratio in internal list.  Once all ratios are determined, this is the ratio for 2nd gear.")
        ttToolTipUtility.SetToolTip(lbl3rdGearRatio, "Third ratio in internal list.  Once all ratios are determined, this is the ratio for 3rd gear.")
        ttToolTipUtility.SetToolTip(lbl4thGearRatio, "Fourth ratio in internal list.  Once all ratios are determined, this is the ratio for 4th gear.")
        ttToolTipUtility.SetToolTip(lbl5thGearRatio, "Fifth ratio in internal list.  Once all ratios are determined, this is the ratio for 5th gear.")
        ttToolTipUtility.SetToolTip(lbl6thGearRatio, "Sixth ratio in internal list.  Once all ratios are determined, this is the ratio for 6th gear.")
        ttToolTipUtility.SetToolTip(lbl7thGearRatio, "Seventh ratio in internal list.  Once all ratios are determined, this is the ratio for 7th gear.")
        ' These text boxes repeat the texts of the ratio labels above word for word. Edit both
        ' sets together or they will drift apart.
        ttToolTipUtility.SetToolTip(txtGear1Ratio, "First ratio in internal list.  Once all ratios are determined, this is the ratio for 1st gear.")
        ttToolTipUtility.SetToolTip(txtGear2Ratio, "Second ratio in internal list.  Once all ratios are determined, this is the ratio for 2nd gear.")
        ttToolTipUtility.SetToolTip(txtGear3Ratio, "Third ratio in internal list.  Once all ratios are determined, this is the ratio for 3rd gear.")
        ttToolTipUtility.SetToolTip(txtGear4Ratio, "Fourth ratio in internal list.  Once all ratios are determined, this is the ratio for 4th gear.")
        ttToolTipUtility.SetToolTip(txtGear5Ratio, "Fifth ratio in internal list.  Once all ratios are determined, this is the ratio for 5th gear.")
        ttToolTipUtility.SetToolTip(txtGear6Ratio, "Sixth ratio in internal list.  Once all ratios are determined, this is the ratio for 6th gear.")
        ttToolTipUtility.SetToolTip(txtGear7Ratio, "Seventh ratio in internal list.  Once all ratios are determined, this is the ratio for 7th gear.")
        ' One string serves all fourteen sample-count controls, the labels and text boxes for
        ' gears 1 to 7.
        s = "Number of samples read to determine this ratio."
        ttToolTipUtility.SetToolTip(lblSampleCountGear1, s)
        ttToolTipUtility.SetToolTip(lblSampleCountGear2, s)
        ttToolTipUtility.SetToolTip(lblSampleCountGear3, s)
        ttToolTipUtility.SetToolTip(lblSampleCountGear4, s)
        ttToolTipUtility.SetToolTip(lblSampleCountGear5, s)
        ttToolTipUtility.SetToolTip(lblSampleCountGear6, s)
        ttToolTipUtility.SetToolTip(lblSampleCountGear7, s)
        ttToolTipUtility.SetToolTip(txtGear1SampleCount, s)
        ttToolTipUtility.SetToolTip(txtGear2SampleCount, s)
        ttToolTipUtility.SetToolTip(txtGear3SampleCount, s)
        ttToolTipUtility.SetToolTip(txtGear4SampleCount, s)
        ttToolTipUtility.SetToolTip(txtGear5SampleCount, s)
        ttToolTipUtility.SetToolTip(txtGear6SampleCount, s)
        ttToolTipUtility.SetToolTip(txtGear7SampleCount, s)

        ' HMSS tab tooltips
        s = "Over and above having shift kill times tunable by gear, this setting" & vbCrLf & _
            "causes the shifter to look for opportunities to safely re-apply power" & vbCrLf & _
            "to the rear wheel BEFORE the normal shift time has expired, thus" & vbCrLf & _
            "giving you a race-winning advantage over riders with other quickshifters."
        ' This checkbox switches the feature on. The per-gear use checkboxes and kill-time boxes
        ' in the loop below set how it works in each gear.
        ttToolTipUtility.SetToolTip(chkUseHmssShiftTechnology, s)

        ' This text is not used until the HMSS loop below, and sAdditionalKillTimeTip is built in between. s must not
        ' be reassigned before that loop, or every minimum-kill-time box shows the wrong text.
        s = "When HM Seamless Shift Technology is enabled, the Shifter will not look for" & vbCrLf & _
            "opportunities to re-apply power to the rear wheel UNTIL this amount of time" & vbCrLf & _
            "has elapsed during any given shift.  This is a safety feature that helps guide" & vbCrLf & _
            "HM Seamless Shift Technology to not re-apply power too soon." & vbCrLf & vbCrLf & _
            "If this value is too low, it can cause the gearbox not to ""let go"" of the" & vbCrLf & _
            "current gear during an attempted shift."

        ' This is kept in its own variable rather than in s, because s still holds the
        ' minimum-kill-time text that the same loop needs.
        Dim sAdditionalKillTimeTip As String = _
            "When HM Seamless Shift Technology is enabled, once the Shifter sees an opportunity to re-apply" & vbCrLf & _
            "power to the rear wheel, it will add this amount of delay (in milliseconds) to before restoring" & vbCrLf & _
            "power to the rear wheel." & vbCrLf & vbCrLf & _
            "Normally, this value would be zero (0).  When HMSS is ON, if there have been any missed" & vbCrLf & _
            "shifts, set this value high and lower it incrementally until an EXTREMELY smooth shift is" & vbCrLf & _
            "achieved, without missing a shift." & vbCrLf & vbCrLf & _
            "See the Event Log to determine when HM Seamless Shift Technology has played a" & vbCrLf & _
            "role in any given shift."
        ' Each common-value pair follows one pattern: a checkbox that applies one value to all
        ' gears, and an up-down that holds the value. The same pattern is used again for shift
        ' trigger force and blip trigger force.
        ttToolTipUtility.SetToolTip(chkUseOneMinimumKillTime, "Causes one minimum kill time value to be assigned to all gears.")
        ttToolTipUtility.SetToolTip(updCommonHmssMinimumKillTime, "Set this value to assign this minimum kill time for all gears.")
        ' i is UInteger, so the upper bound Length - 1 must convert to it. With an empty array
        ' that bound is -1, which under VB's default overflow checking throws instead of skipping
        ' the loop. The arrays are expected to hold one entry per gear row.
        Dim i As UInteger
        ' The bound comes from iaShiftCriteriaControls while the body indexes
        ' iaHmssCriteriaControls. The HMSS array must therefore hold at least as many entries as
        ' the shift array, or this loop throws IndexOutOfRangeException.
        For i = 0 To iaShiftCriteriaControls.Length - 1
            ttToolTipUtility.SetToolTip(iaHmssCriteriaControls(i).irefUseCheckbox, "Use HMSS when a shift is initiated from this gear.")
            ' s here is still the minimum-kill-time text assigned above the sAdditionalKillTimeTip block.
            ttToolTipUtility.SetToolTip(iaHmssCriteriaControls(i).irefHmssMinKillTimeUpDown, s)
            ' Every row also shares one additional-kill-time text, and none of the three HMSS
            ' texts names a row.
            ttToolTipUtility.SetToolTip(iaHmssCriteriaControls(i).irefHmssAdditionalKillTimeUpDown, sAdditionalKillTimeTip)
        Next i
        ' The text calls boot hardness relative, so it gives no units.
        ttToolTipUtility.SetToolTip(trkRiderShiftStyle_BootHardness, "Set this control to indicate relative hardness of rider's shoes or boots.")

        ' Shift Trigger Force values
        ttToolTipUtility.SetToolTip(chkUseOneShiftTriggerForce, "Causes one force value to be assigned to all gears.")
        ttToolTipUtility.SetToolTip(updCommonShiftTriggerForce, "Set this value to assign this force for all gears.")
        ' This is a separate UInteger counter for the shift loop. The rule about an empty array
        ' applies here as well.
        Dim u As UInteger
        For u = 0 To iaShiftCriteriaControls.Length - 1
            ' Every row gets the same text. The gear comes from the row the control sits in, not
            ' from the tooltip.
            ttToolTipUtility.SetToolTip(iaShiftCriteriaControls(u).irefDurationUpDown, "Once shift has started from indicated gear, this value sets number of milliseconds shifter cuts ignition to accomplish the shift.")
            ttToolTipUtility.SetToolTip(iaShiftCriteriaControls(u).irefForceUpDown, "This value determines amount of shift-linkage force required to start shift in indicated gear.")
        Next u
        ' This setting and chkInhibitBlipFrom1stGear further down mirror each other: no up-shift
        ' from the highest gear and no down-shift from first. In each case power to the rear wheel
        ' is kept.
        ttToolTipUtility.SetToolTip(chkInhibitShiftFromHighGear, "When checked, shifter will not attempt unachievable up-shift from highest gear, but instead preserves power to the rear wheel.")
        ttToolTipUtility.SetToolTip(updInput_CylinderCount, "Number of cylinders in engine.  It is very important that this be accurate.")
        ttToolTipUtility.SetToolTip(chkShift_PowerReintro_WaitForTweenSparks, "Do not permit a weak spark at start of shift.")
        ' "Very Soft" and "Soft" in this text are strategy names. They are rows of the strategies
        ' grid that OnPowerReintroStrategiesTabPaint frames, from Very Fast down to Very Soft.
        ttToolTipUtility.SetToolTip(updShift_PowerReintro_ThresholdRPM, "Do not apply any Power Reintroduction Strategy for any gear below this RPM.  (""Very Soft"" and ""Soft"" settings can feel rough at low RPM.)")
        ' Six transition boxes cover shifts between seven gears, from 1-2 up to 6-7. That is one
        ' fewer than the ratio labels, because each box covers a shift between two neighbouring
        ' gears.
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_Plan12, "This control selects which power-reintroduction strategy to use for the shift from 1st to 2nd.")
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_Plan23, "This control selects which power-reintroduction strategy to use for the shift from 2nd to 3rd.")
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_Plan34, "This control selects which power-reintroduction strategy to use for the shift from 3rd to 4th.")
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_Plan45, "This control selects which power-reintroduction strategy to use for the shift from 4th to 5th.")
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_Plan56, "This control selects which power-reintroduction strategy to use for the shift from 5th to 6th.")
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_Plan67, "This control selects which power-reintroduction strategy to use for the shift from 6th to 7th.")
        ' This covers shifts made while the shifter's gear reading is 0, or unknown, as described
        ' on the current-gear label.
        ttToolTipUtility.SetToolTip(cboShift_PowerReintro_PlanUnk, "This control selects which power-reintroduction strategy to use for shifts when gear is unknown.")
        s = "The RPM-Limit Authority's designated user unchecks this control to change the Cylinders settings."
        ttToolTipUtility.SetToolTip(chkInput_CylindersLocked, s)

        ' Blip Force and Duration values
        ttToolTipUtility.SetToolTip(chkUseOneBlipTriggerForce, "Causes one force value to be assigned to all gears.")
        ' The blip controls mirror the shift ones: a common value with its checkbox, then a
        ' duration and a force in each row.
        ttToolTipUtility.SetToolTip(updCommonBlipTriggerForce, "Set this value to assign this force for all gears.")
        ' This reuses i from the HMSS loop. For restarts it at 0, so its earlier value does not
        ' matter. The bound and the indexed array are both iaBlipCriteriaControls.
        For i = 0 To iaBlipCriteriaControls.Length - 1
            ' Blip duration is a wait before the blip is turned off, whereas shift duration is how
            ' long ignition is cut. The two texts differ there even though the controls are laid
            ' out alike.
            ttToolTipUtility.SetToolTip(iaBlipCriteriaControls(i).irefDurationUpDown, "Once blip has started from indicated gear, this value sets number of milliseconds shifter waits before turning blip off again.")
            ttToolTipUtility.SetToolTip(iaBlipCriteriaControls(i).irefForceUpDown, "This value determines amount of shift-linkage force required to start blip in indicated gear.")
        Next i
        ttToolTipUtility.SetToolTip(chkInhibitBlipFrom1stGear, "When checked, shifter will not attempt unachievable down-shift from 1st gear, but instead preserves power to the rear wheel.")

        ' Blip/Shift common
        ttToolTipUtility.SetToolTip(rbShiftBlipCommon_ShiftDirection_Positive, "Perform up-shift when shift linkage is COMPRESSED, and perform down-shift when shift linkage is EXTENDED.")
        ' This text and the one above are mirror images. Positive makes compression an up-shift
        ' and negative makes extension an up-shift; the opposite movement triggers the down-shift
        ' in each case.
        ttToolTipUtility.SetToolTip(rbShiftBlipCommon_ShiftDirection_Negative, "Perform up-shift when shift linkage is EXTENDED, and perform down-shift when shift linkage is COMPRESSED.")

        ' The F1 reference points at the form's help, so keep the wording in line with whatever
        ' that help shows.
        s = "Check this feature if the shifter having an INSTANT estimate of the new gear after a gear change is important." & vbCrLf & _
            "This can be the case when external equipment relies upon this data.  See Help for more information (F1)."
        ' The GearPredicted CAN tooltip further down also refers to this feature, naming Fast
        ' Gears and the [What Is This?] button on the Shift/Blip tab.
        ttToolTipUtility.SetToolTip(chkShiftBlipCommon_UseFastGearLogic, s)

        ttToolTipUtility.SetToolTip(btnBasics_RestoreFactorySettings, "Removes custom shift settings from shifter.  Resets internal configuration to factory default values.")
        s = "The RPM-Limit Authority's designated user unchecks this control to permit restoring the shifter's factory settings."
        ttToolTipUtility.SetToolTip(chkShiftBlip_RestoreFactorySettingsLocked, s)

        ' Output #1 offers only shift or blip and has no Off choice. Output #2 below also adds Off
        ' and CAN data.
        ttToolTipUtility.SetToolTip(rbOutput1Function_Shift, "Indicates shifter's Output #1 is connected to external up-shift equipment.")
        ttToolTipUtility.SetToolTip(rbOutput1Function_Blip, "Indicates shifter's Output #1 is connected to external down-shift equipment.")

        ttToolTipUtility.SetToolTip(rbOutput2Function_Off, "Indicates shifter's Output #2 is inactive.  Select this option if you do not have anything connected to Output 2.")
        ' According to this text, CAN data leaves the shifter only through Output #2 and needs an
        ' accessory attached to that output.
        ttToolTipUtility.SetToolTip(rbOutput2Function_CanData, "Indicates shifter's Output #2 is will transmit the CAN data selected in the CAN Data Tab.  This requires the HM Lin-to-Can Accessory be attached to Output 2.")

        ttToolTipUtility.SetToolTip(rbOutput2Function_Blip, "Indicates shifter's Output #2 is connected to external down-shift equipment.")
        ttToolTipUtility.SetToolTip(rbOutput2Function_Shift, "Indicates shifter's Output #2 is connected to external up-shift equipment.")

        ' One text covers all four Output #1 pattern radio buttons. Which pattern each button
        ' selects is carried by the button itself, not by the tooltip.
        s = "Causes shifter to conduct Output #1's function according to indicated output pattern."
        ' Each pattern name pairs the resting state with the state during operation, for example
        ' normally floating and taken to ground for operation.
        ttToolTipUtility.SetToolTip(rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp, s)
        ttToolTipUtility.SetToolTip(rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp, s)
        ttToolTipUtility.SetToolTip(rbOutput1Output_HighCurrent_Normally12v_FloatForOp, s)
        ttToolTipUtility.SetToolTip(rbOutput1Output_HighCurrent_NormallyFloat_12vForOp, s)

        ' Output #2 offers only two patterns, and they share this text.
        s = "Causes shifter to conduct Output #2's function according to indicated output pattern."
        ' Output #2's two patterns are the reverse of each other: ground at rest and 12 V in
        ' operation, or the other way round.
        ttToolTipUtility.SetToolTip(rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp, s)
        ttToolTipUtility.SetToolTip(rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp, s)

        ' CAN Data Tab
        s = "Select CAN Baud Rate to match Baud Rate expected by receiving device."
        ' All eight baud-rate radio buttons share one text. A new rate button needs its own
        ' SetToolTip call to get it.
        ttToolTipUtility.SetToolTip(rbCanBaudRate_1M, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_625k, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_500k, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_250k, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_125k, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_50k, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_20k, s)
        ttToolTipUtility.SetToolTip(rbCanBaudRate_12_5k, s)

        ' The Moto2 radio button and the Extended Moto2 checkbox share this text, so it has to
        ' describe both.
        s = "Moto2 Mode data always includes Current Shift Force 100X/sec." & vbCrLf & _
            "Extended Moto2 Data additionally includes RPM, speed, gear," & vbCrLf & _
            "last shift duration, and Failsafe settings."
        ttToolTipUtility.SetToolTip(rbCanMode_Moto2, s)
        ttToolTipUtility.SetToolTip(chkCanData_RealTime_Moto2DataExtended, s)
        ' These texts fit the constructor's note that selecting Moto2 clears
        ' iaCanCustomDataCheckboxes. The Custom text states the reverse direction, that Custom
        ' turns Moto2 data off.
        ttToolTipUtility.SetToolTip(rbCanMode_Custom, "Custom Mode turns off Moto2 Data, and permits you to select the CAN data you want.")

        ' An 11-bit identifier allows 0 to 2047 (0x7FF), and a 29-bit one allows 0 to 536870911
        ' (0x1FFFFFFF); these are the standard and extended CAN formats. The base identifier plus
        ' its offset has to fit the chosen length.
        ttToolTipUtility.SetToolTip(rbCanIdentifierLength_11Bit, "Click this radio button if the receiving CAN device expects a 11-bit (non-extended) identifer.")
        ttToolTipUtility.SetToolTip(rbCanIdentifierLength_29Bit, "Click this radio button if the receiving CAN device expects a 29-bit (extended) identifer.")
        ' The text describes the sent ID as Base Identifier plus an offset. The offsets themselves
        ' live in the Data Formats table, not here.
        ttToolTipUtility.SetToolTip(updCanBaseIdentifier, "The transmitted CAN IDs will be this Base Identifier plus the CAN ID Offset in the Data Formats table (click the [Data Formats] button to see).")
        ' This text says the checkbox only changes the display base, so a base identifier of 1280
        ' appears as 500 in hexadecimal.
        ttToolTipUtility.SetToolTip(chkCanBaseIdentifier_DisplayInHex, "Check this checkbox to see the Base Identifier in base 16 format (hexadecimal).")

        ' Each CAN data checkbox text ends with the same pointer to the [Data Formats] button,
        ' which is also where the offsets for updCanBaseIdentifier are listed.
        ttToolTipUtility.SetToolTip(chkCanData_RealTime_SpeedPulseHz, "Check this checkbox to have the Shifter output Speed Pulse Hz on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ttToolTipUtility.SetToolTip(chkCanData_RealTime_Rpm, "Check this checkbox to have the Shifter output RPM on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ' Force is sent in 0.1 kg units, so a sent value of 123 stands for 12.3 kg.
        ttToolTipUtility.SetToolTip(chkCanData_RealTime_CurrentShiftForce, "Check this checkbox to have the Shifter output Current Shift Force in 0.1 Kg units on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ' The started and ended checkboxes correspond to the START and END groups of
        ' ienumCanEventNumber, such as CAN_EVENT_1_SHIFT_STARTED and CAN_EVENT_5_SHIFT_ENDED.
        ttToolTipUtility.SetToolTip(chkCanData_ShiftEvents_EventStarted, "Check this checkbox to have the Shifter output the START of Shift and Blip events on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ttToolTipUtility.SetToolTip(chkCanData_ShiftEvents_EventEnded, "Check this checkbox to have the Shifter output the END of Shift and Blip events on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ttToolTipUtility.SetToolTip(chkCanData_ShiftEvents_EventInformation, "Check this checkbox to have the Shifter output Information about Shift and Blip events on its CAN Output.  (Click the [Data Formats] button to see data format.)")

        ' Confirmed gear and predicted gear are separate checkboxes. The predicted one ties to the
        ' fast gear logic of chkShiftBlipCommon_UseFastGearLogic.
        ttToolTipUtility.SetToolTip(chkCanData_GearEvents_GearDetermined, "Check this checkbox to have the Shifter output when a new gear has been CONFIRMED on its CAN Output.  (Click the [Data Formats] button to see data format.)")

        s = "Check this checkbox to have the Shifter output when a new gear has been PREDICTED on its CAN Output." & vbCrLf & _
            "(Click the [Data Formats] button to see data format, and click the [What Is This?] button on the" & vbCrLf & _
            """Shift/Blip"" Tab for more information about Fast Gears.)"
        ttToolTipUtility.SetToolTip(chkCanData_GearEvents_GearPredicted, s)

        ' Gear learning gets four checkboxes: started with reason, phase change, phase 1 percent,
        ' and phase 2 percent for the current gear. They match phases 1 and 2 as listed for
        ' lblRatioLearningPhase.
        s = "Check this checkbox to have the Shifter output when Gear Learning has been started on its CAN Output." & vbCrLf & _
        "(Click the [Data Formats] button to see data format.)"
        ttToolTipUtility.SetToolTip(chkCanData_GearEvents_GearLearning_StartedWithReason, s)
        s = "Check this checkbox to have the Shifter output each Gear Learning Phase Change on its CAN Output." & vbCrLf & _
            "(Click the [Data Formats] button to see data format.)"
        ttToolTipUtility.SetToolTip(chkCanData_GearEvents_GearLearning_PhaseChange, s)
        s = "Check this checkbox to have the Shifter output, when Gear Learning is in Phase 1, the percent completed" & vbCrLf & _
            "with Phase 1 on its CAN Output.  (Click the [Data Formats] button to see data format.)"
        ttToolTipUtility.SetToolTip(chkCanData_GearEvents_GearLearning_Phase1_PercentDone, s)
        s = "Check this checkbox to have the Shifter output, when Gear Learning is in Phase 2, the percent completed" & vbCrLf & _
            "with the CURRENT GEAR on its CAN Output.  (Click the [Data Formats] button to see data format.)"
        ttToolTipUtility.SetToolTip(chkCanData_GearEvents_GearLearning_Phase2_PercentDoneWithCurrentGear, s)

        ' The text counts power-on as a reset, so with this box checked a message follows every
        ' power-up, not only unusual resets.
        ttToolTipUtility.SetToolTip(chkCanData_UnusualEvents_Reset, "Check this checkbox to have the Shifter output when it has been executed a Reset (including Power-On) on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ttToolTipUtility.SetToolTip(chkCanData_UnusualEvents_EnteredFailsafeMode, "Check this checkbox to have the Shifter output when it has entered Failsafe Mode on its CAN Output.  (Click the [Data Formats] button to see data format.)")
        ttToolTipUtility.SetToolTip(chkCanData_UnusualEvents_ContinuingSelfCheckReporting, "Check this checkbox to have the Shifter output any Continuous Self-Check Reports on its CAN Output.  (Click the [Data Formats] button to see data format.)")

        ' Failsafe tab information
        s = "As with any digital device controlled by a microcontroller, very unusual events such as" & vbCrLf & _
            "electrostatic discharge (e.g. a nearby lightning strike), serious wiring problems (e.g. short)," & vbCrLf & _
            "or other unusual events can cause the processor to go through a reset sequence." & vbCrLf & vbCrLf & _
            "When the device is powered up, the processor ALSO goes through a reset sequence." & vbCrLf & _
            "This is normal and expected." & vbCrLf & vbCrLf & _
            "If a reset has occurred and the reason for the reset was not a normal power up, it is possible" & vbCrLf & _
            "that there is a significant problem." & vbCrLf & vbCrLf & _
            "Turning this setting ON will cause an unexpected reset to force the Shifter to go into Failsafe Mode." & vbCrLf & vbCrLf & _
            "Turning this setting OFF will cause the processor to attempt to continue to function and provide" & vbCrLf & _
            "service despite the reset."
        ' The text separates normal power-up resets from unexpected ones. Only the unexpected kind
        ' leads to Failsafe Mode when this setting is on.
        ttToolTipUtility.SetToolTip(chkFailsafeOnUnexpectedReset, s)
        ' The N rule and its example are fixed text and do not follow updGearCount. With 6 gears,
        ' N = 6 - 1 = 5, so a sixth shift within 5 seconds goes over the limit.
        s = "This setting causes the Shifter to detect when it has performed more than ""N"" shifts within" & vbCrLf & _
            "5 seconds.  N = the number of gears minus one.  Thus, if your transmission has 6 gears, then" & vbCrLf & _
            "turning this setting ON will cause the Shifter to go into Failsafe Mode if the Shifter, for any" & vbCrLf & _
            "reason, performs more than 5 shifts within 5 seconds.  (This includes if the rider performs" & vbCrLf & _
            "more than ""N"" shifts within 5 seconds.)" & vbCrLf & vbCrLf & _
            "Turning this setting ON will cause such an event to be interpreted as an error, and force the" & vbCrLf & _
            "Shifter into Failsafe Mode." & vbCrLf & vbCrLf & _
            "Turning this setting OFF will cause such an event to be ignored, and the Shifter will to attempt" & vbCrLf & _
            "to continue to function and provide service despite the unusual number of shifts inside a short" & vbCrLf & _
            "space of time."
        ttToolTipUtility.SetToolTip(chkFailsafeOnShiftFreq, s)

        ' This is also fixed text. With 6 gears, N = 6 + 4 = 10, so an eleventh blip within 5
        ' seconds goes over the limit.
        s = "This setting causes the Shifter to detect when it has performed more than ""N"" blips within 5 seconds." & vbCrLf & _
            "N = the number of gears plus four.  Thus, if your transmission has 6 gears, then turning this setting" & vbCrLf & _
            "ON will cause the Shifter to go into Failsafe Mode if the Shifter, for any reason, performs more than" & vbCrLf & _
            "10 blips within 5 seconds." & vbCrLf & vbCrLf & _
            "Caution:  many riders bounce their left foot on the shift lever several times to ensure the motorcycle is" & vbCrLf & _
            "in 1st gear.  If you do this, it may be better to leave this setting OFF so that the rider does not inadvertently" & vbCrLf & _
            "cause the Shifter to go into Failsafe Mode." & vbCrLf & vbCrLf & _
            "Turning this setting ON will cause the Shifter to interpret more than ""N"" Blips within 5 seconds as an error," & vbCrLf & _
            "and it will enter Failsafe Mode." & vbCrLf & vbCrLf & _
            "Turning this setting OFF will cause such an event to be ignored, and the Shifter will to attempt to continue" & vbCrLf & _
            "to function and provide service despite the unusual number of blips inside a short space of time."
        ttToolTipUtility.SetToolTip(chkFailsafeOnBlipFreq, s)

        ' These are the device's own self-checks.
        ' chkCanData_UnusualEvents_ContinuingSelfCheckReporting can put the same reports on CAN.
        s = "A large number of internal self-checks are in full-time operation within the Shifter.  If one of" & vbCrLf & _
            "these detects something is not as it should be, then an internal error is deemed to have occurred," & vbCrLf & _
            "and further information about it is logged in the Shifter's Event Log (translatable by" & vbCrLf & _
            "HM QuickShifter UK, Ltd. Tech Support staff)." & vbCrLf & vbCrLf & _
            "Turning this setting ON will cause the Shifter to go into Failsafe Mode if any such event occurs." & vbCrLf & vbCrLf & _
            "Turning this setting OFF will cause such an event to be ignored, and the Shifter will to attempt to" & vbCrLf & _
            "continue to function and provide service despite the internal error."
        ttToolTipUtility.SetToolTip(chkFailsafeOnInternalError, s)

        ' Event Log Tab
        ttToolTipUtility.SetToolTip(btnTerminateEventLoad, "Ends event load currently in progress.  Display will show events loaded thus far.")
        ' btnTerminateEventLoad, set just above, stops the load this button starts and keeps the
        ' events already shown. lblNumEvents becomes valid once such a load has begun.
        ttToolTipUtility.SetToolTip(btnLoadShiftersEventLog, "Retrieves and displays event log stored in shifter.")
        ' Of the log buttons, only this one erases events in the shifter, and its text warns that
        ' this cannot be undone. btnClearDisplayedLog only clears the window.
        ttToolTipUtility.SetToolTip(btnLog_ClearShiftersEventLog, "Erases events stored in shifter.  CAUTION:  this action is not reversible.")
        ttToolTipUtility.SetToolTip(btnClearDisplayedLog, "Clears event log display.  This does not erase events stored in shifter.")
        ttToolTipUtility.SetToolTip(lblNumEvents, "Total number of events.  This value is valid after the Shifter's Event Log begins to load.")
        ttToolTipUtility.SetToolTip(chkDevelopmentLogging, "Turns on/off Development Logging for shifter.")

        ' Run-Time Statistics Tab
        ttToolTipUtility.SetToolTip(btnGetRunTimeStats, "Display shifter's run-time statistics since it was powered up or since [Reset] button was pressed.")
        ' The statistics cover the time since power-up or since the last press of this Reset
        ' button. The text says the button zeroes the shifter's counter, not just the display.
        ttToolTipUtility.SetToolTip(btnResetRunTimeStats, "Zeros shifter's run-time statistics counter.  This is useful when you want to see more current results.")

        ' Firmware Update Tab
        ttToolTipUtility.SetToolTip(btnOpenHex, "Load HEX file containing an update to HM Quickshifter GP's firmware.")
        ' The firmware texts describe a two-step order: load a HEX file with btnOpenHex, then
        ' write it with this button.
        ttToolTipUtility.SetToolTip(btnUpdateFirmware, "Write firmware from HEX file just loaded to HM Quickshifter GP.")
        ' The text says forcing boot-loader control takes effect when the shifter is next powered
        ' up.
        ttToolTipUtility.SetToolTip(chkForceBootLoaderControl, "Check this checkbox to force control to remain with the Boot Loader when Shifter is powered up.")

        ' This lock checkbox and the RPM Limit up-down below carry paired texts. This method only
        ' describes the lock; it does not enforce it.
        s = "The RPM-Limit Authority's designated user unchecks this control to change the RPM Limit value."
        ttToolTipUtility.SetToolTip(chkRPM_RpmLimitLocked, s)
        s = "The RPM-Limit Authority's designated user may use this control to modify the RPM Limit value."
        ttToolTipUtility.SetToolTip(updRPM_RpmLimit, s)

    End Sub

End Class
