' Two routines choose which spending tables to fill from the design code of the first look,
' Looks(0).GSDesign, passing n and rc unchanged to FillSpendingTable. Designs 3, 6 and 9 fill
' numbered tables 1 upward when Mode is 0, or only table 1 otherwise. Every other listed design
' fills table 0. rc is shared by reference across each call in a routine.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

#Region " Check Error Count "

    ''' <summary>
    ''' Only Looks(0) is consulted, whatever the later looks hold; the interim routine below differs
    ''' only in where the Mode 0 loops stop.
    ''' </summary>
    Private Sub ComputeBoundaries(ByVal n As Integer, ByRef rc As Integer)
        Dim i As Integer
        Select Case Looks(0).GSDesign
            Case 1        'OF
                FillSpendingTable(0, n, rc)
            Case 2        'P
                FillSpendingTable(0, n, rc)
            Case 3        'PK
                ' With Mode 0 the loop fills tables 1, 2 and 3 in that order, never table 0, and
                ' it keeps going whatever value rc holds after each call.
                If Mode = 0 Then
                    For i = 1 To 3
                        FillSpendingTable(i, n, rc)
                    Next i
                Else
                    FillSpendingTable(1, n, rc)
                End If
            Case 4        'EX
                FillSpendingTable(0, n, rc)
            Case 5        'EXL
                FillSpendingTable(0, n, rc)
            Case 6        'EXPK
                If Mode = 0 Then
                    For i = 1 To 3
                        FillSpendingTable(i, n, rc)
                    Next i
                Else
                    FillSpendingTable(1, n, rc)
                End If
            Case 7        'HSD
                FillSpendingTable(0, n, rc)
            Case 8        'WT
                FillSpendingTable(0, n, rc)
            Case 9        'WTPK
                If Mode = 0 Then
                    For i = 1 To 3
                        FillSpendingTable(i, n, rc)
                    Next i
                Else
                    FillSpendingTable(1, n, rc)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' For designs 3, 6 and 9 with Mode 0, this fills tables 1 and 2 only, one fewer than
    ''' ComputeBoundaries; the other designs get the same single table 0 fill.
    ''' </summary>
    Private Sub ComputeInterimBoundaries(ByVal n As Integer, ByRef rc As Integer)
        Dim i As Integer
        ' A design code outside 1 to 9 matches no case, so no table is filled and rc keeps
        ' whatever the caller passed in.
        Select Case Looks(0).GSDesign
            Case 1        'OF
                FillSpendingTable(0, n, rc)
            Case 2        'P
                FillSpendingTable(0, n, rc)
            Case 3        'PK
                If Mode = 0 Then
                    For i = 1 To 2
                        FillSpendingTable(i, n, rc)
                    Next i
                Else
                    FillSpendingTable(1, n, rc)
                End If
            Case 4        'EX
                FillSpendingTable(0, n, rc)
            Case 5        'EXL
                FillSpendingTable(0, n, rc)
            Case 6        'EXPK
                If Mode = 0 Then
                    For i = 1 To 2
                        FillSpendingTable(i, n, rc)
                    Next i
                Else
                    FillSpendingTable(1, n, rc)
                End If
            Case 7        'HSD
                FillSpendingTable(0, n, rc)
            Case 8        'WT
                FillSpendingTable(0, n, rc)
            Case 9        'WTPK
                If Mode = 0 Then
                    For i = 1 To 2
                        FillSpendingTable(i, n, rc)
                    Next i
                Else
                    FillSpendingTable(1, n, rc)
                End If
        End Select
    End Sub

#End Region

End Class
End Namespace
