Namespace Reporting
Partial Module StatTestReporter

    ''' <summary>
    ''' Fills OP.Coefficients(1 To NumContrasts, 1 To NumGroups) with the orthogonal polynomial
    ''' contrasts (linear, quadratic, ...) for equally spaced groups: each row is the power of the
    ''' centred group number made orthogonal to the lower rows, scaled so its smallest nonzero
    ''' coefficient is 1 in size (for three groups -1, 0, 1 and 1, -2, 1).
    ''' </summary>
    Private Sub ConvertDataToDoubles(ByRef OP As ResultHolder.ResultSet)
        Dim k As Integer = OP.NumGroups
        Dim m As Integer = OP.NumContrasts
        ReDim OP.Coefficients(m, k)
        Dim basis(m, k) As Double
        For j As Integer = 1 To k
            basis(0, j) = 1.0
        Next
        For p As Integer = 1 To m
            For j As Integer = 1 To k
                basis(p, j) = (j - (k + 1) / 2.0) ^ p
            Next
            For q As Integer = 0 To p - 1
                Dim dot As Double = 0.0, norm As Double = 0.0
                For j As Integer = 1 To k
                    dot += basis(p, j) * basis(q, j)
                    norm += basis(q, j) * basis(q, j)
                Next
                If norm > 0 Then
                    For j As Integer = 1 To k
                        basis(p, j) -= dot / norm * basis(q, j)
                    Next
                End If
            Next
            Dim largest As Double = 0.0
            For j As Integer = 1 To k
                largest = Math.Max(largest, Math.Abs(basis(p, j)))
            Next
            Dim smallest As Double = largest
            For j As Integer = 1 To k
                If Math.Abs(basis(p, j)) > largest * 0.000000001 Then smallest = Math.Min(smallest, Math.Abs(basis(p, j)))
            Next
            For j As Integer = 1 To k
                If Math.Abs(basis(p, j)) <= largest * 0.000000001 Or smallest = 0 Then
                    OP.Coefficients(p, j) = 0.0
                Else
                    OP.Coefficients(p, j) = Math.Round(basis(p, j) / smallest, 9)
                End If
            Next
        Next
    End Sub

End Module
End Namespace
