''' <summary>
''' Large readouts of the real-time values for a dyno run; frmMain fills them while Dyno View is
''' checked.
''' </summary>
Public Class frmDyno
    Inherits System.Windows.Forms.Form

    Friend lblRPM As Label
    Friend lblSpeed As Label
    Friend lblGear As Label
    Friend lblForce As Label

    Public Sub New()
        Me.Text = "Dyno View"
        Me.ClientSize = New Size(480, 400)
        lblRPM = NewReadout("RPM", 0)
        lblSpeed = NewReadout("Speed", 1)
        lblGear = NewReadout("Gear", 2)
        lblForce = NewReadout("Force", 3)
    End Sub

    Private Function NewReadout(ByVal asCaption As String, ByVal aiRow As Integer) As Label
        Dim lblCaption As New Label()
        lblCaption.Text = asCaption
        lblCaption.Font = New Font(Me.Font.FontFamily, 20)
        lblCaption.SetBounds(10, 20 + aiRow * 95, 130, 60)
        Dim lblValue As New Label()
        lblValue.Font = New Font(Me.Font.FontFamily, 40, FontStyle.Bold)
        lblValue.SetBounds(150, 5 + aiRow * 95, 320, 85)
        Me.Controls.Add(lblCaption)
        Me.Controls.Add(lblValue)
        Return lblValue
    End Function

    ' Closing only hides the window, so the default instance stays usable.
    Private Sub frmDyno_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
