''' <summary>Writes Intel HEX files for the tests: application words from &amp;H1D004C00 and the firmware info block.</summary>
Public Module HexFiles
    Public Function Record(ByVal aType As Byte, ByVal aOffset As Integer, ParamArray aData() As Byte) As String
        ' A record consists of its byte count, its 16-bit offset high byte first, its type, the
        ' data and a checksum.
        Dim lBytes As New List(Of Byte) From {CByte(aData.Length), CByte(aOffset >> 8), CByte(aOffset And &HFF), aType}
        lBytes.AddRange(aData)
        Dim lSum As Integer = lBytes.Sum(Function(b) CInt(b))
        ' The checksum is the two's complement of the byte sum. For Record(4, 0, &H1D, &H0) the
        ' bytes 02 00 00 04 1D 00 sum to &H23, so the checksum is &HDD. The outer And &HFF turns a
        ' sum of 256 into 0 instead of overflowing CByte.
        lBytes.Add(CByte((256 - (lSum And &HFF)) And &HFF))
        Return ":" & String.Concat(lBytes.Select(Function(b) b.ToString("X2")))
    End Function

    Public Function Words(ParamArray aWords() As UInteger) As Byte()
        ' Each word is emitted in BitConverter's byte order, the machine's own.
        Return aWords.SelectMany(Function(w) BitConverter.GetBytes(w)).ToArray()
    End Function

    ''' <summary>Lines of a believable shifter HEX file (3600 data records and the info block).</summary>
    Public Function ShifterHexLines(ByVal aTargetDevice As UInteger, ByVal aType As UInteger, ByVal aVersion As UInteger) As List(Of String)
        ' An extended linear address record (type 4) sets the upper 16 address bits to &H1D00 for
        ' the data records that follow.
        Dim lLines As New List(Of String) From {Record(4, 0, &H1D, &H0)}
        For i As Integer = 0 To 3599
            Dim lAddr As Integer = &H4C00 + i * 16
            ' Words start at &H4C00 and step 16 bytes until &H10000. That gives (&H10000 − &H4C00)
            ' / 16 = 2880 records in this segment.
            If lAddr >= &H10000 Then Exit For
            lLines.Add(Record(0, lAddr, Words(CUInt(lAddr), CUInt(lAddr + 4), CUInt(lAddr + 8), CUInt(lAddr + 12))))
        Next
        lLines.Add(Record(4, 0, &H1D, &H1))
        ' At this point the list holds 2882 lines (2880 data records plus two address records).
        ' The bound 3599 − 2882 + 2 = 719 yields 720 more records, 3600 data records in all. The
        ' For bound is evaluated once, so adding lines inside the loop does not move it.
        For i As Integer = 0 To 3599 - lLines.Count + 2
            lLines.Add(Record(0, i * 16, Words(CUInt(i), 0UI, 0UI, 0UI)))
        Next
        ' The info block at &H1D01FFE0 holds five words: device, type, version, the timestamp
        ' &H22229E and 7. It ends at &H1D01FFF4.
        lLines.Add(Record(0, &HFFE0, Words(aTargetDevice, aType, aVersion, &H22229EUI, 7UI)))
        ' A type-5 start linear address record points at &H1D004C00, followed by the end-of-file
        ' record.
        lLines.Add(Record(5, 0, &H1D, &H0, &H4C, &H0))
        lLines.Add(Record(1, 0))
        Return lLines
    End Function

    Public Function WriteHex(ByVal aLines As IEnumerable(Of String)) As String
        ' A GUID file name keeps parallel or repeated tests from sharing a HEX file.
        Dim lPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".hex")
        IO.File.WriteAllLines(lPath, aLines)
        Return lPath
    End Function
End Module
