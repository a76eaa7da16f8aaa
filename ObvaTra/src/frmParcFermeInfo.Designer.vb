<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParcFermeInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParcFermeInfo))
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblMfg = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblRiderNo = New System.Windows.Forms.Label
        Me.cboManufacturer = New System.Windows.Forms.ComboBox
        Me.updRiderNumber = New System.Windows.Forms.NumericUpDown
        CType(Me.updRiderNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(34, 108)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblMfg
        '
        Me.lblMfg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMfg.Location = New System.Drawing.Point(30, 27)
        Me.lblMfg.Name = "lblMfg"
        Me.lblMfg.Size = New System.Drawing.Size(188, 20)
        Me.lblMfg.TabIndex = 2
        Me.lblMfg.Text = "Motorcycle Manufacturer:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblMfg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(270, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblRiderNo
        '
        Me.lblRiderNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiderNo.Location = New System.Drawing.Point(30, 57)
        Me.lblRiderNo.Name = "lblRiderNo"
        Me.lblRiderNo.Size = New System.Drawing.Size(188, 20)
        Me.lblRiderNo.TabIndex = 4
        Me.lblRiderNo.Text = "Rider Number:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblRiderNo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboManufacturer
        '
        Me.cboManufacturer.FormattingEnabled = True
        Me.cboManufacturer.Location = New System.Drawing.Point(224, 29)
        Me.cboManufacturer.Name = "cboManufacturer"
        Me.cboManufacturer.Size = New System.Drawing.Size(121, 21)
        Me.cboManufacturer.TabIndex = 6
        '
        'updRiderNumber
        '
        Me.updRiderNumber.Location = New System.Drawing.Point(225, 60)
        Me.updRiderNumber.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.updRiderNumber.Name = "updRiderNumber"
        Me.updRiderNumber.Size = New System.Drawing.Size(120, 20)
        Me.updRiderNumber.TabIndex = 7
        '
        'frmParcFermeInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 143)
        Me.Controls.Add(Me.updRiderNumber)
        Me.Controls.Add(Me.cboManufacturer)
        Me.Controls.Add(Me.lblRiderNo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblMfg)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParcFermeInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parc Ferme Info"
        CType(Me.updRiderNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblMfg As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblRiderNo As System.Windows.Forms.Label
    Friend WithEvents cboManufacturer As System.Windows.Forms.ComboBox
    Friend WithEvents updRiderNumber As System.Windows.Forms.NumericUpDown
End Class
