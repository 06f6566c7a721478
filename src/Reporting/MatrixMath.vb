Namespace Reporting
''' <summary>
''' The generalised symmetric eigenproblem FactorAnalysis solves for its canonical pairs, on top
''' of the symmetric eigen decomposition MatrixPrintHelpers.EigenDecomposition already performs.
''' </summary>
Module MatrixMath

    ''' <summary>
    ''' Solves matrix · v = λ · scaled · v for the symmetric matrix and the symmetric, non-negative
    ''' definite scaled matrix (both 1 to size). scaled is first brought to the identity (its
    ''' eigenvectors divided by the square roots of its eigenvalues; directions whose eigenvalue is
    ''' not above tolerance times the largest are left out, and retained counts the others); the
    ''' transformed matrix is then decomposed. eigenvalues(1 to size) come back in descending order
    ''' and rotation's columns hold the matching vectors, scaled so that v' · scaled · v = 1.
    ''' matrix and scaled are not changed; order is the size of the square arrays.
    ''' </summary>
    Public Sub ScaleAndOrthonormalize(ByRef matrix(,) As Double, ByRef size As Integer, ByRef scaled(,) As Double, ByRef rotation(,) As Double, ByRef eigenvalues() As Double, ByRef order As Integer, ByRef tolerance As Double, ByRef retained As Integer)
        Dim n As Integer = size
        Dim scaleValues() As Double = Nothing
        Dim scaleVectors(,) As Double = Nothing
        Dim whitening(n, n) As Double
        Dim transformed(n, n) As Double
        Dim values() As Double = Nothing
        Dim vectors(,) As Double = Nothing
        Dim row, col, k As Integer
        Dim total, limit As Double

        Dim scaledCopy(n, n) As Double
        For row = 1 To n
            For col = 1 To n
                scaledCopy(row, col) = scaled(row, col)
            Next col
        Next row
        MatrixPrintHelpers.EigenDecomposition(n, 1, scaledCopy, scaleValues, scaleVectors)

        ' whitening = U · D^(-1/2) over the retained directions of scaled.
        limit = Math.Abs(tolerance) * Math.Max(Math.Abs(scaleValues(1)), Double.Epsilon)
        retained = 0
        For col = 1 To n
            If scaleValues(col) > limit Then
                retained = retained + 1
                For row = 1 To n
                    whitening(row, col) = scaleVectors(row, col) / Math.Sqrt(scaleValues(col))
                Next row
            End If
        Next col

        ' transformed = whitening' · matrix · whitening.
        Dim product(n, n) As Double
        For row = 1 To n
            For col = 1 To n
                total = 0
                For k = 1 To n
                    total += matrix(row, k) * whitening(k, col)
                Next k
                product(row, col) = total
            Next col
        Next row
        For row = 1 To n
            For col = 1 To n
                total = 0
                For k = 1 To n
                    total += whitening(k, row) * product(k, col)
                Next k
                transformed(row, col) = total
            Next col
        Next row
        ChartHelpers.PollForCancel()
        MatrixPrintHelpers.EigenDecomposition(n, 1, transformed, values, vectors)

        ' rotation = whitening · vectors, so rotation' · scaled · rotation = I on the retained part.
        For row = 1 To n
            For col = 1 To n
                total = 0
                For k = 1 To n
                    total += whitening(row, k) * vectors(k, col)
                Next k
                rotation(row, col) = total
            Next col
            eigenvalues(row) = values(row)
        Next row
    End Sub

End Module
End Namespace
