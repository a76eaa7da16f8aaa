''' <summary>
''' The CAN tab's "Data Formats" window: each CAN data item of the CAN tab with the number that the
''' configuration stores for it (a bit of the live-data byte, or the CAN event numbers).
''' </summary>
Public Class frmCanIdsTable
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has two columns: the item's text, and the number or numbers stored for it.
    ''' </summary>
    Friend lvwItems As ListView

    Public Sub New()
        Me.Text = "CAN Data Formats"
        Me.ClientSize = New Size(520, 420)
        lvwItems = New ListView()
        lvwItems.View = View.Details
        lvwItems.Dock = DockStyle.Fill
        lvwItems.Columns.Add("Data item", 320)
        lvwItems.Columns.Add("Number", 180)
        Me.Controls.Add(lvwItems)
    End Sub

    ''' <summary>
    ''' The form must be shown with a frmMain owner. With no owner, reading tabCanData throws, and
    ''' with another kind of owner the cast throws.
    ''' </summary>
    Private Sub frmCanIdsTable_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Clearing first keeps the rows from doubling when the form is loaded again.
        lvwItems.Items.Clear()
        AddItemsOf(CType(Me.Owner, frmMain).tabCanData)
    End Sub

    ''' <summary>
    ''' Walks the controls depth first, so check boxes inside group boxes or panels are found, and
    ''' rows follow the order of the controls.
    ''' </summary>
    Private Sub AddItemsOf(ByVal aParent As Control)
        For Each lControl As Control In aParent.Controls
            ' Only check boxes that carry a Tag are listed.
            If TypeOf lControl Is CheckBox AndAlso lControl.Tag IsNot Nothing Then
                Dim lItem As ListViewItem = lvwItems.Items.Add(lControl.Text)
                lItem.SubItems.Add(qsNumbersForTag(lControl.Tag.ToString()))
            End If
            AddItemsOf(lControl)
        Next
    End Sub

    ''' <summary>
    ''' The three event tags expand to their lists of CAN event numbers. Any other tag is shown as
    ''' its own text.
    ''' </summary>
    Private Function qsNumbersForTag(ByVal asTag As String) As String
        Dim laEvents() As frmMain.ienumCanEventNumber
        Select Case asTag
            Case "EVENT STARTED"
                laEvents = New frmMain.ienumCanEventNumber() {frmMain.ienumCanEventNumber.CAN_EVENT_1_SHIFT_STARTED, frmMain.ienumCanEventNumber.CAN_EVENT_2_BLIP_CUT_STARTED, _
                    frmMain.ienumCanEventNumber.CAN_EVENT_3_BLIP_NOCUT_STARTED, frmMain.ienumCanEventNumber.CAN_EVENT_4_TC_ACTIVE, _
                    frmMain.ienumCanEventNumber.CAN_EVENT_1_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIGURATION, frmMain.ienumCanEventNumber.CAN_EVENT_3_BLIP_STARTED_FOR_LEAF_SPRING_CONFIGURATION, _
                    frmMain.ienumCanEventNumber.CAN_EVENT_15_UP_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG, frmMain.ienumCanEventNumber.CAN_EVENT_17_DOWN_SHIFT_STARTED_FOR_LEAF_SPRING_CONFIG, _
                    frmMain.ienumCanEventNumber.CAN_EVENT_16_NEUTRAL_TO_GEAR_STARTED_FOR_LS_CONFIG, frmMain.ienumCanEventNumber.CAN_EVENT_18_GEAR_TO_NEUTRAL_STARTED_FOR_LS_CONFIG}
            Case "EVENT ENDED"
                laEvents = New frmMain.ienumCanEventNumber() {frmMain.ienumCanEventNumber.CAN_EVENT_5_SHIFT_ENDED, frmMain.ienumCanEventNumber.CAN_EVENT_6_BLIP_CUT_ENDED, _
                    frmMain.ienumCanEventNumber.CAN_EVENT_19_UP_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG, frmMain.ienumCanEventNumber.CAN_EVENT_20_DOWN_SHIFT_ENDED_FOR_LEAF_SPRING_CONFIG, _
                    frmMain.ienumCanEventNumber.CAN_EVENT_7_TC_INACTIVE}
            Case "EVENT INFO"
                laEvents = New frmMain.ienumCanEventNumber() {frmMain.ienumCanEventNumber.CAN_EVENT_8_TC_INFO}
            Case Else
                Return asTag
        End Select
        ' "EVENT INFO" gives a one-element array, so its row shows a single number without a
        ' separator.
        Dim lsaNumbers(laEvents.Length - 1) As String
        For i As Integer = 0 To laEvents.Length - 1
            ' CUInt turns each enum member into the number the configuration stores, and the
            ' numbers are joined with ", ".
            lsaNumbers(i) = CUInt(laEvents(i)).ToString()
        Next
        Return String.Join(", ", lsaNumbers)
    End Function
End Class
