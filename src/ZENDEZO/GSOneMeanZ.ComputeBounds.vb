' Both routines pick which WriteSpendingReport sections to write from the design code of the first
' look (_looks(0)) and from _printMode. Codes 3, 6 and 9 get numbered sections 1 and up, while the
' other codes from 1 to 9 get one section 0. ps passes through unchanged. ff is passed by
' reference through every call, so each write receives the value left by the one before it. Any
' code outside 1 to 9 writes nothing.
Imports System.Math

Namespace ZENDEZO
  Partial Public NotInheritable Class GSOneMeanZ

    ' Local Routines
    Private Sub ComputeUpperBounds(ByVal ps As Integer, ByRef ff As Integer)
      ' Only the first look's design code is read. Codes 1, 2, 4, 5, 7 and 8 each write the single
      ' section 0.
      Select Case Me._looks(0).GSDesign
        Case 1
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 2
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 3
          ' A _printMode of 0 writes sections 1, 2 and 3 in that order. Any other mode writes
          ' section 1 only.
          If Me._printMode = 0 Then
            Call Me.WriteSpendingReport(1, ps, ff)
            Call Me.WriteSpendingReport(2, ps, ff)
            Call Me.WriteSpendingReport(3, ps, ff)
          Else
            Call Me.WriteSpendingReport(1, ps, ff)
          End If
        Case 4
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 5
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 6
          If Me._printMode = 0 Then
            Call Me.WriteSpendingReport(1, ps, ff)
            Call Me.WriteSpendingReport(2, ps, ff)
            Call Me.WriteSpendingReport(3, ps, ff)
          Else
            Call Me.WriteSpendingReport(1, ps, ff)
          End If
        Case 7
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 8
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 9
          If Me._printMode = 0 Then
            Call Me.WriteSpendingReport(1, ps, ff)
            Call Me.WriteSpendingReport(2, ps, ff)
            Call Me.WriteSpendingReport(3, ps, ff)
          Else
            Call Me.WriteSpendingReport(1, ps, ff)
          End If
      End Select
    End Sub

    ''' <summary>
    ''' Uses the same code groups as ComputeUpperBounds. For codes 3, 6 and 9 with _printMode 0, it
    ''' stops after section 2 and never writes section 3.
    ''' </summary>
    Private Sub ComputeLowerBounds(ByVal ps As Integer, ByRef ff As Integer)
      Select Case Me._looks(0).GSDesign
        Case 1
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 2
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 3
          If Me._printMode = 0 Then
            Call Me.WriteSpendingReport(1, ps, ff)
            Call Me.WriteSpendingReport(2, ps, ff)
          Else
            Call Me.WriteSpendingReport(1, ps, ff)
          End If
        Case 4
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 5
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 6
          If Me._printMode = 0 Then
            Call Me.WriteSpendingReport(1, ps, ff)
            Call Me.WriteSpendingReport(2, ps, ff)
          Else
            Call Me.WriteSpendingReport(1, ps, ff)
          End If
        Case 7
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 8
          Call Me.WriteSpendingReport(0, ps, ff)
        Case 9
          If Me._printMode = 0 Then
            Call Me.WriteSpendingReport(1, ps, ff)
            Call Me.WriteSpendingReport(2, ps, ff)
          Else
            Call Me.WriteSpendingReport(1, ps, ff)
          End If
      End Select
    End Sub

  End Class

End Namespace
