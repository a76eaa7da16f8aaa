''' <summary>
''' Turns raw shifter event records into display text, colors and per-gear statistics, and renders a
''' whole stored log as one RTF document. Each record is a type byte plus two 32-bit words, and many
''' types use the time word as a second data word. DisplayStoredEventsInRichTextBox drives the
''' stored path: it resets the statistics, runs
''' PrepareOneEventForDisplay_AddToColorTable_AndGatherStatistics over every event in
''' iStoredEventList, then has BuildRtfStringFromLogEvents write the lines, the color table and the
''' tabulations. Real-time callers use the same per-event routine with the stored flag off. Many
''' types only fill shared module or Static state (settings slots, CAN bit vector, traction arrays,
''' the form's shift/blip record) for a later event to print, so events must be processed in log
''' order.
''' </summary>
Module mdlEventLogProc

    ''' <summary>
    ''' One log record. ibType selects the handling and indexes the name and color lookup tables,
    ''' and iui32Data and iui32TimeStamp are the raw words. isName, isTimeStamp, iclrColor and
    ''' isDisplayLine start empty and are filled by the per-event routine; the RTF builder reads the
    ''' type, the color and the display line.
    ''' </summary>
    Public Structure structEvent
        Public ibType As Byte
        Public iui32Data As UInteger
        Public iui32TimeStamp As UInteger
        Public isName As String
        ''' <summary>
        ''' Filled by Convert_ms_To_HHMMSSsss for every type, then replaced by a dash for event 50.
        ''' </summary>
        Public isTimeStamp As String 'string value of ui32Timestamp
        Public iclrColor As Color ' color associated with this event
        ''' <summary>
        ''' May hold several lines joined by line ends. The RTF builder skips an empty line only for
        ''' event 116; other empty lines still produce a paragraph.
        ''' </summary>
        Public isDisplayLine As String
    End Structure
    ''' <summary>
    ''' Stored log in log order. A list index plus one is the E number shown, and qsDeltaTime looks
    ''' back into this list by index.
    ''' </summary>
    Public iStoredEventList As List(Of structEvent)
    ''' <summary>
    ''' Maps each Color seen to its 1-based RTF color table index. Indices are assigned as Count + 1
    ''' at insertion, so they stay dense and line up with the ArrayList positions plus one.
    ''' </summary>
    Public ihashColorTable As Hashtable
    ''' <summary>
    ''' Same colors in insertion order; qsRtfColorTable walks it so that table entry n holds the
    ''' color hashed to n.
    ''' </summary>
    Public iarraylistColorTableOrderedByEntryOrder As ArrayList

    '-----------------------------------------------------------------------------------------------------------------------------
    ' following strings are to be used for "easy" splitting of lines of text in Shift/Blip massaging
    '-----------------------------------------------------------------------------------------------------------------------------
    Public isShiftAndBlipUnderscore As String = "*************************************************************************************************************************************************************"
    ''' <summary>
    ''' Shorter separator for the real-time window. Both star strings are also appended to the shift
    ''' and blip start banners as padding, and those banners are then cut to a width derived from
    ''' these lengths.
    ''' </summary>
    Public isShiftAndBlipUnderscoreForRealTimeDataWindow As String = "***********************************************************"
    ''' <summary>
    ''' Put before statistics lines such as time, average and total events, and before the headings
    ''' of event 56.
    ''' </summary>
    Public isStatsPrefix As String = "****    "
    ''' <summary>
    ''' Starts every shift and blip start banner built by qsShiftStartLine and qsBlipStartLine.
    ''' </summary>
    Public isShiftBlockPrefix As String = "****** "
    ''' <summary>
    ''' Prepended to peak-force, calibration and gear-found lines by saving, clearing and rebuilding
    ''' the display line.
    ''' </summary>
    Public isInfoPrefix As String = "*****  "
    ''' <summary>
    ''' Three indent levels, each four spaces deeper than the one before, used by the settings
    ''' events to nest items under a heading.
    ''' </summary>
    Public isSettingsPrefix As String = "                ", _
           isSubSettingsPrefix As String = isSettingsPrefix & "    ", _
           isSubSubSettingsPrefix As String = isSubSettingsPrefix & "    "
    ''' <summary>
    ''' Session number from the latest stored event 54; EventDisplayPrefix prints it as [S n] on
    ''' later stored events.
    ''' </summary>
    Public iui32StoredEventLogSessionNumber As UInteger
    ''' <summary>
    ''' Signed value from the latest event 9, 10 or 11. Every later stored shift and blip start
    ''' banner reuses it as its Kalman sequence.
    ''' </summary>
    Public ii16StoredEventLastCalibrationValue As Int16
    Public iRandomNumberGenerator As Random
    ''' <summary>
    ''' Set by event 53 and consumed by the next event 30 or 31, which then writes the INTERNAL AUTO
    ''' TRIM header and clears the flag.
    ''' </summary>
    Public iboolGearRatiosRefiningDump As Boolean = False
    ''' <summary>
    ''' Returned by qsDeltaTime when the earlier event's time is not below this event's time.
    ''' </summary>
    Public isNullDeltaTimeString As String = "----------"

    'gets the name of a power reintroduction strategy out of its number.
    Private Function qsPowerReintroStrategyNameByNumber(ByVal auiStrategyNumber As UInteger)
        Dim isStrategyName As String

        ' Codes 0 to 4 map to the five strategy names from Very Fast to Very Soft; any other code
        ' gets the fallback text. The function declares no return type, so callers receive the
        ' string as Object and Append takes it that way.
        Select Case auiStrategyNumber
            Case 0
                isStrategyName = "Very Fast"
            Case 1
                isStrategyName = "Fast"
            Case 2
                isStrategyName = "Medium"
            Case 3
                isStrategyName = "Soft"
            Case 4
                isStrategyName = "Very Soft"
            Case Else
                isStrategyName = "Not Recognized"
        End Select
        Return isStrategyName
    End Function

    ''' <summary>
    ''' When True, the HMSS table prints fixed sample rows instead of log data and skips the
    ''' per-gear loop; as set, only real statistics are printed.
    ''' </summary>
    Private SUBSTITUTING_SAMPLE_HMSS_TABULATION_FOR_HELP_FILE As Boolean = False

#Region "tabulation-related variables"

    ''' <summary>
    ''' A Structure held in a module field, so updates made through the field change the shared
    ''' data. Its arrays stay Nothing until InitializeWholeLogStatisticsData runs.
    ''' </summary>
    Public iWholeLogStatisticsTabulationData As structHmssTabulationArrays 'whole log statistics are gathered and tabluated in this data
    ''' <summary>
    ''' Receives shift, blip, lever-release and new-gear notifications in log order from the
    ''' per-event routine. It is cleared before each full-log pass.
    ''' </summary>
    Public iPerSettingsShiftStatsData As New GpShiftStatistics 'per-settings-profile shift statistics.
    '-------------------------------------------------------------------------------------
    Public Structure structHmssTabulationArrays
        'shift statistics arrays.
        Public iuiaHmssLowestTimesByInitiatingGear() As UInteger 'one entry for each sequential gear pair.
        ''' <summary>
        ''' The highest time starts at 0 and the lowest at 100. The RTF tables treat those starting
        ''' values as no data and print dashes.
        ''' </summary>
        Public iuiaHmssHighestTimesByInitiatingGear() As UInteger
        ''' <summary>
        ''' Sum of HMSS durations in milliseconds. It is divided by the count below to give the
        ''' table's average column.
        ''' </summary>
        Public iuiaHmssTotalShiftDurationsByInitiatingGear() As UInteger
        Public iuiaHmssTotalShiftCountsByInitiatingGear() As UInteger
        'peak force arrays
        Public iuiaPeakShiftForceTotalsInKgByInitiatingGear() As Double
        ''' <summary>
        ''' The peak-force totals are Doubles in kilograms. Each count records how many event 49
        ''' readings went into the matching total.
        ''' </summary>
        Public iuiaPeakShiftForceCountsByInitiatingGear() As UInteger
        Public iuiaPeakBlipForceTotalsInKgByInitiatingGear() As Double
        Public iuiaPeakBlipForceCountsByInitiatingGear() As UInteger
        ''' <summary>
        ''' Gear from the most recent shift or blip start event. The following finish and peak-force
        ''' events read it to choose an array slot, so operations are assumed not to overlap in the
        ''' log.
        ''' </summary>
        Public iuiInitiatingGear As UInteger
    End Structure
    ''' <summary>
    ''' Allocates fresh eight-entry arrays indexed 0 to 7 by initiating gear and seeds them,
    ''' discarding any earlier tabulation. Run it before a full-log pass, because the per-event
    ''' routine indexes these arrays.
    ''' </summary>
    Public Sub InitializeWholeLogStatisticsData()
        'initialize arrays for each of the shift/blip tabulations
        iWholeLogStatisticsTabulationData.iuiaHmssLowestTimesByInitiatingGear = New UInteger(7) {}
        iWholeLogStatisticsTabulationData.iuiaHmssHighestTimesByInitiatingGear = New UInteger(7) {}
        iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftDurationsByInitiatingGear = New UInteger(7) {}
        iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear = New UInteger(7) {}
        iWholeLogStatisticsTabulationData.iuiaPeakShiftForceTotalsInKgByInitiatingGear = New Double(7) {}
        iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear = New UInteger(7) {}
        iWholeLogStatisticsTabulationData.iuiaPeakBlipForceTotalsInKgByInitiatingGear = New Double(7) {}
        iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear = New UInteger(7) {}
        For m As Integer = 0 To 7
            ' 100 is the empty marker for the lowest time. Any HMSS duration below it replaces it,
            ' and the table prints dashes while it stays at 100.
            iWholeLogStatisticsTabulationData.iuiaHmssLowestTimesByInitiatingGear(m) = 100
            iWholeLogStatisticsTabulationData.iuiaHmssHighestTimesByInitiatingGear(m) = 0
            iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftDurationsByInitiatingGear(m) = 0
            iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear(m) = 0
            iWholeLogStatisticsTabulationData.iuiaPeakShiftForceTotalsInKgByInitiatingGear(m) = 0.0
            iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear(m) = 0
            iWholeLogStatisticsTabulationData.iuiaPeakBlipForceTotalsInKgByInitiatingGear(m) = 0.0
            iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear(m) = 0
        Next
    End Sub

#End Region

    ''' <summary>
    ''' This is set by event 113 and read by the event 116 that follows it, so it outlives a
    ''' single event.
    ''' </summary>
    Private iboolTractionControlOnInConfigDataEvent As Boolean

#Region "CAN-Related Code"

    ''' <summary>
    ''' Four 32-bit words hold one bit for each event number from 0 to 127. Events 108 to 111 each
    ''' fill one word from their time field.
    ''' </summary>
    Private iui32aCanEventSelectionBitVector(3) As UInteger

    Private Function qboolCanEventBit(ByVal auiEventNumber As UInteger) As Boolean
        ' Integer division picks the word and the remainder picks the bit. For example, event 49
        ' maps to word 1, bit 17, and event 3 to word 0, bit 3.
        Dim auiEventVectorIndex As UInteger = auiEventNumber \ 32
        Dim auiEventVectorBit As UInteger = auiEventNumber Mod 32
        Dim iBitVector As UInteger = iui32aCanEventSelectionBitVector(auiEventVectorIndex)

        ' Only this event's bit is tested, so other selected events in the same word do not change
        ' the result.
        Return IIf((iBitVector And (&H1 << auiEventVectorBit)) <> 0, True, False)
    End Function

#End Region

#Region "tractioncontrol-related variables"

    'tc accel amounts and tc action band width settings, one entry for each gear.
    Private iui16aTcAcceptableAccelAmtsByGear(7) As UInt16
    ''' <summary>
    ''' Slot 0 of the band widths comes from event 115 and slots 1 to 7 from event 116. The accel
    ''' amounts fill slots 0 to 7 across events 113 to 115, and printing uses slots 1 to the gear
    ''' count.
    ''' </summary>
    Private iui8aTcActionBandWidthSettingsByGear(7) As Byte

    ''' <summary>
    ''' Formats one gear's traction setting as gear, accel amount, band letter and on/off. Example:
    ''' gear 3, accel &amp;H8064 and band 1 give "3: 100 M on", because &amp;H8064 masked to 15 bits
    ''' is 100 and its top bit is set. Gear 0 prints as unknown and a band code above 3 prints as a
    ''' question mark.
    ''' </summary>
    Private Function qsTractionControlSettingStringFromValues(ByVal auiGear As UInteger, ByVal aui16AccelAmt As UInt16, ByVal auiActionBandWidthSetting As Byte) As String
        Dim isSettingString As New System.Text.StringBuilder(30)

        If auiGear = 0 Then
            isSettingString.Append("unknown")
        Else
            isSettingString.Append(auiGear.ToString())
        End If
        isSettingString.Append(": ")
        'the low 15 bits hold the accel amount, the top bit holds the on/off flag.
        isSettingString.Append((aui16AccelAmt And &H7FFF).ToString())
        isSettingString.Append(" ")
        Select Case auiActionBandWidthSetting
            Case 0
                isSettingString.Append("H")
            Case 1
                isSettingString.Append("M")
            Case 2
                isSettingString.Append("S")
            Case 3
                isSettingString.Append("VS")
            Case Else
                isSettingString.Append("?")
        End Select
        ' The top bit decides on or off independently of the 15-bit amount.
        If (aui16AccelAmt And &H8000) <> 0 Then
            isSettingString.Append(" on")
        Else
            isSettingString.Append(" off")
        End If
        Return isSettingString.ToString()
    End Function

    ''' <summary>
    ''' Draws a 32-stroke plan from a bit vector, lowest bit first, with a set bit marking a skipped
    ''' stroke. Example: 5 has bits 0 and 2 set and gives _+_ followed by 29 plus signs. The
    ''' settings lines put one extra plus in front of the result.
    ''' </summary>
    Public Function qsIllustratedPowerReintroductionPlanFromBits(ByVal aui32SkipPowerStrokeBitVector As UInteger) As String
        Dim isPlanString As New System.Text.StringBuilder(34)

        'one character per power stroke: "_" for a skipped stroke, "+" for a stroke with power.
        For iBit As Integer = 0 To 31
            ' The shift is done in 64 bits, so shifting by 31 stays in range, and the 32-bit input
            ' is widened for the test.
            If (aui32SkipPowerStrokeBitVector And (1UL << iBit)) <> 0 Then
                isPlanString.Append("_"c)
            Else
                isPlanString.Append("+"c)
            End If
        Next
        Return isPlanString.ToString()
    End Function

#End Region

#Region "Code for One-Event Processing, With Color and Statistics Gathering"

    'NOTE: only called if the event type is in the whole range. If not, an exception will be thrown.
    Public Sub PrepareOneEventForDisplay_AddToColorTable_AndGatherStatistics(ByRef aEvent As structEvent, ByVal auiEventIndex As UInteger, ByVal aboolIsStoredEvent As Boolean, ByRef aForm As frmMain)

        ' Fills one event's name, time text, color and display line, updates the whole-log and
        ' per-settings statistics, and registers the color for the RTF table. The line starts with
        ' the EventDisplayPrefix output. Each case then appends to it, prepends a marker by saving
        ' and clearing it, or clears it when the event only stores data for a later event. aEvent
        ' is ByRef, so callers holding events in a List must write the result back.
        Dim isDisplayLine As New System.Text.StringBuilder(250), _
            boolScratch As Boolean, _
            boolIsExtended As Boolean, _
            boolIsOnEvent As Boolean, _
            ui8Scratch As Byte, _
            ui16ValueScratch As UInt16, _
            ui32Scratch As UInteger, _
            i16Scratch As Int16, _
            ui16Scratch As UInt16, _
            ui64BitScratch As ULong, _
            dblScratch As Double, _
            strScratch As String, _
            timespanScratch As System.TimeSpan, _
            ui8aStrategyByGear As Byte(), _
            uiInitiatingGear As UInteger, _
            uiGearIndex As UInteger, _
            iVersionSelected As GpFirmwareInfo.FirmwareVersion, _
            iVersionUpgradedTo As GpFirmwareInfo.FirmwareVersion

        'values that are kept from one event to the next.
        Static ui32RatioLinesListed As UInteger
        ' Static locals keep their values across calls, including between stored and real-time
        ' events. The eight slots collect settings spread over three events, the gear count from
        ' event 56 bounds every per-gear loop (6 until set), and the ratio count and power-stroke
        ' map carry over to their paired events.
        Static iui16aDecoderRingValues() As UInt16 = New UInt16(7) {}
        Static ui8GearCount As Byte = 6
        Static ui64PowerStrokeMap As ULong
        Static ui32RatioCount As UInteger

        ' Name and color come from tables indexed by the type byte. The time text is computed from
        ' the time word for every type, including the types whose time word holds payload.
        aEvent.iclrColor = mdlEventLookup.iclraEventColour(aEvent.ibType)
        aEvent.isName = mdlEventLookup.isaEventNames(aEvent.ibType)
        aEvent.isTimeStamp = Convert_ms_To_HHMMSSsss(aEvent.iui32TimeStamp)

        ' The prefix is built before the cases run. Cases that clear the line therefore drop it,
        ' and a later change to isTimeStamp (event 50) does not reach it.
        isDisplayLine.Append(EventDisplayPrefix(aForm, aEvent, auiEventIndex, aboolIsStoredEvent))

        'change color for any special circumstance events.
        Select Case aEvent.ibType
            Case 1 ' Reset
                ' Changes color depending on the reset cause: black for a power-up or a reset cause 3, red for any other reset.

                ui32Scratch = aEvent.iui32Data 'the reset cause with the reset event.
                ' In stored logs, EventDisplayPrefix also puts the POWER UP banner before cause 0
                ' and a star row before any other cause.
                If ui32Scratch = 0 Then
                    aEvent.iclrColor = Color.Black
                ElseIf ui32Scratch = 3 Then
                    aEvent.iclrColor = Color.Black
                Else
                    aEvent.iclrColor = Color.Red
                End If
                isDisplayLine.Append("  ")
                ' The raw cause value indexes the table of cause texts directly.
                isDisplayLine.Append(mdlEventLookup.isaResetCauses(ui32Scratch))

            ' Opens a shift or blip record. It clears the form's shared record, then stores the
            ' maximum duration (bits 16-23) and the trigger force in dekagrams (low 16 bits) for
            ' the following start event to print. Example: data &H3C07D0 gives 60 ms and 2000
            ' dekagrams, later shown as 20.0 Kg. Its own line is cleared, and the RTF builder
            ' skips this type.
            Case 80 ' Maximum duration and trigger force of the coming shift/blip
                ui8Scratch = CByte((aEvent.iui32Data And &HFF0000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)

                aForm.ZeroShiftOrBlipDataStructure()
                aForm.iShiftOrBlipData.iuiOperationMaxMilliseconds = ui8Scratch
                aForm.iShiftOrBlipData.iuiTriggeringForceInDekagrams = ui16ValueScratch
                isDisplayLine.Clear()

            ' Start types 3, 41 and 78 carry the gear in bits 16-18, the RPM in the low 16 bits
            ' and the output type in bits 20-23. Only type 3 is booked to output 1. The gear
            ' becomes the initiating gear read by the finish and peak-force events, and the HMSS
            ' flag is cleared here so that a later event 45 or 52 can set it.
            Case 3, 41, 78 ' shift start
                ui8Scratch = CByte((aEvent.iui32Data And &H70000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)

                iWholeLogStatisticsTabulationData.iuiInitiatingGear = ui8Scratch

                iPerSettingsShiftStatsData.SetInitiatingGear(ui8Scratch)
                iPerSettingsShiftStatsData.NoteShiftInitiated()

                ' The prefix is moved after the banner, so the qsShiftStartLine text becomes the
                ' first line of this event.
                strScratch = isDisplayLine.ToString()
                isDisplayLine.Clear()

                isDisplayLine.AppendLine(qsShiftStartLine(ui8Scratch, aForm.iShifterConfigData.iuiGearCount, aboolIsStoredEvent, aEvent.iui32TimeStamp))

                isDisplayLine.Append(strScratch)
                isDisplayLine.Append(", Gear: ")
                isDisplayLine.Append(ui8Scratch.ToString())
                isDisplayLine.Append(", RPM: ")
                isDisplayLine.Append(ui16ValueScratch.ToString())
                isDisplayLine.Append(", Trigger Force: ")
                ' The trigger force comes from the preceding event 80, not from this event.
                ' Dekagrams divided by 100 give kilograms, so 2000 shows as 20.0.
                isDisplayLine.Append((aForm.iShiftOrBlipData.iuiTriggeringForceInDekagrams / 100.0).ToString("F1"))
                isDisplayLine.Append(" Kg")

                aForm.iShiftOrBlipData.iboolActionWasAShift = True
                aForm.iShiftOrBlipData.iuiStartingGear = ui8Scratch
                aForm.iShiftOrBlipData.iuiRpmAtOperationStart = ui16ValueScratch

                '------------------------------------------------------------------------
                ' Store the triggering Output for this shift.
                '------------------------------------------------------------------------
                ui8Scratch = CByte((aEvent.iui32Data And &HF00000) >> 20) 'the shift type output info is embedded in the shift start event.
                If aEvent.ibType = 3 Then
                    aForm.iShiftOrBlipData.iuiOutput1OutputType = ui8Scratch
                    aForm.iShiftOrBlipData.iboolOutput1UsedForShiftOrBlip = True
                Else
                    aForm.iShiftOrBlipData.iuiOutput2OutputType = ui8Scratch
                    aForm.iShiftOrBlipData.iboolOutput2UsedForShiftOrBlip = True
                End If

                aForm.iShiftOrBlipData.iboolWasHmssShift = False

            ' Bits 8-15 hold the actual duration and bits 0-7 the milliseconds saved. Both values
            ' only go into the form's record; the next shift finish prints them and tabulates
            ' them, and the RTF builder skips types 45 and 52 themselves. Type 52 marks the type A
            ' variant.
            Case 45, 52 ' HMSS shift finish, HMSS shift type A finish
                ui32Scratch = CUInt(aEvent.iui32Data >> 16 And 255)
                ui16ValueScratch = CUShort(aEvent.iui32Data >> 8 And 255) 'actual HMSS shift duration.
                ui8Scratch = CByte(aEvent.iui32Data And 255) 'milliseconds saved.

                aForm.iShiftOrBlipData.iboolWasHmssShift = True
                aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds = ui16ValueScratch
                aForm.iShiftOrBlipData.iuiHmssMillisecondsSaved = ui8Scratch
                If aEvent.ibType = 52 Then
                    aForm.iShiftOrBlipData.iboolWasHmssShiftTypeA = True
                Else
                    aForm.iShiftOrBlipData.iboolWasHmssShiftTypeA = False
                End If

                '------------------------------------------------------------------------
            Case 46 'power up "GP Shifter Shifted" data
                ' The session's saved total is printed as a time and kept for the next shift
                ' finish line, for example 83500 as 00:01:23.500. The RTF builder skips event 46,
                ' so in stored logs the value only appears through that finish line.
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(": ")
                isDisplayLine.Append(System.TimeSpan.FromMilliseconds(CDbl(ui32Scratch)).ToString("hh\:mm\:ss\.fff"))
                aForm.iShiftOrBlipData.iuiHmssMillisecondsSavedThisSession = ui32Scratch

            ' The data word is not printed. The line reports the maximum duration from event 80
            ' and the HMSS details stored since the start event, then ends with a separator row.
            Case 4, 42, 79 ' shift finish
                ui8Scratch = CByte((aEvent.iui32Data And &HFF0000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)

                '------------------------------------------------------------------------
                ' if a "HMSS quick shift" is occurring, one will add the duration of the shift to the count of shift durations
                '   for the current gear.
                If aForm.iShiftOrBlipData.iboolWasHmssShift = True Then
                    ' Example: two HMSS shifts from gear 2 lasting 48 and 52 ms leave a total of
                    ' 100, a count of 2, a lowest of 48 and a highest of 52. The table later
                    ' prints an average of 050.
                    uiInitiatingGear = iWholeLogStatisticsTabulationData.iuiInitiatingGear
                    'prevent memory violations by only accumulating data if the switch condition is within the range of the array elements.
                    If (uiInitiatingGear <= 7) Then
                        iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftDurationsByInitiatingGear(uiInitiatingGear) += aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds
                        iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear(uiInitiatingGear) += 1

                        If aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds < iWholeLogStatisticsTabulationData.iuiaHmssLowestTimesByInitiatingGear(uiInitiatingGear) Then
                            iWholeLogStatisticsTabulationData.iuiaHmssLowestTimesByInitiatingGear(uiInitiatingGear) = aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds
                        End If
                        If aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds > iWholeLogStatisticsTabulationData.iuiaHmssHighestTimesByInitiatingGear(uiInitiatingGear) Then
                            iWholeLogStatisticsTabulationData.iuiaHmssHighestTimesByInitiatingGear(uiInitiatingGear) = aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds
                        End If
                    End If
                End If

                '------------------------------------------------------------------------
                ' Record shift/blip completion in class providing per-settings-profile statistics.
                iPerSettingsShiftStatsData.NoteShiftCompletion(auiEventIndex _
                                                               , aForm.iShiftOrBlipData.iboolWasHmssShift _
                                                               , aForm.iShiftOrBlipData.iboolWasHmssShiftTypeA _
                                                               , aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds)

                '------------------------------------------------------------------------
                isDisplayLine.Append(", ")
                isDisplayLine.Append(aForm.iShiftOrBlipData.iuiOperationMaxMilliseconds.ToString)
                isDisplayLine.Append("ms, ")
                If aForm.iShiftOrBlipData.iboolWasHmssShift = True Then
                    isDisplayLine.Append("HMSS")
                    ' A period after HMSS marks type A, for example HMSS.[48ms].
                    If aForm.iShiftOrBlipData.iboolWasHmssShiftTypeA = True Then
                        isDisplayLine.Append("."c)
                    End If
                    isDisplayLine.Append("["c)
                    isDisplayLine.Append(aForm.iShiftOrBlipData.iuiHmssActualShiftDurationInMilliseconds)
                    isDisplayLine.Append("ms], saved: ")
                    isDisplayLine.Append(aForm.iShiftOrBlipData.iuiHmssMillisecondsSaved.ToString)
                    isDisplayLine.Append("ms, saved this session: ")
                    isDisplayLine.Append(aForm.iShiftOrBlipData.iuiHmssMillisecondsSavedThisSession.ToString)
                    isDisplayLine.Append("ms.")
                Else
                    isDisplayLine.Append("Normal [non-HMSS].")
                End If
                isDisplayLine.AppendLine()
                ' Stored logs get the long separator and the real-time window the short one,
                ' matching the widths of the start banners.
                If aboolIsStoredEvent = True Then 'stored event
                    isDisplayLine.Append(isShiftAndBlipUnderscore)
                Else
                    isDisplayLine.Append(isShiftAndBlipUnderscoreForRealTimeDataWindow)
                End If

            ' Gear in bits 16-18 and RPM in the low 16 bits, the same layout as the start events.
            Case 5
                ui8Scratch = CByte((aEvent.iui32Data And &H70000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)

                isDisplayLine.Append(", Gear: ")
                isDisplayLine.Append(ui8Scratch.ToString())
                isDisplayLine.Append(", RPM: ")
                isDisplayLine.Append(ui16ValueScratch.ToString())

            ' Mirrors the shift start case except for output booking: type 43 goes to output 1,
            ' type 6 to output 2 and type 76 to neither. It leaves the HMSS flag alone and does
            ' not pass the gear to the per-settings statistics.
            Case 6, 43, 76 ' blip start
                ui8Scratch = CByte((aEvent.iui32Data And &H70000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)

                iWholeLogStatisticsTabulationData.iuiInitiatingGear = ui8Scratch

                iPerSettingsShiftStatsData.NoteBlipInitiated()

                strScratch = isDisplayLine.ToString()
                isDisplayLine.Clear()

                isDisplayLine.AppendLine(qsBlipStartLine(ui8Scratch, aForm.iShifterConfigData.iuiGearCount, aboolIsStoredEvent, aEvent.iui32TimeStamp))

                isDisplayLine.Append(strScratch)
                isDisplayLine.Append(", Gear: ")
                isDisplayLine.Append(ui8Scratch.ToString)
                isDisplayLine.Append(", RPM: ")
                isDisplayLine.Append(ui16ValueScratch.ToString())
                isDisplayLine.Append(", Trigger Force: ")
                isDisplayLine.Append((aForm.iShiftOrBlipData.iuiTriggeringForceInDekagrams / 100.0).ToString("F1"))
                isDisplayLine.Append(" Kg")

                '------------------------------------------------------------------------
                ' Store the triggering Output for this blip, and do not initialize it because
                '    there may be 2 blip events (one for each output) preceding the blip
                '    completion event (normally, output 1 is the shift output and output 2 is the blip output).
                '------------------------------------------------------------------------
                ui8Scratch = CByte((aEvent.iui32Data And &HF00000) >> 20) 'the shift type output info is embedded in the blip start event.
                If aEvent.ibType = 43 Then
                    aForm.iShiftOrBlipData.iuiOutput1OutputType = ui8Scratch
                    aForm.iShiftOrBlipData.iboolOutput1UsedForShiftOrBlip = True
                ElseIf aEvent.ibType = 6 Then
                    aForm.iShiftOrBlipData.iuiOutput2OutputType = ui8Scratch
                    aForm.iShiftOrBlipData.iboolOutput2UsedForShiftOrBlip = True
                End If

                aForm.iShiftOrBlipData.iboolActionWasABlip = True
                ' Read back from the value stored a few lines above, so it equals this event's
                ' gear field.
                aForm.iShiftOrBlipData.iuiStartingGear = iWholeLogStatisticsTabulationData.iuiInitiatingGear
                aForm.iShiftOrBlipData.iuiRpmAtOperationStart = ui16ValueScratch

            ' Overwrites the record's maximum duration and trigger force with this event's bits
            ' 16-23 and low 16 bits, then prints that duration and the separator row.
            Case 7, 44, 77 ' blip finish
                '---------------------
                ui32Scratch = CUInt((aEvent.iui32Data And &HFF0000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)
                aForm.iShiftOrBlipData.iuiOperationMaxMilliseconds = ui32Scratch
                aForm.iShiftOrBlipData.iuiTriggeringForceInDekagrams = ui16ValueScratch

                '------------------------------------------------------------------------
                ' Record blip completion in class providing per-settings-profile statistics
                '------------------------------------------------------------------------
                iPerSettingsShiftStatsData.NoteBlipCompleted()

                isDisplayLine.Append(", ")
                isDisplayLine.Append(aForm.iShiftOrBlipData.iuiOperationMaxMilliseconds.ToString)
                isDisplayLine.Append("ms.")
                isDisplayLine.AppendLine()
                If aboolIsStoredEvent = True Then 'stored event
                    isDisplayLine.Append(isShiftAndBlipUnderscore)
                Else
                    isDisplayLine.Append(isShiftAndBlipUnderscoreForRealTimeDataWindow)
                End If
                '------------------------------------------------------------------------
            Case 8 ' Speed Sensor Too Slow

                ui8Scratch = CByte((aEvent.iui32Data And &H70000) >> 16)
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535)

                isDisplayLine.Append(", Gear: ")
                isDisplayLine.Append(ui8Scratch.ToString())
                isDisplayLine.Append(", RPM: ")
                isDisplayLine.Append(ui16ValueScratch.ToString())

            ' The whole data word is the peak force in dekagrams, for example 3150 gives 31.5 Kg.
            ' It is added to the shift or blip totals of the initiating gear, chosen by the
            ' record's flags set at the start event. When both flags are set, the shift branch
            ' wins; when neither is set, nothing is tabulated.
            Case 49 ' Peak force last operation
                '------------------------------------------------------------------------
                ' Store the peak force for whole-log statistics tabulation purposes and store the peak
                ' force indexed by the shift or blip initiating gear.
                '------------------------------------------------------------------------

                '---------------------
                ui32Scratch = aEvent.iui32Data
                dblScratch = ui32Scratch / 100.0 ' dividing by 100 converts force in dekagrams to kilograms

                aForm.iShiftOrBlipData.iuiMaxForceDuringShiftInDekagrams = ui32Scratch

                ' The per-settings statistics treat this event as the lever release.
                iPerSettingsShiftStatsData.NoteLeverReleased()

                '---------------------
                strScratch = isDisplayLine.ToString()
                isDisplayLine.Clear()
                isDisplayLine.Append(isInfoPrefix)
                isDisplayLine.Append(strScratch)
                isDisplayLine.Append(" Peak force last op: ")
                isDisplayLine.Append(dblScratch.ToString("F1"))
                isDisplayLine.Append(" Kg")

                '----------------------------------------------------------------------------------------------------------
                ' Accumulate force reading into an array which is indexed by the gear causing the shift or blip.
                '----------------------------------------------------------------------------------------------------------
                If aForm.iShiftOrBlipData.iboolActionWasAShift Then
                    '---------------------
                    ' Accumulate the peak force by gear into the peak force totals array
                    ' and increment the count for the variable for the initiating gear.
                    ' NOTE: the "initiating gear" is the gear indicated when the shift START event was triggered.
                    '----------------------------------------------------------------------------------------------------------
                    uiInitiatingGear = iWholeLogStatisticsTabulationData.iuiInitiatingGear

                    If (uiInitiatingGear <= 7) Then
                        iWholeLogStatisticsTabulationData.iuiaPeakShiftForceTotalsInKgByInitiatingGear(uiInitiatingGear) += dblScratch
                        iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear(uiInitiatingGear) += 1
                    End If

                ElseIf aForm.iShiftOrBlipData.iboolActionWasABlip Then
                    '---------------------
                    ' Accumulate the peak force by gear into the peak force totals array
                    ' and increment the count for the variable for the initiating gear.
                    ' NOTE: the "initiating gear" is the gear indicated when the blip START event was triggered. 
                    '----------------------------------------------------------------------------------------------------------
                    uiInitiatingGear = iWholeLogStatisticsTabulationData.iuiInitiatingGear

                    'prevent memory violations by only accumulating data if the switch condition is within the range of the array elements.
                    If (uiInitiatingGear <= 7) Then
                        iWholeLogStatisticsTabulationData.iuiaPeakBlipForceTotalsInKgByInitiatingGear(uiInitiatingGear) += dblScratch
                        iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear(uiInitiatingGear) += 1
                    End If
                End If

            ' The low 16 bits are a signed value. It is printed through
            ' qsEncryptedCalibrationValue and kept for the banners of later shift and blip starts.
            Case 9, 10, 11 ' Calibration values
                ui32Scratch = aEvent.iui32Data
                ui16Scratch = CUShort(ui32Scratch And 65535)
                i16Scratch = qi16SignedInt16FromUInt16(ui16Scratch)
                strScratch = isDisplayLine.ToString()
                isDisplayLine.Clear()
                isDisplayLine.Append(isInfoPrefix)
                isDisplayLine.Append(strScratch)
                isDisplayLine.Append("  " & qsEncryptedCalibrationValue(i16Scratch, aEvent.iui32TimeStamp))
                ii16StoredEventLastCalibrationValue = i16Scratch
            ' Only stored logs get the block lines. The data word is the previous session number
            ' and the time word the saved milliseconds; real-time events keep only the prefix and
            ' name.
            Case 70 'Log Last Session Number, HMSS milliseconds saved this session,
                '------------------------------------------------------------------------
                ' Correct for a corrupted previous session number by clearing the number to 0.
                '------------------------------------------------------------------------
                If (aEvent.iui32Data >= 16777215) Then
                    aEvent.iui32Data = 0
                End If
                ui32Scratch = aEvent.iui32TimeStamp
                If aboolIsStoredEvent = True Then 'stored event, so insert special characteristics for this event in the log which normally are not displayed for real-time data.
                    isDisplayLine.Clear()
                    isDisplayLine.Append("#################### LAST SESSION DATA [S")
                    isDisplayLine.Append(aEvent.iui32Data.ToString())
                    isDisplayLine.AppendLine("] ###############################")
                    isDisplayLine.AppendLine("****    LAST SESSION NUMBER:    S" & aEvent.iui32Data.ToString)
                    ' append H/M/S time with milliseconds to the end of the line.
                    isDisplayLine.Append("****    LAST SESSION HMSS MS SAVED:    " & System.TimeSpan.FromMilliseconds(CDbl(ui32Scratch)).ToString("hh\:mm\:ss\.fff"))
                End If

            ' The time word holds the last session's run time in seconds and the low 16 data bits
            ' hold the shift count. For example, 3725 seconds prints as 01:02:05.
            Case 71 'Log Last Session Shift Count and H/M/S time
                ui16Scratch = CUShort(aEvent.iui32Data And 65535)
                ui32Scratch = CUInt(aEvent.iui32TimeStamp)
                If aboolIsStoredEvent = True Then 'stored event, so insert special characteristics for this event in the log which normally are not displayed for real-time data.
                    isDisplayLine.Clear()
                    isDisplayLine.AppendLine("****    LAST SESSION RUN TIME:    " & System.TimeSpan.FromSeconds(CDbl(ui32Scratch)).ToString("hh\:mm\:ss"))
                    isDisplayLine.Append("****    LAST SESSION SHIFT COUNT:    " & ui16Scratch.ToString())
                End If

            Case 72 'Log Last Session Blip Count, Kalman Adjustment Count
                ui16Scratch = CUShort(aEvent.iui32Data And 65535)
                ui32Scratch = CUInt(aEvent.iui32TimeStamp)
                If aboolIsStoredEvent = True Then 'stored event, so insert special characteristics for this event in the log which normally are not displayed for real-time data.
                    isDisplayLine.Clear()
                    isDisplayLine.AppendLine("****    LAST SESSION BLIP COUNT:    " & ui16Scratch.ToString())
                    isDisplayLine.Append("****    LAST SESSION KALMAN ADJ COUNT:    " & ui32Scratch.ToString())
                End If

            ' For events 72 and 73 the time word is printed as a plain number, not as a time.
            Case 73 'Log Last Session Max RPM and Max Speed Pulse Hz
                ui16Scratch = CUShort(aEvent.iui32Data And 65535)
                ui32Scratch = CUInt(aEvent.iui32TimeStamp)
                If aboolIsStoredEvent = True Then 'stored event, so insert special characteristics for this event in the log which normally are not displayed for real-time data.
                    isDisplayLine.Clear()
                    isDisplayLine.AppendLine("****    LAST SESSION MAX RPM:    " & ui16Scratch.ToString())
                    isDisplayLine.Append("****    LAST SESSION MAX SPEED PULSE HZ:    " & ui32Scratch.ToString())
                End If

            ' Gear in bits 16-23, maximum RPM in the low 16 bits, and time in that gear as
            ' milliseconds in the time word, printed without the fraction.
            Case 74 'Log Last Session Max RPM in Gear < n >
                ui8Scratch = CByte(aEvent.iui32Data >> 16 And 255)
                ui16Scratch = CUShort(aEvent.iui32Data And 65535)
                ui32Scratch = CUInt(aEvent.iui32TimeStamp)
                If aboolIsStoredEvent Then 'stored event, so insert special characteristics for this event in the log which normally are not displayed for real-time data.
                    isDisplayLine.Clear()
                    isDisplayLine.Append("****    LAST SESSION MAX RPM IN GEAR " & ui8Scratch.ToString() & ":  " & ui16Scratch.ToString() & _
                                         "          TIME IN GEAR " & ui8Scratch.ToString() & ": " & _
                                         System.TimeSpan.FromMilliseconds(CDbl(ui32Scratch)).ToString("hh\:mm\:ss") _
                                        )
                End If

            ' Ends the last-session block opened by event 70 with a row of hashes.
            Case 75 'Log Last Session unknown gear shifts/blips
                ui16Scratch = CUShort(aEvent.iui32Data And 65535)
                ui32Scratch = CUInt(aEvent.iui32TimeStamp)
                If aboolIsStoredEvent = True Then 'stored event, so insert special characteristics for this event in the log which normally are not displayed for real-time data.
                    isDisplayLine.Clear()
                    isDisplayLine.AppendLine("****    LAST SESSION UNKNOWN GEAR SHIFTS:   " & ui16Scratch.ToString())
                    isDisplayLine.AppendLine("****    LAST SESSION UNKNOWN GEAR BLIPS:    " & ui32Scratch.ToString())
                    isDisplayLine.AppendLine("#############################################################################")
                End If

            ' Prints the signed value, then a blank line and a new-session banner, so the banner
            ' follows event 12 or 13 in the log.
            Case 12, 13 ' Kalman Sequence, Kalman Value
                ui32Scratch = aEvent.iui32Data
                ui16Scratch = CUShort(ui32Scratch And 65535)
                i16Scratch = qi16SignedInt16FromUInt16(ui16Scratch)
                If aEvent.ibType = 13 Then
                    isDisplayLine.Append("  (Kalman Val: " & qsEncryptedCalibrationValue(i16Scratch, aEvent.iui32TimeStamp))
                Else
                    isDisplayLine.Append("  (Kalman Seq: " & qsEncryptedCalibrationValue(i16Scratch, aEvent.iui32TimeStamp))
                End If
                isDisplayLine.AppendLine(")")

                isDisplayLine.AppendLine()
                If aboolIsStoredEvent = True Then 'stored event
                    isDisplayLine.AppendLine("+++++++++++++++++ NEW SESSION STARTED ++++++++++++++++++++++++++++++++++++++")
                Else
                    isDisplayLine.AppendLine("+++++ NEW SESSION STARTED ++++++++")
                End If

            Case 18 ' Software Exception Number In Shifter
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(" Code: " & ui32Scratch.ToString())
            Case 19 ' Software Exception Address In Shifter
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(" Address: " & ui32Scratch.ToString("X8"))
            ' File number from bits 16-23 and line number from the low 16 bits.
            Case 20 ' Software Exception File and Line Number In Shifter
                ui16Scratch = CUShort((aEvent.iui32Data And &HFF0000) >> 16)
                ui32Scratch = CUInt(aEvent.iui32Data And 65535)
                isDisplayLine.Append(" File: " & ui16Scratch.ToString() & " Line: " & ui32Scratch.ToString())
            ' The data word is a millisecond count, printed with milliseconds.
            Case 47 ' GP Shifter is powered Up
                timespanScratch = TimeSpan.FromMilliseconds(aEvent.iui32Data)
                isDisplayLine.Append("    " & timespanScratch.ToString("hh\:mm\:ss\.fff"))
            ' Seconds use the default TimeSpan format, which shows days when present: 90061 prints
            ' as 1.01:01:01.
            Case 21 ' Time Stamp
                timespanScratch = TimeSpan.FromSeconds(aEvent.iui32Data)
                isDisplayLine.Append("    " & timespanScratch.ToString())
            Case 22 ' Time Stamp
                timespanScratch = TimeSpan.FromSeconds(aEvent.iui32Data)
                isDisplayLine.Append("    " & timespanScratch.ToString())
            Case 23 ' Average
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("    " & ui32Scratch.ToString())
            Case 24 ' Average
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("    " & ui32Scratch.ToString())
            Case 25 ' Average
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("    " & ui32Scratch.ToString())
            Case 26 ' Total time
                timespanScratch = TimeSpan.FromSeconds(aEvent.iui32Data)
                isDisplayLine.Append("    " & timespanScratch.ToString())
            Case 27 ' Total
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("    " & ui32Scratch.ToString())
            Case 28 ' Total
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("    " & ui32Scratch.ToString())
            ' The low byte selects the text, and the number is printed before the text in both the
            ' known and the unknown cases.
            Case 29
                ui8Scratch = CByte(aEvent.iui32Data And 255)
                isDisplayLine.Append(" Reason: " & ui8Scratch.ToString() & " (")
                Select Case ui8Scratch
                    Case 0
                        isDisplayLine.Append("Too Many Shifts")
                    Case 1
                        isDisplayLine.Append("Too Many Blips")
                    Case 2
                        isDisplayLine.Append("Brown-out Reaset")
                    Case 3
                        isDisplayLine.Append("Master-Clear Reset")
                    Case 4
                        isDisplayLine.Append("Software Reset")
                    Case 5
                        isDisplayLine.Append("Processor Configuration Bits Error")
                    Case 6
                        isDisplayLine.Append("Watchdog Timer Reset")
                    Case 7
                        isDisplayLine.Append("Internal Error")
                    Case 8
                        isDisplayLine.Append("CPU Exception")
                    Case Else
                        isDisplayLine.Append("Unknown")
                End Select
                isDisplayLine.Append(")")
            ' Opens a ratio listing. The header depends on a preceding event 53, and the ratio
            ' count and listed-line counter are reset so that event 34 can close the block after
            ' the last ratio.
            Case 30, 31 ' Start of Ratio Listing, Start of Retries
                strScratch = isDisplayLine.ToString()
                isDisplayLine.Clear()
                If (iboolGearRatiosRefiningDump = True) Then
                    isDisplayLine.AppendLine("******************* INTERNAL AUTO TRIM *****************************************************************")
                    iboolGearRatiosRefiningDump = False
                Else
                    isDisplayLine.AppendLine("*****************************************************************************************************************")
                End If
                isDisplayLine.Append(strScratch)
                ui32RatioCount = aEvent.iui32Data
                isDisplayLine.Append(" Number of Ratios: " & ui32RatioCount.ToString())
                ui32RatioLinesListed = 0
            Case 32 ' Phase 1 energy level
                ' The data is in millionths: 1234567 shows as 1.2346 here with F4, and event 33
                ' shows it as 1.234567 with F6.
                dblScratch = aEvent.iui32Data / 1000000.0

                isDisplayLine.Append(": " & dblScratch.ToString("F4"))

            Case 33 ' Phase 2 energy level
                dblScratch = aEvent.iui32Data / 1000000.0

                isDisplayLine.Append(": " & dblScratch.ToString("F6"))

            Case 34    ' Ratio Listing Line
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("  " & ui32Scratch.ToString())
                ' Example: after event 30 with a count of 3, the third event 34 adds the closing
                ' row. With a count of 0, no closing row is added.
                ui32RatioLinesListed += 1
                If ui32RatioLinesListed = ui32RatioCount Then
                    'close the ratio listing after its last line.
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append("*****************************************************************************************************************")
                End If

            Case 35 ' Start or End of each phase, find neutral, gear 1/reverse, and neutral, all other gears.
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(" Phase: " & ui32Scratch.ToString())

            ' The data word is printed as a whole-number percentage.
            Case 36, 37 ' Percent through phase one, Percent Done With Current Gear
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append("  " & ui32Scratch.ToString() & "%")

            ' The gear prints as an ordinal, for example 3 as 3rd. Types 38 and 86 also record the
            ' gear with the per-settings statistics; predicted gears from type 87 are not
            ' recorded.
            Case 38, 86, 87 ' Start of New Gear, New Gear Found, Predicted (fast-gears) gear found
                strScratch = isDisplayLine.ToString()
                isDisplayLine.Clear()
                isDisplayLine.Append(isInfoPrefix)
                isDisplayLine.Append(strScratch)
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(":  " & qsOrdinalString(ui32Scratch))
                isDisplayLine.Append("  *****")

                If (aEvent.ibType = 38) Or (aEvent.ibType = 86) Then
                    '------------------------------------------------------------------------
                    ' A New Gear Confirmed: Record event in class providing per-settings-profile statistics
                    iPerSettingsShiftStatsData.NoteNewGearDetermined(ui32Scratch)
                End If


            Case 39 ' Version of Firmware

                ' The version is built from the raw data word; event 55 does the same for the
                ' version upgraded to.
                iVersionSelected = New GpFirmwareInfo.FirmwareVersion(aEvent.iui32Data)

                isDisplayLine.Append("   ")
                isDisplayLine.Append(iVersionSelected.ToShortString(True))

            ' Codes 0 to 7 have fixed texts; any other code is printed as a number.
            Case 48 ' Reason For Going Into Phase 1 to Do Ratios
                ui32Scratch = aEvent.iui32Data

                isDisplayLine.Append("   ")
                Select Case ui32Scratch
                    Case 0
                        isDisplayLine.Append("Too many consecutive gear misses while data is stable.")
                    Case 1
                        isDisplayLine.Append("Too many wide departures from known ratio inside 10 seconds while data is stable.")
                    Case 2
                        isDisplayLine.Append("Number of ratios with significant samples greater than number of gears.")
                    Case 3
                        isDisplayLine.Append("Power-up found learning mode in Phase I.")
                    Case 4
                        isDisplayLine.Append("Ratio data retrieved from memory is invalid.")
                    Case 5
                        isDisplayLine.Append("Ratio data in stored memory is corrupt, or device is being powered up for the first time.")
                    Case 6
                        isDisplayLine.Append("User requested that shifter re-learn ratios.")
                    Case 7
                        isDisplayLine.Append("First power-up.")
                    Case Else
                        isDisplayLine.Append("Unknown reason:  " & ui32Scratch.ToString())
                End Select
            ' The time word carries the RPM value here. The dash replaces the time text after the
            ' prefix was built; in stored logs that prefix shows the event index instead of a
            ' time.
            Case 50 ' 16 bit ratio & speed pulse employing ratio learning -- this event only appears in a dump
                '-------------------------------------------------------------------------------------------
                'this timestamp entry is unnecessary in the log, so it is replaced by a dash.
                '------------------------------------------------------------------------
                aEvent.isTimeStamp = "-"
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(":   SPD9: " & ui32Scratch.ToString())
                ui32Scratch = aEvent.iui32TimeStamp
                isDisplayLine.Append(" RPM16: " & ui32Scratch.ToString())

            ' The low 16 bits are read as a signed ratio value.
            Case 51 ' latest ratio value for gear being tested. -- this event only appears in a dump
                ui32Scratch = aEvent.iui32Data

                ui16Scratch = CUShort(ui32Scratch And 65535)
                i16Scratch = qi16SignedInt16FromUInt16(ui16Scratch)

                isDisplayLine.Append(":   " & i16Scratch.ToString)
            ' Prints nothing and is skipped by the RTF builder; it only changes the header of the
            ' next ratio listing.
            Case 53 ' User Requested A Retried Gear Ratio Dump From This Session.
                isDisplayLine.Clear()
                iboolGearRatiosRefiningDump = True

            ' Only stored events update the session number that later stored prefixes show.
            Case 54 ' Log start of session, session number
                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(" " & ui32Scratch.ToString())
                '------------------------------------------------------------------------
                'store last session number for tabulation purposes.
                '------------------------------------------------------------------------
                If (aboolIsStoredEvent = True) = True Then
                    iui32StoredEventLogSessionNumber = ui32Scratch
                End If

            Case 55 ' DFU upgrade to given version
                iVersionUpgradedTo = New GpFirmwareInfo.FirmwareVersion(aEvent.iui32Data)
                isDisplayLine.Append(" to Version ")
                isDisplayLine.Append(iVersionUpgradedTo.ToShortString(True))

            ' Layout of the data word: crank teeth in bits 0-7 (0 means keyed), speed pulse teeth
            ' in bits 8-15, gear count in bits 16-19, and flags in bits 20 (devlog), 21 (ratios
            ' determined), 22 (HMSS) and 23 (shift direction). The time word holds the release
            ' force in dekagrams (low 16 bits) and the hardness (bits 16-23).
            Case 56 ' Settings
                ui8GearCount = CByte((aEvent.iui32Data And &HF0000) >> 16)
                'force to default in the face of an unanticipated number of gears.
                If ui8GearCount > aForm.updGearCount.Maximum Then
                    ui8GearCount = 6
                ElseIf ui8GearCount < aForm.updGearCount.Minimum Then
                    ui8GearCount = 6
                End If
                isDisplayLine.Clear()
                isDisplayLine.Append(isStatsPrefix)
                isDisplayLine.Append("DEVLOG ENABLED:  ")
                isDisplayLine.Append(IIf((aEvent.iui32Data And &H100000) <> 0, "YES", "NO"))
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isStatsPrefix)
                isDisplayLine.Append("SETTINGS")
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("CRANK SENSOR TYPE:  ")
                ui8Scratch = CByte(aEvent.iui32Data And 255)
                If ui8Scratch > 0 Then
                    isDisplayLine.Append("UNKEYED (")
                    isDisplayLine.Append(ui8Scratch.ToString())
                    isDisplayLine.Append("T)")
                Else
                    isDisplayLine.Append("KEYED")
                End If
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("SPEED PULSE TEETH:  ")
                ui8Scratch = CByte((aEvent.iui32Data And &HFF00) >> 8)
                isDisplayLine.Append(ui8Scratch.ToString())
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("RATIOS FOR ALL GEARS DETERMINED:  ")
                isDisplayLine.Append(IIf((aEvent.iui32Data And &H200000) <> 0, "YES", "NO"))
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("SHIFT DIRECTION:  ")
                boolScratch = (aEvent.iui32Data And &H800000) <> 0
                If boolScratch = True Then
                    isDisplayLine.Append("POSITIVE (COMPRESSION)")
                Else
                    isDisplayLine.Append("NEGATIVE (EXTENSION)")
                End If
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("SHIFT RELEASE FORCE:  ")
                ' Example: time word &H00030BB8 gives 3000 dekagrams, printed as 30.0Kg, and a
                ' hardness of 3/7 when HMSS is on.
                ui16Scratch = CUShort(aEvent.iui32TimeStamp And 65535)
                isDisplayLine.Append((ui16Scratch / 100.0).ToString("F1"))
                isDisplayLine.Append("Kg")
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("SHIFT TYPE:  ")
                boolScratch = (aEvent.iui32Data And &H400000) <> 0
                isDisplayLine.Append(IIf(boolScratch = True, "HMSS", "NORMAL"))
                If boolScratch = True Then
                    isDisplayLine.Append(" (RIDER SHIFT STYLE [HARDNESS]: ")
                    isDisplayLine.Append(((aEvent.iui32TimeStamp And &HFF0000) >> 16).ToString())
                    isDisplayLine.Append("/7")
                    isDisplayLine.Append(")")
                End If

            ' Events 94 and 95 only fill slots 0 to 5 of the shared eight-slot buffer; event 96
            ' fills slots 6 and 7 and prints. The three events must arrive in order, with no other
            ' slot-filling event between them. The groups 57-59, 60-62, 63-65 and 66-68 use the
            ' same slot layout.
            Case 94
                iui16aDecoderRingValues(0) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(1) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(2) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 95
                iui16aDecoderRingValues(3) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(4) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(5) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 96
                iui16aDecoderRingValues(6) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(7) = CUShort(aEvent.iui32TimeStamp And 65535)
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("HMSS MIN+ADD SETTINGS:  ")
                ' Shift-direction pairs: with 6 gears, slots 1 to 5 print as 1-2 through 5-6, and
                ' slot 0 is printed last as unknown.
                For uiGearIndex = 1 To ui8GearCount - 1
                    isDisplayLine.Append(uiGearIndex.ToString())
                    isDisplayLine.Append("-"c)
                    isDisplayLine.Append((uiGearIndex + 1).ToString())
                    isDisplayLine.Append(": ")
                    ' Bit 7 of a slot marks that gear pair as off. Otherwise the low byte is the
                    ' minimum and the high byte the addition, so &H0528 prints as 40+5.
                    If (iui16aDecoderRingValues(uiGearIndex) And &H80) <> 0 Then
                        isDisplayLine.Append("off")
                    Else
                        isDisplayLine.Append((iui16aDecoderRingValues(uiGearIndex) And &HFF).ToString())
                        isDisplayLine.Append("+"c)
                        isDisplayLine.Append((iui16aDecoderRingValues(uiGearIndex) >> 8).ToString())
                    End If
                    isDisplayLine.Append(", ")
                Next
                isDisplayLine.Append("unknown: ")
                isDisplayLine.Append((iui16aDecoderRingValues(0) And &HFF).ToString())
                isDisplayLine.Append("+"c)
                isDisplayLine.Append((iui16aDecoderRingValues(0) >> 8).ToString())

            Case 57
                iui16aDecoderRingValues(0) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(1) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(2) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 58
                iui16aDecoderRingValues(3) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(4) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(5) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 59
                iui16aDecoderRingValues(6) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(7) = CUShort(aEvent.iui32TimeStamp And 65535)
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("SHIFT SENSITIVITY:  ")
                For uiGearIndex = 1 To ui8GearCount - 1
                    isDisplayLine.Append(uiGearIndex.ToString())
                    isDisplayLine.Append("-"c)
                    isDisplayLine.Append((uiGearIndex + 1).ToString())
                    isDisplayLine.Append(": ")
                    ' Slots hold dekagrams, shown as whole kilograms; for example, 1500 prints as
                    ' 15Kg.
                    isDisplayLine.Append((iui16aDecoderRingValues(uiGearIndex) / 100.0).ToString("F0"))
                    isDisplayLine.Append("Kg, ")
                Next
                isDisplayLine.Append("unknown: ")
                isDisplayLine.Append((iui16aDecoderRingValues(0) / 100.0).ToString("F0"))
                isDisplayLine.Append("Kg")

            Case 60
                iui16aDecoderRingValues(0) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(1) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(2) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 61
                iui16aDecoderRingValues(3) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(4) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(5) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 62
                iui16aDecoderRingValues(6) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(7) = CUShort(aEvent.iui32TimeStamp And 65535)
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("SHIFT KILL TIMES:  ")
                For uiGearIndex = 1 To ui8GearCount - 1
                    isDisplayLine.Append(uiGearIndex.ToString())
                    isDisplayLine.Append("-"c)
                    isDisplayLine.Append((uiGearIndex + 1).ToString())
                    isDisplayLine.Append(": ")
                    ' Kill times are printed as whole milliseconds taken straight from the slot.
                    isDisplayLine.Append(iui16aDecoderRingValues(uiGearIndex).ToString("F0"))
                    isDisplayLine.Append("ms, ")
                Next
                isDisplayLine.Append("unknown: ")
                isDisplayLine.Append(iui16aDecoderRingValues(0).ToString("F0"))
                isDisplayLine.Append("ms")

            Case 63
                iui16aDecoderRingValues(0) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(1) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(2) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 64
                iui16aDecoderRingValues(3) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(4) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(5) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 65
                iui16aDecoderRingValues(6) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(7) = CUShort(aEvent.iui32TimeStamp And 65535)
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("BLIP SENSITIVITY:  ")
                ' Blip pairs run downward: with 6 gears, slots 2 to 6 print as 2-1 through 6-5.
                For uiGearIndex = 2 To ui8GearCount
                    isDisplayLine.Append(uiGearIndex.ToString())
                    isDisplayLine.Append("-"c)
                    isDisplayLine.Append((uiGearIndex - 1).ToString())
                    isDisplayLine.Append(": ")
                    isDisplayLine.Append((iui16aDecoderRingValues(uiGearIndex) / 100.0).ToString("F0"))
                    isDisplayLine.Append("Kg, ")
                Next
                isDisplayLine.Append("unknown: ")
                isDisplayLine.Append((iui16aDecoderRingValues(0) / 100.0).ToString("F0"))
                isDisplayLine.Append("Kg")

            Case 66
                iui16aDecoderRingValues(0) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(1) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(2) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 67
                iui16aDecoderRingValues(3) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(4) = CUShort((aEvent.iui32TimeStamp And &HFFFF0000UI) >> 16)
                iui16aDecoderRingValues(5) = CUShort(aEvent.iui32TimeStamp And 65535)
            Case 68
                iui16aDecoderRingValues(6) = CUShort(aEvent.iui32Data And 65535)
                iui16aDecoderRingValues(7) = CUShort(aEvent.iui32TimeStamp And 65535)
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("BLIP KILL TIMES:  ")
                For uiGearIndex = 2 To ui8GearCount
                    isDisplayLine.Append(uiGearIndex.ToString())
                    isDisplayLine.Append("-"c)
                    isDisplayLine.Append((uiGearIndex - 1).ToString())
                    isDisplayLine.Append(": ")
                    isDisplayLine.Append(iui16aDecoderRingValues(uiGearIndex).ToString("F0"))
                    isDisplayLine.Append("ms, ")
                Next
                isDisplayLine.Append("unknown: ")
                isDisplayLine.Append(iui16aDecoderRingValues(0).ToString("F0"))
                isDisplayLine.Append("ms")

            ' Cylinders come from bits 16-18, the whole-stroke flag from bit 19 and the minimum
            ' RPM from the low 16 bits. The time word holds the stroke plan of the first strategy.
            ' Events 102 to 105 carry the other four plans in the same way and print as the
            ' following lines.
            Case 101
                '-------------------------------------------------------------
                ' Trigger data: Cylinders, preseve whole power strokes, do not apply below RPM, and the strokes for the very fast strategy.
                '-------------------------------------------------------------
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.AppendLine("POWER REINTRODUCTION SETTINGS:")
                isDisplayLine.Append(isSubSettingsPrefix)
                isDisplayLine.Append("Cylinders:  ")
                ' 3 bits for cylinder count (0-7)
                ui16Scratch = CUShort((aEvent.iui32Data And &H70000) >> 16)
                isDisplayLine.Append(ui16Scratch.ToString())
                ' 1 bit for "Get Whole power strokes" (bit status 1==TRUE/YES, 0==FALSE/NO)
                isDisplayLine.Append(";  Preserve Whole Power Strokes at Shift Start:  ")
                isDisplayLine.Append(IIf((aEvent.iui32Data And &H80000) <> 0, "YES", "NO"))
                isDisplayLine.Append(";  Do Not Apply Below RPM:  ")
                ' the low order 16 bits hold the RPM below which power reintroduction is not applied.
                ui16Scratch = CUShort(aEvent.iui32Data And &HFFFF)
                isDisplayLine.AppendLine(ui16Scratch.ToString())
                isDisplayLine.Append(isSubSettingsPrefix)
                isDisplayLine.AppendLine("Strategies:")
                isDisplayLine.Append(isSubSubSettingsPrefix)
                isDisplayLine.Append("Very Fast:  +")
                isDisplayLine.Append(qsIllustratedPowerReintroductionPlanFromBits(aEvent.iui32TimeStamp))

            Case 102

                isDisplayLine.Clear()
                isDisplayLine.Append(isSubSubSettingsPrefix)
                isDisplayLine.Append("Fast     :  +")
                isDisplayLine.Append(qsIllustratedPowerReintroductionPlanFromBits(aEvent.iui32TimeStamp))

            Case 103

                isDisplayLine.Clear()
                isDisplayLine.Append(isSubSubSettingsPrefix)
                isDisplayLine.Append("Medium   :  +")
                isDisplayLine.Append(qsIllustratedPowerReintroductionPlanFromBits(aEvent.iui32TimeStamp))

            Case 104

                isDisplayLine.Clear()
                isDisplayLine.Append(isSubSubSettingsPrefix)
                isDisplayLine.Append("Soft     :  +")
                isDisplayLine.Append(qsIllustratedPowerReintroductionPlanFromBits(aEvent.iui32TimeStamp))

            Case 105

                isDisplayLine.Clear()
                isDisplayLine.Append(isSubSubSettingsPrefix)
                isDisplayLine.Append("Very Soft:  +")
                isDisplayLine.Append(qsIllustratedPowerReintroductionPlanFromBits(aEvent.iui32TimeStamp))

            ' Seven strategy codes of one byte each. Slot 0 comes from data bits 16-23, slots 1
            ' and 2 from the rest of the data word, and slots 3 to 6 from the time word, high byte
            ' first. Slot 0 prints last as unknown.
            Case 106
                '-------------------------------------------------------------
                ' Trigger data: power reintroduction strategy for every gear
                '
                ' A size-7 array is used for this data set irrespective of the gear count.
                '-------------------------------------------------------------

                isDisplayLine.Clear()
                isDisplayLine.Append(isSubSettingsPrefix)
                isDisplayLine.Append("Strategy by Gear:  ")
                ui8aStrategyByGear = New Byte(6) {}
                ui8aStrategyByGear(0) = CByte(aEvent.iui32Data >> 16 And 255)
                ui8aStrategyByGear(1) = CByte(aEvent.iui32Data >> 8 And 255)
                ui8aStrategyByGear(2) = CByte(aEvent.iui32Data And 255)
                ui8aStrategyByGear(3) = CByte(aEvent.iui32TimeStamp >> 24 And 255)
                ui8aStrategyByGear(4) = CByte(aEvent.iui32TimeStamp >> 16 And 255)
                ui8aStrategyByGear(5) = CByte(aEvent.iui32TimeStamp >> 8 And 255)
                ui8aStrategyByGear(6) = CByte(aEvent.iui32TimeStamp And 255)
                ' With 6 gears, slots 1 to 5 print as 1-2 through 5-6, each name coming from
                ' qsPowerReintroStrategyNameByNumber.
                For uiGearIndex = 1 To ui8GearCount - 1
                    isDisplayLine.Append(uiGearIndex.ToString())
                    isDisplayLine.Append("-"c)
                    isDisplayLine.Append((uiGearIndex + 1).ToString())
                    isDisplayLine.Append(": ")
                    isDisplayLine.Append(qsPowerReintroStrategyNameByNumber(ui8aStrategyByGear(uiGearIndex)))
                    isDisplayLine.Append(", ")
                Next
                isDisplayLine.Append("unknown: ")
                isDisplayLine.Append(qsPowerReintroStrategyNameByNumber(ui8aStrategyByGear(0)))


                ' CAN Settings
            Case 107

                ' The baud code sits in bits 8-10, the extended-identifier flag in bit 11 and the
                ' real-time selection flags in bits 0-4. The time word is the identifier, printed
                ' in decimal and in hex, with eight hex digits when extended and four otherwise.
                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.AppendLine("CAN SETTINGS:")
                isDisplayLine.Append(isSubSettingsPrefix)
                isDisplayLine.Append("Baud:  ")
                ui8Scratch = CByte((aEvent.iui32Data And &H700) >> 8)
                Select Case ui8Scratch
                    Case 0
                        isDisplayLine.Append("1M")
                    Case 1
                        isDisplayLine.Append("625K")
                    Case 2
                        isDisplayLine.Append("500K")
                    Case 3
                        isDisplayLine.Append("250K")
                    Case 4
                        isDisplayLine.Append("125K")
                    Case 5
                        isDisplayLine.Append("50K")
                    Case 6
                        isDisplayLine.Append("20K")
                    Case 7
                        isDisplayLine.Append("12.5K")
                End Select

                isDisplayLine.Append(";  Identifier:  ")
                ui32Scratch = aEvent.iui32TimeStamp
                isDisplayLine.Append(ui32Scratch.ToString)
                isDisplayLine.Append(" (0x")
                boolIsExtended = IIf((aEvent.iui32Data And &H800) <> 0, True, False)
                If boolIsExtended = True Then
                    isDisplayLine.Append(ui32Scratch.ToString("X8"))
                Else
                    isDisplayLine.Append(ui32Scratch.ToString("X4"))
                End If
                isDisplayLine.Append(");  Extended ID?:  ")
                isDisplayLine.AppendLine(CStr(IIf(boolIsExtended = True, "YES", "NO")))

                isDisplayLine.Append(isSubSettingsPrefix)
                isDisplayLine.Append("Real-Time Data Selected:  ")
                ui8Scratch = CByte(aEvent.iui32Data And 255)
                ' Counts the listed items so that commas appear only between names and None
                ' appears when no flag is set.
                ui16ValueScratch = 0
                If (ui8Scratch And &H1) <> 0 Then
                    isDisplayLine.Append("Speed Pulse Hz")
                    ui16ValueScratch += 1
                End If
                If (ui8Scratch And &H2) <> 0 Then
                    If ui16ValueScratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("RPM")
                    ui16ValueScratch += 1
                End If
                If (ui8Scratch And &H4) <> 0 Then
                    If ui16ValueScratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("Current Shift Force")
                    ui16ValueScratch += 1
                End If
                If (ui8Scratch And &H8) <> 0 Then
                    If ui16ValueScratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("Failsafe Mode")
                    ui16ValueScratch += 1
                End If
                If (ui8Scratch And &H10) <> 0 Then
                    If ui16ValueScratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("Moto2 Data")
                    ui16ValueScratch += 1
                End If
                If (ui16ValueScratch = 0) Then
                    isDisplayLine.Append("None")
                End If

            ' Events 108 to 111 load the four words of the CAN event bit vector. The RTF builder
            ' skips 108 to 110; only 111 prints, so the list is current only when all four arrive
            ' in order.
            Case 108

                iui32aCanEventSelectionBitVector(0) = aEvent.iui32TimeStamp

            Case 109

                iui32aCanEventSelectionBitVector(1) = aEvent.iui32TimeStamp

            Case 110

                iui32aCanEventSelectionBitVector(2) = aEvent.iui32TimeStamp

            Case 111

                iui32aCanEventSelectionBitVector(3) = aEvent.iui32TimeStamp

                isDisplayLine.Clear()
                isDisplayLine.Append(isSubSettingsPrefix)
                isDisplayLine.Append("Events Selected:  ")
                ui16ValueScratch = 0
                ' Several types fold into one label. Any of types 3, 5, 8, 43, 76, 78 and 88 to 91
                ' gives Shift/Blip Started, and any finish type, 52 included, gives Shift/Blip
                ' Ended. Each label goes on its own line, and the counter only decides whether
                ' None is written.
                boolIsOnEvent = qboolCanEventBit(3) Or qboolCanEventBit(43) Or qboolCanEventBit(5) Or qboolCanEventBit(8) Or _
                                qboolCanEventBit(78) Or qboolCanEventBit(76) Or _
                                qboolCanEventBit(88) Or qboolCanEventBit(90) Or qboolCanEventBit(89) Or qboolCanEventBit(91)
                If boolIsOnEvent = True Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Shift/Blip Started")
                    ui16ValueScratch += 1
                End If
                boolIsOnEvent = qboolCanEventBit(4) Or qboolCanEventBit(44) Or qboolCanEventBit(79) Or qboolCanEventBit(77) Or qboolCanEventBit(52)
                If boolIsOnEvent = True Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Shift/Blip Ended")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(49) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Shift/Blip Info")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(38) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("New Gear Confirmed")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(87) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("""Fast Gears"" New Gear Predicted")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(48) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Gear Learning Started with Reason")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(35) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Gear Learning Phase Change")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(36) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Gear Learning -- Percent Done with Phase 1")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(37) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Gear Learning -- Phase 2 -- % Done with Current Gear")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(1) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Reset")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(29) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Entered Failsafe Mode")
                    ui16ValueScratch += 1
                End If
                If qboolCanEventBit(20) Then
                    isDisplayLine.AppendLine()
                    isDisplayLine.Append(isSubSubSettingsPrefix)
                    isDisplayLine.Append("Continuous Self-Check Reporting")
                    ui16ValueScratch += 1
                End If

                If ui16ValueScratch = 0 Then
                    isDisplayLine.Append("None")
                End If

            ' Traction control counts as on when bits 16-23 are nonzero. The time word gives the
            ' accel amounts for slot 0 (high half) and slot 1 (low half).
            Case 113
                isDisplayLine.Clear()
                '-------------------------------------------------------------
                ' Trigger data: TC on/off, accel amounts for gears 1 and 2.
                '-------------------------------------------------------------
                isDisplayLine.Append(isSettingsPrefix)
                iboolTractionControlOnInConfigDataEvent = (aEvent.iui32Data And &HFF0000) <> 0
                isDisplayLine.Append("TRACTION CONTROL SYSTEM (TCS):  " & _
                                     IIf(iboolTractionControlOnInConfigDataEvent = True, "ON", "OFF"))
                ' 16 bits each for accel amt settings (MSBs first)
                iui16aTcAcceptableAccelAmtsByGear(0) = CUShort(aEvent.iui32TimeStamp >> 16)
                iui16aTcAcceptableAccelAmtsByGear(1) = CUShort(aEvent.iui32TimeStamp And 65535)

            ' Events 114 and 115 only fill the arrays, and the RTF builder skips them.
            Case 114
                '-------------------------------------------------------------
                ' Trigger data: accel amounts for the next gears.
                '-------------------------------------------------------------
                iui16aTcAcceptableAccelAmtsByGear(2) = CUShort(aEvent.iui32Data And 65535)
                iui16aTcAcceptableAccelAmtsByGear(3) = CUShort(aEvent.iui32TimeStamp >> 16)
                iui16aTcAcceptableAccelAmtsByGear(4) = CUShort(aEvent.iui32TimeStamp And 65535)

            Case 115
                '-------------------------------------------------------------
                ' Trigger data: tc action band width setting for index 0 and accel amounts for the rest of the gears.
                '-------------------------------------------------------------
                iui8aTcActionBandWidthSettingsByGear(0) = CByte((aEvent.iui32Data And &HFF0000) >> 16)
                iui16aTcAcceptableAccelAmtsByGear(5) = CUShort(aEvent.iui32Data And 65535)
                iui16aTcAcceptableAccelAmtsByGear(6) = CUShort(aEvent.iui32TimeStamp >> 16)
                iui16aTcAcceptableAccelAmtsByGear(7) = CUShort(aEvent.iui32TimeStamp And 65535)


                '-------------------------------------------------------------
                ' Trigger data: Action band width used by each gear
                '-------------------------------------------------------------
            Case 116

                ' Band widths for slots 1 to 7 take one byte each: the three low bytes of the data
                ' word from the highest down, then the time word from its top byte down.
                iui8aTcActionBandWidthSettingsByGear(1) = CByte((aEvent.iui32Data And &HFF0000) >> 16)
                iui8aTcActionBandWidthSettingsByGear(2) = CByte((aEvent.iui32Data And &HFF00) >> 8)
                iui8aTcActionBandWidthSettingsByGear(3) = CByte(aEvent.iui32Data And &HFF)
                iui8aTcActionBandWidthSettingsByGear(4) = CByte((aEvent.iui32TimeStamp And &HFF000000UI) >> 24)
                iui8aTcActionBandWidthSettingsByGear(5) = CByte((aEvent.iui32TimeStamp And &HFF0000) >> 16)
                iui8aTcActionBandWidthSettingsByGear(6) = CByte((aEvent.iui32TimeStamp And &HFF00) >> 8)
                iui8aTcActionBandWidthSettingsByGear(7) = CByte(aEvent.iui32TimeStamp And &HFF)

                isDisplayLine.Clear()
                ' With traction control off the line stays empty, so the RTF builder drops this
                ' event. When on, slots 1 to the gear count print, for example 1 to 6; slot 0 is
                ' never shown.
                If iboolTractionControlOnInConfigDataEvent = True Then
                    isDisplayLine.Append(isSubSettingsPrefix)
                    isDisplayLine.Append("TC Settings:  ")
                    For uiGearIndex = 1 To ui8GearCount
                        isDisplayLine.Append(qsTractionControlSettingStringFromValues(uiGearIndex, _
                                                                                      iui16aTcAcceptableAccelAmtsByGear(uiGearIndex), _
                                                                                      iui8aTcActionBandWidthSettingsByGear(uiGearIndex)))
                        isDisplayLine.Append(", ")
                    Next
                End If

            Case 120

                isDisplayLine.Clear()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("RPM LIMIT:   ")
                isDisplayLine.Append(aEvent.iui32Data.ToString)

            ' Bits 9 and 8 are the two inhibits, bit 7 chooses blip or shift for output 1, and
            ' bits 5-6 give its type, printed with the caption of the matching radio button on the
            ' form. Bits 3-4 give output 2's mode, bits 0-2 its type, and the failsafes come from
            ' bits 10-13.
            Case 69

                isDisplayLine.Clear()

                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("INHIBIT SHIFT WHILE IN TOP GEAR:  ")
                isDisplayLine.Append(IIf((aEvent.iui32Data And &H200) <> 0, "YES", "NO"))
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("INHIBIT BLIP WHILE IN 1st GEAR:  ")
                isDisplayLine.Append(IIf((aEvent.iui32Data And &H100) <> 0, "YES", "NO"))
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("OUTPUT1:      ")
                isDisplayLine.Append(IIf((aEvent.iui32Data And &H80) <> 0, "BLIP(", "SHIFT("))
                ui8Scratch = CByte((aEvent.iui32Data And &H60) >> 5)
                Select Case ui8Scratch
                    Case 0
                        isDisplayLine.Append(aForm.rbOutput1Output_SignalLevel_NormallyFloating_TakenToGndForOp.Text)
                    Case 1
                        isDisplayLine.Append(aForm.rbOutput1Output_SignalLevel_NormallyTakenToGnd_FloatForOp.Text)
                    Case 2
                        isDisplayLine.Append(aForm.rbOutput1Output_HighCurrent_Normally12v_FloatForOp.Text)
                    Case 3
                        isDisplayLine.Append(aForm.rbOutput1Output_HighCurrent_NormallyFloat_12vForOp.Text)
                    Case Else
                        isDisplayLine.Append("Unknown output type")
                End Select
                isDisplayLine.Append(")")
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("OUTPUT2:      ")
                ui8Scratch = CByte((aEvent.iui32Data And &H18) >> 3)
                Select Case ui8Scratch
                    Case 0
                        isDisplayLine.Append("OFF(Taken to Ground")
                    Case 1
                        isDisplayLine.Append("CAN (Data")
                    Case 2
                        isDisplayLine.Append("BLIP(")
                    Case 3
                        isDisplayLine.Append("SHIFT(")
                End Select
                ' Only the blip and shift modes of output 2 take a type. The off and CAN texts
                ' already contain the opening parenthesis, and the line after this block closes
                ' it.
                If ui8Scratch = 2 Or ui8Scratch = 3 Then
                    ui8Scratch = CByte(aEvent.iui32Data And &H7)
                    Select Case ui8Scratch
                        Case 0
                            isDisplayLine.Append(aForm.rbOutput2Output_SignalLevel_NormallyTakenToGnd_TakenTo12vForOp.Text)
                        Case 1
                            isDisplayLine.Append(aForm.rbOutput2Output_SignalLevel_NormallyTakenTo12v_TakenToGndForOp.Text)
                        Case Else
                            isDisplayLine.Append("Unknown output type")
                    End Select
                End If
                isDisplayLine.Append(")")
                isDisplayLine.AppendLine()
                isDisplayLine.Append(isSettingsPrefix)
                isDisplayLine.Append("FAILSAFES:      ")
                ui8Scratch = 0
                If (aEvent.iui32Data And &H2000) <> 0 Then
                    isDisplayLine.Append("RN")
                    ui8Scratch += 1
                End If
                If (aEvent.iui32Data And &H1000) <> 0 Then
                    If ui8Scratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("SY")
                    ui8Scratch += 1
                End If
                If (aEvent.iui32Data And &H800) <> 0 Then
                    If ui8Scratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("BY")
                    ui8Scratch += 1
                End If
                If (aEvent.iui32Data And &H400) <> 0 Then
                    If ui8Scratch > 0 Then
                        isDisplayLine.Append(", ")
                    End If
                    isDisplayLine.Append("IEN")
                    ui8Scratch += 1
                End If
                isDisplayLine.AppendLine()

            ' These configuration events are not broken into fields; both raw words are printed as
            ' hex, the data word with at least six digits.
            Case 81, 82, 83, 84, 85
                Select Case aEvent.ibType
                    Case 81
                        '--------------------------------------------
                        ' HMSS CONFIG DATA
                        '--------------------------------------------
                    Case 82
                        '--------------------------------------------
                        ' POWER MANAGER CONFIG DATA
                        '--------------------------------------------
                    Case 83
                        '--------------------------------------------
                        ' CAN CONFIG DATA IF NO SPI OUTPUT PORT I/O CONFIG DATA COMES WITH THIS EVENT
                        '--------------------------------------------
                    Case 84
                        '--------------------------------------------
                        ' CAN CONFIG DATA IF SPI OUTPUT PORT I/O CONFIG DATA COMES WITH THIS EVENT
                        '--------------------------------------------
                    Case 85
                        '--------------------------------------------
                        ' AUTO TRIM CONFIG DATA
                        '--------------------------------------------
                End Select
                If (aEvent.ibType <> 83) AndAlso (aEvent.ibType <> 84) Then
                    If aEvent.ibType = 85 Then
                    End If
                End If
                isDisplayLine.Append("  Data: 0x")
                isDisplayLine.Append(aEvent.iui32Data.ToString("X6"))
                isDisplayLine.Append("  Timestamp: 0x")
                isDisplayLine.Append(aEvent.iui32TimeStamp.ToString("X8"))

            Case 92 'End of session
                isDisplayLine.Append("  Configuration, Gear Ratios and Lifetime Statistics set to initial values.")
            ' Gear and RPM share the data word with the same layout as the start events.
            Case 88, 89, 90, 91
                '------------------------------------------------------------------------
                ' event PARSING: pare out gear and RPM, which are encoded together in this event.
                '-----------------------------------------------------------------------
                ui8Scratch = CByte((aEvent.iui32Data And &H70000) >> 16) 'gear in bits 18-16
                ui16ValueScratch = CUShort(aEvent.iui32Data And 65535) 'rpms in bottom 16 bits.

                isDisplayLine.Append(", Gear: ")
                isDisplayLine.Append(ui8Scratch.ToString())
                isDisplayLine.Append(", RPM: ")
                isDisplayLine.Append(ui16ValueScratch.ToString())

            ' In stored logs, the time word becomes bits 24-55 and the data word bits 0-23 of a
            ' 64-bit power-stroke map, which the next event 99 completes and prints; the RTF
            ' builder skips event 98. In real time, the low 24 data bits are printed as binary,
            ' most significant bit first.
            Case 98

                If aboolIsStoredEvent = True Then
                    'keep the data of this event in a 64-bit word for display with the power-stroke map event that follows.
                    ui64PowerStrokeMap = aEvent.iui32TimeStamp
                    ' Example: time word 1 and data 3 give a map of &H1000003, with bit 24 and
                    ' bits 0-1 set.
                    ui64PowerStrokeMap <<= 24
                    ui64PowerStrokeMap = ui64PowerStrokeMap Or aEvent.iui32Data

                Else
                    'real-time event.
                    isDisplayLine.Append("  Bits <23:0>:")
                    ui32Scratch = 1
                    isDisplayLine.Append(" 0b")
                    For i16Scratch = 23 To 0 Step -1
                        If (aEvent.iui32Data And (ui32Scratch << i16Scratch)) <> 0 Then
                            isDisplayLine.Append("1")
                        Else
                            isDisplayLine.Append("0")
                        End If
                    Next

                    ' The note is added when the crank wheel is keyed (tooth count 0) or has more
                    ' than 12 unkeyed teeth.
                    If aForm.iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount = 0 Then
                        'crank sensor has a gap
                        isDisplayLine.Append(" (Only least-significant 24 bits shown.)")
                    ElseIf aForm.iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount > 12 Then
                        isDisplayLine.Append(" (Only least-significant 24 bits shown.)")
                    End If
                End If

            ' Data bits 0-7 become bits 56-63 of the map, bits 8-15 give the keyed tooth count and
            ' bits 16-23 the key width. The number of bits printed is twice the tooth count, taken
            ' from this event for keyed wheels and from the form's unkeyed setting otherwise.
            Case 99

                If (aboolIsStoredEvent = True) Then
                    '--------------------------------------------------------------------------------------------------------
                    'EVENT PARSING:
                    'pare out the top byte of the power-stroke map, the keyed crank sensor toothcount and the key width.
                    '--------------------------------------------------------------------------------------------------------
                    ui64BitScratch = aEvent.iui32Data And 255
                    ui16ValueScratch = CUShort((aEvent.iui32Data And &HFF00) >> 8)
                    ui8Scratch = CByte((aEvent.iui32Data And &HFF0000) >> 16)

                    ui64PowerStrokeMap = ui64PowerStrokeMap Or (ui64BitScratch << 56)

                    isDisplayLine.Clear()
                    isDisplayLine.Append(isInfoPrefix)
                    isDisplayLine.Append("Power-Stroke Map ")
                    isDisplayLine.Append("Confirmed(")
                    If aForm.iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount = 0 Then
                        isDisplayLine.Append(" (Keyed CPS Teeth: ")
                        isDisplayLine.Append(ui16ValueScratch.ToString)
                        isDisplayLine.Append("  Key Width: ")
                        isDisplayLine.Append(ui8Scratch.ToString)
                        isDisplayLine.Append("  Bits: ")
                        ui8Scratch = CByte(ui16ValueScratch * 2)
                        isDisplayLine.Append(ui8Scratch.ToString)
                        isDisplayLine.Append(")")
                    Else
                        ui8Scratch = CByte(aForm.iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount * 2)
                        isDisplayLine.Append(" (Bits: ")
                        isDisplayLine.Append(ui8Scratch.ToString)
                        isDisplayLine.Append(")")
                    End If

                    isDisplayLine.Append(":  ")

                    '--------------------------------------------------------------------------------------------------------
                    ' Get bits from MSB to LSB length of bit vector length
                    '--------------------------------------------------------------------------------------------------------
                    ui64BitScratch = 1
                    ' A bit count of 0, or one above 64, prints the whole 64-bit word. A count of
                    ' N prints N digits, from bit N-1 down to bit 0.
                    If ui8Scratch = 0 Or ui8Scratch > 64 Then
                        ui8Scratch = 64
                    End If
                    isDisplayLine.Append("0b")
                    ' Example: 12 unkeyed teeth give 24 bits, printed from bit 23 down to bit 0.
                    For i16Scratch = ui8Scratch - 1 To 0 Step -1
                        If (ui64PowerStrokeMap And (ui64BitScratch << i16Scratch)) <> 0 Then
                            isDisplayLine.Append("1")
                        Else
                            isDisplayLine.Append("0")
                        End If
                    Next
                End If

            Case 100 'Power-Reintroduction Scheme (on its own, for real-time data)
                isDisplayLine.Append(":  ")
                ' The data word is treated as a strategy code, so values above 4 print the
                ' fallback text.
                isDisplayLine.Append(qsPowerReintroStrategyNameByNumber(aEvent.iui32Data))
            Case 112 'queue events, which indicate events that may or not have been processed correctly
                '-----------------------------------------------------------------------------------------------------------------------
                ' EVENT PARSING: A descriptive string is appended to explain what queue the data is in reference to...
                '-----------------------------------------------------------------------------------------------------------------------
                Select Case aEvent.iui32Data
                    Case 1
                        isDisplayLine.Append(" (CPS Input Capture FIFO)")
                    Case 2
                        isDisplayLine.Append(" (SPEED Input Capture FIFO)")
                    Case 3
                        isDisplayLine.Append(" (CPS Edge Queue)")
                    Case 4
                        isDisplayLine.Append(" (SPEED Edge Queue)")
                    Case 5
                        isDisplayLine.Append(" (Power Management Request Queue)")
                    Case 6
                        isDisplayLine.Append(" (CAN Data Queue)")
                    Case Else
                        isDisplayLine.Append(" (Queue not recognized [")
                        isDisplayLine.Append(aEvent.iui32Data.ToString())
                        isDisplayLine.Append("])")
                End Select

            Case 117 'shift/blip repetitions
                '----------------------------------------------------------------------------------------------------------------------------
                ' EVENT PARSING: 1 to 6 four-bit nodes are encoded representing the number of successive shifts or blips that FW will accept
                'before rejecting successive shift or blip requests from the rider.
                '----------------------------------------------------------------------------------------------------------------------------
                isDisplayLine.Append("  Aggressiveness [1-3]: ")
                For uiGearIndex = 0 To 5

                    ' The mask moves four bits per step, and the loop stops at the first zero
                    ' nibble, so values after a gap are not shown. Example: &H321 prints 1,2,3
                    ' followed by a period.
                    ui32Scratch = CUInt(aEvent.iui32Data And (&HFL << (uiGearIndex * 4)))
                    If ui32Scratch = 0 Then
                        Exit For
                    Else
                        ui32Scratch >>= CInt(uiGearIndex * 4)
                        If uiGearIndex > 0 Then
                            isDisplayLine.Append(","c)
                        End If

                        isDisplayLine.Append(ui32Scratch.ToString())
                    End If


                Next
                isDisplayLine.Append("."c)

            Case 118 'Reporting Firmware Type

                ' The firmware type collection is created for each event 118. A known ID prints
                ' its ID and, when its subtype text is not empty, the subtype in parentheses.
                Dim typeSelected As GpFirmwareInfo.FirmwareType = Nothing
                Dim entireFirmwareCollection As New GpFirmwareInfo.FirmwareTypes

                If entireFirmwareCollection.qboolHasItemWithID(aEvent.iui32Data) = True Then
                    typeSelected = entireFirmwareCollection.qItemWithID(aEvent.iui32Data)
                End If

                isDisplayLine.Append("   ")
                If IsNothing(typeSelected) = True Then
                    isDisplayLine.Append("1"c)
                Else
                    isDisplayLine.Append(typeSelected.ID.ToString)
                    If typeSelected.Subtype.Length > 0 Then
                        isDisplayLine.Append(" (")
                        isDisplayLine.Append(typeSelected.Subtype)
                        isDisplayLine.Append(")")
                    End If
                End If

            Case 119

                ui32Scratch = aEvent.iui32Data
                isDisplayLine.Append(" " & ui32Scratch.ToString())

            Case Else
                ' Unhandled types print their raw words only when the looked-up name marks them as
                ' reserved; other unhandled types show just the prefix and name.
                If aEvent.isName.Contains("Reserved Event") Then
                    isDisplayLine.Append("  Data: 0x")
                    isDisplayLine.Append(aEvent.iui32Data.ToString("X6"))
                    isDisplayLine.Append("  Timestamp: 0x")
                    isDisplayLine.Append(aEvent.iui32TimeStamp.ToString("X8"))
                End If
        End Select

        ' The text is stored even when empty; the RTF builder decides which events to leave out.
        aEvent.isDisplayLine = isDisplayLine.ToString()

        ' A new color gets the next index, Count + 1, because entry 0 of the RTF color table is
        ' the default. The ArrayList keeps the same order, so qsRtfColorTable writes each color at
        ' its hashed index. The first color seen gets index 1.
        If ihashColorTable.ContainsKey(aEvent.iclrColor) = False Then
            'color was not found in the hash table, so add it.
            ihashColorTable.Add(aEvent.iclrColor, ihashColorTable.Count + 1)
            iarraylistColorTableOrderedByEntryOrder.Add(aEvent.iclrColor)
        End If
    End Sub

#End Region

#Region "Code for All-Events Processing, With Color and Statistics Gathering"

    ''' <summary>
    ''' Runs the per-event routine over every stored event in log order, passing the list index as
    ''' the event number and marking each event as stored. The Statics, the form's shift/blip record
    ''' and the statistics all depend on that order.
    ''' </summary>
    Public Sub PrepareEntireLogForDisplay_BuildRtfColorTable_AndGatherStatistics(ByRef aForm As frmMain)
        Dim current As Integer

        For current = 0 To iStoredEventList.Count - 1 Step 1

            ' structEvent is a value type, so Item returns a copy. The ByRef call updates that
            ' copy, and the assignment below writes it back into the list.
            Dim iEventCurrent As structEvent = iStoredEventList.Item(current)
            PrepareOneEventForDisplay_AddToColorTable_AndGatherStatistics(iEventCurrent, _
                                                           current, _
                                                           True, _
                                                           aForm)
            iStoredEventList.Item(current) = iEventCurrent
        Next

    End Sub

#End Region

#Region "Event-String Rich Text Manipulation Functions"

    '*****************************************************************
    ' Converts time in millisecond to HH:MM:SS.ZZZ time format
    '*****************************************************************
    Public Function Convert_ms_To_HHMMSSsss(ByVal Val As UInteger) As String
        ' Hours come from the TimeSpan hours component, so whole days are dropped. 3723004 ms
        ' gives 01:02:03.004, and 90000000 ms, one day and one hour, gives 01:00:00.000.
        Dim s As System.TimeSpan = System.TimeSpan.FromMilliseconds(Val)
        Return s.ToString("hh':'mm':'ss'.'fff")
    End Function

    '*****************************************************************
    ' This function finds the time difference to an earlier event
    ' and converts the difference into hh:mm:ss.ms format. If the
    ' earlier event is not older, a null stub is returned.
    '*****************************************************************

    Public Function qsDeltaTime(ByRef aEvent As structEvent, ByVal auiEventIndex As UInteger) As String
        Dim auiEventIndexCandidate As UInteger, _
            ui32Difference As UInteger
        ' We want to look back to catch things like a shift or blip event
        ' and tag the delta times to the stat lines for that shift/blip
        ' This process looks back a max of 3, depending on the shift/blip
        ' being displayed.
        auiEventIndexCandidate = auiEventIndex - 1
        ' Start events compare with the event two back. Finish events compare with the event three
        ' back when the event before them is type 46, and all others compare with the previous
        ' event. The index arithmetic is unsigned, so EventDisplayPrefix only calls this above
        ' index 3. Example: earlier time 1000 and this time 1250 give 00:00:00.250; an earlier
        ' time that is equal or later returns the dash stub.
        Select Case aEvent.ibType
            Case 3, 43, 6, 41, 76, 78
                auiEventIndexCandidate = auiEventIndex - 2
            Case 4, 42, 77, 79
                If iStoredEventList.Item(auiEventIndex - 1).ibType = 46 Then
                    auiEventIndexCandidate = auiEventIndex - 3
                End If
            Case Else

        End Select

        ' Test make sure we did not run out off the top of our list
        If aEvent.iui32TimeStamp > iStoredEventList.Item(auiEventIndexCandidate).iui32TimeStamp Then
            ' Compute the difference in times
            ui32Difference = aEvent.iui32TimeStamp - iStoredEventList.Item(auiEventIndexCandidate).iui32TimeStamp

            ' Convert into HH:mm:ss.sss string to return to the rtb
            qsDeltaTime = Convert_ms_To_HHMMSSsss(ui32Difference)
        Else
            ' Test failed so give back the null stub
            qsDeltaTime = isNullDeltaTimeString
        End If
    End Function

    ''' <summary>
    ''' Builds the text that leads each event line. Stored events may first get a banner: new
    ''' session for type 16, and power-up or a star row for type 1. Then comes one of the stats
    ''' prefix, nothing for types 56 to 69, a right-aligned index for type 50, or the session tag, E
    ''' number, time and delta. Real-time events get a bracketed time only, and the event name
    ''' always ends the prefix.
    ''' </summary>
    Private Function EventDisplayPrefix(ByRef aForm As frmMain, ByRef aEvent As structEvent, ByVal auiEventIndex As UInteger, ByVal aboolIsStoredEvent As Boolean) As String
        Dim isDisplayPrefix As New Text.StringBuilder(240)

        If aboolIsStoredEvent = True Then
            ' Make an in line reset block so user can see time between shift
            If aEvent.ibType = 16 Then  ' Start of a new session event [s]
                isDisplayPrefix.AppendLine()
                isDisplayPrefix.AppendLine("################# NEW SESSION ##############################################")
            End If

            If aEvent.ibType = 1 Then   ' Write a powerup reset line to break up session time in double lines.
                If aEvent.iui32Data = 0 Then
                    isDisplayPrefix.AppendLine()
                    isDisplayPrefix.AppendLine("+++++++++++++++++ POWER UP +++++++++++++++++++++++++++++++++++++++++++++++++")
                Else
                    isDisplayPrefix.AppendLine("****************************************************************************")
                End If
            End If

            Select Case aEvent.ibType
                ' These statistics and identity lines carry no event number, time or delta.
                Case 21 To 28, 47, 54, 39, 118 ' time data, averages, power-up, session start, firmware version and type
                    isDisplayPrefix.Append(isStatsPrefix)
                Case Else
                    If ((aEvent.ibType > 55) AndAlso (aEvent.ibType < 70)) Then
                        'settings events get their prefix when the event itself is processed.
                    ElseIf aEvent.ibType = 50 Then
                        'display the event index in front of the event data.
                        isDisplayPrefix.Append(String.Format("{0,5}", auiEventIndex + 1))
                        isDisplayPrefix.Append("  ")
                    Else
                        Select Case aEvent.ibType
                            ' Types 1, 2, 11, 12, 13 and 16 omit the session tag. Other stored
                            ' events show the number set by the last stored event 54.
                            Case 1, 2, 11, 12, 13, 16
                                'do not display a session number for the following events:
                            Case Else
                                isDisplayPrefix.Append("[S")
                                If aboolIsStoredEvent = True Then
                                    isDisplayPrefix.Append(iui32StoredEventLogSessionNumber.ToString)
                                Else
                                    isDisplayPrefix.Append(aForm.iui32CurrentSessionNumber.ToString)
                                End If
                                isDisplayPrefix.Append("] ")
                        End Select

                        'begin with event number.
                        isDisplayPrefix.Append("E")
                        ' E numbers are 1-based, so list index 0 prints as E1. A delta follows
                        ' only from index 4 on, which keeps the look-back in qsDeltaTime inside
                        ' the list.
                        isDisplayPrefix.Append((auiEventIndex + 1).ToString())
                        isDisplayPrefix.Append(" [")
                        isDisplayPrefix.Append(aEvent.isTimeStamp)
                        isDisplayPrefix.Append("] ")

                        'print delta time if it will refer to past events.
                        If auiEventIndex > 3 Then
                            'Compute and add difference in times from last non-zero time to this one
                            isDisplayPrefix.Append("Delta:[")
                            isDisplayPrefix.Append(qsDeltaTime(aEvent, auiEventIndex))
                            isDisplayPrefix.Append("] ")
                        End If
                    End If
            End Select

        Else
            'prepare line for real-time (non-stored) event.
            If aEvent.ibType = 1 Then ' This writes a reset header line
                isDisplayPrefix.AppendLine("**********************************************")
            End If

            isDisplayPrefix.Append("[")
            isDisplayPrefix.Append(aEvent.isTimeStamp)
            isDisplayPrefix.Append("]  ")
        End If
        isDisplayPrefix.Append(aEvent.isName)
        Return isDisplayPrefix.ToString
    End Function

    ''' <summary>
    ''' Only 1, 2 and 3 get st, nd and rd; every other value, 0 included, gets th, which covers the
    ''' gear numbers this module prints.
    ''' </summary>
    Public Function qsOrdinalSuffix(ByVal auiValue As UInteger) As String
        Dim isOrdinalSuffix As String
        Select Case auiValue
            Case 1
                isOrdinalSuffix = "st"
            Case 2
                isOrdinalSuffix = "nd"
            Case 3
                isOrdinalSuffix = "rd"
            Case Else
                isOrdinalSuffix = "th"
        End Select

        Return isOrdinalSuffix
    End Function

    Public Function qsOrdinalString(ByVal auiValue As UInteger) As String
        Dim isOrdinalString As String

        isOrdinalString = auiValue.ToString & qsOrdinalSuffix(auiValue)

        Return isOrdinalString
    End Function


    ''' <summary>
    ''' Formats a signed value as three dash-separated fields of at least four digits: (time × 1235)
    ''' mod 5000, (time × 1235) mod 2000, then the magnitude, with a leading minus for negative
    ''' values. Example: time 2 and value -17 give -2470-0470-0017, since 2470 mod 2000 is 470.
    ''' Magnitudes above 9999 print with five digits.
    ''' </summary>
    Public Function qsEncryptedCalibrationValue(ByVal aiValue As Integer, ByVal aui32RawEventTimestamp As UInteger) As String
        Dim isEncryptedCalibrationValueString As New Text.StringBuilder(15), _
            aui32AbsoluteCalibrationValue As Integer, _
            ui32Scratch As UInteger

        If aiValue < 0 Then
            isEncryptedCalibrationValueString.Append("-"c)
            aui32AbsoluteCalibrationValue = -aiValue
        Else
            aui32AbsoluteCalibrationValue = aiValue
        End If

        ui32Scratch = (aui32RawEventTimestamp * 1235) Mod 5000
        isEncryptedCalibrationValueString.Append(ui32Scratch.ToString("0000"))
        isEncryptedCalibrationValueString.Append("-"c)
        ui32Scratch = (aui32RawEventTimestamp * 1235) Mod 2000
        isEncryptedCalibrationValueString.Append(ui32Scratch.ToString("0000"))
        isEncryptedCalibrationValueString.Append("-"c)
        isEncryptedCalibrationValueString.Append(aui32AbsoluteCalibrationValue.ToString("0000"))
        Return isEncryptedCalibrationValueString.ToString
    End Function

    ''' <summary>
    ''' Builds the first line of a shift block. It holds the starting gear and the next gear as
    ''' ordinals (the starting gear alone at top gear, Gear Unknown for 0) and, for stored logs, the
    ''' last calibration value as a Kalman sequence. The appended star string pads the line, which
    ''' is then cut to a fixed width: the long separator's length minus 10 (minus 4 for an unknown
    ''' gear) when stored, or the short separator's length minus 7 (minus 1) in real time.
    ''' </summary>
    Public Function qsShiftStartLine(ByVal auiStartingGear As UInteger, ByVal auiGearCount As UInteger, ByVal aboolIsStoredEvent As Boolean, ByVal aui32RawEventTimestamp As UInteger) As String
        Dim isShiftStartDisplayLine As New Text.StringBuilder(750), _
            auiUnderscoreReductionFactor As Integer, _
            aiDesiredStringLength As Integer

        isShiftStartDisplayLine.Append(isShiftBlockPrefix)
        isShiftStartDisplayLine.Append("Shift Initiated ")
        If auiStartingGear = 0 Then
            isShiftStartDisplayLine.Append("Gear Unknown")
        Else
            isShiftStartDisplayLine.Append(qsOrdinalString(auiStartingGear))
            If (auiStartingGear < auiGearCount) Then
                isShiftStartDisplayLine.Append(" to ")
                isShiftStartDisplayLine.Append(qsOrdinalString(auiStartingGear + 1))
            End If
            isShiftStartDisplayLine.Append(" Gear")
        End If

        If aboolIsStoredEvent = True Then
            isShiftStartDisplayLine.Append(" ********( Kalman Sequence: ")
            isShiftStartDisplayLine.Append(qsEncryptedCalibrationValue(ii16StoredEventLastCalibrationValue, aui32RawEventTimestamp))
            isShiftStartDisplayLine.Append(" )")
        End If

        isShiftStartDisplayLine.Append(isShiftAndBlipUnderscore)

        If auiStartingGear = 0 Then
            auiUnderscoreReductionFactor = 4
        Else
            auiUnderscoreReductionFactor = 10
        End If
        If aboolIsStoredEvent = True Then
            aiDesiredStringLength = isShiftAndBlipUnderscore.Length - auiUnderscoreReductionFactor
        Else
            auiUnderscoreReductionFactor -= 3
            aiDesiredStringLength = isShiftAndBlipUnderscoreForRealTimeDataWindow.Length - auiUnderscoreReductionFactor
        End If

        ' The built text always ends with a full star string longer than the requested width, so
        ' the cut length is in range. Text longer than the width is cut as well.
        Return isShiftStartDisplayLine.ToString(0, aiDesiredStringLength)
    End Function

    ''' <summary>
    ''' Works like qsShiftStartLine, except that the second gear is one lower and is left out for
    ''' gear 1.
    ''' </summary>
    Public Function qsBlipStartLine(ByVal auiStartingGear As UInteger, ByVal auiGearCount As UInteger, ByVal aboolIsStoredEvent As Boolean, ByVal aui32RawEventTimestamp As UInteger) As String
        Dim isBlipStartDisplayLine As New Text.StringBuilder(750), _
            auiUnderscoreReductionFactor As Integer, _
            aiDesiredStringLength As Integer

        isBlipStartDisplayLine.Append(isShiftBlockPrefix)
        isBlipStartDisplayLine.Append("Blip Initiated ")
        If auiStartingGear = 0 Then
            isBlipStartDisplayLine.Append("Gear Unknown")
        Else
            isBlipStartDisplayLine.Append(qsOrdinalString(auiStartingGear))
            If (auiStartingGear > 1) Then
                isBlipStartDisplayLine.Append(" to ")
                isBlipStartDisplayLine.Append(qsOrdinalString(auiStartingGear - 1))
            End If
            isBlipStartDisplayLine.Append(" Gear")
        End If
        If aboolIsStoredEvent = True Then
            isBlipStartDisplayLine.Append(" ********( Kalman Sequence: ")
            isBlipStartDisplayLine.Append(qsEncryptedCalibrationValue(ii16StoredEventLastCalibrationValue, aui32RawEventTimestamp))
            isBlipStartDisplayLine.Append(" )")
        End If

        isBlipStartDisplayLine.Append(isShiftAndBlipUnderscore)

        If auiStartingGear = 0 Then
            auiUnderscoreReductionFactor = 4
        Else
            auiUnderscoreReductionFactor = 10
        End If
        If aboolIsStoredEvent = True Then
            aiDesiredStringLength = isShiftAndBlipUnderscore.Length - auiUnderscoreReductionFactor
        Else
            auiUnderscoreReductionFactor -= 3
            aiDesiredStringLength = isShiftAndBlipUnderscoreForRealTimeDataWindow.Length - auiUnderscoreReductionFactor
        End If

        Return isBlipStartDisplayLine.ToString(0, aiDesiredStringLength)
    End Function

    ''' <summary>
    ''' Reads a 16-bit pattern as two's complement. Example: &amp;HFFFE inverts to 1, plus 1 gives
    ''' 2, so the result is -2; &amp;H8000 gives -32768.
    ''' </summary>
    Public Function qi16SignedInt16FromUInt16(ByVal aui16Value As UInt16) As Int16
        Dim ai16DisplayValue As Int16, _
            ui16Scratch As UInt16

        If (aui16Value And &H8000US) <> 0 Then
            ui16Scratch = CUShort((Not aui16Value) + 1)
            ai16DisplayValue = CShort(-CInt(ui16Scratch))
        Else
            ai16DisplayValue = CShort(aui16Value)
        End If

        Return ai16DisplayValue
    End Function
#End Region

#Region "Event-Related Color Code"

    ''' <summary>
    ''' Appends one line and colors only the string, not the added line end, by selecting from the
    ''' previous end for the string's length. The selection stays on that text afterward.
    ''' </summary>
    Public Sub AddLogEntryToRichTextBoxWithColor(ByVal Str As String, ByVal aColor As Color, ByRef rtx As RichTextBox)
        Dim start As Int32 = rtx.TextLength
        Dim length As Int32 = Str.Length

        rtx.AppendText(Str & vbCrLf)
        rtx.SelectionStart = start
        rtx.SelectionLength = length
        rtx.SelectionColor = aColor
    End Sub

    ''' <summary>
    ''' Builds the RTF color table. The leading semicolon creates an empty entry 0, so the k-th
    ''' color added becomes color code k, matching ihashColorTable. Each color is written as its
    ''' red, green and blue components.
    ''' </summary>
    Public Function qsRtfColorTable() As String
        Dim sb As New System.Text.StringBuilder(13 + ihashColorTable.Count * 25), _
            auiCurrentTableColorItemOrderIndex As Integer
        sb.Append("{\colortbl ;")

        ' Color table may be sparsely populated, so just go down the list entries by order of addition of the
        '   colors to the table.
        For auiCurrentTableColorItemOrderIndex = 0 To ihashColorTable.Count - 1
            ' The ArrayList and the Hashtable grow together in the per-event routine, so the hash
            ' count equals the list length here.
            Dim ColorGB As Color = CType(iarraylistColorTableOrderedByEntryOrder.Item(auiCurrentTableColorItemOrderIndex), Color)
            sb.Append("\red")
            sb.Append(ColorGB.R.ToString())
            sb.Append("\green")
            sb.Append(ColorGB.G.ToString())
            sb.Append("\blue")
            sb.Append(ColorGB.B.ToString())
            sb.Append(";")
        Next
        sb.Append("}")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Writes the whole RTF document: a header with two fonts, the color table, a title block, one
    ''' paragraph per displayed event, and up to three tabulations. It needs the display lines,
    ''' colors and color table from a finished preparation pass, and it sizes the tables from the
    ''' form's gear count.
    ''' </summary>
    Public Sub BuildRtfStringFromLogEvents(ByRef aForm As frmMain, ByRef sb As System.Text.StringBuilder, ByRef aProgBar As System.Windows.Forms.ProgressBar)
        Dim aEvent As structEvent, _
            sEventLine As System.Text.StringBuilder, _
            iEventCurrent As Integer, _
            iEventLast As Integer = iStoredEventList.Count - 1, _
            strCarriageReturn As String = "\par" & vbCrLf, _
            auiLocalShiftCount As UInteger, _
            iGearIndex As Integer, _
            iLastGearCount As Integer, _
            colorCurrent As Color

        sEventLine = New System.Text.StringBuilder(150)

        ' The first event whose color differs from this start value writes a color code; after
        ' that, a code is written only when the color changes.
        colorCurrent = Color.Transparent
        aProgBar.Minimum = 0
        aProgBar.Maximum = iStoredEventList.Count - 1
        aProgBar.Value = 0
        aProgBar.Visible = True

        ' initialize the rtf box for incremental addition of text.
        sb.AppendLine("{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}{\f1\fnil\fcharset0 Courier New;}}")

        ' output the color table for all lines in the rtf control.
        sb.AppendLine(qsRtfColorTable())
        ' intialize the viewing kind and encoding)
        sb.Append("\viewkind4\uc1\pard\cf1\f0\fs14 ")
        sb.AppendLine("HM Quickshifter GP Event Log\par")
        sb.AppendLine("Formatted by " & aForm.isAppWindowCaptionBase & " \par")
        sb.Append("Uploaded from Shifter ")
        ' The date is the time of formatting, not a time read from the log.
        sb.Append(System.DateTime.Now.ToString("dd-MMM-yyyy HH:mm"))
        sb.AppendLine("\par\par\par")

        For iEventCurrent = 0 To iEventLast
            aEvent = iStoredEventList.Item(iEventCurrent)

            Select Case aEvent.ibType
                ' These types only pass their content to a later event's line or to shared state,
                ' so they get no paragraph of their own.
                Case 45, 46, 52, 53, 57, 58, 60, 61, 63, 64, 66, 67, 80, 94, 95, 98, 108, 109, 110, 114, 115
                    ' these events are not displayed in the event log on their own.
                Case Else
                    'for all other events, the events should be appended to the RTF string.

                    sEventLine.Clear()
                    ' Color codes are written only on a change, so a run of same-colored events
                    ' shares one code.
                    If aEvent.iclrColor = colorCurrent Then
                        'do not append a color code.
                    Else
                        sEventLine.Append("\cf")
                        sEventLine.Append(ihashColorTable(aEvent.iclrColor).ToString)
                        sEventLine.Append(" ")
                        colorCurrent = aEvent.iclrColor
                    End If
                    If aEvent.isDisplayLine.Contains(vbLf) = True Then
                        ' Each embedded line end (CRLF, or LF alone as under mono) becomes an RTF
                        ' paragraph break. Display text is copied raw, so any backslash or brace in
                        ' it is read as RTF markup.
                        sEventLine.Append(aEvent.isDisplayLine.Replace(vbCrLf, vbLf).Replace(vbLf, strCarriageReturn))
                    Else
                        sEventLine.Append(aEvent.isDisplayLine)
                    End If
                    sEventLine.Append("\par")

                    ' Filter traction control settings out of the event stream when traction control is off
                    If aEvent.ibType = 116 Then
                        ' Preparation left the line empty when the nearest earlier event 113 had
                        ' traction control off.
                        If aEvent.isDisplayLine.Length > 0 Then
                            sb.AppendLine(sEventLine.ToString)
                        End If
                    Else
                        sb.AppendLine(sEventLine.ToString)
                    End If
            End Select
            ' Update the progress bar
            If iEventCurrent Mod 200 = 0 Then
                ' The bar is updated every 200 events, and letting the UI process pending messages
                ' keeps the window responsive while a long log is formatted.
                aProgBar.Value = iEventCurrent
                System.Windows.Forms.Application.DoEvents()
            End If
        Next

        ' The tables cover gears 1 to the form's gear count minus 1, for example 1 to 5 for six
        ' gears. Each table is written only when its counts over that range add up to more than
        ' zero.
        iLastGearCount = CInt(aForm.updGearCount.Value - 1)

        '---------------------------------------------------------------------------------------------------------------------------
        '  SHIFT DATA STATISTICS TABULATION
        '---------------------------------------------------------------------------------------------------------------------------
        auiLocalShiftCount = 0
        For iGearIndex = 1 To iLastGearCount
            auiLocalShiftCount += iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear(iGearIndex)
        Next
        If auiLocalShiftCount > 0 Then
            sb.Append("\cf")
            sb.Append(ihashColorTable(Color.Black).ToString)
            sb.Append(" ")
            sb.AppendLine("\par")
            sb.AppendLine("\par")
            sb.AppendLine("\par")
            ' The tables switch to the second, fixed-width font at a larger size so the columns
            ' line up, then switch back.
            sb.Append("\f1\fs16 ")
            sb.AppendLine("HMSS Shift Tabulation by Gear:\par")
            sb.AppendLine("Shift   Lowest   Average   Highest   Shift_Count\par")

            iLastGearCount = CInt(aForm.updGearCount.Value - 1)
            If SUBSTITUTING_SAMPLE_HMSS_TABULATION_FOR_HELP_FILE = True Then
                iLastGearCount = 0
                sb.AppendLine("1-2     040 ms    048 ms    079 ms      0035\par")
                sb.AppendLine("2-3     040 ms    050 ms    064 ms      0049\par")
                sb.AppendLine("3-4     040 ms    051 ms    068 ms      0049\par")
                sb.AppendLine("4-5     042 ms    053 ms    069 ms      0046\par")
                sb.AppendLine("5-6     040 ms    049 ms    069 ms      0048\par")
            End If

            For iGearIndex = 1 To iLastGearCount
                sb.Append(" ")
                sb.Append(iGearIndex.ToString)
                sb.Append("-"c)
                sb.Append((iGearIndex + 1).ToString)
                sb.Append("    ")
                ' A lowest time still at its starting value of 100 means no HMSS shift was
                ' tabulated for that gear.
                If iWholeLogStatisticsTabulationData.iuiaHmssLowestTimesByInitiatingGear(iGearIndex) = 100 Then
                    sb.Append("---")
                Else
                    sb.Append(iWholeLogStatisticsTabulationData.iuiaHmssLowestTimesByInitiatingGear(iGearIndex).ToString("000"))
                End If
                sb.Append(" ms")
                sb.Append("    ")
                ' The average is total divided by count as a Double, rounded by the 000 format: a
                ' total of 100 over 2 shifts prints 050. A count of 0 prints dashes and avoids the
                ' division.
                If iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear(iGearIndex) = 0 Then
                    sb.Append("---")
                Else
                    sb.Append((iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftDurationsByInitiatingGear(iGearIndex) / iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear(iGearIndex)).ToString("000"))
                End If
                sb.Append(" ms")
                sb.Append("    ")
                If iWholeLogStatisticsTabulationData.iuiaHmssHighestTimesByInitiatingGear(iGearIndex) = 0 Then
                    sb.Append("---")
                Else
                    sb.Append(iWholeLogStatisticsTabulationData.iuiaHmssHighestTimesByInitiatingGear(iGearIndex).ToString("000"))
                End If
                sb.Append(" ms")
                sb.Append("      ")
                sb.Append(iWholeLogStatisticsTabulationData.iuiaHmssTotalShiftCountsByInitiatingGear(iGearIndex).ToString("0000"))
                sb.AppendLine("\par")
            Next
            sb.Append("\f0\fs14 ")
        End If

        '---------------------------------------------------------------------------------------------------------------------------
        '  PEAK FORCE STATISTICS TABULATION -- SHIFTS 
        '---------------------------------------------------------------------------------------------------------------------------
        iLastGearCount = CInt(aForm.updGearCount.Value - 1)
        Dim auiLocalShiftForceCount As UInteger = 0
        For iGearIndex = 1 To iLastGearCount
            auiLocalShiftForceCount += iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear(iGearIndex)
        Next
        If auiLocalShiftForceCount > 0 Then
            sb.Append("\cf")
            sb.Append(ihashColorTable(Color.Black).ToString)
            sb.Append(" ")
            sb.AppendLine("\par")
            sb.AppendLine("\par")
            sb.AppendLine("\par")
            sb.Append("\f1\fs16 ")
            sb.AppendLine("Peak Shift Force Tabulation by Gear:\par")
            sb.AppendLine("Shift   Average   Shift_Count\par")

            iLastGearCount = CInt(aForm.updGearCount.Value - 1)
            For iGearIndex = 1 To iLastGearCount
                sb.Append(" ")
                sb.Append(iGearIndex.ToString)
                sb.Append("-"c)
                sb.Append((iGearIndex + 1).ToString)
                sb.Append("    ")
                ' The average force is the kilogram total over the count; 60.0 over 2 prints 030.
                If iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear(iGearIndex) = 0 Then
                    sb.Append("---")
                Else
                    sb.Append((iWholeLogStatisticsTabulationData.iuiaPeakShiftForceTotalsInKgByInitiatingGear(iGearIndex) / iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear(iGearIndex)).ToString("000"))
                End If
                sb.Append(" Kg")
                sb.Append("      ")
                sb.Append(iWholeLogStatisticsTabulationData.iuiaPeakShiftForceCountsByInitiatingGear(iGearIndex).ToString("0000"))
                sb.AppendLine("\par")
            Next
            sb.Append("\f0\fs14 ")
        End If
        '---------------------------------------------------------------------------------------------------------------------------
        '  PEAK FORCE STATISTICS TABULATION -- BLIPS
        '---------------------------------------------------------------------------------------------------------------------------
        iLastGearCount = CInt(aForm.updGearCount.Value - 1)
        Dim auiLocalBlipForceCount As UInteger = 0
        For iGearIndex = 1 To iLastGearCount
            auiLocalBlipForceCount += iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear(iGearIndex)
        Next
        If auiLocalBlipForceCount > 0 Then
            sb.Append("\cf")
            sb.Append(ihashColorTable(Color.Black).ToString)
            sb.Append(" ")
            sb.AppendLine("\par")
            sb.AppendLine("\par")
            sb.AppendLine("\par")
            sb.Append("\f1\fs16 ")
            sb.AppendLine("Peak Blip Force Tabulation by Gear:\par")
            sb.AppendLine("Blip    Average   Blip_Count\par")

            iLastGearCount = CInt(aForm.updGearCount.Value - 1)
            ' Blip rows put the higher gear first, so index 2 prints as 3-2.
            For iGearIndex = 1 To iLastGearCount
                sb.Append(" ")
                sb.Append((iGearIndex + 1).ToString)
                sb.Append("-"c)
                sb.Append((iGearIndex).ToString)
                sb.Append("    ")
                If iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear(iGearIndex) = 0 Then
                    sb.Append("---")
                Else
                    sb.Append((iWholeLogStatisticsTabulationData.iuiaPeakBlipForceTotalsInKgByInitiatingGear(iGearIndex) / iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear(iGearIndex)).ToString("000"))
                End If
                sb.Append(" Kg")
                sb.Append("      ")
                sb.Append(iWholeLogStatisticsTabulationData.iuiaPeakBlipForceCountsByInitiatingGear(iGearIndex).ToString("0000"))
                sb.AppendLine("\par")
            Next
            sb.Append("\f0\fs14 ")
        End If
        ' Closes the RTF group opened by the header.
        sb.AppendLine("}")

        aProgBar.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the stored log. Without a list it shows a plain message. Otherwise it resets both
    ''' statistics stores, prepares every event, builds the RTF and loads it into the box, in that
    ''' order, because the builder reads the display lines, colors and counts that the preparation
    ''' pass produces.
    ''' </summary>
    Public Sub DisplayStoredEventsInRichTextBox(ByRef rtx As RichTextBox, ByRef aProgBar As ProgressBar, ByVal aForm As frmMain)
        Dim iEventTotal As Integer, _
            sb As Text.StringBuilder

        If IsNothing(iStoredEventList) Then
            rtx.Text = "No events."
        Else
            iEventTotal = iStoredEventList.Count
            ' The capacity assumes about 85 characters per event to limit buffer growth.
            sb = New Text.StringBuilder(iEventTotal * 85)
            InitializeWholeLogStatisticsData()
            iPerSettingsShiftStatsData.Clear()
            PrepareEntireLogForDisplay_BuildRtfColorTable_AndGatherStatistics(aForm)
            BuildRtfStringFromLogEvents(aForm, sb, aProgBar)
            rtx.Rtf = sb.ToString
            ' setting the rtf directly of the rich text box sets the pointer to the first displayed char.
            ' so need to change the pointer position to the end of the rtx text so that the
            ' scrollToCaret() method doesn't scroll to the beginning of the text.
            rtx.SelectionStart = rtx.TextLength
            rtx.SelectionLength = 0
            rtx.ScrollToCaret()
            ' Dropping the undo history means the load itself cannot be undone.
            rtx.ClearUndo()
        End If

    End Sub

#End Region

End Module
