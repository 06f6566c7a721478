' Provides matrix helpers for square arrays indexed from 1 to size, plus a mapping from positive
' indices to short text labels. The swap exchanges the same rows and columns in two matrices and
' keeps a permutation vector in step. The Cholesky routine factors a matrix in place into its
' upper triangle. Row and column 0 are never touched.
Namespace Reporting
Module MatrixOps

    Public Sub SwapRowsAndColumns(ByRef first As Double(,), ByRef second As Double(,), ByRef size As Integer, ByRef rowA As Integer, ByRef rowB As Integer, ByRef order As Integer())
        Dim n As Integer

        ' Swapping the same rows and columns keeps a symmetric matrix symmetric, and order records
        ' where each original index now sits.
        SpecialFunctions.SwapIntegers(order(rowA), order(rowB))

        For n = 1 To size

            SpecialFunctions.Swap(first(rowA, n), first(rowB, n))
            SpecialFunctions.Swap(second(rowA, n), second(rowB, n))

        Next n

        For n = 1 To size

            SpecialFunctions.Swap(first(n, rowA), first(n, rowB))

            SpecialFunctions.Swap(second(n, rowA), second(n, rowB))

        Next n

    End Sub

    ' Algorithm 581 from Collected Algorithms of the ACM.
    ' Based on the Cholesky
    ' algorithm from on page 184 of Lawson and Hanson.
    ' TOMS 7: 4, Dec 1981,367-377.
    Public Sub CholeskyDecompose(ByRef matrix As Double(,), ByRef size As Integer, ByRef errorCode As Integer)

        Dim diagonal As Double
        Dim nextColumn As Integer
        Dim column As Integer

        Dim n As Integer
        Dim previous As Integer

        Dim k As Integer

        Dim sum As Double

        ' The upper triangle is overwritten by R, where matrix equals R transposed times R, and
        ' the strict lower triangle is never read or written. Error 1 is set only when size is at
        ' least 2 and the first pivot's root is below GlobalSettings.ChartScale.
        errorCode = 0
        matrix(1, 1) = Math.Sqrt(matrix(1, 1))

        For n = 2 To size

            If (matrix(1, 1) < GlobalSettings.ChartScale) Then
                errorCode = 1
                Return
            End If

            matrix(1, n) = matrix(1, n) / matrix(1, 1)

        Next n

        ChartHelpers.PollForCancel()

        For column = 2 To size

            sum = 0.0

            previous = column - 1

            For n = 1 To previous
                sum += (matrix(n, column) * matrix(n, column))
            Next n

            diagonal = matrix(column, column) - sum

            ' A pivot below the threshold is treated as zero, so the rest of that row is set to
            ' zero instead of being divided by a tiny number.
            If (diagonal < GlobalSettings.ChartScale) Then
                diagonal = 0.0
            End If

            matrix(column, column) = Math.Sqrt(diagonal)

            nextColumn = column + 1

            If (nextColumn > size) Then
                Exit For
            End If

            For n = nextColumn To size

                If ((n Mod 100) = 0) Then
                    ChartHelpers.PollForCancel()
                End If

                sum = 0.0

                For k = 1 To previous
                    sum += (matrix(k, column) * matrix(k, n))
                Next k

                If (matrix(column, column) > 0.0) Then
                    matrix(column, n) = (matrix(column, n) - sum) / matrix(column, column)
                Else
                    matrix(column, n) = 0.0
                End If

            Next n

        Next column

    End Sub


    ' Produces an uppercase letter for 1 to 26, a lowercase letter for 27 to 52,
    ' a digit for 53 to 62, and otherwise a prefix followed by the number.
    Public Function IndexToLabel(ByRef index As Integer) As String

        Select Case index

            Case 1 To 26
                ' For example, 1 gives Chr(65) = A, 27 gives Chr(97) = a, and 53 gives Chr(48) =
                ' 0.
                Return Chr(64 + index)

            Case 27 To 52
                Return Chr(70 + index)

            Case 53 To 62
                Return Chr(-5 + index)

            Case Else
                Return StringTable.ReadString(306732) + Trim(index)

        End Select


    End Function

End Module
End Namespace
