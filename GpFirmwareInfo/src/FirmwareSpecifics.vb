' Defines the lookup tables and bit-packed value types that decode firmware information words.
' FirmwareTargetDevices and FirmwareTypes are ArrayLists filled in their constructors. qItemWithID
' scans them for a matching ID and falls back to the list's own unknown entry, qboolHasItemWithID
' gives the same test as a Boolean, and UnexpectedIDMessage lists every stored ID for error text.
' FirmwareTimestamp packs a date and minute into one 32-bit word counted from 2012.
' FirmwareVersion keeps major, minor, release flag and fix level in the low 24 bits of a word.
' Each type offers a hex form and a LONG(...) wrapped form of its raw value.
Option Strict On
Option Explicit On
#Region " Specifics of each type of device "
''' <summary>
''' Name and ID pair fixed at construction; ToString shows the ID in decimal, for example "Name
''' (3912)" for ID 0xF48.
''' </summary>
Public Class FirmwareTargetDevice
    Protected isName As String
    Protected iui32ID As UInt32

    Public Sub New(ByVal asName As String, ByVal auiProductID As UInt32)
        Me.isName = asName
        Me.iui32ID = auiProductID
    End Sub


    Public ReadOnly Property Name() As String
        Get
            Return Me.isName
        End Get
    End Property


    Public ReadOnly Property ID() As UInt32
        Get
            Return Me.iui32ID
        End Get
    End Property
    Public ReadOnly Property HexString() As String
        Get
            Return ("0x" + Me.iui32ID.ToString("X8"))
        End Get
    End Property
    Public ReadOnly Property GldString() As String
        Get
            Return "LONG(" + Me.HexString + ")"
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Me.isName & " (" & Me.iui32ID & ")"
    End Function
End Class

Public Class FirmwareTargetDevices
    Inherits System.Collections.ArrayList
    ''' <summary>
    ''' Each list instance creates its own unknown entry with ID 0xFF, which is never added to the
    ''' list. Only qItemWithID hands it out, and only a ReferenceEquals against this same instance
    ''' recognizes it.
    ''' </summary>
    Public iUnknownType As FirmwareTargetDevice = New FirmwareTargetDevice("Unknown Target Device", &HFFUI)
    Public Sub New()
        MyBase.New(1)
        Me.Add(New FirmwareTargetDevice("Vortex Gear Unit", GpShifterFirmwareInfo.GP_SHIFTER__EXPECTED_TARGET_DEVICE_PRODUCT_ID))
    End Sub
    ''' <summary>
    ''' Linear scan in which the first entry whose ID matches wins; no match returns iUnknownType.
    ''' </summary>
    Public Function qItemWithID(ByVal aui32ID As UInt32) As FirmwareTargetDevice
        Dim loReturnValue As FirmwareTargetDevice
        loReturnValue = Me.iUnknownType
        For Each loSpecific As FirmwareTargetDevice In Me
            If loSpecific.ID = aui32ID Then
                loReturnValue = loSpecific
                Exit For
            End If
        Next
        Return loReturnValue
    End Function

    ''' <summary>
    ''' Same scan as qItemWithID, but it reports only whether a list member matched, so 0xFF gives
    ''' False.
    ''' </summary>
    Public Function qboolHasItemWithID(ByVal aui32ID As UInt32) As Boolean
        Dim loboolReturnValue As Boolean
        loboolReturnValue = False
        For Each loSpecific As FirmwareTargetDevice In Me
            If loSpecific.ID = aui32ID Then
                loboolReturnValue = True
                Exit For
            End If
        Next
        Return loboolReturnValue
    End Function

    ''' <summary>
    ''' Example for the single device 0xF48 and input 5: "Expected device ID in this list:
    ''' [0x00000F48] but got device ID [0x00000005] instead." A comma follows every entry except the
    ''' one at position Count - 1; an empty list gives "[]".
    ''' </summary>
    Public Overridable Function UnexpectedIDMessage(ByVal aui32ID As UInt32) As String
        Dim lI32Index As Int32 = Me.Count - 1
        Dim lI32Position As Int32 = 0
        Dim lsMessage As System.Text.StringBuilder
        lsMessage = New System.Text.StringBuilder(128)

        lsMessage.Append("Expected device ID in this list: [")
        For Each loSpecifics As FirmwareTargetDevice In Me
            lsMessage.Append("0x") : lsMessage.Append(loSpecifics.ID.ToString("X8"))
            If (lI32Position <> lI32Index) Then lsMessage.Append(", ")
            lI32Position += 1
        Next
        lsMessage.Append("] but got device ID [0x") : lsMessage.Append(aui32ID.ToString("X8")) : lsMessage.Append("] instead.")
        Return lsMessage.ToString
    End Function
End Class

Partial Public Class FirmwareTimestamp
    ''' <summary>
    ''' Sole state; every property, BinaryValue included, is computed from this DateTime.
    ''' </summary>
    Protected idtTime As System.DateTime
    Public Sub New()
        ' Parameterless construction stamps the current local time.
        Me.SetFromTime(System.DateTime.Now)
    End Sub
    Public Sub New(ByVal aui32BinaryValue As UInt32)
        Me.BinaryValue = aui32BinaryValue
    End Sub
    Public Sub New(ByVal aiYear As Int32, ByVal aiMonth As Int32, ByVal aiDay As Int32, ByVal aiHour As Int32, ByVal aiMinute As Int32)
        Me.SafeAssignment(aiYear, aiMonth, aiDay, aiHour, aiMinute)
    End Sub

    Public Sub SetFromTime(ByVal adtDateTime As System.DateTime)
        idtTime = adtDateTime
    End Sub

    ' stored as offsets:
    '   bits 20..31  year - 2012
    '   bits 16..19  month - 1
    '   bits 11..15  day - 1
    '   bits  6..10  hour
    '   bits  0..5   minute

    Public Property BinaryValue() As UInt32
        Get
            ' Each field is stored minus its minimum, so 2012-01-01 00:00 packs to 0. Example:
            ' year 2013, month 3, day 5, 14:30 gives (1<<20) Or (2<<16) Or (4<<11) Or (14<<6) Or
            ' 30 = 0x0012239E.
            Dim lui32RawYear As UInt32 = CType(idtTime.Year - 2012, UInt32) : lui32RawYear = lui32RawYear << 20
            Dim lui32RawMonth As UInt32 = CType(idtTime.Month - 1, UInt32) : lui32RawMonth = lui32RawMonth << 16
            Dim lui32RawDay As UInt32 = CType(idtTime.Day - 1, UInt32) : lui32RawDay = lui32RawDay << 11
            Dim lui32Hour As UInt32 = CType(idtTime.Hour, UInt32) : lui32Hour = lui32Hour << 6
            Dim lui32Minute As UInt32 = CType(idtTime.Minute, UInt32)
            Return lui32RawYear Or lui32RawMonth Or lui32RawDay Or lui32Hour Or lui32Minute
        End Get
        Set(ByVal aui32Value As UInt32)
            ' Words at or above 0xFFFFFF are replaced by 0, which decodes to 2012/01/01 00:00; a
            ' kept word has a year field of at most 15.
            If (aui32Value >= 16777215UL) Then aui32Value = 0UI
            ' Each field is shifted down, masked to its width and moved from offset back to
            ' calendar value: 0x0012239E gives year 1+2012, month 2+1, day 4+1, hour 14, minute
            ' 30.
            Dim lRawYear As UInt32 = CUInt((aui32Value >> 20) And 4095UL)
            lRawYear += 2012UI
            Dim lRawMonth As UInt32 = CUInt((aui32Value >> 16) And 15UL)
            lRawMonth += 1UI
            Dim lRawDay As UInt32 = CUInt((aui32Value >> 11) And 31UL)
            lRawDay += 1UI
            Dim lRawHour As UInt32 = CUInt((aui32Value >> 6) And 31UL)
            Dim lRawMinute As UInt32 = CUInt(aui32Value And 63UL)
            ' Decoded parts reach idtTime through SafeAssignment, the same path the five-part
            ' constructor uses.
            Me.SafeAssignment(CType(lRawYear, Int32), CType(lRawMonth, Int32), CType(lRawDay, Int32), CType(lRawHour, Int32), CType(lRawMinute, Int32))
        End Set
    End Property

    Public ReadOnly Property Time() As System.DateTime
        Get
            Return Me.idtTime
        End Get
    End Property
    Public ReadOnly Property Year() As Int32
        Get
            Return Me.idtTime.Year
        End Get
    End Property
    Public ReadOnly Property Month() As Int32
        Get
            Return Me.idtTime.Month
        End Get
    End Property
    Public ReadOnly Property Day() As Int32
        Get
            Return Me.idtTime.Day
        End Get
    End Property
    Public ReadOnly Property Hour() As Int32
        Get
            Return Me.idtTime.Hour
        End Get
    End Property
    Public ReadOnly Property Minute() As Int32
        Get
            Return Me.idtTime.Minute
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' The / and : in the pattern become the current culture's date and time separators, so the
        ' exact text can vary by culture.
        Return Me.idtTime.ToString("yyyy/MM/dd HH:mm")
    End Function
    Public ReadOnly Property HexString() As String
        Get
            Return "0x" + Me.BinaryValue.ToString("X8")
        End Get
    End Property
    Public ReadOnly Property GldString() As String
        Get
            Return "LONG(" + Me.HexString + ")"
        End Get
    End Property

    Public Event FirmwareTimestampError(ByRef asDescription As String)

End Class

''' <summary>
''' Name joins base name and subtype with a space and omits the subtype when it is empty; ToString
''' adds the decimal ID, as in "Base RL (2)".
''' </summary>
Public Class FirmwareType
    Protected isBaseName As String
    Protected isSubtype As String
    Protected iui32ID As UInt32

    Public Sub New(ByVal asName As String, ByVal asSubtype As String, ByVal aui32ID As UInt32)
        Me.isBaseName = asName
        Me.isSubtype = asSubtype
        Me.iui32ID = aui32ID
    End Sub

    Public ReadOnly Property Name() As String
        Get
            ' Requires a non-Nothing subtype, because Length is read directly here and in
            ' ToString; the tables pass "" for none.
            If (Me.isSubtype.Length > 0) Then
                Return Me.isBaseName + " " + Me.isSubtype
            Else
                Return Me.isBaseName
            End If
        End Get
    End Property

    Public ReadOnly Property Subtype() As String
        Get
            Return Me.isSubtype
        End Get
    End Property

    Public ReadOnly Property ID() As UInt32
        Get
            Return Me.iui32ID
        End Get
    End Property
    Public ReadOnly Property HexString() As String
        Get
            Return ("0x" + Me.iui32ID.ToString("X8"))
        End Get
    End Property
    Public ReadOnly Property GldString() As String
        Get
            Return "LONG(" + Me.HexString + ")"
        End Get
    End Property


    Public Overrides Function ToString() As String
        If (Me.isSubtype.Length > 0) Then
            Return Me.isBaseName & " " & Me.isSubtype & " (" & Me.iui32ID & ")"
        Else
            Return Me.isBaseName & " (" & Me.iui32ID & ")"
        End If
    End Function
End Class

Public Class FirmwareTypes
    Inherits System.Collections.ArrayList
    Public iUnknownType As FirmwareType = New FirmwareType("Unknown Application Type", "", &HFFUI)

    Public Sub New()
        ' UnexpectedIDMessage lists the entries in this order: 0x00000002, 0x00000001, 0x00000000.
        ' The IDs are distinct, so qItemWithID's first-match rule never has to choose between
        ' entries.
        MyBase.New(8)
        Me.Add(New FirmwareType("Vortex Gear Unit", "RL", &H2UI))
        Me.Add(New FirmwareType("Vortex Gear Unit", "", &H1UI))
        Me.Add(New FirmwareType("Vortex Gear Unit Boot Loader", "", &H0UI))
    End Sub
    Public Function qItemWithID(ByVal aui32ID As UInt32) As FirmwareType
        Dim loReturnValue As FirmwareType
        loReturnValue = Me.iUnknownType
        For Each loSpecific As FirmwareType In Me
            If loSpecific.ID = aui32ID Then
                loReturnValue = loSpecific
                Exit For
            End If
        Next
        Return loReturnValue
    End Function

    Public Function qboolHasItemWithID(ByVal aui32ID As UInt32) As Boolean
        Dim loboolReturnValue As Boolean
        loboolReturnValue = False
        For Each loSpecifics As FirmwareType In Me
            If loSpecifics.ID = aui32ID Then
                loboolReturnValue = True
                Exit For
            End If
        Next
        Return loboolReturnValue
    End Function

    Public Overridable Function UnexpectedIDMessage(ByVal aui32ID As UInt32) As String
        Dim lI32Index As Int32 = Me.Count - 1
        Dim lI32Position As Int32 = 0
        Dim lsMessage As System.Text.StringBuilder
        lsMessage = New System.Text.StringBuilder(128)

        lsMessage.Append("Expected Firmware Type in this list: [")
        For Each loSpecifics As FirmwareType In Me
            lsMessage.Append("0x") : lsMessage.Append(loSpecifics.ID.ToString("X8"))
            If (lI32Position <> lI32Index) Then lsMessage.Append(", ")
            lI32Position += 1
        Next
        lsMessage.Append("] but got Firmware Type [0x") : lsMessage.Append(aui32ID.ToString("X8")) : lsMessage.Append("] instead.")
        Return lsMessage.ToString
    End Function
End Class

''' <summary>
''' All parts live in one word, and each part setter rewrites only its own bits in place, so the
''' order of assignment can matter.
''' </summary>
Public Class FirmwareVersion
    Protected iui32VersionInfo As UInt32

    Public Sub New(ByVal aui32VersionInfo As UInt32)
        Me.VersionInfo = aui32VersionInfo
    End Sub
    Public Sub New(ByVal aui32VersionMajor As UInt32, ByVal aui32VersionMinor As UInt32, ByVal aui32FixLevel As UInt32, ByVal aboolIsReleaseVersion As Boolean)
        ' IsReleaseVersion comes last because assigning FixLevel clears bit 7.
        Me.VersionMajor = aui32VersionMajor
        Me.VersionMinor = aui32VersionMinor
        Me.FixLevel = aui32FixLevel
        Me.IsReleaseVersion = aboolIsReleaseVersion
    End Sub

    ''' <summary>
    ''' Compares only the major and minor bytes and ignores the release flag and fix level; the
    ''' result is a boxed Boolean.
    ''' </summary>
    Public Function qboolMajorAndMinorVersionMatches(ByRef aOther As FirmwareVersion) As Object
        Dim loboolMatch As Boolean = False

        loboolMatch = (Me.VersionMajor = aOther.VersionMajor) And (Me.VersionMinor = aOther.VersionMinor)
        Return loboolMatch
    End Function


    Public Function qboolMatches(ByRef aOther As FirmwareVersion) As Object
        Dim loboolMatch As Boolean = False

        ' Compares the whole word, so a 1.2 release and a 1.2 beta differ.
        loboolMatch = Me.VersionInfo = aOther.VersionInfo
        Return loboolMatch
    End Function

    ' Version info layout:
    '   bits 16..23  major version
    '   bits  8..15  minor version
    '   bit   7      release (set) or beta (clear)
    '   bits  0..6   fix level

    Public Property VersionInfo() As UInt32
        Get
            Return Me.iui32VersionInfo
        End Get
        Set(ByVal aui32Value As UInt32)
            ' Words of 0xFFFFFF or more become 0, which ToString shows as "Version < 1". Every
            ' setter keeps the word within 24 bits, so bits 24..31 stay clear.
            If (aui32Value < 16777215UL) Then
                Me.iui32VersionInfo = aui32Value
            Else
                Me.iui32VersionInfo = 0
            End If
        End Set
    End Property

    Public Property VersionMajor() As UInt32
        Get
            Return CUInt((Me.iui32VersionInfo >> 16) And 255UL)
        End Get
        Set(ByVal aui32Value As UInt32)
            ' Keeps the low 16 bits, dropping the old major, then ORs in the new value masked to 8
            ' bits; setting 300 stores 44.
            Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo And &HFFFFUL)
            Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo Or (255UL And aui32Value) << 16)
        End Set
    End Property

    Public Property VersionMinor() As UInt32
        Get
            Return CUInt((Me.iui32VersionInfo >> 8) And 255UL)
        End Get
        Set(ByVal aui32Value As UInt32)
            ' Mask 0xFF00FF clears only the minor byte; a value above 255 keeps just its low byte.
            Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo And &HFF00FFUL)
            Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo Or (255UL And aui32Value) << 8)
        End Set
    End Property

    Public Property FixLevel() As UInt32
        Get
            ' Reads 7 bits, giving 0..127; bit 7 belongs to the release flag.
            Return CUInt(Me.iui32VersionInfo And 127UL)
        End Get
        Set(ByVal value As UInt32)
            ' Clears bits 0..7, release flag included, then writes the fix level masked to 7 bits;
            ' setting 130 stores 2.
            Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo And &HFFFF00UL)
            Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo Or (127UL And value))
        End Set
    End Property
    Public Property IsReleaseVersion() As Boolean
        Get
            Return (Me.iui32VersionInfo And 128UL) <> 0
        End Get
        Set(ByVal avalue As Boolean)
            If (avalue = True) Then
                Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo Or 128UL)
            Else
                ' Not 128UL is a 64-bit mask; the And keeps every other bit, and CUInt narrows the
                ' result back.
                Me.iui32VersionInfo = CUInt(Me.iui32VersionInfo And (Not 128UL))
            End If
        End Set
    End Property

    Public ReadOnly Property HexString() As String
        Get
            Return "0x" + Me.iui32VersionInfo.ToString("X8")
        End Get
    End Property
    Public ReadOnly Property GldString() As String
        Get
            Return "LONG(" + Me.HexString + ")"
        End Get
    End Property
    Public Overrides Function ToString() As String
        Dim lsReturnMe As System.Text.StringBuilder = New System.Text.StringBuilder(100)
        lsReturnMe.Append("Version ")
        ' A zero word prints "Version < 1" with no fields.
        If (Me.iui32VersionInfo = 0) Then
            lsReturnMe.Append("< 1") ' should not happen
        Else
            ' Example: 0x010281 gives "Version 1.2 (Release)". 0x010203 has bit 7 clear and fix
            ' level 3, giving "Version 1.2 (Beta 4)", because the beta number is the fix level
            ' plus one.
            lsReturnMe.Append(Me.VersionMajor.ToString)
            lsReturnMe.Append("."c)
            lsReturnMe.Append(Me.VersionMinor.ToString)
            If (Me.IsReleaseVersion) Then
                lsReturnMe.Append(" (Release)")
            Else
                lsReturnMe.Append(" (Beta ")
                lsReturnMe.Append((Me.FixLevel + 1UI).ToString)
                lsReturnMe.Append(")")
            End If
        End If
        Return lsReturnMe.ToString
    End Function


    ''' <summary>
    ''' Compact form: with the flag True, 0x010281 gives "1.2R" and 0x010203 gives "1.2B(4)"; with
    ''' it False, both give "1.2".
    ''' </summary>
    Public Function ToShortString(ByVal aboolShowBetaReleaseLetter As Boolean) As String
        Dim lsReturnMe As System.Text.StringBuilder = New System.Text.StringBuilder(10)
        If (Me.iui32VersionInfo = 0) Then
            lsReturnMe.Append("< 1") ' should not happen
        Else
            lsReturnMe.Append(Me.VersionMajor.ToString)
            lsReturnMe.Append("."c)
            lsReturnMe.Append(Me.VersionMinor.ToString)
            If (aboolShowBetaReleaseLetter = True) Then
                If (Me.IsReleaseVersion) Then
                    lsReturnMe.Append("R")
                Else
                    lsReturnMe.Append("B(")
                    lsReturnMe.Append((Me.FixLevel + 1UI))
                    lsReturnMe.Append(")"c)
                End If
            End If
        End If
        Return lsReturnMe.ToString
    End Function
End Class
#End Region ' Specifics of each type of device 
