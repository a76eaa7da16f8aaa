' Sets default values in the shared iShifterConfigData structure and shows its CAN bit vectors as
' checkbox states on the form. init_Data sizes every array in the structure and fills the per-gear
' shift, blip and HMSS settings, so it must run before anything indexes those arrays. Each CAN
' checkbox is tied to a bit through its Tag. The tab control routine walks each tab page and its
' nested group boxes, handing every checkbox to PopulateCanDataCheckbox. That routine reads the
' live-data vector on the "Real-Time Data" page and the event vector (four 32-bit words) on every
' other page.
Imports HmHidV4
Imports GpFirmwareInfo

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------
    'This function specifies default "initializations" for the structures
    '  if we are building them from scratch.  Some items are set permanently
    '  due to the way the GUI is configured now.
    '-----------------------------------------------------
    Public Sub init_Data()

        'Inputs
        '  Shifter
        iShifterConfigData.iaShiftCriteria = New structDeviceOpCriterion(8) {}
        ' An upper bound of 8 gives nine elements, indexes 0 to 8, but the loop below fills only
        ' indexes 0 to 7.
        iShifterConfigData.iaBlipCriteria = New structDeviceOpCriterion(8) {}
        ' Like the two arrays above, this has nine elements, and index 8 keeps the structure's
        ' default values.
        iShifterConfigData.iaHmssSettingsByGear = New structDeviceHmssCriterion(8) {}

        '------------
        'CAN Strategy
        iShifterConfigData.iui32aCanEventSelectionBitVector = New UInt32(3) {}
        '  Power Reintroduction
        iShifterConfigData.iui8aPowerReintroductionStrategyByGear = New Byte(6) {}
        ' Four words of 32 bits give room for event numbers 0 to 127; the two arrays that follow
        ' hold seven bytes and five words.
        iShifterConfigData.iui32aPowerReintroductionStrategyLookupTable = New UInt32(4) {}

        '------------
        'Traction Control Program
        iShifterConfigData.iui16aTcAcceptableAccelAmtsByGear = New UInt16(7) {}
        ' Both traction control arrays have eight elements, one per index 0 to 7.
        iShifterConfigData.iui8aTcActionBandWidthSettingsByGear = New Byte(7) {}

        ' CByte rounds the control's value, so the numeric control must already hold a count
        ' between 0 and 255 when this runs.
        iShifterConfigData.iui8CylinderCount = CByte(updInput_CylinderCount.Value)

        ' Every indexed gear starts with 25 kg, 60 ms, HMSS off and a 35 minimum kill time, and
        ' the overrides below then change some of these.
        For i As Integer = 0 To 7
            iShifterConfigData.iaShiftCriteria(i).ifForceInKilograms = 25
            iShifterConfigData.iaShiftCriteria(i).iui16DurationInMilliseconds = 60
            iShifterConfigData.iaBlipCriteria(i).ifForceInKilograms = 25
            iShifterConfigData.iaBlipCriteria(i).iui16DurationInMilliseconds = 60
            iShifterConfigData.iaHmssSettingsByGear(i).iboolUseHmssInThisGear = False
            iShifterConfigData.iaHmssSettingsByGear(i).iui8HmssMinimumKillTime = 35
            iShifterConfigData.iaHmssSettingsByGear(i).iui8HmssAdditionalKillTime = 0
        Next i

        ' These overrides must come after the loop, which would otherwise reset them to 60 ms;
        ' they raise index 1 for shifts and indexes 1 and 2 for blips to 80 ms.
        iShifterConfigData.iaShiftCriteria(1).iui16DurationInMilliseconds = 80
        iShifterConfigData.iaBlipCriteria(1).iui16DurationInMilliseconds = 80
        iShifterConfigData.iaBlipCriteria(2).iui16DurationInMilliseconds = 80

        iShifterConfigData.iboolUseHMSSShiftTechnology = False

        ' The LIN bus output defaults to a signal held at 12 V and pulled to ground during an
        ' operation, with its function set to off.
        iShifterConfigData.iLinBusOutputConfig.iuiOutputType = ienumLinBusOutputTypes.LIN_BUS_OUTPUT_TYPE__SIGNAL_LEVEL__NORMALLY_TAKEN_TO_12V__TAKEN_TO_GND_DURING_OP
        iShifterConfigData.iLinBusOutputConfig.iuiFunction = ienumLinBusFunctions.LIN_BUS_FUNCTION__OFF
        '  GUI element manipulation 
        rbOutput2Function_Off.Enabled = True
        iShifterConfigData.ibooDevelopmentLoggingTurnedOn = False
    End Sub

    Private Sub CheckSettings()

    End Sub
    Private Function TagIntValue(ByVal aCtrl As Control)
        Dim wui32TagValue As UInt32
        ' Val reads only the leading number in the tag, so a text tag such as "EVENT STARTED"
        ' gives 0. Adding 0.001 before Int stops a parsed value like 4.9999 from truncating to 4.
        wui32TagValue = Int(Val(aCtrl.Tag) + 0.001)
        Return wui32TagValue
    End Function

    ''' <summary>
    ''' Only sets a bit and never clears one, and all other bits in the word keep their values.
    ''' </summary>
    Private Sub SetCanEventBit(ByVal auiEventNumber As UInt32)
        Dim aui32BitPosition As UInt32
        Dim ui32VectorNumber As UInt32
        Dim ui32Vector As UInt32

        ' The event number splits into a word index and a bit within that word; event 37 gives
        ' word 1, bit 5, mask 32.
        ui32VectorNumber = auiEventNumber \ 32
        aui32BitPosition = auiEventNumber Mod 32
        ui32Vector = iShifterConfigData.iui32aCanEventSelectionBitVector(ui32VectorNumber)
        iShifterConfigData.iui32aCanEventSelectionBitVector(ui32VectorNumber) = ui32Vector Or (CType(1, UInt32) << aui32BitPosition)

    End Sub

    ''' <summary>
    ''' Uses the same word and bit split as SetCanEventBit and returns True when that bit is set.
    ''' </summary>
    Private Function qboolCanEventBit(ByVal auiEventNumber As UInt32) As Boolean
        Dim aui32BitPosition As UInt32
        Dim ui32VectorNumber As UInt32
        Dim ui32Vector As UInt32

        ui32VectorNumber = auiEventNumber \ 32
        aui32BitPosition = auiEventNumber Mod 32
        ui32Vector = iShifterConfigData.iui32aCanEventSelectionBitVector(ui32VectorNumber)

        ' The mask has only the event's bit set, so any nonzero result means the event is
        ' selected.
        Return IIf((ui32Vector And (CType(1, UInt32) << aui32BitPosition)) = 0, False, True)
    End Function

    Private Sub PopulateCanDataCheckbox(ByVal aChkBx As CheckBox, ByVal aboolIsRealTimeData As Boolean)
        Dim astrHoldingTagString As String
        astrHoldingTagString = aChkBx.Text
        Dim wui32TagValue, aui32BitPosition, ui32VectorNumber, ui32Vector As UInt32

        ' The tag decides which bit the box shows; the box's Text value held above does not affect
        ' the result.
        wui32TagValue = TagIntValue(aChkBx)

        If aboolIsRealTimeData = True Then
            aui32BitPosition = wui32TagValue
            ' Live data uses a single vector, so the tag is the bit position itself; tag 3 tests
            ' mask 8.
            aChkBx.Checked = IIf((iShifterConfigData.iui8CanLiveDataSelectionBitVector And (CType(1, UInt32) << aui32BitPosition)) = 0, False, True)
        Else
            ' A tag of 0 and any non-numeric tag both come here as 0, so such boxes are handled by
            ' name below instead of by bit number.
            If wui32TagValue > 0 Then
                ui32VectorNumber = wui32TagValue \ 32
                aui32BitPosition = wui32TagValue Mod 32
                ui32Vector = iShifterConfigData.iui32aCanEventSelectionBitVector(ui32VectorNumber)
                aChkBx.Checked = IIf((ui32Vector And (CType(1, UInt32) << aui32BitPosition)) = 0, False, True)
            Else
                Select Case aChkBx.Tag
                    Case "EVENT STARTED"
                        ' The box is checked when any one of the listed start events is selected,
                        ' including the leaf spring variants.
                        aChkBx.Checked = qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_1_SHIFT_STARTED) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_2_BLIP_CUT_STARTED) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_3_BLIP_NOCUT_STARTED) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_4_TC_ACTIVE) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_1_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIGURATION) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_3_BLIP_STARTED_FOR_LEAF_SPRING_CONFIGURATION) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_15_UP_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_17_DOWN_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_16_NEUTRAL_TO_GEAR_STARTED_FOR_LS_CONFIG) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_18_GEAR_TO_NEUTRAL_STARTED_FOR_LS_CONFIG)
                            ' CAN event for Up Shift with Positive Torque, and Down Shift with Positive Torque and Minimum Blip
                            ' Note the above event is now "Positive Torque", but we retain the event names
                            ' CAN_EVENT_15_UP_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG, CAN_EVENT_16_NEUTRAL_TO_GEAR_STARTED_FOR_LS_CONFIG
                            ' CAN_EVENT_17_DOWN_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG, and CAN_EVENT_18_GEAR_TO_NEUTRAL_STARTED_FOR_LS_CONFIG
                            '    for backward compatibility
                    Case "EVENT ENDED"
                        ' Checked when any shift, blip or leaf spring end event, or the traction
                        ' control inactive event, is selected.
                        aChkBx.Checked = qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_5_SHIFT_ENDED) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_6_BLIP_CUT_ENDED) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_19_UP_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_20_DOWN_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG) Or _
                                         qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_7_TC_INACTIVE)
                    Case "EVENT INFO"
                        ' Only the traction control info event drives this box.
                        aChkBx.Checked = qboolCanEventBit(ienumCanEventNumber.CAN_EVENT_8_TC_INFO)
                End Select
            End If
        End If

    End Sub

    Private Sub RecursivelyPopulateCanDataCheckboxesFromGroupBox(ByVal aGrpBx As GroupBox, ByVal aboolIsRealTimeData As Boolean)
        Dim wthisType As Type
        Dim astrHoldingTypeFullNameString As String

        ' Controls are matched by exact type name, so subclasses of CheckBox or GroupBox and other
        ' containers such as panels are neither filled nor searched.
        For Each ctl As Control In aGrpBx.Controls
            wthisType = ctl.GetType
            astrHoldingTypeFullNameString = wthisType.FullName

            Select Case astrHoldingTypeFullNameString
                Case "System.Windows.Forms.CheckBox"
                    PopulateCanDataCheckbox(ctl, aboolIsRealTimeData)

                Case "System.Windows.Forms.GroupBox"
                    ' The recursion reaches group boxes nested at any depth, and each one is
                    ' handled the same way as its parent.
                    RecursivelyPopulateCanDataCheckboxesFromGroupBox(ctl, aboolIsRealTimeData)
            End Select
        Next ctl

    End Sub
    Private Sub RecursivelyPopulateCanDataCheckboxesFromTabPage(ByVal aTabPg As TabPage, ByVal aboolIsRealTimeData As Boolean)
        Dim wthisType As Type
        Dim astrHoldingTypeFullNameString As String

        ' Works the same way as the group box routine: checkboxes are filled directly, and group
        ' boxes are handed on to the recursive routine.
        For Each ctl As Control In aTabPg.Controls
            wthisType = ctl.GetType
            astrHoldingTypeFullNameString = wthisType.FullName

            Select Case astrHoldingTypeFullNameString
                Case "System.Windows.Forms.CheckBox"
                    PopulateCanDataCheckbox(ctl, aboolIsRealTimeData)

                Case "System.Windows.Forms.GroupBox"
                    RecursivelyPopulateCanDataCheckboxesFromGroupBox(ctl, aboolIsRealTimeData)
            End Select
        Next ctl
    End Sub

    Private Sub RecursivelyPopulateCanDataCheckboxesFromTabControl(ByVal aTabCtrl As TabControl)
        ' this gets called twice:  Once for the "live data" tabpage, and once for
        ' the set of tabpages that used to be on the "Can Transmission Strategy" tabpage.
        ' To keep this program from crashing, use one routine to fill the check boxes with old bit vector
        ' and another routine to fill the check boxes with live data.  Each routine takes a "aboolIsRealTimeData
        ' Boolean parameter to allow us to decide whether the bit vector is for live data or for event data

        For Each pg As TabPage In aTabCtrl.TabPages
            ' The page title must match "Real-Time Data" exactly; every other page, whatever its
            ' title, is read against the event vector.
            If pg.Text = "Real-Time Data" Then
                RecursivelyPopulateCanDataCheckboxesFromTabPage(pg, True)
            Else
                RecursivelyPopulateCanDataCheckboxesFromTabPage(pg, False)
            End If
        Next pg

    End Sub

End Class
