' Chooses which spending tables to write for upper and lower boundaries, based on the first look's
' GSDesign and on ReportMode. Designs 3, 6 and 9 write numbered tables starting at 1. Every other
' design from 1 to 9 writes only table 0. Each call passes the same iout by reference, so whatever
' one WriteSpendingTable call leaves in it is what the next call receives.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

    ''' <summary>
    ''' For the upper side, designs 3, 6 and 9 write tables 1, 2 and 3 in that order. Any GSDesign
    ''' outside 1 to 9 matches no case and writes nothing.
    ''' </summary>
    Private Sub SetUpperBoundaries(ByVal TestN As Integer, ByRef iout As Integer)
        Select Case Looks(0).GSDesign
            Case 1
                WriteSpendingTable(0, TestN, iout)
            Case 2
                WriteSpendingTable(0, TestN, iout)
            Case 3
                ' ReportMode 0 produces the full set of tables. Any other value, for example 1,
                ' reduces designs 3, 6 and 9 to table 1 alone.
                If ReportMode = 0 Then
                    WriteSpendingTable(1, TestN, iout)
                    WriteSpendingTable(2, TestN, iout)
                    WriteSpendingTable(3, TestN, iout)
                Else
                    WriteSpendingTable(1, TestN, iout)
                End If
            Case 4
                WriteSpendingTable(0, TestN, iout)
            Case 5
                WriteSpendingTable(0, TestN, iout)
            Case 6
                If ReportMode = 0 Then
                    WriteSpendingTable(1, TestN, iout)
                    WriteSpendingTable(2, TestN, iout)
                    WriteSpendingTable(3, TestN, iout)
                Else
                    WriteSpendingTable(1, TestN, iout)
                End If
            Case 7
                WriteSpendingTable(0, TestN, iout)
            Case 8
                WriteSpendingTable(0, TestN, iout)
            Case 9
                If ReportMode = 0 Then
                    WriteSpendingTable(1, TestN, iout)
                    WriteSpendingTable(2, TestN, iout)
                    WriteSpendingTable(3, TestN, iout)
                Else
                    WriteSpendingTable(1, TestN, iout)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors SetUpperBoundaries except that designs 3, 6 and 9 under ReportMode 0 stop after
    ''' table 2 instead of writing table 3.
    ''' </summary>
    Private Sub SetLowerBoundaries(ByVal TestN As Integer, ByRef iout As Integer)
        Select Case Looks(0).GSDesign
            Case 1
                WriteSpendingTable(0, TestN, iout)
            Case 2
                WriteSpendingTable(0, TestN, iout)
            Case 3
                If ReportMode = 0 Then
                    WriteSpendingTable(1, TestN, iout)
                    WriteSpendingTable(2, TestN, iout)
                Else
                    WriteSpendingTable(1, TestN, iout)
                End If
            Case 4
                WriteSpendingTable(0, TestN, iout)
            Case 5
                WriteSpendingTable(0, TestN, iout)
            Case 6
                If ReportMode = 0 Then
                    WriteSpendingTable(1, TestN, iout)
                    WriteSpendingTable(2, TestN, iout)
                Else
                    WriteSpendingTable(1, TestN, iout)
                End If
            Case 7
                WriteSpendingTable(0, TestN, iout)
            Case 8
                WriteSpendingTable(0, TestN, iout)
            Case 9
                ' As in the other designs, tables are written in ascending order, so iout passes
                ' from table 1 to table 2.
                If ReportMode = 0 Then
                    WriteSpendingTable(1, TestN, iout)
                    WriteSpendingTable(2, TestN, iout)
                Else
                    WriteSpendingTable(1, TestN, iout)
                End If
        End Select
    End Sub

End Class
End Namespace
