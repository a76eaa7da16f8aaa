''' <summary>
''' Shows or hides groups of Windows Forms controls by their position in an ordered list. A manager
''' keeps the groups in an ArrayList. UpdateVisibility shows the groups whose index is below a
''' threshold and hides the rest, so groups must be added in display order. Each group applies
''' visibility or enabled state to every non-null control it holds, and it caches the last
''' visibility it was given. The checkbox variants also force the Checked state of groups being
''' hidden, and EnableAllVisible changes only groups whose cached flag says visible.
''' </summary>
Public Class CheckboxControlSetVisibilityManager
    Inherits ControlSetVisibilityManager

    ''' <summary>
    ''' Takes only CheckboxControlSet, so sets added here pass the conversion done inside the
    ''' checkbox UpdateVisibility.
    ''' </summary>
    Sub AddControlSet(ByVal aControlSet As CheckboxControlSet)
        Me.iaControlSets.Add(aControlSet)
    End Sub
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Example: with five sets and a threshold of 3, indexes 0 to 2 are shown, and 3 and 4 are
    ''' hidden with their checkboxes set to the given state; a threshold of 0 or less hides every
    ''' set.
    ''' </summary>
    Public Overloads Sub UpdateVisibility(ByVal aiVisibilityThreshold As Integer, ByVal aboolNewInvisibleCheckedState As Boolean)
        Dim liIndex As Integer
        Dim lCheckboxCtrlSet As CheckboxControlSet

        For liIndex = 0 To Me.iaControlSets.Count - 1
            lCheckboxCtrlSet = Me.iaControlSets(liIndex)
            ' A Nothing entry is skipped but still takes an index, so it counts toward the
            ' threshold.
            If Not lCheckboxCtrlSet Is Nothing Then
                lCheckboxCtrlSet.SetVisibleWithNewInvisibleCheckedState((liIndex < aiVisibilityThreshold), aboolNewInvisibleCheckedState)
            End If
        Next liIndex
    End Sub

End Class



Public Class CheckboxControlSet
    Inherits ControlSet

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Visible sets keep whatever check state they had; only a set being hidden has its checkboxes
    ''' overwritten.
    ''' </summary>
    Overloads Sub SetVisibleWithNewInvisibleCheckedState(ByVal aboolValue As Boolean, ByVal aboolNewInvisibleCheckedState As Boolean)
        Me.SetVisible(aboolValue)

        If aboolValue = False Then
            'if the set is being invisible, uncheck the checkbox
            Dim lCtrl As CheckBox
            ' The loop converts each element to CheckBox, so a set handled here must hold only
            ' checkboxes or Nothing.
            For Each lCtrl In Me.iaControls
                If Not lCtrl Is Nothing Then
                    lCtrl.Checked = aboolNewInvisibleCheckedState
                End If
            Next
        End If
    End Sub
End Class

Public Class ControlSetVisibilityManager
    Public iaControlSets As System.Collections.ArrayList
    Public Sub New()
        Me.iaControlSets = New System.Collections.ArrayList(10)
    End Sub
    Public Sub New(ByVal aiCapacity As Integer)
        Me.iaControlSets = New System.Collections.ArrayList(aiCapacity)
    End Sub

    ''' <summary>
    ''' Duplicates are stored as separate entries, each with its own index compared against the
    ''' threshold.
    ''' </summary>
    Public Overridable Sub AddControlSet(ByVal aControlSet As ControlSet)
        ' Probably should try to limit duplication of control sets, 
        ' but for now just add them.
        Me.iaControlSets.Add(aControlSet)
    End Sub

    Public Overloads Sub UpdateVisibility(ByVal aiVisibilityThreshold As Integer)
        Dim liIndex As Integer
        Dim lControlSet As ControlSet

        For liIndex = 0 To Me.iaControlSets.Count - 1
            lControlSet = Me.iaControlSets(liIndex)
            If Not lControlSet Is Nothing Then
                lControlSet.SetVisible(liIndex < aiVisibilityThreshold)
            End If
        Next liIndex
    End Sub


    Public Sub EnableAllVisible(ByVal aboolNewValue As Boolean)
        Dim lCheckboxCtrlSet As CheckboxControlSet
        Dim liIndex As Integer

        For liIndex = 0 To Me.iaControlSets.Count - 1
            lCheckboxCtrlSet = Me.iaControlSets(liIndex)
            ' A bit of a hack, but at present this behavior only applies to checkboxes.
            If Not (lCheckboxCtrlSet Is Nothing) AndAlso lCheckboxCtrlSet.Visible Then
                lCheckboxCtrlSet.Enable(aboolNewValue)
            End If
        Next

    End Sub
End Class

Public Class ControlSet
    Public iaControls As System.Collections.ArrayList
    Protected iboolVisible As Boolean
    Public Sub New()
        ' Most of the groups will have up to three components,
        ' but some have fewer or more.
        Me.iaControls = New System.Collections.ArrayList(6)
    End Sub
    Public Sub New(ByVal aiCapacity As Integer)
        Me.iaControls = New System.Collections.ArrayList(aiCapacity)
    End Sub

    Public Sub Add(ByVal aCtrl As Windows.Forms.Control)
        Me.iaControls.Add(aCtrl)
    End Sub

    Public Property Visible() As Boolean
        Get
            Return Me.iboolVisible
        End Get
        Set(ByVal aboolValue As Boolean)
            Me.SetVisible(aboolValue)
        End Set
    End Property

    Public Overloads Sub SetVisible(ByVal aboolValue As Boolean)
        Dim lCtrl As Control

        For Each lCtrl In Me.iaControls
            If Not lCtrl Is Nothing Then
                lCtrl.Visible = aboolValue
            End If
        Next lCtrl

        ' The flag is stored even when the set has no controls, so an empty set still reports the
        ' requested visibility.
        iboolVisible = aboolValue

    End Sub
    Public Sub Enable(ByVal aboolNewValue As Boolean)
        Dim lCtrl As Control

        For Each lCtrl In iaControls
            If Not lCtrl Is Nothing Then
                lCtrl.Enabled = aboolNewValue
            End If
        Next
    End Sub
End Class
