''' <summary>
''' Asks for the password that unlocks a locked setting.
''' </summary>
Public Class frmAuthorization
    Inherits System.Windows.Forms.Form

    Friend txtPassword As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    ''' <summary>
    ''' Starts as Cancel, so closing the window from its title bar also reports Cancel.
    ''' </summary>
    Public iButtonPressed As DialogResult = DialogResult.Cancel

    Public Sub New()
        Me.Text = "Authorization"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(280, 100)
        Dim lblPrompt As New Label()
        lblPrompt.Text = "Password:"
        lblPrompt.SetBounds(10, 15, 70, 20)
        txtPassword = New TextBox()
        txtPassword.UseSystemPasswordChar = True
        txtPassword.SetBounds(85, 12, 180, 20)
        btnOK = New Button()
        btnOK.Text = "OK"
        btnOK.SetBounds(105, 60, 75, 25)
        btnCancel = New Button()
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(190, 60, 75, 25)
        Me.Controls.AddRange(New Control() {lblPrompt, txtPassword, btnOK, btnCancel})
        ' Enter clicks OK and Esc clicks Cancel. Both keys therefore go through the click handlers
        ' that set iButtonPressed.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Callers read iButtonPressed and txtPassword after the form closes, because Close does not
    ''' return a result.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        iButtonPressed = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        iButtonPressed = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
