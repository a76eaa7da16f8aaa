''' <summary>The rules the no-shifter jobs rest on: HEX records, CAN event bits, configuration files.</summary>
Public Class RuleTests

    Private Shared Function LoadHex(ByVal aLines As IEnumerable(Of String), ByVal aErrors As List(Of String)) As ObvaTra.GpShifterHexFile
        Dim lHex As New ObvaTra.GpShifterHexFile()
        ' Errors are collected through HexFileError rather than exceptions, so a failed load can
        ' be checked by its messages.
        AddHandler lHex.HexFileError, Sub(ByRef s As String) aErrors.Add(s)
        lHex.Load(WriteHex(aLines))
        Return lHex
    End Function

    <Fact>
    Public Sub HexWordsAreMappedFromTheApplicationBaseAndTheRestReadsErased()
        Dim lLines = ShifterHexLines(&HF48UI, 1UI, &H20180UI)
        ' Data below the application base is valid for the device but not mapped.
        lLines.Insert(1, Record(0, &H100, Words(&H12345678UI)))
        Dim lErrors As New List(Of String)
        Dim lHex = LoadHex(lLines, lErrors)
        Assert.Empty(lErrors)
        Assert.True(lHex.iboolLoadedAndValid)
        Assert.Equal(&H4C04UI, lHex.InstructionAtDevicePhysAddress(&H1D004C04UI))
        Assert.Equal(&HFFFFFFFFUI, lHex.InstructionAtDevicePhysAddress(&H1D000100UI))
        ' &H1D01FFDC lies just below the info block and is never written, so it reads as erased,
        ' all ones.
        Assert.Equal(&HFFFFFFFFUI, lHex.InstructionAtDevicePhysAddress(&H1D01FFDCUI))
        ' The address after the last one encountered is the info block's end: &H1D01FFE0 + 5 × 4 =
        ' &H1D01FFF4.
        Assert.Equal(&H1D01FFF4UI, lHex.iui32AfterLastAddrEncounteredInHexFile)
        ' The page starts at &H1D004C00. Bytes 4 to 7 are the word &H4C04 in little-endian order.
        Assert.Equal(New Byte() {&H4, &H4C, 0, 0}, lHex.PageOfPgmMemoryBytesAtDeviceAddress(&H1D004C00UI).Skip(4).Take(4).ToArray())
        Assert.Equal(2UI, CType(lHex.iFirmwareInfo, GpFirmwareInfo.FirmwareInfo).iFirmwareVersion.VersionMajor)
    End Sub

    <Fact>
    Public Sub HexRecordsOutsideTheDeviceUnknownOrUnterminatedAreRejected()
        Dim lErrors As New List(Of String)
        Dim lSegment = ShifterHexLines(&HF48UI, 1UI, &H20180UI)
        ' A type-2 segment record with &H1000 moves the base to &H10000. The one-byte record after
        ' it then lands outside the device.
        lSegment.Insert(lSegment.Count - 1, Record(2, 0, &H10, &H0))
        lSegment.Insert(lSegment.Count - 1, Record(0, 0, 1))
        ' lErrors is shared by all three loads, so each check looks only at the last message.
        Assert.False(LoadHex(lSegment, lErrors).iboolLoadedAndValid)
        Assert.Contains("Address beyond range", lErrors.Last())

        Dim lUnknown = ShifterHexLines(&HF48UI, 1UI, &H20180UI)
        ' Record type 3 is not handled by the loader, so the whole file is refused.
        lUnknown.Insert(5, Record(3, 0, 0, 0, 0, 0))
        Assert.False(LoadHex(lUnknown, lErrors).iboolLoadedAndValid)
        Assert.Contains("unknown record type 3", lErrors.Last())

        Dim lNoEnd = ShifterHexLines(&HF48UI, 1UI, &H20180UI)
        lNoEnd.RemoveAt(lNoEnd.Count - 1)
        Assert.False(LoadHex(lNoEnd, lErrors).iboolLoadedAndValid)
        Assert.Contains("no end of file record", lErrors.Last())
    End Sub

    Private Shared Function SavedConfig(ByVal ui As UiDriver) As Byte()
        Dim lPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".gpcfg2")
        ui.Run(Sub() ui.Form.mnuFile_SaveConfigFile.PerformClick(), UiDriver.ChooseFile(lPath))
        Return IO.File.ReadAllBytes(lPath)
    End Function

    Private Shared Sub OpenConfig(ByVal ui As UiDriver, ByVal aBytes() As Byte, ParamArray aAnswers() As Action(Of Form))
        Dim lPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".gpcfg2")
        IO.File.WriteAllBytes(lPath, aBytes)
        ' The file dialog comes first. Any further answers follow in the order their dialogs
        ' appear.
        Dim lAnswers As New List(Of Action(Of Form)) From {UiDriver.ChooseFile(lPath)}
        lAnswers.AddRange(aAnswers)
        ui.Run(Sub() ui.Form.mnuFile_OpenConfigFile.PerformClick(), lAnswers.ToArray())
    End Sub

    <Fact>
    Public Sub CanEventStartedGathersItsEventBitsAndAnyOfThemReadsBack()
        Dim lWith, lWithout As Byte()
        Using ui As New UiDriver()
            ui.Form.rbOutput2Function_CanData.Checked = True
            ui.Form.chkCanData_ShiftEvents_EventStarted.Checked = False
            lWithout = SavedConfig(ui)
            ui.Form.chkCanData_ShiftEvents_EventStarted.Checked = True
            lWith = SavedConfig(ui)
        End Using
        Dim lBits As New List(Of Integer)
        For i As Integer = 0 To 255
            For b As Integer = 0 To 7
                ' Each bit that differs between the two saved files is recorded as its bit index
                ' in the file, byte × 8 + bit.
                If ((lWith(i) Xor lWithout(i)) And (1 << b)) <> 0 Then lBits.Add(i * 8 + b)
            Next
        Next
        ' The base is chosen so that the lowest changed bit becomes event 3. The remaining bits
        ' then read as event numbers 5 to 91.
        Dim lBase As Integer = lBits.Min() - 3
        Assert.Equal(New Integer() {3, 5, 8, 43, 76, 78, 88, 89, 90, 91}, lBits.Select(Function(x) x - lBase).ToArray())

        ' Only event 90 set: the grouped box still reads back checked.
        Dim lOnly90 = CType(lWithout.Clone(), Byte())
        ' Only the bit for event 90 is set, in a copy of the file saved without the events.
        ' Reading it back checks that any single bit of the group checks the box.
        lOnly90((lBase + 90) \ 8) = CByte(lOnly90((lBase + 90) \ 8) Or (1 << ((lBase + 90) Mod 8)))
        Using ui As New UiDriver()
            OpenConfig(ui, lOnly90)
            Assert.True(ui.Form.chkCanData_ShiftEvents_EventStarted.Checked)
            Assert.False(ui.Form.chkCanData_ShiftEvents_EventEnded.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub Version1FileSetsPackets1And2AndOtherLengthsAreRefused()
        Dim lSaved As Byte()
        Using ui As New UiDriver()
            ui.Form.updGearCount.Value = 5
            ui.Form.rbOutput2Function_CanData.Checked = True
            lSaved = SavedConfig(ui)
        End Using
        Using ui As New UiDriver()
            ' A 128-byte file is taken as version 1. After its message the settings, including 5
            ' gears, are still applied.
            OpenConfig(ui, lSaved.Take(128).ToArray(), UiDriver.Press("OK"))
            Assert.StartsWith("You have opened a Version 1 config file.", ui.Messages.Single())
            Assert.Equal(5D, ui.Form.updGearCount.Value)
            ' Lengths other than the 128 and 256 seen here are refused with a message.
            OpenConfig(ui, lSaved.Take(200).ToArray(), UiDriver.Press("OK"))
            Assert.Equal("Length of configuration file not recognized.", ui.Messages.Last())
        End Using
    End Sub
End Class
