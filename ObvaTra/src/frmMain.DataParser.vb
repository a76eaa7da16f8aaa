Imports GpFirmwareInfo
Imports HmHidV4


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Constants Used In Ratio Learning Process"

    ''' <summary>
    ''' More than just ratio consistency must be met by data samples before enabling 
    ''' </summary>
    Protected Const LEARNING__PHASE_2_PER_RATIO_SAMPLE_COUNT_REQUIREMENT As UInt32 = 400
#End Region

#Region " Overhead for Real Time Display "

    'Stored Event Loading Status Tracking Variables

#End Region

#Region " PARSER"

    ''' <summary>
    ''' Called when a stored packet holds a zero-type slot after its first slot.
    ''' </summary>
    Private Sub TerminateStoredEventLoadingAndStartBuildingDisplayedLogFromExistingEvents()

        'This code section is intended to signify that all stored events have been received: housekeeping activities for dealing with the buffered events needs to be performed here!
        'Note also that there is a related section in the real-time timer code that also detects that Stored Event Loading has been terminated in the device, so we stop looking for more
        'events to load in from the device, and this code is a double-check on detecting that the list-loading process has been terminated...

        'Enable Build Event Log Timer so we start processing the data that has been loaded!
        tmrBuildEventLogTimer.Enabled = True

        'Make the progress bar and the Stop Loading button disappear!  n.b., the progress bar's duties here are now complete!
        prgStoredEventsLoadingProgressBar.Visible = False
        btnTerminateEventLoad.Visible = False

        'Restore the GetTimer's original Interval value...
        tmrGetGpShifterData.Interval = iui32OriginalGetDataTimerInterval

        'Text event count display widget to actual number of events loaded
        lblNumEvents.Text = iui32NumberEventsLoadedThusFar.ToString

        'Save number of events loaded thusfar as this variable's value -- a record!
        iui32StoredEventLogEventCount = iui32NumberEventsLoadedThusFar
    End Sub


    ''' <summary>
    ''' Walks 8-byte event slots starting at byte 8: bytes 0–2 of a slot are data, byte 3 is the
    ''' type, and bytes 4–7 are the timestamp. In stored mode, seven slots are read (offsets 8 to
    ''' 56), so the array must hold at least 64 bytes.
    ''' </summary>
    Private Sub ParseAndDistributeEvents(ByRef abaResultArray() As Byte, ByVal aui32RemainingBytesToProcess As UInt32, ByVal aboolMostlyStoredEvents As Boolean)

        Dim ui32Tally As UInt32
        Dim ui32EventCount As UInt32
        Dim i16TempSignedInt As Int16

        Dim ui16TempUnsignedInt As UInt16,
            ui32TempUnsignedInt As UInt32
        Dim ui8EventType As Byte
        Dim iNumberBytesRemaining As Integer

        Dim ieTempEvent As structEvent

        ui32EventCount = 8  'This allows us to skip the first event (necessary since this routine gets called with the first event located at array index 8!)

        If aboolMostlyStoredEvents = True Then
            iNumberBytesRemaining = 56  'If there the all bytes in the set are events, set the bytes left to this value!
        Else
            ' In real-time mode this is the 6-bit count from byte 7 (0–63). A count that is not a
            ' multiple of 8 still handles a full slot for the last partial group; for example, 12
            ' handles offsets 8 and 16.
            iNumberBytesRemaining = aui32RemainingBytesToProcess
        End If

        'NOTE:  all times in ADC data packets are unsigned 16 bit integers.  Once they get to the event log, they get converted to signed 32 bit integers.  Weird.

        While iNumberBytesRemaining > 0

            ui8EventType = abaResultArray(ui32EventCount + 3)   'Looking at the last byte of the four-byte event type encoding...


            ' A zero type ends this packet, because remaining is set to 0 and the decrement below
            ' makes it negative. In stored mode a zero type also ends the whole stored load,
            ' except in the first slot, where it is skipped and scanning goes on.
            If ui8EventType = 0 Then

                'Change the original code into a skip-over-empty code!

                If aboolMostlyStoredEvents = True And ui32EventCount = 8 Then   'Handle transition between configuration data and events!


                Else
                    iNumberBytesRemaining = 0
                    If aboolMostlyStoredEvents = True Then
                        TerminateStoredEventLoadingAndStartBuildingDisplayedLogFromExistingEvents()
                    End If
                End If

            Else

                ' Data comes from bytes 0–2 of the slot, with 0 passed in place of the type byte
                ' at offset 3.
                ui32TempUnsignedInt = iBBM.qui32Assembled32BitValue(0, abaResultArray(ui32EventCount + 2), abaResultArray(ui32EventCount + 1), abaResultArray(ui32EventCount))



                ' The slot at offset 8 is never added to the stored list. In stored mode, a
                ' nonzero type there falls through to the real-time Select below instead.
                If (aboolMostlyStoredEvents = True) And (ui32EventCount > 8) Then

                    'THIS CODE section stores a large set of events in a storage list!!!

                    If iStoredEventList Is Nothing Then
                        'Initialize Stored Event List to be a list of Event Structures with a storage capacity matching the number of stored events received from the device!
                        iStoredEventList = New List(Of structEvent)(Me.iui32StoredEventLogEventCount)
                    End If

                    'Import data for only one event (contained in bytes 0 thru 7 of the passed byte array, which is the min rep'n for an event) from the device into the active event structure...
                    ieTempEvent = New structEvent
                    ieTempEvent.ibType = ui8EventType

                    'Overwrite the data value if the event field is the push button event -- which needs the button number as well as the event field data...

                    If ui8EventType = 54 Then
                        ieTempEvent.ibType = ui8EventType
                    End If
                    ieTempEvent.iui32Data = ui32TempUnsignedInt
                    ieTempEvent.iui32TimeStamp = iBBM.qui32Assembled32BitValue(abaResultArray(ui32EventCount + 7), abaResultArray(ui32EventCount + 6), abaResultArray(ui32EventCount + 5), abaResultArray(ui32EventCount + 4))

                    iui32NumberEventsLoadedThusFar = iui32NumberEventsLoadedThusFar + 1

                    'Add prepared and partially filled ieTempEvent to our Event List...
                    iStoredEventList.Add(ieTempEvent)

                Else

                    'This code section is handling incoming data for a single (real-time) event!!!

                    Select Case ui8EventType
                        Case 21  'Shifter Run Time used event (database) capacity...
                            'Write to its textbox...
                            lblShifterRunTime.Text = TimeSpan.FromSeconds(ui32TempUnsignedInt).ToString
                        Case 22  'Engine Run Time used event (database) capacity... 
                            'Write to its textbox...
                            lblEngineRunTime.Text = TimeSpan.FromSeconds(ui32TempUnsignedInt).ToString
                        Case 23  'Lifetime shifts -- total number observed... 
                            'Write to its textbox...
                            lblLifetimeShiftCount.Text = ui32TempUnsignedInt.ToString
                        Case 24  'Lifetime blips -- total number observed... 
                            'Write to its textbox...
                            lblLifetimeBlipCount.Text = ui32TempUnsignedInt.ToString
                        Case 26  'Service Run Time used event (database) capacity...
                            'Write to its textbox...
                            lblServiceRunTime.Text = TimeSpan.FromSeconds(ui32TempUnsignedInt).ToString
                        Case 27  'Maximum recorded engine rotation speed... 
                            'Write to its textbox...
                            lblMaxRpm.Text = ui32TempUnsignedInt.ToString("N0")
                        Case 28  'Maximum recorded ground speed... 
                            'Write to its textbox...
                            lblMaxSpeed.Text = ui32TempUnsignedInt.ToString
                        Case 25  'Lifetime recalibrations -- total number observed... 
                            'Write to its textbox...
                            lblLifetimeRecalCount.Text = ui32TempUnsignedInt.ToString

                        Case 47  'Lifetime time saved (milliseconds)... 
                            'Write to its textbox...
                            lblHMSSLifetimeTimeSaved.Text = TimeSpan.FromMilliseconds(ui32TempUnsignedInt).ToString("hh\:mm\:ss\.fff")

                        Case 9, 10, 11   'Current Calibration Value
                            ' Only the low 16 bits are kept, and the helper turns them into a
                            ' signed value.
                            ui16TempUnsignedInt = ui32TempUnsignedInt And &HFFFFL
                            i16TempSignedInt = qi16SignedInt16FromUInt16(ui16TempUnsignedInt)
                            'Write to its textbox...
                            lblCurrentCalibrationValue.Text = i16TempSignedInt.ToString
                        Case 30, 31                          'Clear Out all Ratio textboxes and initialize all the information needed, since new Ratio data is being gathered...

                            ' The data value is the first gear slot to clear. For example, 0
                            ' clears all seven slots and 3 clears slots 3–6; a value above 6
                            ' clears nothing.
                            For ui32Index As UInt32 = ui32TempUnsignedInt To 6
                                iaRatioDisplayControls(ui32Index).irefRatioTextbox.Text = ""
                                iaRatioDisplayControls(ui32Index).irefSampleCountTextbox.Text = ""
                                iaRatioDisplayControls(ui32Index).iui32SampleCount = 0
                            Next

                            'This code prepares the progress bar for the Ratio Learning process...
                            If ui32TempUnsignedInt = 0 Then
                                prgRatioLearning_CurrentSegment.Visible = False
                                prgRatioLearning_CurrentSegment.Value = 0
                                prgRatioLearning_Overall.Visible = False
                                prgRatioLearning_Overall.Value = 0

                                lblOverallLearningProgress.Visible = False
                            End If


                            ' Later 33/34 pairs fill rows again from slot 0.
                            iuiIndexForNextRatio = 0

                            If ui8EventType = 30 Then
                                lbl1stGearRatio.Text = "Ratio for 1st Gear:"
                                lbl2ndGearRatio.Text = "Ratio for 2nd Gear:"
                                lbl3rdGearRatio.Text = "Ratio for 3rd Gear:"
                                lbl4thGearRatio.Text = "Ratio for 4th Gear:"
                                lbl5thGearRatio.Text = "Ratio for 5th Gear:"
                                lbl6thGearRatio.Text = "Ratio for 6th Gear:"
                                lbl7thGearRatio.Text = "Ratio for 7th Gear:"

                                For ui32Index As UInt32 = 0 To 6
                                    iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.ForeColor = Color.Green
                                    iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.BackColor = Color.Green
                                Next

                            Else
                                'This is the Ratio Matrix Properties section and there are some cases where you DONT want to do the bullet and gear set stuff

                                'Set all of the ratio label text to "Ratio:"
                                For ui32Index As UInt32 = 0 To 6
                                    iaRatioDisplayControls(ui32Index).irefGearLabel.Text = "Ratio:"
                                Next

                                'Set all of the Column Sample LED color to RED for the TICK MARKS
                                For ui32Index As UInt32 = ui32TempUnsignedInt To 6
                                    iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.ForeColor = Color.Red
                                    iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.BackColor = Color.Red
                                Next
                            End If


                        Case 32 'New Ratio -- Tolerance value for all ratios (value x 1 million)
                            'new tolerance value in ADC units divided by 1 million (undoing the scaling by 1 million done at the device...)
                            'write this to its textbox...
                            lblRatioToleranceValue.Text = (ui32TempUnsignedInt / 1000000).ToString("F4")
                        ' This does not advance the slot index; only event 34 does. The device
                        ' therefore has to send 33 then 34 for each gear, or a ratio lands in the
                        ' wrong row.
                        Case 33 'We are getting information about an INDEXED NEW Ratio --- the Ratio Value -- Segment has to be handled within Case processor
                            If iuiIndexForNextRatio < updGearCount.Value Then
                                'Set the ratio value for the selected gear 
                                iaRatioDisplayControls(iuiIndexForNextRatio).irefRatioTextbox.Text = (ui32TempUnsignedInt / 1000000).ToString("F5")

                            End If

                        Case 34 'We are getting information about a INDEXED Ratio Sample Count -- Segment has to be handled within Case processor
                            If iuiIndexForNextRatio < updGearCount.Value Then
                                'Update the number of Ratio samples collected --
                                iaRatioDisplayControls(iuiIndexForNextRatio).irefSampleCountTextbox.Text = ui32TempUnsignedInt.ToString
                                iaRatioDisplayControls(iuiIndexForNextRatio).iui32SampleCount = ui32TempUnsignedInt

                                If ui32TempUnsignedInt >= LEARNING__PHASE_2_PER_RATIO_SAMPLE_COUNT_REQUIREMENT Then
                                    iaRatioDisplayControls(iuiIndexForNextRatio).irefSampleColorIndicator.ForeColor = Color.Green
                                    iaRatioDisplayControls(iuiIndexForNextRatio).irefSampleColorIndicator.BackColor = Color.Green
                                Else
                                    iaRatioDisplayControls(iuiIndexForNextRatio).irefSampleColorIndicator.ForeColor = Color.Yellow
                                    iaRatioDisplayControls(iuiIndexForNextRatio).irefSampleColorIndicator.BackColor = Color.Yellow
                                End If

                            End If

                            ' The index stops at 6, so any pairs beyond the seventh keep
                            ' overwriting slot 6.
                            If iuiIndexForNextRatio < 6 Then
                                iuiIndexForNextRatio += 1
                            End If

                        Case 35 'Event Set -- Ratio Learning Phase Value --- IS AN EVENT-TYPE VALUE!!!
                            'Using the appropriate mask, isolate the 2-bit value signifying the current phase of the learning process

                            '0 -> Finished State
                            '1 -> Learning Noise Thresholds
                            '2 -> Learning Ratios
                            Select Case ui32TempUnsignedInt
                                ' Only phases 0–2 have cases; any other value changes nothing.
                                Case 0
                                    'Cases 0:  We are in a normal operating mode -- but, this could be intermittent (that is, this notification could arrive between periods of time when the learning process is active)
                                    'We just need to remove display strings which were passed from the latest learning period
                                    lblLearningPhaseMessage.Text = "Normal Operating Mode"
                                    prgRatioLearning_CurrentSegment.Visible = False
                                    prgRatioLearning_Overall.Visible = False
                                    lblOverallLearningProgress.Visible = False

                                    For ui32Index As UInt32 = 0 To 6
                                        iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.ForeColor = Color.Green
                                        iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.BackColor = Color.Green
                                    Next

                                Case 1
                                    'Case 1:  The device is currently determining what force looks like while the system is stabilized (shifting quickly to cause saturation)
                                    lblLearningPhaseMessage.Text = "0% done with phase 1."
                                    prgRatioLearning_CurrentSegment.Value = 0
                                    ' One segment for phase 1 plus one per gear. For example, 6
                                    ' gears gives a maximum of 7.
                                    prgRatioLearning_Overall.Maximum = updGearCount.Value + 1   'PRESERVED FROM NASTY BUG IN ORIGINAL VBP CODE (which used integers which drifted with time...) 
                                    prgRatioLearning_Overall.Value = 0
                                    prgRatioLearning_CurrentSegment.Visible = True
                                    prgRatioLearning_Overall.Visible = True
                                    lblOverallLearningProgress.Visible = True


                                    For ui32Index As UInt32 = 0 To 6

                                        iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.ForeColor = Color.Black
                                        iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.BackColor = Color.Black
                                    Next

                                Case 2
                                    'Case 2:  The device is currently determining what force looks like while the system is not under any load or shift change pressures (free load) 
                                    lblLearningPhaseMessage.Text = "100% done with phase 1."
                                    prgRatioLearning_Overall.Maximum = updGearCount.Value + 1
                                    ' Setting Value to the segment's own Maximum draws it full.
                                    prgRatioLearning_CurrentSegment.Value = prgRatioLearning_CurrentSegment.Maximum
                                    prgRatioLearning_Overall.Value = 1  'PRESERVED FROM NASTY BUG IN ORIGINAL VBP CODE (which used integers which drifted with time...) 
                                    prgRatioLearning_CurrentSegment.Visible = True
                                    prgRatioLearning_Overall.Visible = True
                                    lblOverallLearningProgress.Visible = True


                                    For ui32Index As UInt32 = 0 To 6
                                        'New code to test that we can set the color of the control...
                                        iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.ForeColor = Color.Red
                                        iaRatioDisplayControls(ui32Index).irefSampleColorIndicator.BackColor = Color.Red
                                    Next

                            End Select
                        Case 36 'We are getting information about the current LEARNING PHASE 1 -- ONE HUNDRED PERCENT DONE value...

                            prgRatioLearning_Overall.Maximum = updGearCount.Value + 1
                            prgRatioLearning_CurrentSegment.Visible = True
                            prgRatioLearning_Overall.Visible = True
                            lblOverallLearningProgress.Visible = True

                            lblLearningPhaseMessage.Text = ui32TempUnsignedInt.ToString + "% done with phase 1."

                            'If the incoming value exceeds twice just the ratio matrix height, this code will throw a runtime error -- but, we need this to stop the segment progress bar when the learning-per-gear phase is complete...
                            If ui32TempUnsignedInt <= prgRatioLearning_CurrentSegment.Maximum Then

                                'This line uses a cheesy progress bar mechanism now that I have implemented an ability to separate the graphic progress bar from the Text Label progress indicator!
                                'This line here creates the illusion that the progress bar is showing the Phase 2 learning progress, corresponding to the Text Label display...
                                prgRatioLearning_CurrentSegment.Value = ui32TempUnsignedInt

                            End If
                        Case 37 'We are getting information about the current GEAR-SPECIFIC LEARNING PHASE 1 -- PERCENT DONE value...

                            'The code case is intended to prepare the progress bar for its initial use, although it is not a valid event...

                            prgRatioLearning_Overall.Maximum = updGearCount.Value + 1
                            prgRatioLearning_CurrentSegment.Visible = True
                            prgRatioLearning_Overall.Visible = True
                            lblOverallLearningProgress.Visible = True

                            lblLearningPhaseMessage.Text = ui32TempUnsignedInt.ToString + "% done with current gear."

                            'If the incoming value exceeds twice just the ratio matrix height, this code will throw a runtime error -- but, we need this to stop the segment progress bar when the learning-per-gear phase is complete...
                            If ui32TempUnsignedInt <= prgRatioLearning_CurrentSegment.Maximum Then

                                'This line uses a cheesy progress bar mechanism now that I have implemented an ability to separate the graphic progress bar from the Text Label progress indicator!
                                'This line here creates the illusion that the progress bar is showing the Phase 2 learning progress, corresponding to the Text Label display...
                                prgRatioLearning_CurrentSegment.Value = ui32TempUnsignedInt

                            End If


                            ' The overall bar shows 1 (phase 1 done) plus the gears already at 400
                            ' samples. For example, 3 sampled gears out of 6 shows 4 of 7.
                            ui32Tally = quiNumberOfAdequatelySampledRatios()


                            'If the incoming value exceeds twice just the ratio matrix height, this code will throw a runtime error -- but, we need this to stop the segment progress bar when the learning-per-gear phase is complete...
                            If 1 + ui32Tally <= prgRatioLearning_Overall.Maximum Then

                                'This line uses a cheesy progress bar mechanism now that I have implemented an ability to separate the graphic progress bar from the Text Label progress indicator!
                                'This line here creates the illusion that the progress bar is showing the Phase 2 learning progress, corresponding to the Text Label display...
                                prgRatioLearning_Overall.Value = 1 + ui32Tally

                            End If


                        Case 118
                            'This code interprets information about the device's hardware type -- now, to be stowed away in a global variable...
                            'With the device's firmware type in-hand, we can now adjust the GUI's layout accordingly...
                            RegisterFirmwareTypeInDevice(ui32TempUnsignedInt)

                        Case 39   'firmware version  
                            'Give the Firmware version object's `integer=ing' constructor the numeric value imbedded within the 32-bit event value...

                            iFirmwareVersionInDevice = New GpFirmwareInfo.FirmwareVersion(ui32TempUnsignedInt)

                            'Write to its textbox its string-converted value...

                            Dim isbFirmwareVersionString As New System.Text.StringBuilder(40)
                            isbFirmwareVersionString.Append("Firmware Version:  ")
                            isbFirmwareVersionString.Append(iFirmwareVersionInDevice.ToShortString(True))

                            'I move this up to occur if the GUI has already set the firmware type.
                            If Not IsNothing(iFirmwareTypeInDevice) AndAlso iFirmwareTypeInDevice.Subtype.Length > 0 Then
                                isbFirmwareVersionString.Append(" (")
                                isbFirmwareVersionString.Append(iFirmwareTypeInDevice.Subtype)
                                isbFirmwareVersionString.Append(")"c)
                            End If

                            lblFirmwareVersion.Text = isbFirmwareVersionString.ToString


                            If qboolIsFirmwareVersionAndTypeCompatible() Then
                                UpdateUserInterfaceBasedOnConnectedness(True, True)
                            Else
                                UpdateUserInterfaceBasedOnConnectedness(True, False)
                                NotifyUserOfFirmwareIncompatibility()
                            End If




                        Case 40   'Number of Events in Event Log
                            'Now -- figure out what the number of events is telling us -- that is, if it is zero or greater!    

                            If ui32TempUnsignedInt > 0 Then
                                lblNoLogDataExplanation.Visible = False
                            End If

                            'Write to its textbox...
                            lblNumEvents.Text = ui32TempUnsignedInt.ToString

                            'The code below MUST be located in the NumberOfEvents event type processor!
                            iui32StoredEventLogEventCount = ui32TempUnsignedInt     'Doing this is necessary so we know when to stop retrieving events from the device (and terminating the list loading process.)

                            'Setting the looping counter to zero is ESSENTIAL so we start loading events in from the lowest index in the device's event store!
                            iui32NumberEventsLoadedThusFar = 0

                            'Set up progress bar to reflect the number of events that need to be retrieved from the device...
                            prgStoredEventsLoadingProgressBar.Minimum = 0
                            ' With a count of 0, the bar is still shown with a maximum of 0, and
                            ' the explanation label stays visible.
                            prgStoredEventsLoadingProgressBar.Maximum = ui32TempUnsignedInt
                            prgStoredEventsLoadingProgressBar.Visible = True

                            'Set the button here...
                            btnTerminateEventLoad.Visible = True

                            'Change the interval used by the tmrGetGpShifterData to fetch responses which is being used as the Timer (controlling) the loop used to load in original events from the device (so, frequency of commands is essentially the same as the frequency of responses, roughly.)  This code has to be here because it shouldn't be active until this critical and necessary value has been loaded in from the connected device!
                            iui32OriginalGetDataTimerInterval = tmrGetGpShifterData.Interval
                            ' This value is read before being replaced with 8 ms, because
                            ' TerminateStoredEventLoadingAndStartBuildingDisplayedLogFromExistingEvents
                            ' restores it.
                            tmrGetGpShifterData.Interval = 8


                        Case 50, 51
                            'These events should nave been a part of the initial setup dialog!

                        Case 54
                            'THIS IS AN EVENT TYPE
                            If iui32CurrentSessionNumber <> ui32TempUnsignedInt Then
                                iui32CurrentSessionNumber = ui32TempUnsignedInt

                                'Write to its textbox...
                                lblSessionNumber.Text = "Session Number:  " & ui32TempUnsignedInt.ToString

                                ieTempEvent = New structEvent
                                ieTempEvent.ibType = ui8EventType

                                ieTempEvent.iui32Data = ui32TempUnsignedInt

                                ieTempEvent.iui32TimeStamp = iBBM.qui32Assembled32BitValue(abaResultArray(ui32EventCount + 7), abaResultArray(ui32EventCount + 6), abaResultArray(ui32EventCount + 5), abaResultArray(ui32EventCount + 4))

                                'Prepare the event for display, starting with appending it to the real time display at this location only, and other code sections can handle the prepartion for the stored event section...
                                PrepareOneEventForDisplay_AddToColorTable_AndGatherStatistics(ieTempEvent, 0, False, Me)
                                AddLogEntryToRichTextBoxWithColor(ieTempEvent.isDisplayLine, ieTempEvent.iclrColor, txtRealTimeEventLog)
                            End If

                        ' The types in these empty cases are only kept off the live display. A
                        ' stored packet keeps every nonzero type, because that path never looks at
                        ' the type.
                        Case 56 To 69

                        Case 94 To 96

                        Case 101 To 111

                        Case 113 To 116


                        Case 120

                        Case 70 To 75

                        Case 99

                        Case Else
                            'Give unrecognized events

                            ieTempEvent = New structEvent
                            ieTempEvent.ibType = ui8EventType

                            ieTempEvent.iui32Data = ui32TempUnsignedInt

                            ieTempEvent.iui32TimeStamp = iBBM.qui32Assembled32BitValue(abaResultArray(ui32EventCount + 7), abaResultArray(ui32EventCount + 6), abaResultArray(ui32EventCount + 5), abaResultArray(ui32EventCount + 4))

                            'Prepare the event for display, starting with appending it to the real time display at this location only, and other code sections can handle the prepartion for the stored event section...
                            PrepareOneEventForDisplay_AddToColorTable_AndGatherStatistics(ieTempEvent, 0, False, Me)
                            ' Display lines of three characters or fewer are prepared but not
                            ' written to the real-time log.
                            If ieTempEvent.isDisplayLine.Length > 3 Then
                                AddLogEntryToRichTextBoxWithColor(ieTempEvent.isDisplayLine, ieTempEvent.iclrColor, txtRealTimeEventLog)
                            End If

                    End Select


                End If

            End If

            ' The counter is an Integer despite its name, so going below zero is what ends the
            ' loop.
            iNumberBytesRemaining -= 8
            ui32EventCount += 8

        End While

        If aboolMostlyStoredEvents = True Then
            ' The Value setter would throw above Maximum, so the bar stops at its end if more
            ' events arrive than were announced.
            If iui32NumberEventsLoadedThusFar <= prgStoredEventsLoadingProgressBar.Maximum Then
                prgStoredEventsLoadingProgressBar.Value = iui32NumberEventsLoadedThusFar
            End If
        End If

    End Sub


    ''' <summary>
    ''' Packet layout: bytes 0–1 speed in Hz, bytes 2–3 signed force, byte 4 RPM/100, byte 5 flags
    ''' (bit 0 failsafe, bit 1 gear certain), byte 6 flags (bit 7 shift, bit 6 blip, bits 4–5
    ''' learning phase, bit 3 data stable, bits 0–2 gear), byte 7 packet type in bits 6–7 with a
    ''' count in bits 0–5, and payload from byte 8.
    ''' </summary>
    Private Sub ParseAndDistributeReceivedData(ByRef abaResultArray() As Byte)

        Dim ui8PacketType, ui8PayloadByteCount As Byte
        Dim ui8Config1, ui8Config2 As Byte
        Dim ui8ConfigDataType As Byte
        Dim i16TempSignedInt As Int16

        Dim isRetrievedString As String





        'Initialize ieTempEvent once for all code handling the incoming event data
        Dim ieTempEvent As New structEvent


        'When there is new data to read...
        'Increment packet counters
        iui32PacketCounter += 1
        iui32PacketTotal += 1


        Dim ui16TempUnsignedInt As UInt16
        ui16TempUnsignedInt = iBBM.qui16Assembled16BitValue(abaResultArray(1), abaResultArray(0))

        lblRealTTimeSpeedHz.Text = ui16TempUnsignedInt.ToString

        If chkComputeSpeed.Checked = True Then

            Dim PI As Double = 3.141592653589793

            Dim mm_in_one_inch As Double = 25.4
            Dim miles_in_one_kilometer As Double = 0.621371192237334
            Dim TireNumberLeft As Double
            Dim TireNumberMiddle As Double
            Dim TireNumberRight As Double

            TireNumberLeft = updTireNumber1.Value
            TireNumberMiddle = updTireNumber2.Value
            TireNumberRight = updTireNumber3.Value


            'New ratio method
            Dim TireProdOverallTireDiameterMiddle As Double
            Dim RimDiameterM As Double
            Dim TireCircumferenceM As Double
            Dim SidewallHeightM As Double
            Dim FrontSprocketToRearSprocketGearRear As Double

            Dim fRevsPerSecLeft As Double
            Dim fRevsPerSecRight As Double
            Dim SpeedKmh As Double
            Dim RevsPerHour As Double

            '-------- NEW METHOD -----------
            RimDiameterM = TireNumberRight * mm_in_one_inch / 1000
            ' With updTireNumber1 at 180 and updTireNumber2 at 55: 180 × 55 × 0.00001 = 0.099.
            SidewallHeightM = TireNumberLeft * TireNumberMiddle * 0.00001

            ' The second term is added twice: 0.4318 + 2 × 0.099 = 0.6298, then π × 0.6298 ≈
            ' 1.9786 at the next step.
            TireProdOverallTireDiameterMiddle = RimDiameterM + 2.0 * SidewallHeightM

            TireCircumferenceM = PI * TireProdOverallTireDiameterMiddle


            ' Value is Decimal, so a rear tooth count of 0 throws DivideByZeroException here. For
            ' example, 15/45 = 0.3333, and times 1.9786 gives about 0.6595 per front sprocket
            ' turn.
            FrontSprocketToRearSprocketGearRear = updFrontSprocketTeeth.Value / updRearSprocketTeeth.Value

            FrontSprocketToRearSprocketGearRear = FrontSprocketToRearSprocketGearRear * TireCircumferenceM


            '-------- NEW METHOD -----------

            ' convert incomming value
            fRevsPerSecLeft = ui16TempUnsignedInt
            ' This is a Double division, so a pulse count of 0 gives NaN rather than an exception.
            ' For example, 100 Hz with 8 pulses gives 100 / 8 = 12.5.
            fRevsPerSecRight = fRevsPerSecLeft / updInput_PulsesPerFrontSprocketRotation.Value

            ' Worked through: 12.5 × 3600 = 45000, × 0.6595 = 29678, / 1000 ≈ 30 km/h, or about 18
            ' mph after the conversion below.
            RevsPerHour = fRevsPerSecRight * 3600

            SpeedKmh = RevsPerHour * FrontSprocketToRearSprocketGearRear
            SpeedKmh = SpeedKmh / 1000

            Dim speed As Double
            If chkKMH.Checked = True Then
                speed = SpeedKmh
            Else
                speed = SpeedKmh * miles_in_one_kilometer
            End If

            lblSpeed.Text = speed.ToString("F0")
        End If

        'Convert Scaled ADC Values into Grams value!
        i16TempSignedInt = iBBM.qi16Assembled16BitValue(abaResultArray(3), abaResultArray(2))
        lblRealTimeForceValue.Text = i16TempSignedInt.ToString
        ' The factor gives dekagrams, and dividing by 100 gives kilograms. For example, 500 ×
        ' 13.99856 / 100 ≈ 70.0.
        lblRealTimeForceInKg.Text = (i16TempSignedInt * SCALED_ADC_UNITS_TO_DEKAGRAMS_FACTOR / 100L).ToString("F1")

        ' The byte is widened to Integer before multiplying, so the range is 0–25500 in steps of
        ' 100.
        lblRealTimeRpm.Text = (abaResultArray(4) * 100).ToString("N0")

        ui8Config1 = abaResultArray(5)

        ' Byte And Integer gives an Integer, and any nonzero result counts as True.
        If ui8Config1 And &H1 Then
            tmrFailSafeFlash.Enabled = True
        Else
            tmrFailSafeFlash.Enabled = False
            tslblFailsafe.ForeColor = Color.White
            tslblFailsafe.BackColor = Color.White
        End If


        If ui8Config1 And &H2 Then
            lblRealTimeGear.BackColor = iclrGearCertaintyColor
        Else
            lblRealTimeGear.BackColor = iclrGearUncertaintyColor
        End If


        ui8Config1 = abaResultArray(6)

        ' This method only sets the highlight and starts the timer; it never sets the colour back.
        If ui8Config1 And &H80 Then
            tslblShift.ForeColor = Color.Red
            tmrShiftBlipHighlightOff.Enabled = True
        End If

        If ui8Config1 And &H40 Then
            tslblBlip.ForeColor = Color.Red
            tmrShiftBlipHighlightOff.Enabled = True
        End If

        ' A 2-bit field, 0–3. Phase 3 matches no case below, so the message is left as it was.
        ibRatioLearningPhase = (ui8Config1 And &H30) >> 4   '&B00_11_00_00)) >> 4

        lblRatioLearningPhase.Text = ibRatioLearningPhase.ToString
        ' Filled only when blank, so messages set by events 35, 36 and 37 are not overwritten on
        ' every packet.
        If String.IsNullOrWhiteSpace(lblLearningPhaseMessage.Text) = True Then
            Select Case ibRatioLearningPhase
                Case 0
                    lblLearningPhaseMessage.Text = "Normal Operating Mode"
                Case 1
                    lblLearningPhaseMessage.Text = "Measuring Noise in Data"
                Case 2
                    lblLearningPhaseMessage.Text = "Learning Ratios"
            End Select
        End If

        If ui8Config1 And &H8 Then
            lblRatioLearningDataStable.Text = "Y"
            lblRatioLearningDataStable.BackColor = iclrGearCertaintyColor
        Else
            lblRatioLearningDataStable.Text = "N"
            lblRatioLearningDataStable.BackColor = iclrGearUncertaintyColor
        End If

        ' The lowest 3 bits give a gear of 0–7.
        ui8Config1 = ui8Config1 And &H7
        lblRealTimeGear.Text = ui8Config1.ToString


        'DYNO TEMP CODE
        If chkDyno.Checked Then
            frmDyno.lblRPM.Text = lblRealTimeRpm.Text
            frmDyno.lblSpeed.Text = lblRealTTimeSpeedHz.Text
            frmDyno.lblGear.Text = lblRealTimeGear.Text
            frmDyno.lblForce.Text = lblRealTimeForceInKg.Text
        End If


        'Configuration Packet - 56 Bytes: 1 Packet Type Identifier + 55 Sentence Bytes

        ui8Config2 = abaResultArray(7)

        ui8PacketType = (ui8Config2 And &HC0) >> 6    '0 = real-time event data, 1 = stored events, 2 = text, 3 = configuration

        ' 0–63. For text packets, a value below 56 marks the last piece of a string.
        ui8PayloadByteCount = ui8Config2 And &H3F      'Lower 6 bits: payload byte count

        Select Case ui8PacketType
            Case 0 'data type (56 bytes payload)
                ParseAndDistributeEvents(abaResultArray, ui8PayloadByteCount, False)

            Case 1 'event type (56 bytes payload)
                ParseAndDistributeEvents(abaResultArray, ui8PayloadByteCount, True)

            Case 2 'text type (3 to 56 bytes payload)

                ' The builder is cleared only when a new string starts. The flag stays set across
                ' packets until a packet with a count below 56 closes the string.
                If Not iboolBuildingRunTimeStatsString Then
                    'If we just started getting changes to our timing statistics string (the Run Time Statistics),
                    'ALWAYS clear out the string we are using to build this string from sections sent down from the device!
                    'IMPORTANT!
                    isbRunTimeStatsStringBuilder.Clear()
                    iboolBuildingRunTimeStatsString = True
                End If

                'Extract only the sentence part of the incoming packet and add to the current text building operation...
                If ui8PayloadByteCount > 0 Then
                    ' The text taken is the count of payload bytes starting at byte 8, decoded
                    ' without the header bytes.
                    isRetrievedString = System.Text.Encoding.UTF8.GetString(abaResultArray, 8, ui8PayloadByteCount)
                    isbRunTimeStatsStringBuilder.Append(isRetrievedString)
                End If

                If ui8PayloadByteCount < 56 Then
                    'If this is sentence completes a Run Time Statistics string, write it to the global display microcontroller statistics textbox.
                    lblRunTimeStatistics.Text = isbRunTimeStatsStringBuilder.ToString
                    iboolBuildingRunTimeStatsString = False
                End If


            Case 3
                'Configuration packets of Various Content Types

                ui8ConfigDataType = abaResultArray(8)

                Select Case ui8ConfigDataType
                    Case ienumUsbOtherDataTypes.CONFIG_DATA_PART_1
                        ExtractConfigDataFromUsbConfigPacket1(abaResultArray, False)

                    Case ienumUsbOtherDataTypes.CONFIG_DATA_PART_2
                        ExtractConfigDataFromUsbConfigPacket2(abaResultArray, False)

                    Case ienumUsbOtherDataTypes.CONFIG_DATA_PART_3
                        ExtractConfigDataFromUsbConfigPacket3(abaResultArray, False)

                    Case ienumUsbOtherDataTypes.CONFIG_DATA_PART_4
                        ' The fourth configuration packet is taken as the last one; only after it
                        ' are all values pushed into the controls.
                        ExtractConfigDataFromUsbConfigPacket4(abaResultArray, False)

                        'Take information from the loaded configuration values and display it!
                        Dim iboolDirtyBaseValue As Boolean = iboolDirty

                        ScatterControlsDataFromConfigData()

                        If iboolDirtyBaseValue Then
                            MessageBox.Show("Notice:  The changes to the configuration have been overwritten by the configuration read from the " & isDeviceProductName & ".", isAppWindowCaptionBase & " - Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        ' Cleared after scattering, because the controls now match the device.
                        iboolDirty = False
                        UpdateWriteButtonAvailability()

                    Case Else
                        MessageBox.Show("Unrecognized data type in incoming data.", isAppWindowCaptionBase & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
        End Select
    End Sub

#End Region

#Region " Windows Forms Designer"
#End Region

End Class
