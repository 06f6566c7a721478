' Chooses which spending tables to write for the upper and lower bounds, going only by the design
' code of the first look and the SkipSummary flag. Both methods pass the same column c and the
' by-reference row r to each WriteSpendingTable call in turn, so any change a call makes to r
' carries into the next call and back to the caller. Design codes outside 1 to 9 write nothing.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

    ''' <summary>
    ''' For designs 3, 6 and 9 this writes table 1, then tables 2 and 3 unless SkipSummary is set;
    ''' every other listed design writes only table 0.
    ''' </summary>
    Private Sub ComputeUpperBounds(ByVal c As Integer, ByRef r As Integer)
        ' Only the first look's design is read; later entries in Looks play no part in the choice.
        Select Case Looks(0).GSDesign
            Case 1
                WriteSpendingTable(0, c, r)
            Case 2
                WriteSpendingTable(0, c, r)
            Case 3
                ' Any nonzero SkipSummary, not just 1, cuts the output to table 1 alone.
                If (SkipSummary = 0) Then
                    WriteSpendingTable(1, c, r)
                    WriteSpendingTable(2, c, r)
                    WriteSpendingTable(3, c, r)
                Else
                    WriteSpendingTable(1, c, r)
                End If
            Case 4
                WriteSpendingTable(0, c, r)
            Case 5
                WriteSpendingTable(0, c, r)
            Case 6
                If (SkipSummary = 0) Then
                    WriteSpendingTable(1, c, r)
                    WriteSpendingTable(2, c, r)
                    WriteSpendingTable(3, c, r)
                Else
                    WriteSpendingTable(1, c, r)
                End If
            Case 7
                WriteSpendingTable(0, c, r)
            Case 8
                WriteSpendingTable(0, c, r)
            Case 9
                If (SkipSummary = 0) Then
                    WriteSpendingTable(1, c, r)
                    WriteSpendingTable(2, c, r)
                    WriteSpendingTable(3, c, r)
                Else
                    WriteSpendingTable(1, c, r)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the upper-bound method except that designs 3, 6 and 9 stop at table 2, so design 6
    ''' with SkipSummary 0 writes tables 1 and 2.
    ''' </summary>
    Private Sub ComputeLowerBounds(ByVal c As Integer, ByRef r As Integer)
        Select Case Looks(0).GSDesign
            Case 1
                WriteSpendingTable(0, c, r)
            Case 2
                WriteSpendingTable(0, c, r)
            Case 3
                If (SkipSummary = 0) Then
                    WriteSpendingTable(1, c, r)
                    WriteSpendingTable(2, c, r)
                Else
                    WriteSpendingTable(1, c, r)
                End If
            Case 4
                WriteSpendingTable(0, c, r)
            Case 5
                WriteSpendingTable(0, c, r)
            Case 6
                If (SkipSummary = 0) Then
                    WriteSpendingTable(1, c, r)
                    WriteSpendingTable(2, c, r)
                Else
                    WriteSpendingTable(1, c, r)
                End If
            Case 7
                WriteSpendingTable(0, c, r)
            Case 8
                WriteSpendingTable(0, c, r)
            Case 9
                ' As above, a nonzero SkipSummary leaves only table 1.
                If (SkipSummary = 0) Then
                    WriteSpendingTable(1, c, r)
                    WriteSpendingTable(2, c, r)
                Else
                    WriteSpendingTable(1, c, r)
                End If
        End Select
    End Sub
End Class
End Namespace
