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

    ''' <summary>Shows the main window, answering the dialogs that its start brings up.</summary>
    Public Sub New(ParamArray aAnswers() As Action(Of Form))
        Form = New ObvaTra.frmMain()
        Run(Sub() Form.Show(), aAnswers)
    End Sub

    ''' <summary>Runs an action, answering each modal dialog in turn with the queued answers.</summary>
    Public Sub Run(ByVal aAction As Action, ParamArray aAnswers() As Action(Of Form))
        For Each a In aAnswers
            iAnswers.Enqueue(a)
        Next
        iSeen = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        iTimer.Start()
        Try
            aAction()
            WaitFor(Function() iAnswers.Count = 0)
        Finally
            iTimer.Stop()
        End Try
    End Sub

    ''' <summary>Lets the program run (its timers poll the shifter) until the condition holds.</summary>
    Public Shared Sub WaitFor(ByVal aCondition As Func(Of Boolean), Optional ByVal aiMilliseconds As Integer = 10000)
        Dim lUntil As DateTime = DateTime.Now.AddMilliseconds(aiMilliseconds)
        Application.DoEvents()
        Do Until aCondition()
            Assert.True(DateTime.Now < lUntil, "The awaited condition did not come true in time.")
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Loop
    End Sub

    Private Sub iTimer_Tick(sender As Object, e As EventArgs) Handles iTimer.Tick
        If iAnswers.Count = 0 Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso f IsNot Form AndAlso Not iSeen.Contains(f) Then
                iSeen.Add(f)
                Dim lText As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If lText IsNot Nothing Then Messages.Add(CStr(lText.GetValue(f)))
                iAnswers.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    ''' <summary>A field of the form that the program keeps to itself.</summary>
    Public Function Field(Of T)(ByVal asName As String) As T
        Const FLAGS As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim lField As FieldInfo = GetType(ObvaTra.frmMain).GetField(asName, FLAGS)
        Return CType(If(lField IsNot Nothing, lField.GetValue(Form), GetType(ObvaTra.frmMain).GetProperty(asName, FLAGS).GetValue(Form)), T)
    End Function

    ''' <summary>Runs the handler of a button that the program keeps hidden.</summary>
    Public Sub ClickHidden(ByVal asHandler As String)
        GetType(ObvaTra.frmMain).GetMethod(asHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {Nothing, EventArgs.Empty})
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
        ' frmMain does not dispose its timers itself: stop them so that they do not tick on.
        Field(Of ComponentModel.IContainer)("components").Dispose()
        Form.Close()
        Form.Dispose()
        Application.DoEvents()
    End Sub
End Class
