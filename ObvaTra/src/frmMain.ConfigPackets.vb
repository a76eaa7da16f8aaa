' Converts the shifter settings held in iShifterConfigData to and from four 64-byte USB
' configuration packets. Each BuildConfigPacketN fills the caller's buffer in place: a marker in
' B(0), the part number in B(8), and fields from B(9) on as bit-packed flags, single bytes, and
' little-endian 16- and 32-bit values. The buffer is then zero-filled through B(63). Each
' ExtractConfigDataFromUsbConfigPacketN reads the same offsets back. When a cfg file is loaded for
' a restricted RPM-limiting unit, packets 1 to 3 leave a few stored fields untouched, and packet 1
' refreshes the restriction flag that packets 2 and 3 test, so packet 1 should be extracted first.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports HmHidV4

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Unpacks packet 1 from B(9) onward. Flags are taken with bit masks and shifts, and forces are
    ''' 16-bit counts of hundredths of a kilogram. The restriction flag computed first is reused by
    ''' packets 2 and 3.
    ''' </summary>
    Private Sub ExtractConfigDataFromUsbConfigPacket1(ByRef B() As Byte, ByVal aboolLoadingCfgFile As Boolean)
        iboolConnectedToRpmLimitingGpShifterWithRestrictionsEnforced = qboolAttachedApplicationFirmwareIsRLTypeAndShouldBeRLRestricted()
        ' B(9) holds eight one-bit flags. Bits 0-3 are the inputs and traction control, and bits
        ' 4-7 are the failsafes, in the same positions BuildConfigPacket1 writes them.
        iShifterConfigData.iboolShiftOnPositiveForce = IIf(B(9) And 1, True, False)
        ' The same guard also protects the unkeyed tooth count, the RPM limit and the cylinder
        ' count. And on two Booleans here is a non-short-circuit logical And.
        If aboolLoadingCfgFile And iboolConnectedToRpmLimitingGpShifterWithRestrictionsEnforced Then
            ' Config data on board is irrelvant, so don't overwrite data contained in the form.
        Else
            iShifterConfigData.iboolRpmInputNotConnected = IIf(B(9) And 2, True, False)
        End If
        iShifterConfigData.iboolSpeedInputNotConnected = IIf(B(9) And 4, True, False)
        iShifterConfigData.iboolTractionControlSystemOn = IIf(B(9) And 8, True, False)

        iShifterConfigData.iFailsafeSettings.iboolDeviceInternalError = IIf(B(9) And 16, True, False)
        iShifterConfigData.iFailsafeSettings.iboolTooManyBlips = IIf(B(9) And 32, True, False)
        iShifterConfigData.iFailsafeSettings.iboolTooManyShifts = IIf(B(9) And 64, True, False)
        iShifterConfigData.iFailsafeSettings.iboolUnexpectedReset = IIf(B(9) And 128, True, False)


        ' B(10) packs five fields: bits 0-1 hold the no-action-below setting (0-3), bit 2 the LIN
        ' output type, bits 3-4 the LIN function, bits 5-6 the Output1 type and bit 7 the Output1
        ' function. For example, B(10) = 90 gives setting 2, LIN type 0, LIN function 3, Output1
        ' type 2 and Output1 function 0.
        iShifterConfigData.iui8NoActionBelowSetting = (B(10) And 3)

        iShifterConfigData.iLinBusOutputConfig.iuiOutputType = (B(10) And 4) >> 2
        iShifterConfigData.iLinBusOutputConfig.iuiFunction = (B(10) And 24) >> 3

        iShifterConfigData.iOutput1OutputConfig.iuiOutputType = (B(10) And 96) >> 5
        iShifterConfigData.iOutput1OutputConfig.iuiFunction = (B(10) And 128) >> 7

        ' B(11) has flags in bits 4-7 and a hardness value of 0-7 in bits 1-3. For example, 44
        ' gives HMSS on and hardness 6.
        iShifterConfigData.iboolInhibitShiftInHighGear = IIf(B(11) And 128, True, False)
        iShifterConfigData.iboolInhibitBlipInLowGear = IIf(B(11) And 64, True, False)
        iShifterConfigData.iboolUseHMSSShiftTechnology = IIf(B(11) And 32, True, False)
        iShifterConfigData.ibooDevelopmentLoggingTurnedOn = IIf(B(11) And 16, True, False)
        iShifterConfigData.iui8ShoeBootHardness = (B(11) And 14) >> 1

        If aboolLoadingCfgFile And iboolConnectedToRpmLimitingGpShifterWithRestrictionsEnforced Then
            ' Config data on board is irrelvant, so don't overwrite data contained in the form.
        Else
            ' Bits 0-6 hold a tooth count of 0-127, and bit 7 is the fast-gears flag.
            iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount = B(12) And 127 ' Used for determining shift recovery behavior.
        End If

        iShifterConfigData.iboolFastGearsOn = IIf(B(12) And 128, True, False)
        ' The gear count is one byte. B(14) is not read, and B(15) and B(16) carry the firmware
        ' major and minor numbers.
        iShifterConfigData.iuiGearCount = B(13)
        iShifterConfigData.ibFirmwareVersionMajor = B(15)
        iShifterConfigData.ibFirmwareVersionMinor = B(16)

        ' The higher-index byte is passed first. This pairs with the little-endian writes in
        ' BuildConfigPacket1, which put the low byte at the lower index.
        iShifterConfigData.iui16NoActionBelowValue = iBBM.qui16Assembled16BitValue(B(18), B(17))
        ' Forces come in hundredths of a kilogram. For example, B(19) = 238 and B(20) = 2 give raw
        ' 750, which becomes 7.5 kg.
        iShifterConfigData.ifReleaseForceMagnitudeInKg = iBBM.qui16Assembled16BitValue(B(20), B(19)) / 100

        ' The eight shift force thresholds occupy B(21)-B(36), two bytes per slot 0-7.
        iShifterConfigData.iaShiftCriteria(0).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(22), B(21)) / 100
        iShifterConfigData.iaShiftCriteria(1).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(24), B(23)) / 100
        iShifterConfigData.iaShiftCriteria(2).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(26), B(25)) / 100
        iShifterConfigData.iaShiftCriteria(3).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(28), B(27)) / 100
        iShifterConfigData.iaShiftCriteria(4).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(30), B(29)) / 100
        iShifterConfigData.iaShiftCriteria(5).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(32), B(31)) / 100
        iShifterConfigData.iaShiftCriteria(6).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(34), B(33)) / 100
        iShifterConfigData.iaShiftCriteria(7).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(36), B(35)) / 100

        ' The eight blip forces follow in B(37)-B(52), with the same scaling.
        iShifterConfigData.iaBlipCriteria(0).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(38), B(37)) / 100
        iShifterConfigData.iaBlipCriteria(1).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(40), B(39)) / 100
        iShifterConfigData.iaBlipCriteria(2).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(42), B(41)) / 100
        iShifterConfigData.iaBlipCriteria(3).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(44), B(43)) / 100
        iShifterConfigData.iaBlipCriteria(4).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(46), B(45)) / 100
        iShifterConfigData.iaBlipCriteria(5).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(48), B(47)) / 100
        iShifterConfigData.iaBlipCriteria(6).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(50), B(49)) / 100
        iShifterConfigData.iaBlipCriteria(7).ifForceInKilograms = iBBM.qui16Assembled16BitValue(B(52), B(51)) / 100
    End Sub

    ''' <summary>
    ''' Unpacks packet 2: durations, the center ADC value, the speed tooth count, per-gear HMSS
    ''' pairs and the RPM limit. It relies on the restriction flag refreshed by
    ''' ExtractConfigDataFromUsbConfigPacket1.
    ''' </summary>
    Private Sub ExtractConfigDataFromUsbConfigPacket2(ByRef B() As Byte, ByVal aboolLoadingCfgFile As Boolean)
        ' Durations are raw milliseconds with no scaling. B(9)-B(24) hold the shift durations and
        ' B(25)-B(40) the blip durations.
        iShifterConfigData.iaShiftCriteria(0).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(10), B(9))
        iShifterConfigData.iaShiftCriteria(1).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(12), B(11))
        iShifterConfigData.iaShiftCriteria(2).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(14), B(13))
        iShifterConfigData.iaShiftCriteria(3).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(16), B(15))
        iShifterConfigData.iaShiftCriteria(4).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(18), B(17))
        iShifterConfigData.iaShiftCriteria(5).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(20), B(19))
        iShifterConfigData.iaShiftCriteria(6).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(22), B(21))
        iShifterConfigData.iaShiftCriteria(7).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(24), B(23))

        iShifterConfigData.iaBlipCriteria(0).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(26), B(25))
        iShifterConfigData.iaBlipCriteria(1).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(28), B(27))
        iShifterConfigData.iaBlipCriteria(2).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(30), B(29))
        iShifterConfigData.iaBlipCriteria(3).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(32), B(31))
        iShifterConfigData.iaBlipCriteria(4).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(34), B(33))
        iShifterConfigData.iaBlipCriteria(5).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(36), B(35))
        iShifterConfigData.iaBlipCriteria(6).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(38), B(37))
        iShifterConfigData.iaBlipCriteria(7).iui16DurationInMilliseconds = iBBM.qui16Assembled16BitValue(B(40), B(39))
        iShifterConfigData.iui16CalibratedCenterScaledAdcValue = iBBM.qui16Assembled16BitValue(B(42), B(41))
        iShifterConfigData.iui8SpeedPulseWheelToothCount = B(43)
        ' 44 reserved.
        Dim intUSB_Config_Packet2_DataIndex As UInteger = 45
        ' Each gear takes two bytes starting at B(45). In the first byte, a set bit 7 means HMSS
        ' is off for that gear (inverted sense), and bits 0-6 hold the minimum kill time. The
        ' second byte holds the additional kill time. After eight gears the index is 61.
        For intIndex As UInteger = 0 To 7
            iShifterConfigData.iaHmssSettingsByGear(intIndex).iboolUseHmssInThisGear = IIf(B(intUSB_Config_Packet2_DataIndex) And 128, False, True)
            iShifterConfigData.iaHmssSettingsByGear(intIndex).iui8HmssMinimumKillTime = B(intUSB_Config_Packet2_DataIndex) And 127
            iShifterConfigData.iaHmssSettingsByGear(intIndex).iui8HmssAdditionalKillTime = B(intUSB_Config_Packet2_DataIndex + 1)
            intUSB_Config_Packet2_DataIndex += 2
        Next

        If aboolLoadingCfgFile And iboolConnectedToRpmLimitingGpShifterWithRestrictionsEnforced Then
            ' Config data on board is irrelvant, so don't overwrite data contained in the form.
        Else
            ' The RPM limit is read from B(61) and B(62).
            iShifterConfigData.iui16RpmLimit = iBBM.qui16Assembled16BitValue(B(intUSB_Config_Packet2_DataIndex + 1), B(intUSB_Config_Packet2_DataIndex))
            ' A value outside the spinner's Minimum..Maximum range is replaced with Maximum,
            ' whether it was too low or too high. For example, a raw 0 below Minimum becomes
            ' Maximum.
            If CDec(iShifterConfigData.iui16RpmLimit) < updRPM_RpmLimit.Minimum Or _
                    CDec(iShifterConfigData.iui16RpmLimit) > updRPM_RpmLimit.Maximum Then
                iShifterConfigData.iui16RpmLimit = Convert.ToUInt16(updRPM_RpmLimit.Maximum)
            End If
        End If

        intUSB_Config_Packet2_DataIndex += 2
    End Sub

    ''' <summary>
    ''' Unpacks packet 3 sequentially from B(9), advancing intIndex by each field's width. The
    ''' offsets match BuildConfigPacket3.
    ''' </summary>
    Private Sub ExtractConfigDataFromUsbConfigPacket3(ByRef B() As Byte, ByVal aboolLoadingCfgFile As Boolean)
        Dim intIndex As UInteger = 9

        ' B(9) packs a CAN baud code in bits 0-2, the extended-identifier flag in bit 3, the
        ' cylinder count (0-7) in bits 4-6 and the wait flag in bit 7.
        iShifterConfigData.iui8CanBaudRate = (B(intIndex) And 7)
        iShifterConfigData.iboolCanExtendedIdentifier = IIf(B(intIndex) And 8, True, False)
        If aboolLoadingCfgFile And iboolConnectedToRpmLimitingGpShifterWithRestrictionsEnforced Then
            ' Config data on board is irrelvant, so don't overwrite data contained in the form.
        Else
            iShifterConfigData.iui8CylinderCount = (B(intIndex) And 112) >> 4
        End If
        iShifterConfigData.iboolWaitForTweenSparksForShift = IIf(B(intIndex) And 128, True, False)
        intIndex += 1
        ' The 32-bit base identifier comes from B(10)-B(13). The byte at intIndex+3 is the most
        ' significant, matching WriteLittleEndian_UI32_ToArrayAtIndex.
        iShifterConfigData.iui32CanBaseIdentifier = _
            iBBM.qui32Assembled32BitValue(B(intIndex + 3), B(intIndex + 2), B(intIndex + 1), B(intIndex))
        intIndex += 4
        ' Four 32-bit event selection vectors fill B(14)-B(29), and the live-data byte is B(30).
        For intJ As UInteger = 0 To 3
            iShifterConfigData.iui32aCanEventSelectionBitVector(intJ) = _
                iBBM.qui32Assembled32BitValue(B(intIndex + 3), B(intIndex + 2), B(intIndex + 1), B(intIndex))
            intIndex += 4
        Next intJ
        iShifterConfigData.iui8CanLiveDataSelectionBitVector = B(intIndex)
        intIndex += 1
        ' Seven per-gear strategy bytes fill B(31)-B(37). Any value above 4 is stored as 0 (so 7
        ' becomes 0), the same rule BuildConfigPacket3 applies when sending.
        For intJ As UInteger = 0 To 6
            If B(intIndex) > 4 Then
                iShifterConfigData.iui8aPowerReintroductionStrategyByGear(intJ) = 0
            Else
                iShifterConfigData.iui8aPowerReintroductionStrategyByGear(intJ) = B(intIndex)
            End If
            intIndex += 1
        Next intJ
        ' Five 32-bit lookup entries fill B(38)-B(57). They are followed by the skip threshold in
        ' B(58)-B(59), the rider number in B(60)-B(61) and the machine type in B(62).
        For intJ As UInteger = 0 To 4
            iShifterConfigData.iui32aPowerReintroductionStrategyLookupTable(intJ) = _
                iBBM.qui32Assembled32BitValue(B(intIndex + 3), B(intIndex + 2), B(intIndex + 1), B(intIndex))
            intIndex += 4
        Next intJ
        iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM = iBBM.qui16Assembled16BitValue(B(intIndex + 1), B(intIndex))
        intIndex += 2
        iShifterConfigData.iParcFermeInfo.iui16RiderNumber = _
            iBBM.qui16Assembled16BitValue(B(intIndex + 1), B(intIndex))
        intIndex += 2
        iShifterConfigData.iParcFermeInfo.iui8MachineTypeID = B(intIndex)
        intIndex += 1
    End Sub

    ''' <summary>
    ''' Unpacks packet 4: eight 16-bit acceptable acceleration amounts from B(9)-B(24), then eight
    ''' one-byte bandwidth settings from B(25)-B(32). No field here is protected by the restriction
    ''' guard.
    ''' </summary>
    Private Sub ExtractConfigDataFromUsbConfigPacket4(ByRef B() As Byte, ByVal aboolLoadingCfgFile As Boolean)
        Dim intIndex As UInteger = 9
        For intGear As UInteger = 0 To 7
            iShifterConfigData.iui16aTcAcceptableAccelAmtsByGear(intGear) = iBBM.qui16Assembled16BitValue(B(intIndex + 1), B(intIndex))
            intIndex += 2
        Next intGear
        For intGear As UInteger = 0 To 7
            iShifterConfigData.iui8aTcActionBandWidthSettingsByGear(intGear) = B(intIndex)
            intIndex += 1
        Next intGear
    End Sub


    ''' <summary>
    ''' Packs the settings into packet 1 using the layout ExtractConfigDataFromUsbConfigPacket1
    ''' reads. The failsafe bits and the release force cap depend on whether tabFailsafes is on
    ''' tcMainTabControl, and the blip forces depend on tabBlip.
    ''' </summary>
    Private Sub BuildConfigPacket1(ByRef B() As Byte)
        B(0) = 58 ' 58 = &H3A = Colon, or ID for Configuration.
        B(1) = 103 ' "g"
        B(2) = 112 ' "p"
        B(3) = 99 ' "c"
        B(4) = 102 ' "f"
        B(5) = 103 ' "g"
        B(6) = 50 ' "2"

        ' B(8) tells the device which of the four configuration parts this buffer carries. The
        ' extract methods do not check it.
        B(8) = ienumUsbOtherDataTypes.CONFIG_DATA_PART_1
        Dim bTemp As Byte
        bTemp = 0
        If iShifterConfigData.iboolShiftOnPositiveForce Then
            bTemp = bTemp Or 1
        End If
        If iShifterConfigData.iboolRpmInputNotConnected Then
            bTemp = bTemp Or 2
        End If
        If iShifterConfigData.iboolSpeedInputNotConnected Then
            bTemp = bTemp Or 4
        End If
        If iShifterConfigData.iboolTractionControlSystemOn Then
            bTemp = bTemp Or 8
        End If
        ' The failsafe bits are set only while the failsafe tab is shown. Otherwise bits 4-7 stay
        ' 0 whatever the stored settings are.
        If tcMainTabControl.Contains(tabFailsafes) Then
            If iShifterConfigData.iFailsafeSettings.iboolDeviceInternalError Then
                bTemp = bTemp Or 16
            End If
            If iShifterConfigData.iFailsafeSettings.iboolTooManyBlips Then
                bTemp = bTemp Or 32
            End If
            If iShifterConfigData.iFailsafeSettings.iboolTooManyShifts Then
                bTemp = bTemp Or 64
            End If
            If iShifterConfigData.iFailsafeSettings.iboolUnexpectedReset Then
                bTemp = bTemp Or 128
            End If
        End If
        B(9) = bTemp

        bTemp = 0
        ' And binds tighter than Or, so only the low two bits of the setting are merged into bits
        ' 0-1.
        If iShifterConfigData.iui8NoActionBelowSetting > 0 Then
            bTemp = bTemp Or iShifterConfigData.iui8NoActionBelowSetting And 3
        End If
        ' Any nonzero LIN output type sets the single bit 2.
        If iShifterConfigData.iLinBusOutputConfig.iuiOutputType > 0 Then
            bTemp = bTemp Or 4
        End If

        ' The LIN function is packed only when it is 1-3, so it fits bits 3-4. For example, 2 << 3
        ' = 16. Other values leave those bits 0.
        If iShifterConfigData.iLinBusOutputConfig.iuiFunction > 0 AndAlso iShifterConfigData.iLinBusOutputConfig.iuiFunction <= 3 Then
            bTemp = bTemp Or (iShifterConfigData.iLinBusOutputConfig.iuiFunction << 3)
        End If

        ' The Output1 type is packed only when it is 1-3, into bits 5-6. For example, 3 << 5 = 96.
        If iShifterConfigData.iOutput1OutputConfig.iuiOutputType > 0 AndAlso iShifterConfigData.iOutput1OutputConfig.iuiOutputType <= 3 Then
            bTemp = bTemp Or (iShifterConfigData.iOutput1OutputConfig.iuiOutputType << 5)
        End If

        If iShifterConfigData.iOutput1OutputConfig.iuiFunction > 0 Then
            bTemp = bTemp Or 128
        End If
        B(10) = bTemp


        bTemp = 0
        ' Hardness is masked to 0-7 and shifted into bits 1-3, so 5 becomes 10.
        bTemp = ((iShifterConfigData.iui8ShoeBootHardness And 7) << 1)
        If iShifterConfigData.iboolInhibitShiftInHighGear Then
            bTemp = bTemp Or 128
        End If
        If iShifterConfigData.iboolInhibitBlipInLowGear Then
            bTemp = bTemp Or 64
        End If
        If iShifterConfigData.iboolUseHMSSShiftTechnology Then
            bTemp = bTemp Or 32
        End If
        If iShifterConfigData.ibooDevelopmentLoggingTurnedOn Then
            bTemp = bTemp Or 16
        End If
        B(11) = bTemp

        bTemp = 0
        ' The mask keeps the tooth count in bits 0-6, so it cannot overlap the fast-gears bit 7.
        bTemp = iShifterConfigData.iui8RpmPulseWheelUnkeyedToothCount And 127 ' Used for determining shift recovery behavior.
        If iShifterConfigData.iboolFastGearsOn Then
            bTemp = bTemp Or 128
        End If
        B(12) = bTemp

        Dim intIndex As UInteger = 13
        ' The gear count is written starting at B(13). The index is then moved to 17, so the
        ' no-action-below value lands in B(17) and B(18).
        iBBM.WriteLittleEndian_UI32_ToArrayAtIndex(iShifterConfigData.iuiGearCount, B, intIndex) ' B(13) 
        intIndex += 1

        intIndex += 3 ' B(14), B(15), B(16) are reserved.

        Dim buiTemp As UInt16
        iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iui16NoActionBelowValue, B, intIndex) ' B(17), B(18). 
        intIndex += 2
        ' The release force is sent in hundredths of a kilogram. Without the failsafe tab it is
        ' capped at 7.5 kg: 9.0 kg sends 750, while 6.2 kg sends 620.
        If tcMainTabControl.Contains(tabFailsafes) Then
            buiTemp = CUInt(iShifterConfigData.ifReleaseForceMagnitudeInKg * 100)
        Else
            If iShifterConfigData.ifReleaseForceMagnitudeInKg > 7.5 Then
                buiTemp = 750
            Else
                buiTemp = CUInt(iShifterConfigData.ifReleaseForceMagnitudeInKg * 100)
            End If
        End If
        iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(buiTemp, B, intIndex) ' B(19), B(20). 
        intIndex += 2

        For intJ As UInteger = 0 To 7
            ' CUShort rounds to the nearest whole number instead of truncating. For example, 8.5
            ' kg sends 850.
            buiTemp = CUShort(iShifterConfigData.iaShiftCriteria(intJ).ifForceInKilograms * 100.0)
            iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(buiTemp, B, intIndex) ' B(21), B(22), ..., B(35), B(36).
            intIndex += 2
        Next intJ

        ' Without the blip tab, all eight blip forces are sent as 1000 (10 kg), whatever is
        ' stored.
        If tcMainTabControl.Contains(tabBlip) Then
            For intJ As UInteger = 0 To 7
                buiTemp = CUShort(iShifterConfigData.iaBlipCriteria(intJ).ifForceInKilograms * 100.0)
                iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(buiTemp, B, intIndex) ' B(37), B(38), ..., B(51), B(52).
                intIndex += 2
            Next intJ
        Else
            For intJ As UInteger = 0 To 7
                buiTemp = 1000 ' Equates to 10 Kg.
                iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(buiTemp, B, intIndex) ' B(37), B(38), ..., B(51), B(52).
                intIndex += 2
            Next intJ
        End If
        ' For RPM-limiting firmware, the stored blip forces are set to 10 kg and the failsafe
        ' flags are cleared. These steps run after B(9) and the blip bytes are written, so they
        ' change the in-memory settings rather than this buffer.
        If iboolFirmwareTypeIsRpmLimitingType Then
            For intJ As UInteger = 0 To 7
                iShifterConfigData.iaBlipCriteria(intJ).ifForceInKilograms = 10
            Next intJ
            iShifterConfigData.iFailsafeSettings.iboolUnexpectedReset = False
            iShifterConfigData.iFailsafeSettings.iboolTooManyShifts = False
            iShifterConfigData.iFailsafeSettings.iboolTooManyBlips = False
            iShifterConfigData.iFailsafeSettings.iboolDeviceInternalError = False
            ' iboolDirty is saved and restored, so whatever AdjustRangeOf_updReleaseForceInKg does
            ' to it, the flag ends as it was before the build.
            Dim boolTemp As Boolean = iboolDirty
            AdjustRangeOf_updReleaseForceInKg(True)
            iboolDirty = boolTemp
        End If

        ' intIndex is reused as the loop variable to zero every byte from the end of the data
        ' (B(53) here) through B(63), the last byte of the 64-byte packet.
        For intIndex = intIndex To 63
            B(intIndex) = 0
        Next intIndex
    End Sub

#Region "Extract And Build Config Packet For GP Shifter"

    ''' <summary>
    ''' Packs packet 2 with the same offsets ExtractConfigDataFromUsbConfigPacket2 reads. Durations
    ''' are sent as raw milliseconds.
    ''' </summary>
    Private Sub BuildConfigPacket2(ByRef B() As Byte)
        Dim bTemp As Byte

        B(0) = 59 ' &h3B. ":" doesn't show up in serial monitor. ";" does.
        B(8) = ienumUsbOtherDataTypes.CONFIG_DATA_PART_2
        Dim intIndex As UInteger = 9
        For intK As UInteger = 0 To 7
            Call iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iaShiftCriteria(intK).iui16DurationInMilliseconds, B, intIndex) ' B(9), B(10), ..., B(23), B(24).
            intIndex += 2
        Next intK
        For intK As UInteger = 0 To 7
            Call iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iaBlipCriteria(intK).iui16DurationInMilliseconds, B, intIndex) ' B(25), B(26), ..., B(39), B(40).
            intIndex += 2
        Next intK
        Call iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iui16CalibratedCenterScaledAdcValue, B, intIndex) ' B(41), B(42). 
        intIndex += 2
        B(intIndex) = iShifterConfigData.iui8SpeedPulseWheelToothCount
        intIndex += 1
        intIndex += 1 ' B(44) is reserved.
        ' The HMSS pairs start at B(45). Bit 7 of the first byte is set when HMSS is off for that
        ' gear (the inverted sense the extractor expects), and the minimum kill time sits in bits
        ' 0-6. The pairs end at B(60).
        For intK As UInteger = 0 To 7
            bTemp = iShifterConfigData.iaHmssSettingsByGear(intK).iui8HmssMinimumKillTime
            If Not iShifterConfigData.iaHmssSettingsByGear(intK).iboolUseHmssInThisGear Then
                bTemp = bTemp Or 128
            End If
            B(intIndex) = bTemp
            intIndex += 1
            B(intIndex) = iShifterConfigData.iaHmssSettingsByGear(intK).iui8HmssAdditionalKillTime
            intIndex += 1
        Next intK

        ' The RPM limit takes B(61) and B(62), leaving only B(63) for the zero fill.
        Call iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iui16RpmLimit, B, intIndex) ' B(61), B(62). 
        intIndex += 2

        For intIndex = intIndex To 63
            B(intIndex) = 0
        Next intIndex
    End Sub

    ''' <summary>
    ''' Packs packet 3 sequentially from B(9) with the same field order
    ''' ExtractConfigDataFromUsbConfigPacket3 reads.
    ''' </summary>
    Private Sub BuildConfigPacket3(ByRef B() As Byte)
        B(0) = 72 ' &h48. ":" doesn't show up in serial monitor. ";" does.
        B(8) = ienumUsbOtherDataTypes.CONFIG_DATA_PART_3

        Dim intIndex As UInteger = 9

        ' B(9) combines the baud code in bits 0-2, the extended-identifier bit 3, the cylinder
        ' count shifted into bits 4-6 and the wait bit 7. For example, baud 3, extended, 4
        ' cylinders and wait give 3 + 8 + 64 + 128 = 203.
        Dim bTemp As Byte = iShifterConfigData.iui8CanBaudRate
        If iShifterConfigData.iboolCanExtendedIdentifier Then
            bTemp = bTemp Or 8
        End If
        bTemp = bTemp Or (iShifterConfigData.iui8CylinderCount << 4)
        If iShifterConfigData.iboolWaitForTweenSparksForShift Then
            bTemp = bTemp Or 128
        End If
        B(intIndex) = bTemp ' B(9)
        intIndex += 1
        iBBM.WriteLittleEndian_UI32_ToArrayAtIndex(iShifterConfigData.iui32CanBaseIdentifier, B, intIndex) ' B(10), B(11), B(12), B(13)
        intIndex += 4
        For intJ As UInteger = 0 To 3
            iBBM.WriteLittleEndian_UI32_ToArrayAtIndex(iShifterConfigData.iui32aCanEventSelectionBitVector(intJ), B, intIndex) ' B(14), ..., B(29)
            intIndex += 4
        Next intJ
        B(intIndex) = iShifterConfigData.iui8CanLiveDataSelectionBitVector ' B(30)
        intIndex += 1
        For intJ As UInteger = 0 To 6
            ' A strategy above 4 is sent as 0 and also reset to 0 in the stored settings. For
            ' example, a stored 6 becomes 0 in both places.
            If iShifterConfigData.iui8aPowerReintroductionStrategyByGear(intJ) > 4 Then
                B(intIndex) = 0
                iShifterConfigData.iui8aPowerReintroductionStrategyByGear(intJ) = 0
            Else
                B(intIndex) = iShifterConfigData.iui8aPowerReintroductionStrategyByGear(intJ)
            End If
            intIndex += 1
        Next intJ
        For intJ As UInteger = 0 To 4
            iBBM.WriteLittleEndian_UI32_ToArrayAtIndex(iShifterConfigData.iui32aPowerReintroductionStrategyLookupTable(intJ), B, intIndex) ' B(38), ..., B(57)
            intIndex += 4
        Next intJ
        iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iui16ApplyPowerStrokeSkipThresholdRPM, B, intIndex) ' B(58), B(59)
        intIndex += 2
        iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iParcFermeInfo.iui16RiderNumber, B, intIndex) ' B(60), B(61)
        intIndex += 2
        B(intIndex) = iShifterConfigData.iParcFermeInfo.iui8MachineTypeID ' B(62)
        intIndex += 1
        ' The data ends at B(62), so only B(63) is zeroed here.
        For intIndex = intIndex To 63
            B(intIndex) = 0
        Next intIndex
    End Sub

    ''' <summary>
    ''' Packs packet 4 in the layout ExtractConfigDataFromUsbConfigPacket4 reads.
    ''' </summary>
    Private Sub BuildConfigPacket4(ByRef B() As Byte)
        B(0) = 74 ' &h4A. ":" doesn't show up in serial monitor. ";" does.
        B(8) = ienumUsbOtherDataTypes.CONFIG_DATA_PART_4

        Dim intIndex As UInteger = 9
        For intGear As UInteger = 0 To 7
            iBBM.WriteLittleEndian_UI16_ToArrayAtIndex(iShifterConfigData.iui16aTcAcceptableAccelAmtsByGear(intGear), B, intIndex) ' B(9), B(10), ..., B(23), B(24)
            intIndex += 2
        Next intGear
        For intGear As UInteger = 0 To 7
            B(intIndex) = iShifterConfigData.iui8aTcActionBandWidthSettingsByGear(intGear) ' B(25), ..., B(32)
            intIndex += 1
        Next intGear
        ' After eight two-byte fields and eight one-byte fields the index is 33, so B(33) through
        ' B(63) are zeroed.
        For intIndex = intIndex To 63
            B(intIndex) = 0
        Next intIndex
    End Sub

#End Region

End Class
