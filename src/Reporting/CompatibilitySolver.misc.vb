Namespace Reporting
    Partial Friend NotInheritable Class CompatibilitySolver

        ''' <summary>
        ''' The number of ways to choose k of n factors, n! / (k! (n - k)!): the number of terms of
        ''' order k in the binomial expansion. 0 when k is outside 0 to n.
        ''' </summary>
        Private Sub ComputeBinomial(ByVal n As Integer, ByVal k As Integer, ByRef result As Integer)
            Dim value As Double = 1
            If k < 0 Or k > n Then
                result = 0
                Exit Sub
            End If
            For i As Integer = 1 To k
                value = value * (n - k + i) / i
            Next i
            result = CInt(value)
        End Sub

        ''' <summary>
        ''' Steps levels to the next cell as AdvanceCounters steps Counts, over the factors whose
        ''' fixed level (fixedLevels) is 0; factors held at a level keep it. Factor i runs from 1 to
        ''' maxLevels(i).
        ''' </summary>
        Private Sub AdvanceCounters(ByVal count As Integer, ByRef maxLevels() As Integer, ByRef fixedLevels() As Integer, ByRef fixedOrders() As Integer, ByRef levels() As Integer)
            For i As Integer = 1 To count
                If fixedLevels(i) = 0 Then
                    levels(i) = levels(i) + 1
                    If levels(i) <= maxLevels(i) Then Exit Sub
                    levels(i) = 1
                End If
            Next i
        End Sub

    End Class
End Namespace
