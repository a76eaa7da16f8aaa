Imports GpFirmwareInfo

''' <summary>
''' Each test sets or reads texts built from numbers, such as version strings, dates and "8,500".
''' The constructor pins the thread culture so those texts do not change with the machine's regional
''' settings.
''' </summary>
Public Class FirmwareInfoTests
    Public Sub New()
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
    End Sub

    <Fact>
    Public Sub FiveWordsDecodeToTheTextTheProgramShows()
        Dim info As New GpShifterFirmwareInfo()
        ' In the version word &H10280, major 1 sits in bits 16 and up, minor 2 sits in bits 8 to
        ' 15, and bit 7 is set, so it reads as "1.2 (Release)". Device &HF48 with type 2 names the
        ' RL application, and the fourth word gives the timestamp appended by
        ' ToStringWithTimestamp.
        info.Initialize(&HF48UI, 2UI, &H10280UI, &H22229EUI, 1234UI)
        Assert.Equal("Vortex Gear Unit Family, Vortex Gear Unit RL (2), Version 1.2 (Release), 2014/03/05 10:30", info.ToStringWithTimestamp())
        Assert.Equal("Build 1234", info.iFirmwareBuildNumber.ToString())
        ' This call reuses the same object, so Initialize must replace every decoded part. In
        ' &H10203, bit 7 is clear and the low bits hold FixLevel 3, which is shown as Beta 4
        ' (FixLevel plus one). A zero timestamp word adds no date to the text.
        info.Initialize(&HF48UI, 1UI, &H10203UI, 0UI, 0UI)
        Assert.Equal("Vortex Gear Unit Family, Vortex Gear Unit (1), Version 1.2 (Beta 4)", info.ToStringWithTimestamp())
    End Sub

    <Fact>
    Public Sub UnknownDeviceAndTypeAreNamedThroughTheInfoEvent()
        Dim info As New GpShifterFirmwareInfo()
        Dim messages As New List(Of String)
        ' The handler takes its message ByRef to match the event's delegate signature.
        AddHandler info.FirmwareInfoInfo, Sub(ByRef s As String) messages.Add(s)
        info.Initialize(&H123UI, 7UI, &H10280UI, 0UI, 0UI)
        ' The device message comes before the type message. After both are rejected, ToString
        ' falls back to the unknown names and shows the type as 255.
        Assert.Equal({"Target device ID [0x00000123] not recognized.", "Firmware Type [0x00000007] not recognized."}, messages)
        Assert.Equal("Unknown Target Device Family, Unknown Application Type (255), Version 1.2 (Release)", info.ToString())

        messages.Clear()
        ' The qbool checks raise FirmwareInfoInfo only when they fail. Each message lists the
        ' accepted IDs: one device, and three types in the order 2, 1, 0.
        info.iFirmwareTargetDevice = New FirmwareTargetDevice("Other", &H123UI)
        Assert.False(info.qboolFirmwareTargetDeviceIsGpShifter())
        info.iFirmwareType = New FirmwareType("Other", "", 7UI)
        Assert.False(info.qboolFirmwareApplicationIsGpShifter())
        Assert.Equal({"Expected device ID in this list: [0x00000F48] but got device ID [0x00000123] instead.",
                      "Expected Firmware Type in this list: [0x00000002, 0x00000001, 0x00000000] but got Firmware Type [0x00000007] instead."}, messages)
    End Sub

    <Fact>
    Public Sub VersionWordPackingAndShortForm()
        Dim v As New FirmwareVersion(1UI, 2UI, 3UI, True)
        ' Packing (1, 2, 3, release) gives 1<<16 | 2<<8 | &H80 | 3 = &H10283.
        Assert.Equal(&H10283UI, v.VersionInfo)
        Assert.Equal("1.2R", v.ToShortString(True))
        v.FixLevel = 3UI
        ' Any nonzero FixLevel clears the release state. In short form the beta number is FixLevel
        ' plus one, and passing False drops the suffix.
        Assert.False(v.IsReleaseVersion)
        Assert.Equal("1.2B(4)", v.ToShortString(True))
        Assert.Equal("1.2", v.ToShortString(False))
        ' The major version is kept in 8 bits: 300 mod 256 = 44. Setting it leaves the minor field
        ' untouched.
        v.VersionMajor = 300UI
        Assert.Equal(44UI, v.VersionMajor)
        Assert.Equal(2UI, v.VersionMinor)
        Assert.Equal("Version < 1", New FirmwareVersion(&HFFFFFFUI).ToString())
        ' &H10203 and &H10280 agree in major and minor (1.2) but differ in the low byte. So the
        ' major-and-minor check passes and the full match fails.
        Assert.True(CBool(New FirmwareVersion(&H10203UI).qboolMajorAndMinorVersionMatches(New FirmwareVersion(&H10280UI))))
        Assert.False(CBool(New FirmwareVersion(&H10203UI).qboolMatches(New FirmwareVersion(&H10280UI))))
    End Sub

    <Fact>
    Public Sub TimestampPacksBothWays()
        ' The timestamp fields are packed as year−2012 from bit 20, month−1 from bit 16, day−1
        ' from bit 11, hour from bit 6 and minute in the low 6 bits. For 2014/03/05 10:30 that
        ' gives 2<<20 | 2<<16 | 4<<11 | 10<<6 | 30 = &H22229E.
        Assert.Equal(&H22229EUI, New FirmwareTimestamp(2014, 3, 5, 10, 30).BinaryValue)
        Dim t As New FirmwareTimestamp(&H22229EUI)
        Assert.Equal(New DateTime(2014, 3, 5, 10, 30, 0), t.Time)
        ' An all-ones word decodes to a year far beyond 9999. DateTime rejects it, and
        ' SafeAssignment falls back to 2012/01/01.
        Assert.Equal(New DateTime(2012, 1, 1), New FirmwareTimestamp(&HFFFFFFFFUI).Time)
    End Sub

    <Fact>
    Public Sub InvalidTimestampRaisesItsEventInsteadOfThrowing()
        Dim t As New FirmwareTimestamp(&H22229EUI)
        Dim messages As New List(Of String)
        AddHandler t.FirmwareTimestampError, Sub(ByRef s As String) messages.Add(s)
        ' Month field 1 means February and day field 30 means the 31st, with year 2012. No such
        ' date exists, so the constructor-free assignment path must report it rather than throw.
        t.BinaryValue = (1UI << 16) Or (30UI << 11)  ' 31 February
        Assert.Single(messages)
        Assert.Contains("2012/02/31", messages(0))
        Assert.Equal(New DateTime(2012, 1, 1), t.Time)
        ' After the fallback, the stored time is 2012/01/01 00:00, which packs back to a zero
        ' word.
        Assert.Equal(0UI, t.BinaryValue)
    End Sub
End Class
