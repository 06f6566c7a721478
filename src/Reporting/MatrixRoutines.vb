' Numerical kernels for the reporting code. They cover sweep and Gauss-Jordan pivot steps (dense,
' triangular-addressed and sparse), matrix inversion, LU factors and determinants, triangular
' inversion, a singular value decomposition, eigen-based inverse and projection, quadratic forms
' and products, and per-group median, quartile and range summaries. No module-level state exists:
' every routine reads and writes only its ByRef arguments, and most use 1-based indices and leave
' element 0 alone. Several routines ReDim their outputs, which sizes and zeroes them before
' accumulating, while others write into arrays the caller must already have sized. The sparse
' routines rely on nonZeroIndex rows whose column 0 holds a count and whose columns 1..count list
' nonzero column numbers, and they keep those lists current as elimination creates fill-in.
Namespace Reporting
Module MatrixRoutines

    ''' <summary>
    ''' Sweeps index pivot of a symmetric matrix whose entries are reached through
    ''' MapTriangularIndex, so each index pair has a single stored slot. flags records for each
    ''' index whether it is currently swept and drives the sign corrections. Entries paired with the
    ''' pivot end divided by it, every other stored entry (row, col) with col ≥ row loses
    ''' a(row,p)·a(col,p)/a(p,p), and the diagonal becomes 1/pivot. Example with flags all 0 and
    ''' pivot 1: entries addressed as (1,1)=4, (2,1)=2 and (2,2)=3 become 0.25, 0.5 and 3 − 2·0.5 =
    ''' 2, and flags(1) turns 1.
    ''' </summary>
    Public Sub PivotTableau( _
               ByRef pivot As Integer, _
               ByRef size As Integer, _
               ByRef matrix As Double(,), _
               ByRef flags As Integer())
        Dim pivotValue As Double
        Dim scaled As Double
        Dim otherValue As Double
        Dim value As Double
        Dim row As Integer
        Dim targetCol As Integer
        Dim targetRow As Integer
        Dim elemCol As Integer
        Dim elemRow As Integer
        Dim col As Integer
        Dim otherCol As Integer
        Dim otherRow As Integer
        Dim pivotCol As Integer
        Dim pivotRow As Integer
        ' Locates the pivot's diagonal slot; pivotRow and pivotCol are kept so the reciprocal can
        ' be stored there at the end.
        MatrixPrintHelpers.MapTriangularIndex(pivot, pivot, pivotRow, pivotCol)
        pivotValue = matrix(pivotRow, pivotCol)
        ' A pivot below GlobalSettings.ChartScale, including zero and any negative value, leaves
        ' both matrix and flags untouched, so an unchanged flag shows that no sweep took place.
        If pivotValue < GlobalSettings.ChartScale Then Exit Sub
        ' Divides every entry paired with the pivot, the diagonal included; the diagonal briefly
        ' becomes 1 and is overwritten with 1/pivotValue after the update loop.
        For row = 1 To size
            MatrixPrintHelpers.MapTriangularIndex(row, pivot, elemRow, elemCol)
            matrix(elemRow, elemCol) = matrix(elemRow, elemCol) / pivotValue
        Next row
        ' Updates the rest of the matrix row by row, touching only col ≥ row because each
        ' symmetric pair has a single slot.
        For row = 1 To size
            If row <> pivot Then
                MatrixPrintHelpers.MapTriangularIndex(row, pivot, elemRow, elemCol)
                value = matrix(elemRow, elemCol)
                ' When the pivot and this row are in different swept states and the pivot index is
                ' lower, the stored entry carries the opposite sign, so it is negated before use.
                If flags(pivot) <> flags(row) Then If pivot < row Then value = -value
                ' value was already divided by pivotValue, so multiplying back recovers the
                ' original coupling; in the example 0.5 · 4 gives 2.
                scaled = pivotValue * value
                For col = row To size
                    MatrixPrintHelpers.MapTriangularIndex(row, col, targetRow, targetCol)
                    ' The pivot's own column is skipped because those entries were set by the
                    ' division loop and must keep their divided values.
                    If col <> pivot Then
                        MatrixPrintHelpers.MapTriangularIndex(col, pivot, otherRow, otherCol)
                        otherValue = matrix(otherRow, otherCol)
                        ' Mirror of the sign rule for value: the entry is negated when the flags
                        ' differ and col lies before the pivot.
                        If flags(pivot) <> flags(col) Then If col < pivot Then otherValue = -otherValue
                        matrix(targetRow, targetCol) = matrix(targetRow, targetCol) - scaled * otherValue
                    End If
                Next col
                ' Applies the sign convention to the divided (row, pivot) entry for rows before
                ' the pivot, only after it has served every col of this row.
                If row < pivot Then matrix(elemRow, elemCol) = -matrix(elemRow, elemCol)
            End If
        Next row
        ' The reciprocal replaces the diagonal; in the example 1/4 = 0.25.
        matrix(pivotRow, pivotCol) = 1.0# / pivotValue
        ' Toggles the swept state, so a second sweep of the same index sees the opposite flag in
        ' the sign tests above.
        If flags(pivot) = 0 Then
            flags(pivot) = 1
        Else
            flags(pivot) = 0
        End If

    End Sub

    ''' <summary>
    ''' Performs one in-place Gauss-Jordan step on pivot of a dense rowCount × colCount matrix. The
    ''' pivot row is divided by the pivot and the pivot column is eliminated from every other row.
    ''' The pivot column then holds −factor/pivot and the diagonal holds 1/pivot. colCount may
    ''' exceed rowCount, so extra right-hand columns are carried along. Example for [[2,1],[1,3]]
    ''' with pivot 1: row 1 becomes [1, 0.5] and row 2 becomes [0, 2.5], then (2,1) = −0.5 and (1,1)
    ''' = 0.5. pivotValue returns the pivot used, or 0 when the step was refused.
    ''' </summary>
    Public Sub GaussJordanStep( _
               ByRef pivot As Integer, _
               ByRef rowCount As Integer, _
               ByRef colCount As Integer, _
               ByRef matrix As Double(,), _
               ByRef pivotValue As Double, _
               ByRef tolerance As Double)
        Dim factor As Double
        Dim index As Integer
        Dim other As Integer
        ' The test is absolute and one-sided: a diagonal at or below tolerance, including any
        ' negative value, is treated as singular.
        If matrix(pivot, pivot) > tolerance Then
            pivotValue = matrix(pivot, pivot)
            ' Normalising includes the diagonal itself, which is why the elimination below reduces
            ' (index, pivot) to factor − 1·factor = 0 before it is overwritten.
            For index = 1 To colCount
                matrix(pivot, index) = matrix(pivot, index) / pivotValue
            Next index
            For index = 1 To rowCount
                If index <> pivot Then
                    ' factor is read before the row changes, so it is the row's original coupling
                    ' to the pivot.
                    factor = matrix(index, pivot)
                    For other = 1 To colCount
                        matrix(index, other) = matrix(index, other) - matrix(pivot, other) * factor
                    Next other
                    ' Stores the Gauss-Jordan multiplier in the column just eliminated, which lets
                    ' repeated steps over all pivots build the inverse in place.
                    matrix(index, pivot) = -factor / pivotValue
                End If
            Next index
            matrix(pivot, pivot) = 1.0# / pivotValue
        Else
            ' Rejected pivot: the whole row and column are cleared, and pivotValue = 0 tells the
            ' caller that no step happened.
            pivotValue = 0.0#
            For other = 1 To rowCount
                matrix(other, pivot) = 0.0#
            Next other
            For other = 1 To colCount
                matrix(pivot, other) = 0.0#
            Next other
        End If

    End Sub

    ''' <summary>
    ''' Forward-only variant of GaussJordanStep that uses nonZeroIndex to skip zeros.
    ''' nonZeroIndex(r, 0) is the number of nonzero columns in row r, and nonZeroIndex(r, 1..count)
    ''' lists them. Only rows after pivot are eliminated, and each changed row has its list rebuilt
    ''' so later pivots see the fill-in. The acceptance threshold is relative to diagonal(pivot), a
    ''' per-index reference value supplied by the caller.
    ''' </summary>
    Public Sub SparsePivot( _
               ByRef pivot As Integer, _
               ByRef rowCount As Integer, _
               ByRef colCount As Integer, _
               ByRef matrix As Double(,), _
               ByRef nonZeroIndex As Integer(,), _
               ByRef diagonal As Double(), _
               ByRef pivotValue As Double, _
               ByRef tolerance As Double)
        Dim factor As Double
        Dim threshold As Double
        ' Relative threshold: with tolerance 1e-8 and diagonal(pivot) = 50, the pivot must exceed
        ' 5e-7. A reference below tolerance falls back to tolerance itself, so a tiny or zero
        ' reference cannot admit a near-zero pivot.
        If diagonal(pivot) < tolerance Then
            threshold = tolerance
        Else
            threshold = diagonal(pivot) * tolerance
        End If
        Dim row As Integer
        Dim col As Integer
        Dim k As Integer
        If matrix(pivot, pivot) > threshold Then
            pivotValue = matrix(pivot, pivot)
            Dim nzCol As Integer
            Dim count As Integer
            count = nonZeroIndex(pivot, 0)
            ' Only the listed columns of the pivot row are divided; unlisted entries are zero, so
            ' dividing them would change nothing.
            For row = 1 To count
                col = nonZeroIndex(pivot, row)
                matrix(pivot, col) = matrix(pivot, col) / pivotValue
            Next row
            ' Rows before pivot are left alone, so after a full run only the part below the
            ' diagonal has been eliminated.
            For row = pivot + 1 To rowCount
                If row <> pivot Then
                    factor = matrix(row, pivot)
                    ' Rows with an exact zero in the pivot column need no update and keep their
                    ' existing nonzero list.
                    If factor <> 0.0# Then
                        ' The count is reread because the same variable is reused below to rebuild
                        ' the target row's list.
                        count = nonZeroIndex(pivot, 0)
                        For k = 1 To count
                            nzCol = nonZeroIndex(pivot, k)
                            ' Subtracts the scaled pivot row only at the pivot row's nonzero
                            ' columns. When the pivot column is in that list, its entry drops to
                            ' zero here before being overwritten with the multiplier.
                            matrix(row, nzCol) = matrix(row, nzCol) - matrix(pivot, nzCol) * factor
                        Next k
                        matrix(row, pivot) = -factor / pivotValue
                        ' Rebuilds the row's list by scanning all colCount columns after the
                        ' multiplier is stored, so both fill-in and the (row, pivot) entry are
                        ' listed; exact zeros are dropped.
                        count = 0
                        For k = 1 To colCount
                            If matrix(row, k) <> 0.0# Then
                                count = count + 1
                                nonZeroIndex(row, count) = k
                            End If
                        Next k
                        nonZeroIndex(row, 0) = count
                    End If
                End If
            Next row
            matrix(pivot, pivot) = 1.0# / pivotValue
        Else
            ' Refused pivot: the row and column are cleared and the row's list is emptied, so
            ' later passes treat the row as having no nonzero entries.
            pivotValue = 0.0#
            For k = 1 To rowCount
                matrix(k, pivot) = 0.0#
            Next k
            For k = 1 To colCount
                matrix(pivot, k) = 0.0#
            Next k
            nonZeroIndex(pivot, 0) = 0
        End If

    End Sub

    ''' <summary>
    ''' Applies the congruence result(level) = T · source(level) · Tᵀ to each level from first to
    ''' last, where T = transform is outDim × inDim. result is first ReDimmed to (last, outDim,
    ''' outDim), which zeroes it so the sums start from 0 and leaves levels below first at zero.
    ''' With mode = 1 the transformed levels are copied back into source, and result is shrunk to a
    ''' single element.
    ''' </summary>
    Public Sub TransformTensor( _
               ByRef mode As Integer, _
               ByRef first As Integer, _
               ByRef last As Integer, _
               ByRef outDim As Integer, _
               ByRef inDim As Integer, _
               ByRef transform As Double(,), _
               ByRef source As Double(,,), _
               ByRef result As Double(,,))
        Dim level As Integer
        Dim row As Integer
        Dim col As Integer
        Dim p As Integer
        Dim q As Integer
        Dim level2 As Integer
        Dim row2 As Integer
        Dim col2 As Integer
        ReDim result(last, outDim, outDim)
        For level = first To last
            For row = 1 To outDim
                For col = 1 To outDim
                    For p = 1 To inDim
                        For q = 1 To inDim
                            ' Accumulates Σp Σq T(row,p)·T(col,q)·S(p,q). Example: with outDim 1,
                            ' inDim 2 and T = [1, 1], the result is the sum of all four entries of
                            ' the source level.
                            result(level, row, col) = result(level, row, col) + transform(row, p) * transform(col, q) * source(level, p, q)
                        Next q
                    Next p
                Next col
            Next row
        Next level
        If mode = 1 Then
            ' ReDim without Preserve discards the old source, so after this copy only levels
            ' first..last hold data and earlier levels are zero.
            ReDim source(last, outDim, outDim)
            For level2 = first To last
                For row2 = 1 To outDim
                    For col2 = 1 To outDim
                        source(level2, row2, col2) = result(level2, row2, col2)
                    Next col2
                Next row2
            Next level2
            ReDim result(0, 0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Builds result = v · vᵀ from the first size entries of vector; the ReDim makes result (size,
    ''' size) and drops whatever it held. Example: v = [1, 2] gives [[1, 2], [2, 4]].
    ''' </summary>
    Public Sub SelfOuterProduct( _
               ByRef size As Integer, _
               ByRef vector As Double(), _
               ByRef result As Double(,))
        Dim row As Integer
        Dim col As Integer
        ReDim result(size, size)
        For row = 1 To size
            For col = 1 To size
                result(row, col) = vector(row) * vector(col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Computes cᵀ · M⁻¹ · c, where c is row index of coefficients and M is slice index of
    ''' matrices. The slice is copied into a local array first, so InvertWithDeterminant works on
    ''' the copy and matrices is not modified here. A size below 1 returns 0. Example: with size 1,
    ''' slice value 4 and coefficient 2, the result is 2 · 2 · 0.25 = 1 when the copy holds 0.25
    ''' after the helper call.
    ''' </summary>
    Public Sub ComputeQuadraticForm( _
               ByRef size As Integer, _
               ByRef index As Integer, _
               ByRef coefficients As Double(,), _
               ByRef matrices As Double(,,), _
               ByRef result As Double)
        result = 0.0#
        If size < 1 Then
            result = 0.0#
            Exit Sub
        End If
        Dim inverse(size, size) As Double
        Dim determinant As Double
        Dim row As Integer
        Dim col As Integer
        For row = 1 To size
            For col = 1 To size
                inverse(row, col) = matrices(index, row, col)
            Next col
        Next row
        ' GlobalSettings.ChartScale is passed as the helper's tolerance; determinant is filled by
        ' the helper but does not enter the result.
        MatrixPrintHelpers.InvertWithDeterminant(inverse, size, determinant, GlobalSettings.ChartScale)
        For row = 1 To size
            For col = 1 To size
                ' Double sum over the full inverse, so both (row, col) and (col, row) contribute;
                ' no symmetry is assumed.
                result = result + coefficients(index, row) * coefficients(index, col) * inverse(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Same quadratic form, vᵀ · M⁻¹ · v, for a plain vector and a 2-D matrix. matrix is copied
    ''' before inversion and left as it was, and a size below 1 gives 0.
    ''' </summary>
    Public Sub ComputeQuadraticForm( _
               ByRef size As Integer, _
               ByRef vector As Double(), _
               ByRef matrix As Double(,), _
               ByRef result As Double)
        result = 0.0#
        If size < 1 Then
            result = 0.0#
            Exit Sub
        End If
        Dim inverse(size, size) As Double
        Dim determinant As Double
        Dim row As Integer
        Dim col As Integer
        For row = 1 To size
            For col = 1 To size
                inverse(row, col) = matrix(row, col)
            Next col
        Next row
        MatrixPrintHelpers.InvertWithDeterminant(inverse, size, determinant, GlobalSettings.ChartScale)
        For row = 1 To size
            For col = 1 To size
                result = result + vector(row) * vector(col) * inverse(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Selects the product by mode. Mode 0 gives A · x with rowCount entries, mode 1 gives Aᵀ · x
    ''' with colCount entries, and mode 2 gives the scalar xᵀ · A · x in result(1), using rowCount
    ''' for both indices so A is treated as square. Each case ReDims result first, which zeroes the
    ''' accumulators; any other mode leaves result as it was.
    ''' </summary>
    Public Sub MultiplyMatrixVector( _
               ByRef mode As Integer, _
               ByRef rowCount As Integer, _
               ByRef colCount As Integer, _
               ByRef matrix As Double(,), _
               ByRef vector As Double(), _
               ByRef result As Double())
        Dim row As Integer
        Dim col As Integer
        Dim outIndex As Integer
        Dim inIndex As Integer
        Dim total As Double
        Dim first As Integer
        Dim second As Integer
        Select Case mode
            Case 0
                ReDim result(rowCount)
                For row = 1 To rowCount
                    For col = 1 To colCount
                        result(row) = result(row) + matrix(row, col) * vector(col)
                    Next col
                Next row
            Case 1
                ReDim result(colCount)
                For outIndex = 1 To colCount
                    For inIndex = 1 To rowCount
                        ' Walks matrix down column outIndex, so the transpose is applied without
                        ' building a transposed copy.
                        result(outIndex) = result(outIndex) + matrix(inIndex, outIndex) * vector(inIndex)
                    Next inIndex
                Next outIndex
            Case 2
                ' result keeps index 0 unused, so the scalar sits at index 1. Example: x = [1, 2]
                ' with the 2 × 2 identity gives 1 + 4 = 5.
                ReDim result(1)
                total = 0.0#
                For first = 1 To rowCount
                    For second = 1 To rowCount
                        total = total + vector(first) * vector(second) * matrix(first, second)
                    Next second
                Next first
                result(1) = total
        End Select

    End Sub

    ''' <summary>
    ''' Computes Σ values(indices(r)) · values(indices(c)) · matrix(r, c) for r and c in 1..count.
    ''' values is gathered through indices, while matrix is addressed by position. Example: count 2
    ''' with indices(1) = 3 and indices(2) = 5 pairs values(3) and values(5) with matrix(1..2,
    ''' 1..2). A count below 1 gives 0.
    ''' </summary>
    Public Sub SumIndexedQuadratic( _
               ByRef count As Integer, _
               ByRef indices As Integer(), _
               ByRef values As Double(), _
               ByRef matrix As Double(,), _
               ByRef result As Double)
        result = 0.0#
        If count < 1 Then
            result = 0.0#
            Exit Sub
        End If
        Dim row As Integer
        Dim col As Integer
        For row = 1 To count
            For col = 1 To count
                result = result + values(indices(row)) * values(indices(col)) * matrix(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Builds result(r, c) = left(r) · right(c) as a fresh (size, size) array. Unlike
    ''' SelfOuterProduct, result(r, c) generally differs from result(c, r).
    ''' </summary>
    Public Sub VectorOuterProduct( _
               ByRef size As Integer, _
               ByRef left As Double(), _
               ByRef right As Double(), _
               ByRef result As Double(,))
        Dim row As Integer
        Dim col As Integer
        ReDim result(size, size)
        For row = 1 To size
            For col = 1 To size
                result(row, col) = left(row) * right(col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Fills result with every product left(i) · right(j), with the left index running fastest:
    ''' position = (j − 1) · leftSize + i. Example: for leftSize 2 and rightSize 3, left(1) ·
    ''' right(2) lands at position 3 and left(2) · right(3) at position 6. resultSize returns
    ''' leftSize · rightSize, and result is ReDimmed to that length.
    ''' </summary>
    Public Sub KroneckerVector( _
               ByRef leftSize As Integer, _
               ByRef left As Double(), _
               ByRef rightSize As Integer, _
               ByRef right As Double(), _
               ByRef resultSize As Integer, _
               ByRef result As Double())
        Dim leftIndex As Integer
        Dim rightIndex As Integer
        resultSize = leftSize * rightSize
        ReDim result(resultSize)
        Dim position As Integer
        position = 0
        For rightIndex = 1 To rightSize
            For leftIndex = 1 To leftSize
                position = position + 1
                result(position) = left(leftIndex) * right(rightIndex)
            Next leftIndex
        Next rightIndex

    End Sub

    ''' <summary>
    ''' Replaces matrix with V · D · Vᵀ after an eigendecomposition. D holds the reciprocal of each
    ''' eigenvalue above tolerance and leaves the other eigenvalues as returned. determinant is the
    ''' product of those adjusted values, so it describes the rebuilt matrix. Example: eigenvalues 4
    ''' and 0.5 with tolerance 1 become 0.25 and 0.5, giving determinant 0.125.
    ''' </summary>
    Public Sub ComputeWeightedCovariance( _
               ByRef matrix As Double(,), _
               ByRef size As Integer, _
               ByRef determinant As Double, _
               ByRef tolerance As Double)
        Dim eigenvalues(size) As Double
        Dim eigenvectors(size, size) As Double
        Dim k As Integer
        Dim row As Integer
        Dim col As Integer
        Dim p As Integer
        ' Eigenvalues and eigenvectors go into local arrays; the rebuild below reads column p of
        ' eigenvectors as the vector belonging to eigenvalues(p).
        MatrixPrintHelpers.EigenDecomposition(size, 1, matrix, eigenvalues, eigenvectors)
        determinant = 1.0#
        For k = 1 To size
            ' Only values above tolerance are inverted, so zero or tiny eigenvalues never cause a
            ' division.
            If eigenvalues(k) > tolerance Then
                eigenvalues(k) = 1.0# / eigenvalues(k)
            End If
            determinant = determinant * eigenvalues(k)
        Next k
        For row = 1 To size
            For col = 1 To size
                ' Each entry is reset before summing because matrix still holds the input up to
                ' this point.
                matrix(row, col) = 0.0#
                For p = 1 To size
                    matrix(row, col) = matrix(row, col) + eigenvalues(p) * eigenvectors(row, p) * eigenvectors(col, p)
                Next p
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Copies source into result with CopyRowsThresholded and factors it with
    ''' RationalFunctions.SignedCholeskyFactor into factor. That factor is inverted in place as an
    ''' upper triangle, and result is returned as F · Fᵀ built from the inverted factor. Pivots that
    ''' InvertInPlace clears contribute zero rows and columns to the product.
    ''' </summary>
    Public Sub ComputeGramMatrix( _
               ByRef size As Integer, _
               ByRef source As Double(,), _
               ByRef result As Double(,), _
               ByRef tolerance As Double, _
               ByRef scale As Double)
        Dim status As Integer
        Dim determinant As Double
        Dim invertStatus As Integer
        Dim row As Integer
        Dim col As Integer
        Dim k As Integer
        Dim factor As Double(,)
        ReDim result(size, size)
        MatrixPrintHelpers.CopyRowsThresholded(1, size, 1, size, source, result, 0)
        ' Here result serves only as input; factor receives the triangular factor that the rest of
        ' the routine uses.
        RationalFunctions.SignedCholeskyFactor(size, result, factor, tolerance, determinant, scale, status)
        InvertInPlace(size, factor, 1, tolerance, invertStatus)
        ' The second ReDim clears result, which still holds the copied source, so the accumulation
        ' below starts from zero.
        ReDim result(size, size)
        For row = 1 To size
            For col = row To size
                ' k starts at col rather than 1 because the inverted factor is read as upper
                ' triangular: for row ≤ col, factor(col, k) is zero when k < col.
                For k = col To size
                    result(row, col) = result(row, col) + factor(row, k) * factor(col, k)
                Next k
                ' Only the upper half is computed; mirroring fills the lower half so result is
                ' symmetric.
                result(col, row) = result(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Runs a full Gauss-Jordan sweep over every pivot on a copy of source. nonZeroIndex is used to
    ''' visit only the rows that have a nonzero in the pivot column. That set is read from the pivot
    ''' row's own list, which matches the column only when the sparsity pattern is symmetric. For
    ''' [[2,1],[1,3]] with both rows listing columns 1 and 2, pivot 1 yields row 1 = [0.5, 0.5] and
    ''' row 2 = [−0.5, 2.5], the same as GaussJordanStep. singularCount returns the number of
    ''' refused pivots.
    ''' </summary>
    Public Sub SparseEliminate( _
               ByRef source As Double(,), _
               ByRef result As Double(,), _
               ByRef nonZeroIndex As Integer(,), _
               ByRef size As Integer, _
               ByRef determinant As Double, _
               ByRef singularCount As Integer, _
               ByRef tolerance As Double)
        Dim target As Integer
        Dim k As Integer
        Dim entryCount As Short
        Dim col As Integer
        Dim count As Integer
        Dim threshold As Double
        Dim pivotValue As Double
        Dim pivot As Integer
        Dim factor As Double
        ReDim result(size, size)
        MatrixPrintHelpers.CopyRowsThresholded(1, size, 1, size, source, result, 0)
        singularCount = 0
        determinant = 1.0#
        For pivot = 1 To size
            ' ChartHelpers.PollForCancel is called once per 100 pivots, on pivots 100, 200 and so
            ' on.
            If pivot Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            pivotValue = result(pivot, pivot)
            ' The current pivot is compared with the original diagonal in source: the threshold is
            ' tolerance · source(p, p), or plain tolerance when that diagonal is below tolerance.
            If source(pivot, pivot) < tolerance Then
                threshold = tolerance
            Else
                threshold = tolerance * source(pivot, pivot)
            End If
            If pivotValue > threshold Then
                ' Setting the diagonal to 1 before the listed entries are divided turns it into
                ' 1/pivotValue, provided the pivot column appears in its own row's list.
                result(pivot, pivot) = 1.0#
                count = nonZeroIndex(pivot, 0)
                For k = 1 To count
                    target = nonZeroIndex(pivot, k)
                    result(pivot, target) = result(pivot, target) / pivotValue
                Next k
                count = nonZeroIndex(pivot, 0)
                ' The loop bound is taken once from the pivot row's list; rows rebuilt inside the
                ' loop are other rows, so this list stays fixed while it is walked.
                entryCount = CShort(count)
                For k = 1 To entryCount
                    target = nonZeroIndex(pivot, k)
                    If target <> pivot Then
                        factor = result(target, pivot)
                        If factor <> 0.0# Then
                            ' Clearing (target, pivot) first makes the full-row update below leave
                            ' 0 − (1/pivotValue) · factor there, which is the Gauss-Jordan
                            ' multiplier.
                            result(target, pivot) = 0.0#
                            ' Rows on both sides of the pivot are updated, which makes this a full
                            ' sweep rather than a forward elimination.
                            For col = 1 To size
                                result(target, col) = result(target, col) - result(pivot, col) * factor
                            Next col
                            ' The target row's list is rebuilt from scratch, so fill-in created by
                            ' the update is visible to later pivots.
                            count = 0
                            For col = 1 To size
                                If result(target, col) <> 0.0# Then
                                    count = count + 1
                                    nonZeroIndex(target, count) = col
                                End If
                            Next col
                            nonZeroIndex(target, 0) = count
                        End If
                    End If
                Next k
            Else
                ' Refused pivot: it is counted, its row and column are cleared and its list is
                ' emptied, so later pivots find a zero in this column and skip the row.
                singularCount = singularCount + 1
                For target = 1 To size
                    result(pivot, target) = 0.0#
                    result(target, pivot) = 0.0#
                Next target
                nonZeroIndex(pivot, 0) = 0
            End If
        Next pivot

    End Sub

    ''' <summary>
    ''' Inverts matrix by Gauss-Jordan elimination with partial pivoting on the augmented array [A |
    ''' I] of width 2·size, leaving matrix itself unchanged. The forward pass picks the largest
    ''' absolute entry in each column, swaps rows, multiplies the pivots into determinant and
    ''' normalises each pivot row. A backward pass then clears the entries above each pivot, and the
    ''' right half is copied out as inverse. Example: [[0,1],[1,0]] needs one swap and both pivots
    ''' are 1, so determinant becomes −1 and the inverse equals the input.
    ''' </summary>
    Public Sub InvertMatrix( _
               ByRef matrix As Double(,), _
               ByRef inverse As Double(,), _
               ByRef size As Integer, _
               ByRef determinant As Double)
        Dim tolerance As Double
        Dim col As Integer
        Dim pivotCol As Integer
        Dim k As Integer
        Dim maxValue As Double
        ' Pivots whose absolute value is at or below 1e-10 are treated as zero in both passes.
        tolerance = 0.0000000001
        Dim augmented As Double(,)
        Dim product As Double(,)
        Dim width As Integer
        width = size + size
        ReDim augmented(size, width)
        Dim swapParity As Integer
        swapParity = 0
        Dim pivotValue As Double
        Dim row As Integer
        Dim pivot As Integer
        Dim target As Integer
        Dim maxRow As Integer
        Dim factor As Double
        Dim delta As Double
        For row = 1 To size
            ' Puts the identity in columns size+1..2·size beside the copy of the input.
            augmented(row, row + size) = 1.0#
            For col = 1 To size
                augmented(row, col) = matrix(row, col)
            Next col
        Next row
        determinant = 1.0#
        For pivot = 1 To size
            pivotCol = pivot
            maxValue = System.Math.Abs(augmented(pivot, pivotCol))
            maxRow = pivot
            ' A row replaces the current choice only when it is strictly larger in absolute value,
            ' so ties keep the earlier row.
            For row = pivot + 1 To size
                factor = Math.Abs(augmented(row, pivotCol))
                If factor > maxValue Then
                    maxValue = factor
                    maxRow = row
                End If
            Next row
            If maxRow <> pivot Then
                ' Swapping from pivotCol onward is enough because the columns to its left have
                ' already been eliminated in both rows.
                For k = pivotCol To width
                    SpecialFunctions.SwapDoubles(augmented(maxRow, k), augmented(pivot, k))
                Next k
                ' Each swap flips the sign of the determinant, so only the parity of the swap
                ' count is kept.
                If swapParity = 0 Then swapParity = 1 Else swapParity = 0
            End If
            pivotValue = augmented(pivot, pivotCol)
            If System.Math.Abs(pivotValue) > tolerance Then
                determinant = determinant * pivotValue
                ' Eliminates below the pivot only; the entries above are cleared in the backward
                ' pass once every row is normalised.
                For target = pivot + 1 To size
                    factor = augmented(target, pivotCol) / pivotValue
                    For k = pivotCol To width
                        delta = augmented(pivot, k) * factor
                        augmented(target, k) = augmented(target, k) - delta
                    Next k
                Next target
                ' Normalising after the elimination leaves the pivot at 1, which is the value the
                ' backward pass divides by.
                For k = pivotCol To width
                    augmented(pivot, k) = augmented(pivot, k) / pivotValue
                Next k
            Else
                ' Near-zero pivot: the pivot row is cleared across both halves, and the pivot
                ' column is cleared in both halves, so the inverse gets a zero row and column for
                ' this index.
                For k = 1 To width
                    augmented(pivot, k) = 0.0#
                    If k <= size Then
                        augmented(k, pivot) = 0.0#
                        augmented(k, pivot + size) = 0.0#
                    End If
                Next k
            End If
        Next pivot
        If swapParity = 1 Then
            determinant = -determinant
        End If
        ' Backward pass from the last row up to row 2; a cleared pivot reads as 0, fails the
        ' tolerance test and eliminates nothing.
        For pivot = size To 2 Step -1
            pivotCol = pivot
            pivotValue = augmented(pivot, pivotCol)
            If System.Math.Abs(pivotValue) > tolerance Then
                For target = pivot - 1 To 1 Step -1
                    factor = augmented(target, pivotCol) / pivotValue
                    For k = pivotCol To width
                        delta = augmented(pivot, k) * factor
                        augmented(target, k) = augmented(target, k) - delta
                    Next k
                Next target
            End If
        Next pivot
        ' inverse is sized (size, width), but only columns 1..size are filled, taken from the
        ' right half of the augmented array.
        ReDim inverse(size, width)
        For row = 1 To size
            For col = 1 To size
                inverse(row, col) = augmented(row, col + size)
            Next col
        Next row
        MatrixPrintHelpers.MultiplyMatricesSum(0, size, size, size, matrix, inverse, product)

    End Sub

    ''' <summary>
    ''' Inverts a triangular matrix in place, column by column, using the columns already inverted.
    ''' With upperTriangle nonzero the matrix is read as upper triangular and columns go left to
    ''' right; otherwise it is read as lower triangular and columns go right to left. A diagonal at
    ''' or below tolerance (strictly below in the lower case) clears that row and column instead.
    ''' Example: upper [[2,1],[0,4]] becomes [[0.5,−0.125],[0,0.25]].
    ''' </summary>
    Public Sub InvertInPlace( _
               ByRef size As Integer, _
               ByRef matrix As Double(,), _
               ByRef upperTriangle As Integer, _
               ByRef tolerance As Double, _
               ByRef status As Integer)

        status = 0
        Dim negDiagonal As Double
        Dim row As Integer
        Dim k As Integer
        Dim col As Integer
        Dim lastRow As Integer
        Dim firstRow As Integer
        Dim remaining As Integer
        Dim column() As Double
        ' column holds the original off-diagonal entries of the current column, because that
        ' column is overwritten while they are still needed.
        ReDim column(size)
        Dim total As Double
        If (upperTriangle <> 0) Then
            For col = 1 To size
                ' Clearing the row as well as the column means that later columns get no
                ' contribution from this index and that its row stays zero.
                If matrix(col, col) <= tolerance Then
                    For k = 1 To size
                        matrix(k, col) = 0.0#
                    Next k
                    For k = 1 To size
                        matrix(col, k) = 0.0#
                    Next k
                Else
                    ' The new diagonal 1/d also scales the column: each entry above it becomes
                    ' −(1/d) times the inverted upper-left block applied to the original column.
                    matrix(col, col) = 1.0# / matrix(col, col)
                    negDiagonal = -matrix(col, col)
                    If col > 1 Then
                        lastRow = col - 1
                        For k = 1 To lastRow
                            column(k) = matrix(k, col)
                        Next k
                        ' For each row above col, the sum of matrix(row, k) · column(k) over k =
                        ' row+1..col−1 uses that row of the already inverted block; the k = row
                        ' term is the diagonal product added after the branch.
                        For row = 1 To col - 1
                            ' When row is col − 1 no terms lie between row and col, so only the
                            ' diagonal product contributes; in the example, row 1 of column 2
                            ' gives 0.5 · 1 = 0.5.
                            If row < col - 1 Then
                                total = 0.0#
                                For k = row + 1 To lastRow
                                    total = total + matrix(row, k) * column(k)
                                Next k
                            Else
                                total = 0.0#
                            End If
                            matrix(row, col) = total + matrix(row, row) * column(row)
                        Next row
                        ' Scales by −1/d; in the example 0.5 · −0.25 = −0.125.
                        For k = 1 To lastRow
                            matrix(k, col) = negDiagonal * matrix(k, col)
                        Next k
                    End If
                End If
            Next col
        Else
            ' The lower-triangular case mirrors the upper one: columns are processed from last to
            ' first, so the inverted lower-right block is ready when each column needs it.
            For col = size To 1 Step -1
                If matrix(col, col) < tolerance Then
                    For k = 1 To size
                        matrix(k, col) = 0.0#
                    Next k
                    For k = 1 To size
                        matrix(col, k) = 0.0#
                    Next k
                Else
                    matrix(col, col) = 1.0# / matrix(col, col)
                    negDiagonal = -matrix(col, col)
                    If col < size Then
                        remaining = size - col
                        firstRow = col + 1
                        For k = firstRow To size
                            column(k) = matrix(k, col)
                        Next k
                        ' For each row below col, the sum runs over k = col+1..row−1 of the
                        ' inverted row, then the diagonal term is added and the result is scaled
                        ' by −1/d.
                        For row = col + 1 To size
                            If row > col + 1 Then
                                total = 0.0#
                                For k = firstRow To row - 1
                                    total = total + matrix(row, k) * column(k)
                                Next k
                            Else
                                total = 0.0#
                            End If
                            matrix(row, col) = total + matrix(row, row) * column(row)
                        Next row
                        For k = firstRow To size
                            matrix(k, col) = negDiagonal * matrix(k, col)
                        Next k
                    End If
                End If
            Next col
        End If

    End Sub

    ''' <summary>
    ''' Returns Σ a(r,c)·a(c,r), the trace of matrix · matrix, boxed in an Object; a size below 1
    ''' returns 0. Example: [[1,2],[3,4]] gives 1 + 6 + 6 + 16 = 29.
    ''' </summary>
    Public Function TraceOfProduct( _
                    ByRef size As Integer, _
                    ByRef matrix As Double(,)) As Object

        Dim total As Double
        If size < 1 Then
            total = 0.0#
            Return (total)
        End If
        Dim row As Integer
        Dim col As Integer
        total = 0.0#
        For row = 1 To size
            For col = 1 To size
                total = total + matrix(row, col) * matrix(col, row)
            Next col
        Next row
        Return (total)

    End Function

    ''' <summary>
    ''' Returns Σ left(r,c)·right(r,c), the trace of leftᵀ · right. For a size of 0 or below the
    ''' loops do not run and the result is 0. Example: two copies of [[1,2],[3,4]] give 30.
    ''' </summary>
    Public Function SumElementwiseProduct( _
                    ByRef size As Integer, _
                    ByRef left As Double(,), _
                    ByRef right As Double(,)) As Double

        Dim total As Double
        Dim row As Integer
        Dim col As Integer
        total = 0.0#
        For row = 1 To size
            For col = 1 To size
                total = total + left(row, col) * right(row, col)
            Next col
        Next row
        Return (total)

    End Function

    ''' <summary>
    ''' Uses closed forms for sizes 1 to 3 and an LU factorisation for anything else. In the LU
    ''' branch, LuDecompose supplies the row-swap sign in determinant, which is then multiplied by
    ''' the diagonal of the factor. A nonzero status, raised when some row is entirely zero, gives
    ''' 0. A size of 0 also reaches the LU branch, where there are no diagonal entries and the
    ''' result stays 1.
    ''' </summary>
    Public Sub ComputeDeterminant( _
               ByRef size As Integer, _
               ByRef matrix As Double(,), _
               ByRef determinant As Double)
        Select Case size
            Case 1
                determinant = matrix(1, 1)
            Case 2
                determinant = matrix(1, 1) * matrix(2, 2) - matrix(1, 2) * matrix(2, 1)
            Case 3
                ' Rule of Sarrus: three products along the diagonals minus three along the
                ' anti-diagonals.
                determinant = matrix(1, 1) * matrix(2, 2) * matrix(3, 3)
                determinant = determinant + matrix(2, 1) * matrix(3, 2) * matrix(1, 3)
                determinant = determinant + matrix(3, 1) * matrix(1, 2) * matrix(2, 3)
                determinant = determinant - matrix(3, 1) * matrix(2, 2) * matrix(1, 3)
                determinant = determinant - matrix(2, 1) * matrix(1, 2) * matrix(3, 3)
                determinant = determinant - matrix(1, 1) * matrix(3, 2) * matrix(2, 3)
            Case Else
                Dim decomposed As Double(,)
                Dim k As Integer
                Dim status As Integer
                k = 0
                LuDecompose(size, matrix, decomposed, determinant, status)
                If status = 0 Then
                    ' A pivot that LuDecompose found exactly zero was replaced there by
                    ' GlobalSettings.ChartScale, so it enters this product with that value.
                    For k = 1 To size
                        determinant = determinant * decomposed(k, k)
                    Next k
                Else
                    determinant = 0.0#
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Fills medians(1..count) with the median of the first counts(k) entries of row k of sorted,
    ''' which is read as ascending. Groups with counts(k) ≤ 0 are skipped and keep the 0 from the
    ''' ReDim.
    ''' </summary>
    Public Sub InterpolateQuantiles( _
               ByRef count As Integer, _
               ByRef counts As Integer(), _
               ByRef sorted As Double(,), _
               ByRef medians As Double())
        Dim k As Integer
        Dim lower As Integer
        Dim upper As Integer
        Dim half As Integer
        ReDim medians(count)
        For k = 1 To count
            If counts(k) > 0 Then
                Select Case counts(k)
                    Case 0
                    Case 1
                        lower = 1
                        upper = 1
                    Case 2
                        lower = 1
                        upper = 2
                    Case Else
                        ' counts(k) / 2 is floating-point division, so the difference is 0 for
                        ' even counts and 0.5 for odd ones, and the 0.3 cut separates the two. For
                        ' n = 6, half is 3 and the difference 0, so entries 3 and 4 are averaged.
                        ' For n = 5, half is 2 and the difference 0.5, so lower = upper = 3.
                        half = CInt(Int(counts(k) / 2))
                        If counts(k) / 2 - half < 0.3 Then
                            lower = half
                            upper = lower + 1
                        Else
                            lower = half + 1
                            upper = lower
                        End If
                End Select
                ' With lower = upper this is the single middle value; otherwise it is the mean of
                ' the two middle values.
                medians(k) = (sorted(k, lower) + sorted(k, upper)) / 2.0#
            End If
        Next k

    End Sub

    ''' <summary>
    ''' Same median rule as InterpolateQuantiles but starting at group 0, so counts and sorted need
    ''' a row 0 and medians(0..count) is filled; the ReDim to count already provides index 0.
    ''' </summary>
    Public Sub InterpolateQuantilesFromZero( _
               ByRef count As Integer, _
               ByRef counts As Integer(), _
               ByRef sorted As Double(,), _
               ByRef medians As Double())
        Dim k As Integer
        Dim lower As Integer
        Dim upper As Integer
        Dim half As Integer
        ReDim medians(count)
        For k = 0 To count
            If counts(k) > 0 Then
                Select Case counts(k)
                    Case 0
                    Case 1
                        lower = 1
                        upper = 1
                    Case 2
                        lower = 1
                        upper = 2
                    Case Else
                        half = CInt(Int(counts(k) / 2))
                        If counts(k) / 2 - half < 0.3 Then
                            lower = half
                            upper = lower + 1
                        Else
                            lower = half + 1
                            upper = lower
                        End If
                End Select
                medians(k) = (sorted(k, lower) + sorted(k, upper)) / 2.0#
            End If
        Next k

    End Sub

    ''' <summary>
    ''' For each group 0..count with a positive count, stores the median, the lower and upper
    ''' quartiles and their difference. Quartiles use the position p·(n + 1) for p = 0.25 and 0.75,
    ''' clamped to 1..n, and interpolate linearly between the neighbouring sorted entries. medians
    ''' and both quartile arrays are ReDimmed, so groups without data read 0. spreads must be sized
    ''' by the caller and keeps its old values for those groups.
    ''' </summary>
    Public Sub ComputeQuantileSpread( _
               ByRef count As Integer, _
               ByRef counts As Integer(), _
               ByRef sorted As Double(,), _
               ByRef medians As Double(), _
               ByRef spreads As Double(), _
               ByRef lowerQuartiles As Double(), _
               ByRef upperQuartiles As Double())
        Dim fraction As Double
        Dim lowerPos As Double
        Dim upperPos As Double
        Dim lowerIndex As Integer
        Dim upperIndex As Integer
        Dim lower As Integer
        Dim upper As Integer
        Dim half As Integer
        Dim position As Double
        Dim lowerQuartile As Double
        Dim upperQuartile As Double
        Dim k As Integer
        ReDim medians(count)
        ReDim lowerQuartiles(count)
        ReDim upperQuartiles(count)
        For k = 0 To count
            If counts(k) > 0 Then

                Select Case counts(k)
                    Case 0
                    Case 1
                        lower = 1
                        upper = 1
                    Case 2
                        lower = 1
                        upper = 2
                    Case Else
                        half = CInt(Int(counts(k) / 2))
                        If counts(k) / 2 - half < 0.3 Then
                            lower = half
                            upper = lower + 1
                        Else
                            lower = half + 1
                            upper = lower
                        End If
                End Select


                medians(k) = (sorted(k, lower) + sorted(k, upper)) / 2.0#

                ' Example n = 5: position 1.5 takes entries 1 and 2 with fraction 0.5, so the
                ' lower quartile is their average.
                position = 0.25 * CDbl(counts(k) + 1)
                ' Positions past the end are pulled back to n; for n = 2 the upper position 2.25
                ' is clamped to 2, so the upper quartile equals the largest value.
                If position > CDbl(counts(k)) Then position = counts(k)
                lowerPos = CDbl(Fix(position))
                ' A position below 1 uses entry 1 on both sides. For n = 2 the position is 0.75,
                ' the fraction 0.75 − 1 is negative and is clamped to 0 below, so the lower
                ' quartile is the smallest value.
                If lowerPos < 1.0# Then
                    lowerPos = 1.0#
                    upperPos = 1.0#
                Else
                    upperPos = lowerPos + 1.0#
                    ' The neighbour index never exceeds n, so interpolation stays inside the
                    ' group's data.
                    If upperPos > CDbl(counts(k)) Then upperPos = counts(k)
                End If
                lowerIndex = CInt(lowerPos)
                upperIndex = CInt(upperPos)
                fraction = position - lowerPos
                If fraction < 0.0# Then fraction = 0.0#
                lowerQuartile = (1.0# - fraction) * sorted(k, lowerIndex) + fraction * sorted(k, upperIndex)
                lowerQuartiles(k) = lowerQuartile

                ' Upper quartile by the same steps; for n = 5 the position 4.5 lies halfway
                ' between entries 4 and 5.
                position = 0.75 * CDbl(counts(k) + 1)
                If position > CDbl(counts(k)) Then position = counts(k)
                lowerPos = CDbl(Fix(position))
                If lowerPos < 1.0# Then
                    lowerPos = 1.0#
                    upperPos = 1.0#
                Else
                    upperPos = lowerPos + 1.0#
                    If upperPos > CDbl(counts(k)) Then upperPos = counts(k)
                End If
                lowerIndex = CInt(lowerPos)
                upperIndex = CInt(upperPos)
                fraction = position - lowerPos
                If fraction < 0.0# Then fraction = 0.0#
                upperQuartile = (1.0# - fraction) * sorted(k, lowerIndex) + fraction * sorted(k, upperIndex)
                upperQuartiles(k) = upperQuartile

                ' Interquartile range; for n = 1 both quartiles equal the single value and the
                ' spread is 0.
                spreads(k) = upperQuartile - lowerQuartile

            End If
        Next k

    End Sub

    ''' <summary>
    ''' Stores the first and last entries of each ascending row as the minimum and maximum, and
    ''' their difference as the range, for groups 0..count with a positive count. None of the output
    ''' arrays is resized, so the caller must size them to at least count, and groups without data
    ''' keep whatever they held.
    ''' </summary>
    Public Sub ComputeQuantileDifferences( _
               ByRef count As Integer, _
               ByRef counts As Integer(), _
               ByRef sorted As Double(,), _
               ByRef minimums As Double(), _
               ByRef maximums As Double(), _
               ByRef ranges As Double())
        Dim k As Integer
        For k = 0 To count
            If counts(k) > 0 Then
                minimums(k) = sorted(k, 1)
                maximums(k) = sorted(k, counts(k))
                ranges(k) = maximums(k) - minimums(k)
            End If
        Next k

    End Sub

    ''' <summary>
    ''' Returns (terms + 2)·levels + terms + extra + 4, or 0 when terms is 0 or negative, whatever
    ''' levels and extra are. Example: levels 3, extra 1 and terms 2 give 4·3 + 2 + 1 + 4 = 19.
    ''' </summary>
    Public Function ComputeParameterCount( _
                    ByRef levels As Integer, _
                    ByRef extra As Integer, _
                    ByRef terms As Integer) As Integer

        If terms <= 0 Then
            ComputeParameterCount = 0
        Else
            ComputeParameterCount = (terms + 2) * levels + terms + extra + 4
        End If

    End Function

    ''' <summary>
    ''' Computes source = U · diag(w) · Vᵀ for a rowCount × colCount matrix with rowCount ≥
    ''' colCount, returning U in leftVectors, w in singularValues and V in rightVectors. Householder
    ''' reflections reduce a working copy to bidiagonal form, and the reflections are accumulated
    ''' into V and U. Implicitly shifted QR sweeps with Givens rotations then drive the
    ''' superdiagonal to zero, after which the values and their columns of U and V are reordered
    ''' together. status is 2 when rowCount &lt; colCount, 1 when a value fails to converge within
    ''' 30 sweeps, and 0 otherwise.
    ''' </summary>
    Public Sub DecomposeSvd( _
               ByRef source As Double(,), _
               ByRef rowCount As Integer, _
               ByRef colCount As Integer, _
               ByRef leftVectors As Double(,), _
               ByRef singularValues As Double(), _
               ByRef rightVectors As Double(,), _
               ByRef zeroValue As Double, _
               ByRef status As Integer)
        Dim norm As Double
        Dim cosine As Double
        Dim fValue As Double
        Dim gValue As Double
        Dim signedRoot As Double
        Dim hValue As Double
        Dim i As Integer
        Dim order As Integer()
        ReDim order(colCount)
        Dim iteration As Integer
        Dim j As Integer
        Dim jj As Integer
        Dim k As Integer
        Dim l As Integer
        Dim limit As Integer
        Dim nm As Integer
        Dim superDiagonal As Double()
        Dim sValue As Double
        Dim scale As Double
        Dim buffer As Double(,)
        ' buffer is rowCount × colCount; once rowCount ≥ colCount holds, it can also carry V in
        ' rows 1..colCount, with the singular values in row 0, during the final reordering.
        ReDim buffer(rowCount, colCount)
        If rowCount < colCount Then
            status = 2
            Exit Sub
        End If
        Dim xValue As Double
        Dim yValue As Double
        Dim zValue As Double
        Dim skipRotation As Boolean
        ' Exact zeros in source are replaced by zeroValue in the working copy held in leftVectors;
        ' all other entries are copied unchanged.
        For i = 1 To rowCount
            For j = 1 To colCount
                If source(i, j) <> 0.0# Then
                    leftVectors(i, j) = source(i, j)
                Else
                    leftVectors(i, j) = zeroValue
                End If
            Next j
        Next i
        status = 0
        ReDim superDiagonal(colCount)
        gValue = 0.0#
        scale = 0.0#
        norm = 0.0#
        For i = 1 To colCount
            l = i + 1
            ' The superdiagonal entry for column i comes from the right reflection of the previous
            ' pass; on the first pass scale and gValue are 0, so superDiagonal(1) is 0.
            superDiagonal(i) = scale * gValue
            gValue = 0.0#
            sValue = 0.0#
            scale = 0.0#
            If i <= rowCount Then
                For k = i To rowCount
                    ' Column i from the diagonal down is divided by its absolute sum before
                    ' squaring, which keeps the sum of squares from overflowing or underflowing.
                    scale = scale + System.Math.Abs(leftVectors(k, i))
                Next k
                If scale <> 0.0# Then
                    For k = i To rowCount
                        leftVectors(k, i) = leftVectors(k, i) / scale
                        sValue = sValue + leftVectors(k, i) * leftVectors(k, i)
                    Next k
                    fValue = leftVectors(i, i)
                    gValue = System.Math.Sqrt(sValue)
                    ' gValue is set from TransferSign(gValue, fValue) and negated, and the stored
                    ' reflector entry becomes fValue − gValue. When gValue is opposite in sign to
                    ' fValue, that subtraction adds magnitudes instead of cancelling. hValue =
                    ' fValue·gValue − sValue normalises the reflection.
                    gValue = -SpecialFunctions.TransferSign(gValue, fValue)
                    hValue = fValue * gValue - sValue
                    leftVectors(i, i) = fValue - gValue
                    ' Applies the left reflection to every remaining column j > i.
                    For j = l To colCount
                        sValue = 0.0#
                        For k = i To rowCount
                            sValue = sValue + leftVectors(k, i) * leftVectors(k, j)
                        Next k
                        fValue = sValue / hValue
                        For k = i To rowCount
                            leftVectors(k, j) = leftVectors(k, j) + fValue * leftVectors(k, i)
                        Next k
                    Next j
                    For k = i To rowCount
                        leftVectors(k, i) = scale * leftVectors(k, i)
                    Next k
                End If
            End If
            ' Diagonal of the bidiagonal form; the reflector itself stays in column i for the
            ' later accumulation of U.
            singularValues(i) = scale * gValue
            gValue = 0.0#
            sValue = 0.0#
            scale = 0.0#
            ' Right reflection on row i, zeroing the entries beyond the superdiagonal; it is
            ' skipped for the last column, which has none.
            If i <= rowCount And i <> colCount Then
                For k = l To colCount
                    scale = scale + System.Math.Abs(leftVectors(i, k))
                Next k
                If scale <> 0.0# Then
                    For k = l To colCount
                        leftVectors(i, k) = leftVectors(i, k) / scale
                        sValue = sValue + leftVectors(i, k) * leftVectors(i, k)
                    Next k
                    fValue = leftVectors(i, l)
                    gValue = System.Math.Sqrt(sValue)
                    gValue = -SpecialFunctions.TransferSign(gValue, fValue)
                    hValue = fValue * gValue - sValue
                    leftVectors(i, l) = fValue - gValue
                    For k = l To colCount
                        ' superDiagonal temporarily holds the scaled reflector of this row; the
                        ' real superdiagonal entry for column l is written at the start of the
                        ' next pass.
                        superDiagonal(k) = leftVectors(i, k) / hValue
                    Next k
                    For j = l To rowCount
                        sValue = 0.0#
                        For k = l To colCount
                            sValue = sValue + leftVectors(j, k) * leftVectors(i, k)
                        Next k
                        For k = l To colCount
                            leftVectors(j, k) = leftVectors(j, k) + sValue * superDiagonal(k)
                        Next k
                    Next j
                    For k = l To colCount
                        leftVectors(i, k) = scale * leftVectors(i, k)
                    Next k
                End If
            End If
            ' norm keeps the largest |w(i)| + |e(i)|, the yardstick later used to decide when an
            ' entry is negligible.
            If System.Math.Abs(singularValues(i)) + System.Math.Abs(superDiagonal(i)) > norm Then
                norm = System.Math.Abs(singularValues(i)) + System.Math.Abs(superDiagonal(i))
            End If
        Next i
        ' Accumulates V from the stored right reflectors, last column first; on entry, gValue and
        ' l still hold the values from the final pass above.
        For i = colCount To 1 Step -1
            If i < colCount Then
                If gValue <> 0.0# Then
                    For j = l To colCount
                        ' Two divisions replace one division by the product of leftVectors(i, l)
                        ' and gValue, so that product, which can underflow, is never formed.
                        rightVectors(j, i) = leftVectors(i, j) / leftVectors(i, l) / gValue
                    Next j
                    For j = l To colCount
                        sValue = 0.0#
                        For k = l To colCount
                            sValue = sValue + leftVectors(i, k) * rightVectors(k, j)
                        Next k
                        For k = l To colCount
                            rightVectors(k, j) = rightVectors(k, j) + sValue * rightVectors(k, i)
                        Next k
                    Next j
                End If
                For j = l To colCount
                    rightVectors(i, j) = 0.0#
                    rightVectors(j, i) = 0.0#
                Next j
            End If
            ' gValue and l are handed to the next, lower i, which needs the superdiagonal and
            ' start column belonging to the row above it.
            rightVectors(i, i) = 1.0#
            gValue = superDiagonal(i)
            l = i
        Next i
        If rowCount < colCount Then
            limit = rowCount
        Else
            limit = colCount
        End If
        ' Accumulates U in place from the stored left reflectors, again last column first; limit
        ' is the smaller dimension, which here equals colCount.
        For i = limit To 1 Step -1
            l = i + 1
            gValue = singularValues(i)
            For j = l To colCount
                leftVectors(i, j) = 0.0#
            Next j
            ' A zero singular value leaves a column that is all zero apart from the 1 added on the
            ' diagonal below.
            If gValue <> 0.0# Then
                gValue = 1.0# / gValue
                For j = l To colCount
                    sValue = 0.0#
                    For k = l To rowCount
                        sValue = sValue + leftVectors(k, i) * leftVectors(k, j)
                    Next k
                    fValue = sValue / leftVectors(i, i) * gValue
                    For k = i To rowCount
                        leftVectors(k, j) = leftVectors(k, j) + fValue * leftVectors(k, i)
                    Next k
                Next j
                For j = i To rowCount
                    leftVectors(j, i) = leftVectors(j, i) * gValue
                Next j
            Else
                For j = i To rowCount
                    leftVectors(j, i) = 0.0#
                Next j
            End If
            leftVectors(i, i) = leftVectors(i, i) + 1.0#
        Next i
        ' Diagonalises the bidiagonal form one singular value at a time, from the last column
        ' back; each k repeats sweeps until its superdiagonal entry is negligible.
        For k = colCount To 1 Step -1
            iteration = 1
            Do
                skipRotation = False
                ' Searches upward for a split. A negligible superDiagonal(l) ends the search with
                ' the block l..k ready for a sweep, while a negligible w(l − 1) means that
                ' coupling must be cancelled first. Because superDiagonal(1) stays 0, the search
                ' stops at l = 1 before index 0 would be read.
                For l = k To 1 Step -1
                    nm = l - 1
                    ' Adding the value to norm and comparing tests whether it falls below the
                    ' precision of norm, a zero test relative to the matrix scale.
                    If System.Math.Abs(superDiagonal(l)) + norm = norm Then
                        skipRotation = True
                        Exit For
                    End If
                    If System.Math.Abs(singularValues(nm)) + norm = norm Then Exit For
                Next l
                ' Cancellation: rotations between column nm and each column i of U remove
                ' superDiagonal(i) for i = l..k, stopping early once the carried value becomes
                ' negligible.
                If Not skipRotation Then
                    cosine = 0.0#
                    sValue = 1.0#
                    For i = l To k
                        fValue = sValue * superDiagonal(i)
                        superDiagonal(i) = cosine * superDiagonal(i)
                        If System.Math.Abs(fValue) + norm <> norm Then
                            gValue = singularValues(i)
                            hValue = System.Math.Sqrt(fValue * fValue + gValue * gValue)
                            singularValues(i) = hValue
                            hValue = 1.0# / hValue
                            cosine = gValue * hValue
                            sValue = -(fValue * hValue)
                            For j = 1 To rowCount
                                yValue = leftVectors(j, nm)
                                zValue = leftVectors(j, i)
                                leftVectors(j, nm) = yValue * cosine + zValue * sValue
                                leftVectors(j, i) = -(yValue * sValue) + zValue * cosine
                            Next j
                        Else
                            Exit For
                        End If
                    Next i
                End If
                zValue = singularValues(k)
                ' Converged: a value that came out negative is made positive by negating it
                ' together with the matching column of V.
                If l = k Then
                    If Not (zValue < 0.0#) Then Exit Do
                    singularValues(k) = -zValue
                    For j = 1 To colCount
                        rightVectors(j, k) = -rightVectors(j, k)
                    Next j
                    Exit Do
                End If
                ' After 30 unsuccessful sweeps for one value the routine stops with status 1,
                ' leaving the outputs partly reduced and unsorted.
                If iteration >= 30 Then
                    status = 1
                    Exit Sub
                End If
                xValue = singularValues(l)
                nm = k - 1
                yValue = singularValues(nm)
                gValue = superDiagonal(nm)
                hValue = superDiagonal(k)
                ' Shift taken from the trailing 2 × 2 block of the bidiagonal, combining x = w(l),
                ' y = w(k − 1), z = w(k), g = e(k − 1) and h = e(k), so the sweep converges
                ' towards w(k).
                fValue = ((yValue - zValue) * (yValue + zValue) + (gValue - hValue) * (gValue + hValue)) / (2.0# * hValue * yValue)
                gValue = System.Math.Sqrt(fValue * fValue + 1.0#)
                signedRoot = SpecialFunctions.TransferSign(gValue, fValue)
                fValue = ((xValue - zValue) * (xValue + zValue) + hValue * (yValue / (fValue + signedRoot) - hValue)) / xValue
                cosine = 1.0#
                sValue = 1.0#
                ' Chases the bulge down the block: each j applies one rotation to columns j and j
                ' + 1 of V and one to the same columns of U, carrying the updated bidiagonal
                ' entries in fValue, gValue, hValue and xValue.
                For j = l To nm
                    i = j + 1
                    gValue = superDiagonal(i)
                    yValue = singularValues(i)
                    hValue = sValue * gValue
                    gValue = cosine * gValue
                    zValue = System.Math.Sqrt(fValue * fValue + hValue * hValue)
                    superDiagonal(j) = zValue
                    cosine = fValue / zValue
                    sValue = hValue / zValue
                    fValue = xValue * cosine + gValue * sValue
                    gValue = -(xValue * sValue) + gValue * cosine
                    hValue = yValue * sValue
                    yValue = yValue * cosine
                    For jj = 1 To colCount
                        xValue = rightVectors(jj, j)
                        zValue = rightVectors(jj, i)
                        rightVectors(jj, j) = xValue * cosine + zValue * sValue
                        rightVectors(jj, i) = -(xValue * sValue) + zValue * cosine
                    Next jj
                    zValue = System.Math.Sqrt(fValue * fValue + hValue * hValue)
                    singularValues(j) = zValue
                    ' When the new diagonal entry is exactly zero, the previous cosine and sine
                    ' are kept, since any rotation angle serves there.
                    If zValue <> 0.0# Then
                        zValue = 1.0# / zValue
                        cosine = fValue * zValue
                        sValue = hValue * zValue
                    End If
                    fValue = cosine * gValue + sValue * yValue
                    xValue = -(sValue * gValue) + cosine * yValue
                    For jj = 1 To rowCount
                        yValue = leftVectors(jj, j)
                        zValue = leftVectors(jj, i)
                        leftVectors(jj, j) = yValue * cosine + zValue * sValue
                        leftVectors(jj, i) = -(yValue * sValue) + zValue * cosine
                    Next jj
                Next j
                ' Writes back the sweep's results: superDiagonal(l) is cleared, the last
                ' superdiagonal and diagonal entries take the carried values, and the sweep count
                ' advances.
                superDiagonal(l) = 0.0#
                superDiagonal(k) = fValue
                singularValues(k) = xValue
                iteration = iteration + 1
            Loop While iteration <= 30
        Next k
        ' Orders the values with ArgSortDoubles; order is then read from its end, so when order
        ' lists positions from smallest to largest value, the results come out largest first.
        Call ArraySorter.ArgSortDoubles(colCount, singularValues, order)
        For i = 1 To colCount
            ' Row 0 of buffer stores the singular values and rows 1..colCount store V, so both can
            ' be permuted from unchanged copies.
            buffer(0, i) = singularValues(i)
            For j = 1 To colCount
                buffer(i, j) = rightVectors(i, j)
            Next j
        Next i
        For i = 1 To colCount
            ' Entry i and column j take the (colCount + 1 − i)-th and (colCount + 1 − j)-th
            ' positions listed in order, keeping each singular value with its own columns of V and
            ' U.
            singularValues(i) = buffer(0, order(colCount + 1 - i))
            For j = 1 To colCount
                rightVectors(i, j) = buffer(i, order(colCount + 1 - j))
            Next j
        Next i
        For i = 1 To rowCount
            For j = 1 To colCount
                ' U is also permuted through buffer, because reordering its columns in place would
                ' overwrite columns that are still needed.
                buffer(i, j) = leftVectors(i, order(colCount + 1 - j))
            Next j
        Next i
        For i = 1 To rowCount
            For j = 1 To colCount
                leftVectors(i, j) = buffer(i, j)
            Next j
        Next i
        ' Shrinks buffer to a single element once the reordering is done.
        ReDim buffer(0, 0)

    End Sub

    ''' <summary>
    ''' Returns in eigenvalues the eigenvalues of matrix measured against metric. metric is
    ''' eigendecomposed and its eigenvectors are scaled by 1/√λ, with columns whose λ is at or below
    ''' tolerance zeroed. matrix is then projected as Bᵀ · matrix · B, and the projection is
    ''' eigendecomposed. Results below tolerance are set to 0 at the end. eigenvalues serves both
    ''' decompositions, so the metric's eigenvalues are overwritten by the second call.
    ''' </summary>
    Public Sub ComputeWeightedProjection( _
               ByRef size As Integer, _
               ByRef matrix As Double(,), _
               ByRef metric As Double(,), _
               ByRef eigenvalues As Double(), _
               ByRef tolerance As Double)
        Dim vectors As Double(,)
        ReDim vectors(size, size)
        Dim projected As Double(,)
        ReDim projected(size, size)
        Dim total As Double
        Dim row As Integer
        Dim col As Integer
        Dim p As Integer
        Dim q As Integer
        Dim k As Integer
        Dim l As Integer
        Dim index As Integer
        MatrixPrintHelpers.EigenDecomposition(size, 1, metric, eigenvalues, vectors)
        For row = 1 To size
            For col = 1 To size
                ' Example: a metric eigenvalue of 4 divides its eigenvector by 2, while an
                ' eigenvalue at or below tolerance zeroes the whole column and removes that
                ' direction.
                If eigenvalues(col) > tolerance Then
                    vectors(row, col) = vectors(row, col) / System.Math.Sqrt(eigenvalues(col))
                Else
                    vectors(row, col) = 0.0#
                End If
            Next col
        Next row
        For p = 1 To size
            ' Only q ≥ p is computed and then mirrored, so the projection is treated as symmetric;
            ' the inner sum forms (matrix · B)(k, q) before it is weighted by B(k, p).
            For q = p To size
                For k = 1 To size
                    total = 0.0#
                    For l = 1 To size
                        total = total + matrix(k, l) * vectors(l, q)
                    Next l
                    projected(p, q) = projected(p, q) + vectors(k, p) * total
                Next k
                projected(q, p) = projected(p, q)
            Next q
        Next p
        ' vectors receives the second decomposition's eigenvectors but is local, so only the
        ' eigenvalues leave the routine.
        MatrixPrintHelpers.EigenDecomposition(size, 1, projected, eigenvalues, vectors)
        For index = 1 To size
            ' Results below tolerance, including small negative values, are reported as 0.
            If eigenvalues(index) < tolerance Then
                eigenvalues(index) = 0.0#
            End If
        Next index

    End Sub

    ''' <summary>
    ''' Copies matrix into lu and factors it in place by Crout's method with implicit partial
    ''' pivoting, weighting each row by 1/(its largest absolute entry) when choosing pivots. The
    ''' strictly lower part of lu holds the unit-diagonal L multipliers and the rest holds U, in
    ''' pivoted row order. parity returns +1 or −1 for an even or odd number of swaps, and no
    ''' permutation record is returned. If some row is entirely zero, status becomes 1 and the
    ''' routine stops with lu still a plain copy. Example: [[1,2],[3,4]] swaps rows, giving U
    ''' diagonal 3 and 2/3 and parity −1, so the determinant is −2.
    ''' </summary>
    Public Sub LuDecompose( _
               ByRef size As Integer, _
               ByRef matrix As Double(,), _
               ByRef lu As Double(,), _
               ByRef parity As Double, _
               ByRef status As Integer)
        ReDim lu(size, size)
        Dim big As Double
        Dim temp As Double
        Dim row As Integer
        Dim maxRow As Integer
        Dim col As Integer
        Dim k As Integer
        Dim sum As Double
        Dim scaleFactors As Double()
        For row = 1 To size
            For col = 1 To size
                lu(row, col) = matrix(row, col)
            Next col
        Next row
        status = 0
        ReDim scaleFactors(size)
        parity = 1.0#
        For row = 1 To size
            big = 0.0#
            For col = 1 To size
                If Math.Abs(lu(row, col)) > big Then
                    big = System.Math.Abs(lu(row, col))
                End If
            Next col
            If big = 0.0 Then
                status = 1
                Exit Sub
            Else
                scaleFactors(row) = 1.0# / big
            End If
        Next row
        For col = 1 To size
            ' Entries of column col above the diagonal: each subtracts the products of the
            ' finished L row and U column.
            For row = 1 To col - 1
                sum = lu(row, col)
                For k = 1 To row - 1
                    sum = sum - lu(row, k) * lu(k, col)
                Next k
                lu(row, col) = sum
            Next row
            big = 0.0#
            ' Candidate pivots on and below the diagonal, compared by scaled size; using >= with
            ' big starting at 0 guarantees that maxRow is set even when all candidates are zero.
            For row = col To size
                sum = lu(row, col)
                For k = 1 To col - 1
                    sum = sum - lu(row, k) * lu(k, col)
                Next k
                lu(row, col) = sum
                temp = scaleFactors(row) * System.Math.Abs(sum)
                If temp >= big Then
                    maxRow = row
                    big = temp
                End If
            Next row
            If col <> maxRow Then
                For k = 1 To size
                    temp = lu(maxRow, k)
                    lu(maxRow, k) = lu(col, k)
                    lu(col, k) = temp
                Next k
                parity = -parity
                ' The displaced row moves to maxRow, so its scale factor follows it; the factor
                ' for col is no longer needed.
                scaleFactors(maxRow) = scaleFactors(col)
            End If
            ' An exactly zero pivot is replaced by GlobalSettings.ChartScale so that the division
            ' below stays defined.
            If lu(col, col) = 0.0# Then lu(col, col) = GlobalSettings.ChartScale
            If col <> size Then
                ' Divides the entries below the pivot to turn them into L multipliers; in the
                ' example the multiplier is 1/3.
                temp = 1.0# / lu(col, col)
                For row = col + 1 To size
                    lu(row, col) = lu(row, col) * temp
                Next row
            End If
        Next col

    End Sub

    Public Sub IterateObjectLoop(ByRef text As String, _
               ByRef first As Integer, _
               ByRef count As Integer, _
               ByRef limit As Integer, _
               ByRef values As Double(), _
               ByRef label As String)

    End Sub

    Public Sub InitializeBuffers( _
               ByRef size As Integer, _
               ByRef count As Integer, _
               ByRef source As Double(), _
               ByRef target As Double(), _
               ByRef buffer As Double())
    End Sub

    Public Sub ProcessMxMData( _
               ByRef data As MixedModelData.MxM_SDataType, _
               ByRef size As Integer, _
               ByRef rowIndex As Integer(), _
               ByRef colIndex As Integer(), _
               ByRef values As Double(), _
               ByRef result As Double())

    End Sub

    Public Sub UpdateScaleFactor( _
               ByRef vector As Double(), _
               ByRef size As Integer, _
               ByRef count As Integer, _
               ByRef factor As Double)

    End Sub

End Module
End Namespace
