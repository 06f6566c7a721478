' Both methods pick which boundary reports to write for one row from the GSDesign of the first
' entry in _looks and from _outputMode, then pass the row and a by-reference index to
' WriteBoundaryReport, so the caller sees any change WriteBoundaryReport makes to index. The only
' difference between them is how many reports designs 3, 6 and 9 write when _outputMode is 0.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

  ''' <summary>
  ''' Designs 1, 2, 4, 5, 7 and 8 write report 0. Designs 3, 6 and 9 write reports 1, 2 and 3 in
  ''' mode 0, or only report 1 in any other mode. A GSDesign outside 1 to 9 writes nothing.
  ''' </summary>
  Private Sub CollectUpperBounds(ByVal row As Integer, ByRef index As Integer)

    Select Case _looks(0).GSDesign
      Case 1
        WriteBoundaryReport(0, row, index)
      Case 2
        WriteBoundaryReport(0, row, index)
      Case 3
        If _outputMode = 0 Then
          WriteBoundaryReport(1, row, index)
          WriteBoundaryReport(2, row, index)
          WriteBoundaryReport(3, row, index)
        Else
          WriteBoundaryReport(1, row, index)
        End If
      Case 4
        WriteBoundaryReport(0, row, index)
      Case 5
        WriteBoundaryReport(0, row, index)
      Case 6
        If _outputMode = 0 Then
          WriteBoundaryReport(1, row, index)
          WriteBoundaryReport(2, row, index)
          WriteBoundaryReport(3, row, index)
        Else
          WriteBoundaryReport(1, row, index)
        End If
      Case 7
        WriteBoundaryReport(0, row, index)
      Case 8
        WriteBoundaryReport(0, row, index)
      Case 9
        If _outputMode = 0 Then
          WriteBoundaryReport(1, row, index)
          WriteBoundaryReport(2, row, index)
          WriteBoundaryReport(3, row, index)
        Else
          WriteBoundaryReport(1, row, index)
        End If
    End Select
  End Sub

  Private Sub CollectLowerBounds(ByVal row As Integer, ByRef index As Integer)

    Select Case _looks(0).GSDesign
      Case 1
        WriteBoundaryReport(0, row, index)
      Case 2
        WriteBoundaryReport(0, row, index)
      Case 3
        ' Unlike the upper bounds, mode 0 writes only reports 1 and 2 here, so design 3 gives one
        ' fewer lower report.
        If _outputMode = 0 Then
          WriteBoundaryReport(1, row, index)
          WriteBoundaryReport(2, row, index)
        Else
          WriteBoundaryReport(1, row, index)
        End If
      Case 4
        WriteBoundaryReport(0, row, index)
      Case 5
        WriteBoundaryReport(0, row, index)
      Case 6
        If _outputMode = 0 Then
          WriteBoundaryReport(1, row, index)
          WriteBoundaryReport(2, row, index)
        Else
          WriteBoundaryReport(1, row, index)
        End If
      Case 7
        WriteBoundaryReport(0, row, index)
      Case 8
        WriteBoundaryReport(0, row, index)
      Case 9
        If _outputMode = 0 Then
          WriteBoundaryReport(1, row, index)
          WriteBoundaryReport(2, row, index)
        Else
          WriteBoundaryReport(1, row, index)
        End If
    End Select
  End Sub
End Class
End Namespace
