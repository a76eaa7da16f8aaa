''' <summary>
''' Tallies gear shifts by initiating gear: HMSS completions, split into analog and digital, a
''' histogram of HMSS shift duration per gear, and shifts judged successful. Callers set the
''' initiating gear before noting a completion, because every per-gear tally is indexed by it. Each
''' Note method moves a running event number forward. NoteShiftCompletion records the completion
''' event, and NoteNewGearDetermined measures the response from that event. Clear resets the tallies
''' and the histogram bounds but leaves the gear and event numbers alone.
''' </summary>
Public Class GpShiftStatistics
  ' Maximum initiating gear
  Public Const iuiMaxInitiatingGear As UInteger = 6

  Public iuiShiftCount As UInteger
  Public iuiHmssShiftCount As UInteger
  Public iuiHmssAnalogCount As UInteger
  Public iuiHmssDigitalCount As UInteger
  ''' <summary>
  ''' Each per-gear array has seven elements, indices 0 to 6, which matches iuiMaxInitiatingGear.
  ''' </summary>
  Public iuiaShiftCountsByGear() As UInteger = {0, 0, 0, 0, 0, 0, 0}
  Public iuiaHmssShiftCountsByGear() As UInteger = {0, 0, 0, 0, 0, 0, 0}
  Public iuiaHmssAnalogShiftCountsByGear() As UInteger = {0, 0, 0, 0, 0, 0, 0}
  Public iuiaHmssDigitalShiftCountsByGear() As UInteger = {0, 0, 0, 0, 0, 0, 0}
  Public iuiaSuccessfulShiftCountsByGear() As UInteger = {0, 0, 0, 0, 0, 0, 0}
  ''' <summary>
  ''' Rows are gears 0 to 6 and columns are durations 0 to 127.
  ''' </summary>
  Public iuiaBreakdownOfHmssShiftCounts(iuiMaxInitiatingGear, 127) As UInteger
  Public iuiFirstBreakdownRowWithData As UInteger
  Public iuiLastBreakdownRowWithData As UInteger
  Public iuiInitiatingGear As UInteger
  Public iuiRelevantEventNumber As UInteger
  Public iuiEventNumberWhereLastShiftWasCompleted As UInteger

  Public Sub Clear()
    Dim liuiGear As UInteger
    Dim liuiDuration As UInteger

    iuiShiftCount = 0
    iuiHmssShiftCount = 0
    iuiHmssAnalogCount = 0
    iuiHmssDigitalCount = 0
    iuiaShiftCountsByGear = {0, 0, 0, 0, 0, 0, 0}
    iuiaHmssShiftCountsByGear = {0, 0, 0, 0, 0, 0, 0}
    iuiaHmssAnalogShiftCountsByGear = {0, 0, 0, 0, 0, 0, 0}
    iuiaHmssDigitalShiftCountsByGear = {0, 0, 0, 0, 0, 0, 0}
    iuiaSuccessfulShiftCountsByGear = {0, 0, 0, 0, 0, 0, 0}
    For liuiGear = 0 To iuiMaxInitiatingGear
      For liuiDuration = 0 To 127
        iuiaBreakdownOfHmssShiftCounts(liuiGear, liuiDuration) = 0
      Next
    Next
    ' These start as an inverted range, first 127 and last 0, so the first recorded duration
    ' narrows them.
    iuiFirstBreakdownRowWithData = &H7F
    iuiLastBreakdownRowWithData = &H0
  End Sub

  Public Sub SetInitiatingGear(ByVal auiGear As UInteger)
    iuiInitiatingGear = auiGear
  End Sub

  Public Sub NoteShiftInitiated()
    iuiShiftCount += 1
    iuiRelevantEventNumber += 1
  End Sub

  Public Sub NoteShiftCompletion(ByVal auiEventNo As UInteger, ByVal aboolWasHmssCompletion As Boolean, ByVal aboolWasHmssAnalog As Boolean, ByVal auiHmssShiftDuration As UInteger)
    ' A gear above 6 skips every tally, but the event numbers below are still updated.
    If aboolWasHmssCompletion AndAlso iuiInitiatingGear <= iuiaBreakdownOfHmssShiftCounts.GetUpperBound(0) Then
      iuiHmssShiftCount += 1
      iuiaHmssShiftCountsByGear(iuiInitiatingGear) += 1
      If aboolWasHmssAnalog Then
        iuiaHmssAnalogShiftCountsByGear(iuiInitiatingGear) += 1
      Else
        iuiaHmssDigitalShiftCountsByGear(iuiInitiatingGear) += 1
      End If
      ' A duration above 127 still counts toward the HMSS totals but is left out of the histogram.
      If auiHmssShiftDuration <= iuiaBreakdownOfHmssShiftCounts.GetUpperBound(1) Then
        iuiaBreakdownOfHmssShiftCounts(iuiInitiatingGear, auiHmssShiftDuration) += 1
        If auiHmssShiftDuration < iuiFirstBreakdownRowWithData Then
          iuiFirstBreakdownRowWithData = auiHmssShiftDuration
        End If
        If auiHmssShiftDuration > iuiLastBreakdownRowWithData Then
          iuiLastBreakdownRowWithData = auiHmssShiftDuration
        End If
      End If
    End If
    iuiRelevantEventNumber = auiEventNo
    iuiEventNumberWhereLastShiftWasCompleted = auiEventNo
  End Sub

  Public Sub NoteNewGearDetermined(ByVal auiGear As UInteger)
    iuiRelevantEventNumber += 1
    ' Only a gear exactly one above the initiating gear can count as a success.
    If auiGear = (iuiInitiatingGear + 1) Then
      ' For example, a completion at event 10, then a lever release (11), then a new gear (12)
      ' gives 12 - 10 = 2, which counts as successful.
      Dim liuiShiftResponseTime As UInteger = iuiRelevantEventNumber - iuiEventNumberWhereLastShiftWasCompleted

      If liuiShiftResponseTime <= 2 Then
        iuiaSuccessfulShiftCountsByGear(iuiInitiatingGear) += 1
      End If
    End If
  End Sub

  Public Sub NoteLeverReleased()
    iuiRelevantEventNumber += 1
  End Sub

  Public Sub NoteBlipInitiated()
    iuiRelevantEventNumber += 1
  End Sub

  Public Sub NoteBlipCompleted()
    iuiRelevantEventNumber += 1
  End Sub

End Class
