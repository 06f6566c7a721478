Namespace Reporting
    ''' <summary>
    ''' Reading lists of per-category values typed into a procedure's panel.
    ''' </summary>
    Partial Module MessageWriter

        ''' <summary>
        ''' The prior weights of count categories from the list typed in text:
        ''' weights(1..count) take the numbers in the order given, a list shorter than count is
        ''' expanded by repeating its last number (an empty one gives equal weights), and the
        ''' weights are then scaled to sum to 1. formError is left as it is.
        ''' </summary>
        Public Sub ExpandWeights(ByVal text As String, ByVal count As Integer, ByRef weights() As Double, ByRef formError As String)
            Dim values() As Double = Nothing
            Dim n As Integer = SeriesModule.ParseNumericList(0, text, values)
            Dim total As Double = 0
            ReDim weights(count)
            For k As Integer = 1 To count
                If n = 0 Then
                    weights(k) = 1
                ElseIf k <= n Then
                    weights(k) = values(k)
                Else
                    weights(k) = values(n)
                End If
                total += weights(k)
            Next k
            If total > 0 Then
                For k As Integer = 1 To count
                    weights(k) = weights(k) / total
                Next k
            End If
        End Sub

    End Module
End Namespace
