' Chooses which WriteSpentReport layers to write from the GSDesign value of the first entry in
' _looks and from the _mode field. Designs 3, 6 and 9 are layered: when _mode is 0 they write
' layers 1, 2 and 3 in the full variant, or layers 1 and 2 in the lite variant, and any other
' _mode writes layer 1 alone. Designs 1, 2, 4, 5, 7 and 8 write layer 0 only. Any GSDesign outside
' 1 to 9 writes nothing. Both methods pass the same position and lineCount to every call they
' make.
Option Strict Off
Option Explicit On

Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    ''' <summary>
    ''' Only _looks(0) is read, so other entries of _looks never change the choice. lineCount is
    ''' taken ByRef and the same variable goes to each call in order, so if WriteSpentReport also
    ''' takes it ByRef, each call sees the count the previous call left.
    ''' </summary>
    Private Sub ApplyDesignLayers(ByVal position As Integer, ByRef lineCount As Integer)

        With Me
            Select Case ._looks(0).GSDesign
                Case 1
                    Call WriteSpentReport(0, position, lineCount)
                Case 2
                    Call WriteSpentReport(0, position, lineCount)
                Case 3
                    ' Example: GSDesign 3 with _mode 0 writes layers 1, 2 and 3, in that order, at
                    ' the same position; with _mode 1, or any other non-zero value, it writes only
                    ' layer 1.
                    If ._mode = 0 Then
                        Call WriteSpentReport(1, position, lineCount)
                        Call WriteSpentReport(2, position, lineCount)
                        Call WriteSpentReport(3, position, lineCount)
                    Else
                        Call WriteSpentReport(1, position, lineCount)
                    End If
                Case 4
                    Call WriteSpentReport(0, position, lineCount)
                Case 5
                    Call WriteSpentReport(0, position, lineCount)
                Case 6
                    If ._mode = 0 Then
                        Call WriteSpentReport(1, position, lineCount)
                        Call WriteSpentReport(2, position, lineCount)
                        Call WriteSpentReport(3, position, lineCount)
                    Else
                        Call WriteSpentReport(1, position, lineCount)
                    End If

                Case 7
                    Call WriteSpentReport(0, position, lineCount)

                Case 8
                    Call WriteSpentReport(0, position, lineCount)

                Case 9
                    If ._mode = 0 Then
                        Call WriteSpentReport(1, position, lineCount)
                        Call WriteSpentReport(2, position, lineCount)
                        Call WriteSpentReport(3, position, lineCount)
                    Else
                        Call WriteSpentReport(1, position, lineCount)
                    End If
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Uses the same dispatch as ApplyDesignLayers, except that layered designs under _mode 0 stop
    ''' after layer 2. Non-layered designs and non-zero _mode make the same calls as the full
    ''' variant.
    ''' </summary>
    Private Sub ApplyDesignLayersLite(ByVal position As Integer, ByRef lineCount As Integer)

        With Me
            Select Case ._looks(0).GSDesign
                Case 1
                    Call WriteSpentReport(0, position, lineCount)
                Case 2
                    Call WriteSpentReport(0, position, lineCount)
                Case 3
                    If ._mode = 0 Then
                        Call WriteSpentReport(1, position, lineCount)
                        Call WriteSpentReport(2, position, lineCount)
                    Else
                        Call WriteSpentReport(1, position, lineCount)
                    End If
                Case 4
                    Call WriteSpentReport(0, position, lineCount)
                Case 5
                    Call WriteSpentReport(0, position, lineCount)
                Case 6
                    If ._mode = 0 Then
                        Call WriteSpentReport(1, position, lineCount)
                        Call WriteSpentReport(2, position, lineCount)
                    Else
                        Call WriteSpentReport(1, position, lineCount)
                    End If

                Case 7
                    Call WriteSpentReport(0, position, lineCount)

                Case 8
                    Call WriteSpentReport(0, position, lineCount)

                Case 9
                    ' Design 9 with _mode 0 writes layers 1 and 2 here, one call fewer than the
                    ' full variant.
                    If ._mode = 0 Then
                        Call WriteSpentReport(1, position, lineCount)
                        Call WriteSpentReport(2, position, lineCount)
                    Else
                        Call WriteSpentReport(1, position, lineCount)
                    End If
            End Select
        End With

    End Sub

End Class
End Namespace
