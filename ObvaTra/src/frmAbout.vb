Option Strict On

Imports System.Text

Public Class frmAbout
  ' -----------------------------------------------------------------------  frmAbout_Load  -----
  Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim qsCompanyName As String
    Dim liFinalDecimalIdx As Integer
    Dim sVersionMinorMajor As String

    ' Set the Title of the Form
    qsCompanyName = "Northfield Racing Components"
    Me.Text = "About " & Application.ProductName
    Me.lblProductName.Text = Application.ProductName

    ' Remove Build Number
    liFinalDecimalIdx = Me.ProductVersion.LastIndexOf(CChar("."))
    sVersionMinorMajor = Me.ProductVersion.Substring(0, liFinalDecimalIdx)
    liFinalDecimalIdx = sVersionMinorMajor.LastIndexOf(CChar("."))
    sVersionMinorMajor = Me.ProductVersion.Substring(0, liFinalDecimalIdx)

    Dim loStrBldr As New System.Text.StringBuilder(250)

    loStrBldr.Append("Version:  ")
    loStrBldr.AppendLine(sVersionMinorMajor)
    loStrBldr.AppendLine()
    loStrBldr.Append("Created By:  ")
    loStrBldr.AppendLine(qsCompanyName)
    loStrBldr.AppendLine()
    loStrBldr.Append("Copyright (c) 2013-")
    ' The notice's end year comes from the system clock each time the form loads.
    loStrBldr.Append(DateTime.Now.Year.ToString)
    loStrBldr.Append(" ")
    loStrBldr.Append(qsCompanyName)

    Me.lblDescription.Text = loStrBldr.ToString()
    ' Enter and Escape both act as the OK button, whose click handler closes the form.
    Me.AcceptButton = Me.btnOK
    Me.CancelButton = Me.btnOK

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Me.Close()
  End Sub

End Class
