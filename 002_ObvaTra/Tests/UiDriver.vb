Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Builds frmMain as the program does and answers the modal dialogs (message boxes, file dialogs,
''' other forms) that appear while an action runs.
''' </summary>
Public Class UiDriver
    Implements IDisposable

    Public ReadOnly Form As ObvaTra.frmMain
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly iAnswers As New Queue(Of Action(Of Form))
    Private iSeen As HashSet(Of Form)
    Private WithEvents iTimer As New Timer() With {.Interval = 50}

    Public Sub New()
        Form = New ObvaTra.frmMain()
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Runs an action, answering each modal dialog in turn with the queued answers.</summary>
    Public Sub Run(ByVal aAction As Action, ParamArray aAnswers() As Action(Of Form))
        For Each a In aAnswers
            iAnswers.Enqueue(a)
        Next
        iSeen = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        iTimer.Start()
        aAction()
        Application.DoEvents()
        iTimer.Stop()
        Assert.Empty(iAnswers)
    End Sub

    Private Sub iTimer_Tick(sender As Object, e As EventArgs) Handles iTimer.Tick
        If iAnswers.Count = 0 Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso Not iSeen.Contains(f) Then
                iSeen.Add(f)
                Dim lText As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If lText IsNot Nothing Then Messages.Add(CStr(lText.GetValue(f)))
                iAnswers.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    Public Shared Function Press(ByVal asButtonText As String) As Action(Of Form)
        Return Sub(f) FindControls(Of Button)(f).First(Function(b) b.Text.Replace("&", "") = asButtonText).PerformClick()
    End Function

    ''' <summary>Types a path into a file dialog and accepts it.</summary>
    Public Shared Function ChooseFile(ByVal asPath As String) As Action(Of Form)
        Return Sub(f)
                   FindControls(Of ComboBox)(f).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).OrderBy(Function(c) c.Top).Last().Text = asPath
                   FindControls(Of Button)(f).First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
               End Sub
    End Function

    Public Shared Function FindControls(Of T As Control)(ByVal aParent As Control) As List(Of T)
        Dim lFound As New List(Of T)
        For Each c As Control In aParent.Controls
            If TypeOf c Is T Then lFound.Add(CType(c, T))
            lFound.AddRange(FindControls(Of T)(c))
        Next
        Return lFound
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        Form.Dispose()
        Application.DoEvents()
    End Sub
End Class
