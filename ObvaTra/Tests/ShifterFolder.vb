''' <summary>
''' The folder of a simulated shifter in a temporary directory, plugged in through
''' SHIFTER_STANDIN_DIR: flash.bin holds an application's firmware info block.
''' </summary>
Public Class ShifterFolder
    Implements IDisposable

    Public ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "shifter-" & Guid.NewGuid().ToString("N"))

    Public Sub New(ByVal asState As String, Optional ByVal aType As UInteger = 1, Optional ByVal aVersion As UInteger = &H20380UI)
        IO.Directory.CreateDirectory(Dir)
        Dim lFlash(&H1FFFF) As Byte
        For i As Integer = 0 To lFlash.Length - 1
            lFlash(i) = &HFF
        Next
        Words(&HF48UI, aType, aVersion, &H22229EUI, 7UI).CopyTo(lFlash, &H1FFE0)
        IO.File.WriteAllBytes(Path("flash.bin"), lFlash)
        IO.File.WriteAllText(Path("state.txt"), asState.Replace("; ", vbLf))
        Environment.SetEnvironmentVariable("SHIFTER_STANDIN_DIR", Dir)
    End Sub

    Public Function Path(ByVal asName As String) As String
        Return IO.Path.Combine(Dir, asName)
    End Function

    ''' <summary>Events of 8 bytes: data (3 bytes), type, timestamp.</summary>
    Public Shared Function Events(ByVal aType As Byte, ByVal aCount As Integer) As Byte()
        Return Enumerable.Range(0, aCount).SelectMany(Function(i) Words(CUInt(i) Or (CUInt(aType) << 24), CUInt(i * 100))).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SHIFTER_STANDIN_DIR", Nothing)
        IO.Directory.Delete(Dir, True)
    End Sub
End Class
