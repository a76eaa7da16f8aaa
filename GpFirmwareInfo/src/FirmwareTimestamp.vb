Option Strict On
Option Explicit On
Partial Public Class FirmwareTimestamp
    ''' <summary>
    ''' Sets the time from its parts. Parts that make no valid date and time raise
    ''' FirmwareTimestampError and leave the time at 2012/01/01 00:00, the time a zero word decodes to.
    ''' </summary>
    Protected Sub SafeAssignment(ByVal aiYear As Int32, ByVal aiMonth As Int32, ByVal aiDay As Int32, ByVal aiHour As Int32, ByVal aiMinute As Int32)
        Try
            Me.idtTime = New System.DateTime(aiYear, aiMonth, aiDay, aiHour, aiMinute, 0)
        Catch ex As System.ArgumentOutOfRangeException
            Me.idtTime = New System.DateTime(2012, 1, 1, 0, 0, 0)
            Dim lsDescription As String = "Invalid firmware timestamp " & aiYear.ToString("0000") & "/" & aiMonth.ToString("00") & "/" & aiDay.ToString("00") & " " & aiHour.ToString("00") & ":" & aiMinute.ToString("00") & " rejected."
            RaiseEvent FirmwareTimestampError(lsDescription)
        End Try
    End Sub
End Class
