' Holds one firmware build number and formats it three ways: a decimal label from ToString, a
' zero-padded eight-digit hex literal, and that literal wrapped in LONG(...).
Option Strict On
Option Explicit On
Public Class FirmwareBuildNumber
    Protected iui32BuildNumber As UInt32

    Public Sub New(ByVal aui32BuildNumber As UInt32)
        Me.iui32BuildNumber = aui32BuildNumber
    End Sub
    Public ReadOnly Property BuildNumber() As UInt32
        Get
            Return iui32BuildNumber
        End Get
    End Property
    Public ReadOnly Property HexString() As String
        Get
            ' X8 pads to eight uppercase digits, so 255 becomes 0x000000FF.
            Return "0x" + Me.iui32BuildNumber.ToString("X8")
        End Get
    End Property
    Public ReadOnly Property GldString() As String
        Get
            Return "LONG(" + Me.HexString + ")"
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return "Build " + Me.iui32BuildNumber.ToString
    End Function
End Class
