Public Class frmParcFermeInfo
    ''' <summary>
    ''' Only the two buttons set this flag. Closing the form any other way leaves its last value,
    ''' which is True on a new form, so the caller sees that as Cancel.
    ''' </summary>
    Public iboolCanceled As Boolean = True
    Private Sub frmGetParcFermeInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' No item is preselected, so a caller reading the selection can get Nothing.
        Me.cboManufacturer.Items.Add("Aprilia")
        Me.cboManufacturer.Items.Add("BMW")
        Me.cboManufacturer.Items.Add("Ducati")
        Me.cboManufacturer.Items.Add("Honda")
        Me.cboManufacturer.Items.Add("Kawasaki")
        Me.cboManufacturer.Items.Add("KTM")
        Me.cboManufacturer.Items.Add("MV Agusta")
        Me.cboManufacturer.Items.Add("Suzuki")
        Me.cboManufacturer.Items.Add("Triumph")
        Me.cboManufacturer.Items.Add("Yamaha")
        Me.cboManufacturer.Items.Add("Zero")

        ' Enter and Esc now raise the same Click handlers, so the flag is set either way.
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.iboolCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.iboolCanceled = True
        Me.Close()
    End Sub
End Class
