' Fits covariance structures over repeated factors for selected model terms and writes the
' resulting test tables into a report. FitCellModels walks the term list and collapses each
' observation's value cube into per-cell means. From those means it builds per-group and pooled
' covariance matrices, then calls BuildContrastMatrix, ComputeAdjustedStatistic,
' ComputeIndexStatistics and the likelihood routines, storing every result in fields of Terms. The
' Write*Report routines read those fields back. Count = 1 marks a fitted term,
' Minimum/Maximum/Mean8 carry the three epsilon factors, and LowerBound through Weight carry the
' determinant-based test. FitCellModels must therefore run before those reports, and -1.7E+308
' serves throughout as a marker for an undefined value.
Namespace Reporting

    Module LogLinearReports

        ''' <summary>
        ''' Derives three epsilon factors from slice 0 of cov, the pooled matrix FitCellModels
        ''' builds. boxEpsilon comes from the matrix itself, lowerEpsilon is 1/dims, and hfEpsilon
        ''' adjusts boxEpsilon for sample size. method = 1 treats cov as a raw size-by-size
        ''' covariance over cells; any other value treats it as already expressed in size
        ''' orthonormal contrast dimensions. hfEpsilon keeps its incoming value unless totalCount is
        ''' positive, boxEpsilon is defined and the adjustment's denominator is nonzero.
        ''' </summary>
        Public Sub ComputeIndexStatistics(ByRef method As Integer, ByRef size As Integer, ByRef totalCount As Double, ByRef groupCount As Integer, ByRef cov(,,) As Double, ByRef lowerEpsilon As Double, ByRef boxEpsilon As Double, ByRef hfEpsilon As Double)

            Dim denom, numer As Double
            Dim row, col, k2, k1 As Integer
            Dim grandMean, diagMean, offDiagMean, k, dims, kSquared, traceSum, sumSquares As Double

            ' Raw-covariance form. The epsilon needs the diagonal mean, the grand mean, the sum of
            ' squared entries and the sum of squared row means, all gathered in one pass over the
            ' matrix.
            If method = 1 Then
                grandMean = 0
                diagMean = 0
                offDiagMean = 0
                Dim sumSq, rowMean As Double
                Dim sumRowMeanSq As Double = 0
                sumSq = 0
                For k1 = 1 To size
                    diagMean += cov(0, k1, k1)
                    rowMean = 0
                    For k2 = 1 To size
                        If k2 <> k1 Then
                            offDiagMean += cov(0, k1, k2)
                        End If
                        rowMean += cov(0, k1, k2)
                        grandMean += cov(0, k1, k2)
                        sumSq += cov(0, k1, k2) * cov(0, k1, k2)
                    Next
                    ' The row mean covers all size columns, diagonal included; its square feeds
                    ' the row-mean term of the denominator.
                    rowMean /= size
                    sumRowMeanSq += rowMean * rowMean
                Next
                ' k is the number of cells and dims = k - 1 the number of independent contrasts,
                ' which also sets lowerEpsilon below.
                k = size
                kSquared = k * k
                dims = k - 1
                grandMean /= kSquared
                offDiagMean /= kSquared - k
                diagMean /= k
                ' Example: for cov = [[2,1],[1,2]], diagMean = 2, grandMean = 6/4 = 1.5, sumSq =
                ' 10 and sumRowMeanSq = 4.5. So numer = 4 * 0.25 = 1 and denom = 1 * (10 - 18 + 9)
                ' = 1, giving boxEpsilon = 1.
                numer = kSquared * (diagMean - grandMean) ^ 2
                denom = dims * (sumSq - 2 * k * sumRowMeanSq + kSquared * grandMean * grandMean)
                ' A zero denominator leaves the epsilon undefined, so the -1.7E+308 marker is
                ' stored and the hfEpsilon step below is skipped. This happens with a single cell
                ' (dims = 0) or with a matrix whose entries are all equal.
                If denom <> 0 Then
                    boxEpsilon = numer / denom
                Else
                    boxEpsilon = -1.7E+308
                End If
            Else
                ' Contrast-space form: epsilon is traceSum squared over size times the sum of all
                ' squared entries. Example: diagonal 3 and 1 with zero off-diagonals gives
                ' traceSum = 4 and sumSquares = 10, so boxEpsilon = 4 / 2 * 4 / 10 = 0.8.
                traceSum = 0
                sumSquares = 0
                For row = 1 To size
                    traceSum += cov(0, row, row)
                    For col = 1 To size
                        sumSquares += cov(0, row, col) * cov(0, row, col)
                    Next
                Next
                ' Every one of the size dimensions is already a contrast here, so dims is size
                ' rather than size - 1.
                dims = size
                If sumSquares <> 0 Then
                    ' This evaluates left to right as ((traceSum / size) * traceSum) / sumSquares,
                    ' which equals traceSum² / (size * sumSquares).
                    boxEpsilon = traceSum / size * traceSum / sumSquares
                Else
                    boxEpsilon = -1.7E+308
                End If
            End If

            ' lowerEpsilon is the reciprocal of the contrast dimension count; with 2 dimensions it
            ' is 0.5. A dims of zero (one cell in the raw form) yields 0.
            If dims > 0 Then
                lowerEpsilon = 1 / dims
            Else
                lowerEpsilon = 0
            End If

            ' The adjustment is (N * d * e - 2) / (d * (N - g - d * e)), with N = totalCount, g =
            ' groupCount, d = dims and e = boxEpsilon. Example: N = 10, g = 1, d = 2, e = 0.8
            ' gives 14 / (2 * 7.4) ≈ 0.946.
            If totalCount > 0 And boxEpsilon <> -1.7E+308 Then
                numer = totalCount * dims * boxEpsilon - 2
                denom = totalCount - groupCount - dims * boxEpsilon
                If denom <> 0 Then
                    hfEpsilon = numer / (dims * denom)
                End If
                ' Only the upper end is clamped. Values above 1 become 1, and anything lower is
                ' kept as computed.
                If hfEpsilon > 1 Then
                    hfEpsilon = 1
                End If
            End If

        End Sub

        ''' <summary>
        ''' Fills contrast with an orthonormal contrast matrix for one to three factors and returns
        ''' its size through numRows and numCols. For one factor with L levels it builds L - 1 rows
        ''' over L columns. For two or three factors it builds each factor's single-factor matrix by
        ''' recursion and combines them through KroneckerProduct. Any other numFactors leaves all
        ''' outputs untouched.
        ''' </summary>
        Public Sub BuildContrastMatrix(ByRef numFactors As Integer, ByRef levels() As Integer, ByRef numRows As Integer, ByRef numCols As Integer, ByRef contrast(,) As Double)

            Dim norm As Double
            Dim contrast1(,), contrast2(,), contrast3(,), contrast12(,) As Double
            Dim row, weight, diagCol, col As Integer
            ' singleLevel is a one-entry level list that feeds the recursive single-factor calls.
            ' It is sized by numFactors, which covers index 1 in every case handled.
            Dim singleLevel(numFactors) As Integer
            Dim cols1, cols2, cols3, cols12, rows1, rows2, rows3, rows12 As Integer

            Select Case numFactors
                Case 1
                    ' Row r has zeros before column r, -w/norm at column r and 1/norm after it,
                    ' where w = L - r counts the columns to its right. Each row sums to zero and
                    ' has unit length. Example L = 3: row 1 is (-2, 1, 1)/√6 and row 2 is (0, -1,
                    ' 1)/√2, and the two rows are orthogonal.
                    numCols = levels(1)
                    numRows = numCols - 1
                    ReDim contrast(numRows, numCols)
                    weight = numCols
                    diagCol = 0
                    For row = 1 To numCols - 1
                        weight = weight - 1
                        diagCol = diagCol + 1
                        ' numCols - row equals weight at this point, so the norm is sqrt(weight +
                        ' weight²): weight entries of 1 plus one entry of -weight.
                        norm = Math.Sqrt(CDbl(numCols - row + weight * weight))
                        For col = 1 To numCols
                            If diagCol > col Then
                                contrast(row, col) = 0
                            ElseIf diagCol = col Then
                                contrast(row, col) = (0 - weight) / norm
                            Else
                                contrast(row, col) = 1 / norm
                            End If
                        Next
                    Next
                ' Two factors: each factor gets its own single-factor matrix. The second factor's
                ' matrix is the left operand of KroneckerProduct and the first factor's the right.
                Case 2
                    singleLevel(1) = levels(1)
                    BuildContrastMatrix(1, singleLevel, rows1, cols1, contrast1)
                    singleLevel(1) = levels(2)
                    BuildContrastMatrix(1, singleLevel, rows2, cols2, contrast2)
                    MatrixPrintHelpers.KroneckerProduct(rows2, cols2, contrast2, rows1, cols1, contrast1, numRows, numCols, contrast)
                ' Three factors: factors 1 and 2 are combined first into contrast12, then factor
                ' 3's matrix goes on the left of that product. The operand order fixes how columns
                ' line up with cell numbering.
                Case 3
                    singleLevel(1) = levels(1)
                    BuildContrastMatrix(1, singleLevel, rows1, cols1, contrast1)
                    singleLevel(1) = levels(2)
                    BuildContrastMatrix(1, singleLevel, rows2, cols2, contrast2)
                    singleLevel(1) = levels(3)
                    BuildContrastMatrix(1, singleLevel, rows3, cols3, contrast3)
                    MatrixPrintHelpers.KroneckerProduct(rows2, cols2, contrast2, rows1, cols1, contrast1, rows12, cols12, contrast12)
                    MatrixPrintHelpers.KroneckerProduct(rows3, cols3, contrast3, rows12, cols12, contrast12, numRows, numCols, contrast)
            End Select

        End Sub

        ''' <summary>
        ''' Computes a determinant-based test of the leading size-by-size block of slice 0 of cov. W
        ''' is the determinant divided by the size-th power of the mean diagonal entry. W is then
        ''' turned into an approximate chi-square with a small-sample correction, its degrees of
        ''' freedom and an upper-tail probability, all returned through ByRef.
        ''' </summary>
        Public Sub ComputeAdjustedStatistic(ByRef totalCount As Double, ByRef groupCount As Integer, ByRef size As Integer, ByRef numCols As Integer, ByRef cov(,,) As Double, ByRef wStatistic As Double, ByRef chiSquare As Double, ByRef df As Double, ByRef prob As Double)

            Dim determinant As Double
            Dim row, col As Integer
            Dim correction As Double
            Dim subMatrix(,) As Double
            Dim trace As Double = 0

            ' The block is copied into its own 1-based array, so the inversion call below receives
            ' that array and not cov itself.
            ReDim subMatrix(size, size)
            For row = 1 To size
                trace += cov(0, row, row)
                For col = 1 To size
                    subMatrix(row, col) = cov(0, row, col)
                Next
            Next

            ' Only the determinant produced here is used afterwards; GlobalSettings.ChartScale is
            ' passed straight through.
            MatrixPrintHelpers.InvertWithDeterminant(subMatrix, size, determinant, GlobalSettings.ChartScale)

            ' trace becomes |mean diagonal|^size, so W = det / (tr/p)^p. Example: p = 2 with
            ' diagonal 3 and 1 and off-diagonal 0 gives det = 3 and (4/2)² = 4, so W = 0.75. A
            ' zero diagonal mean gives W = 1.
            trace = Math.Abs(trace / size) ^ size
            If trace > 0 Then
                wStatistic = determinant / trace
            Else
                wStatistic = 1
            End If

            ' The correction is 1 - (2p² + p + 2) / (6p(N - g)), with N = totalCount and g =
            ' groupCount. Example: p = 3 and N - g = 20 give 1 - 23/360 ≈ 0.936. With no residual
            ' count it is 0, which also makes chiSquare 0.
            If totalCount - groupCount > 0 Then
                correction = 1 - (2.0 * size * size + size + 2.0) / (6.0 * size * (totalCount - groupCount))
            Else
                correction = 0
            End If
            ' This is p(p + 1)/2 - 1 written as (p - 1)(p + 2)/2. One of the two factors is always
            ' even, so p = 3 gives exactly 5 and p = 1 gives 0.
            df = (size - 1) * (size + 2) / 2

            ' The logarithm needs W > 0, so a zero or negative determinant gives chiSquare 0.
            If wStatistic > 0 Then
                chiSquare = -(totalCount - groupCount) * correction * Math.Log(wStatistic)
            Else
                chiSquare = 0
            End If

            ' With df = 0, a single dimension, no distribution is evaluated and prob is reported
            ' as 1.
            If df > 0 Then
                prob = 1 - DistributionFunctions.ChiSquareCdf(chiSquare, df)
            Else
                prob = 1
            End If

        End Sub

        ''' <summary>
        ''' Each term label in DataArray that contains the delimiter string is fitted, except the
        ''' first one found. A fit builds the covariance matrix of per-cell means over the term's
        ''' factors and fills Terms(term) with epsilons, the determinant test and likelihood
        ''' results. Observations come from CrossTabs(1..Design.Priority). Each carries a group
        ''' number in NumSlices and a cube of values with matching counts indexed by up to three
        ''' repeated factors.
        ''' </summary>
        Public Sub FitCellModels(ByRef Design As Factors.AnalysisOptions, ByRef CrossTabs() As Factors.CrossTabData, ByRef DataArray(,) As String, ByRef NumLevels() As Integer, ByRef Terms() As Factors.SummaryStatistics, ByRef Panel As ZENDEZO.PanelFrm)

            ' Re-creating Terms clears every field. Any term not fitted in this call therefore
            ' keeps Count = 0 and zero statistics, which the report routines rely on to skip it.
            ReDim Terms(Design.StartIndex + 1)
            Dim errorFlag As Integer
            Dim cellCounts() As Double
            Dim contrast(,), work1(,), work2(,) As Double
            Dim transformed(,,) As Double
            Dim termTotals() As Double
            Dim lik3 As Double
            Dim termCount, slice As Integer
            Dim lik2 As Double
            Dim groupSizes() As Integer
            Dim lik1, totalCount As Double
            Dim k, k2, delimPos, cellIndex, col, row As Integer
            Dim vecB(), vecA() As Double
            Dim cellCount As Double
            Dim contrastCols, boundLow, boundHigh, termLength, contrastRows, numCells, obs As Integer
            Dim sumCol(,,), spareSums(,,), sumRow(,,) As Double
            Dim term As Integer
            Dim termLetters As String
            Dim crossProducts(,,), pairCounts(,,) As Double
            Dim level1, level2, level3 As Integer
            Dim repeatedFactors(3) As Integer
            Dim factorOrder() As Integer
            Dim levelIndex(3) As Integer
            Dim cellMeans() As Double
            Dim levelCounts(), remaining() As Integer

            ' repeatedFactors lists the factor numbers that form the cube axes: the Design.Lag
            ' factors that follow the first Design.Trials factors. Example: Trials = 1 and Lag = 2
            ' give {2, 3}, and entries beyond Lag stay 0.
            For k = 1 To 3
                If k <= Design.Lag Then
                    repeatedFactors(k) = k + Design.Trials
                End If
            Next

            ReDim termTotals(Design.StartIndex)
            termCount = 0
            For term = 1 To Design.StartIndex

                ' The delimiter looked up depends on Design.Period. Only labels containing it are
                ' fitted, and delimPos also marks where the factor letters end.
                If Design.Period >= 1 Then
                    delimPos = InStr(DataArray(term, 0), StringTable.ReadString(37525))
                Else
                    delimPos = InStr(DataArray(term, 0), StringTable.ReadString(2962))
                End If

                ' termCount counts qualifying labels, and the first one found is passed over;
                ' fitting starts with the second.
                If delimPos > 0 Then
                    termCount = termCount + 1
                    If termCount > 1 Then
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(932626) & DataArray(term, 0))
                        ' A progress note goes to the panel and cancellation is polled once per
                        ' fitted term, before any heavy work.
                        ChartHelpers.PollForCancel()
                        ' Count = 1 is the flag the report routines test to know this term was
                        ' fitted; Label keeps the raw label text.
                        Terms(term).Count = 1
                        Terms(term).Label = DataArray(term, 0)

                        ' With Period >= 1 the letters sit between the first character and the
                        ' delimiter; a delimiter at position 4 yields characters 2 and 3.
                        ' Otherwise everything after the first character is taken.
                        If Design.Period >= 1 Then
                            termLetters = Mid(DataArray(term, 0), 2, delimPos - 2)
                        Else
                            termLetters = Right(DataArray(term, 0), Len(DataArray(term, 0)) - 1)
                        End If
                        termLength = Len(termLetters)

                        ' factorOrder(1..termLength) receives the term's own factors and the
                        ' following slots receive the remaining repeated factors. This way every
                        ' cube axis appears once in factorOrder(1..Lag). remaining is a working
                        ' copy of repeatedFactors from which used factors are struck out.
                        ReDim factorOrder(3)
                        ReDim remaining(3)
                        For k = 1 To Design.Lag
                            remaining(k) = repeatedFactors(k)
                        Next

                        numCells = 1
                        For k = 1 To termLength
                            ' Letters map to factor numbers by character code, so 'A' is 1 and 'B'
                            ' is 2. numCells is the product of level counts over the term's
                            ' factors only; levels 3 and 4 give 12 cells.
                            factorOrder(k) = Asc(Mid(termLetters, k, 1)) - 64
                            For k2 = 1 To Design.Lag
                                If factorOrder(k) = remaining(k2) Then
                                    remaining(k2) = 0
                                    Exit For
                                End If
                            Next
                            numCells = numCells * NumLevels(factorOrder(k))
                        Next

                        ' Example: Trials = 1, Lag = 2 and term letters 'C'. factorOrder(1) = 3
                        ' strikes 3 from {2, 3}, so factorOrder(2) = 2, and the loops below sum
                        ' over factor 2 inside each level of factor 3.
                        For k = termLength + 1 To Design.Lag
                            For k2 = 1 To Design.Lag
                                If remaining(k2) > 0 Then
                                    factorOrder(k) = remaining(k2)
                                    remaining(k2) = 0
                                    Exit For
                                End If
                            Next
                        Next

                        ' Index 0 of the first dimension holds pooled results and indices
                        ' 1..Design.Horizon hold one slice per group. Sums and counts are kept per
                        ' cell pair because a pair only contributes for observations where both
                        ' cells are present.
                        ReDim groupSizes(Design.Horizon)
                        ReDim crossProducts(Design.Horizon, numCells, numCells)
                        ReDim pairCounts(Design.Horizon, numCells, numCells)
                        ReDim sumRow(Design.Horizon, numCells, numCells)
                        ReDim sumCol(Design.Horizon, numCells, numCells)
                        ReDim spareSums(Design.Horizon, numCells, numCells)

                        ' Each observation resets the cell accumulators and tallies its group
                        ' size. It then collapses its cube into numCells values for this term and
                        ' adds every pair of present cells into its group's running sums.
                        For obs = 1 To Design.Priority
                            ReDim cellMeans(numCells)
                            ReDim cellCounts(numCells)
                            With CrossTabs(obs)
                                slice = .NumSlices
                                ' slice is the observation's group number and must lie within
                                ' 0..Design.Horizon; groupSizes(0) counts all observations.
                                groupSizes(slice) = groupSizes(slice) + 1
                                groupSizes(0) = groupSizes(0) + 1

                                ' Cube axes follow the repeatedFactors order. When the term covers
                                ' every repeated factor, its levels index the cube directly. When
                                ' it covers fewer, the outer loops pick the term's levels and the
                                ' inner loops sum over the other factors. levelIndex then puts
                                ' each level back on its own axis via factorOrder - Trials.
                                Select Case termLength
                                    Case 1
                                        If Design.Lag = 1 Then
                                            cellIndex = 0
                                            For level1 = 1 To NumLevels(factorOrder(1))
                                                cellIndex = cellIndex + 1
                                                ' Only cells with a positive count contribute. Empty
                                                ' cells stay at zero here and are marked missing
                                                ' after the cube is read.
                                                If .CountCube(level1, 1, 1) > 0 Then
                                                    cellMeans(cellIndex) = cellMeans(cellIndex) + .Cube(level1, 1, 1)
                                                    cellCounts(cellIndex) = cellCounts(cellIndex) + .CountCube(level1, 1, 1)
                                                End If
                                            Next
                                        ElseIf Design.Lag = 2 Then
                                            cellIndex = 0
                                            For level1 = 1 To NumLevels(factorOrder(1))
                                                cellIndex = cellIndex + 1
                                                For level2 = 1 To NumLevels(factorOrder(2))
                                                    ' The axis is the factor number minus Trials. With
                                                    ' Trials = 1 and factorOrder = {3, 2}, level1 goes
                                                    ' on axis 2 and level2 on axis 1.
                                                    levelIndex(factorOrder(1) - Design.Trials) = level1
                                                    levelIndex(factorOrder(2) - Design.Trials) = level2
                                                    ' With two repeated factors the third cube axis is
                                                    ' fixed at 1.
                                                    cellCount = .CountCube(levelIndex(1), levelIndex(2), 1)
                                                    If cellCount > 0 Then
                                                        cellMeans(cellIndex) = cellMeans(cellIndex) + .Cube(levelIndex(1), levelIndex(2), 1)
                                                        cellCounts(cellIndex) = cellCounts(cellIndex) + cellCount
                                                    End If
                                                Next
                                            Next
                                        Else
                                            cellIndex = 0
                                            For level1 = 1 To NumLevels(factorOrder(1))
                                                cellIndex = cellIndex + 1
                                                For level2 = 1 To NumLevels(factorOrder(2))
                                                    For level3 = 1 To NumLevels(factorOrder(3))
                                                        levelIndex(factorOrder(1) - Design.Trials) = level1
                                                        levelIndex(factorOrder(2) - Design.Trials) = level2
                                                        levelIndex(factorOrder(3) - Design.Trials) = level3
                                                        cellCount = .CountCube(levelIndex(1), levelIndex(2), levelIndex(3))
                                                        If cellCount > 0 Then
                                                            cellMeans(cellIndex) = cellMeans(cellIndex) + .Cube(levelIndex(1), levelIndex(2), levelIndex(3))
                                                            cellCounts(cellIndex) = cellCounts(cellIndex) + cellCount
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        End If
                                    Case 2
                                        If Design.Lag = 2 Then
                                            cellIndex = 0
                                            For level1 = 1 To NumLevels(factorOrder(1))
                                                For level2 = 1 To NumLevels(factorOrder(2))
                                                    ' cellIndex advances in the inner loop, so the
                                                    ' second factor's level varies fastest. For levels 2
                                                    ' and 3, cell 4 is level (2, 1).
                                                    cellIndex = cellIndex + 1
                                                    If .CountCube(level1, level2, 1) > 0 Then
                                                        cellMeans(cellIndex) = cellMeans(cellIndex) + .Cube(level1, level2, 1)
                                                        cellCounts(cellIndex) = cellCounts(cellIndex) + .CountCube(level1, level2, 1)
                                                    End If
                                                Next
                                            Next
                                        Else
                                            cellIndex = 0
                                            For level1 = 1 To NumLevels(factorOrder(1))
                                                For level2 = 1 To NumLevels(factorOrder(2))
                                                    cellIndex = cellIndex + 1
                                                    For level3 = 1 To NumLevels(factorOrder(3))
                                                        levelIndex(factorOrder(1) - Design.Trials) = level1
                                                        levelIndex(factorOrder(2) - Design.Trials) = level2
                                                        levelIndex(factorOrder(3) - Design.Trials) = level3
                                                        cellCount = .CountCube(levelIndex(1), levelIndex(2), levelIndex(3))
                                                        If cellCount > 0 Then
                                                            cellMeans(cellIndex) = cellMeans(cellIndex) + .Cube(levelIndex(1), levelIndex(2), levelIndex(3))
                                                            cellCounts(cellIndex) = cellCounts(cellIndex) + cellCount
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        End If
                                    ' Three-factor term: every cube cell is its own cell, numbered
                                    ' with the third factor varying fastest.
                                    Case Else
                                        cellIndex = 0
                                        For level1 = 1 To NumLevels(factorOrder(1))
                                            For level2 = 1 To NumLevels(factorOrder(2))
                                                For level3 = 1 To NumLevels(factorOrder(3))
                                                    cellIndex = cellIndex + 1
                                                    If .CountCube(level1, level2, level3) > 0 Then
                                                        cellMeans(cellIndex) = cellMeans(cellIndex) + .Cube(level1, level2, level3)
                                                        cellCounts(cellIndex) = cellCounts(cellIndex) + .CountCube(level1, level2, level3)
                                                    End If
                                                Next
                                            Next
                                        Next
                                End Select
                            End With

                            ' Each cell value is the accumulated Cube value divided by the
                            ' accumulated count. Cells with no count get the -1.7E+308 marker so
                            ' the pair loop skips them.
                            For cellIndex = 1 To numCells
                                If cellCounts(cellIndex) > 0 Then
                                    cellMeans(cellIndex) = cellMeans(cellIndex) / cellCounts(cellIndex)
                                Else
                                    cellMeans(cellIndex) = -1.7E+308
                                End If
                            Next

                            ' Only the upper triangle (col >= row) is filled; the lower half is
                            ' mirrored once the sums are complete. Diagonal pairs accumulate each
                            ' cell's own variance terms.
                            For row = 1 To numCells
                                If cellMeans(row) <> -1.7E+308 Then
                                    For col = row To numCells
                                        If cellMeans(col) <> -1.7E+308 Then
                                            sumRow(slice, row, col) = sumRow(slice, row, col) + cellMeans(row)
                                            sumCol(slice, row, col) = sumCol(slice, row, col) + cellMeans(col)
                                            crossProducts(slice, row, col) = crossProducts(slice, row, col) + cellMeans(row) * cellMeans(col)
                                            pairCounts(slice, row, col) = pairCounts(slice, row, col) + 1
                                        End If
                                    Next
                                End If
                            Next
                        Next

                        ' Runs for each group and cell pair seen at least twice. The raw sums
                        ' become the corrected cross-product Σxy - ΣxΣy/n, which is added with its
                        ' n - 1 degrees of freedom into slice 0. The group's own value is then
                        ' divided by n - 1. Example pairs (1,2), (2,4), (3,6): 28 - 6 * 12 / 3 =
                        ' 4, covariance 4 / 2 = 2.
                        For slice = 1 To Design.Horizon
                            For row = 1 To numCells
                                For col = row To numCells
                                    If pairCounts(slice, row, col) > 1 Then
                                        crossProducts(slice, row, col) = crossProducts(slice, row, col) - sumRow(slice, row, col) * sumCol(slice, row, col) / pairCounts(slice, row, col)
                                        ' From here pairCounts slice 0 holds pooled degrees of
                                        ' freedom, not a pair count.
                                        pairCounts(0, row, col) = pairCounts(0, row, col) + pairCounts(slice, row, col) - 1
                                        crossProducts(0, row, col) = crossProducts(0, row, col) + crossProducts(slice, row, col)
                                        ' The group's corrected sum was added to the pool before
                                        ' this division, so slice 0 accumulates sums of products
                                        ' rather than covariances.
                                        crossProducts(slice, row, col) = crossProducts(slice, row, col) / (pairCounts(slice, row, col) - 1)
                                        ' Mirroring runs inside the group loop, so the pooled
                                        ' lower triangle is refreshed after each group and ends
                                        ' matching the final upper value.
                                        crossProducts(slice, col, row) = crossProducts(slice, row, col)
                                        pairCounts(slice, col, row) = pairCounts(slice, row, col)
                                        crossProducts(0, col, row) = crossProducts(0, row, col)
                                        pairCounts(0, col, row) = pairCounts(0, row, col)
                                    End If
                                Next
                            Next
                        Next

                        ' Pooled within-group covariance: slice 0 sums are divided by the pooled
                        ' degrees of freedom. Only entries with more than one pooled degree of
                        ' freedom are divided and mirrored.
                        For row = 1 To numCells
                            For col = row To numCells
                                If pairCounts(0, row, col) > 1 Then
                                    crossProducts(0, row, col) = crossProducts(0, row, col) / pairCounts(0, row, col)
                                    crossProducts(0, col, row) = crossProducts(0, row, col)
                                End If
                            Next
                        Next

                        ' totalCount is the number of observations across all groups. It serves as
                        ' N in the epsilon and determinant-test formulas.
                        totalCount = groupSizes(0)

                        ' Each branch follows the same order. It builds the term's contrast matrix
                        ' and runs TransformTensor. It then fills LowerBound, UpperBound,
                        ' Confidence and Weight with W, chi-square, df and probability. Minimum,
                        ' Maximum and Mean8 get lowerEpsilon, boxEpsilon and hfEpsilon, followed
                        ' by the likelihood results when errorFlag is 0.
                        Select Case termLength
                            Case 1
                                ReDim levelCounts(1)
                                levelCounts(1) = NumLevels(factorOrder(1))
                                BuildContrastMatrix(1, levelCounts, contrastRows, contrastCols, contrast)
                                ' The transformed array from this call is what the determinant
                                ' test receives in this branch. ComputeIndexStatistics gets method
                                ' 1 and so works on the raw numCells-by-numCells matrix.
                                MatrixRoutines.TransformTensor(0, 0, Design.Horizon, contrastRows, contrastCols, contrast, crossProducts, transformed)
                                ComputeAdjustedStatistic(totalCount, Design.Horizon, contrastRows, contrastCols, transformed, Terms(term).LowerBound, Terms(term).UpperBound, Terms(term).Confidence, Terms(term).Weight)
                                ComputeIndexStatistics(termLength, numCells, totalCount, Design.Horizon, crossProducts, Terms(term).Minimum, Terms(term).Maximum, Terms(term).Mean8)
                                ' The likelihood routine reads the same pooled matrices together
                                ' with the group sizes. A nonzero errorFlag leaves the likelihood
                                ' fields of Terms(term) at the zeros set when Terms was
                                ' re-created.
                                LikelihoodCalculator.ComputeLikelihoodTerms(numCells, Design.Horizon, groupSizes, crossProducts, 1, work2, work1, vecA, vecB, lik1, lik2, lik3, errorFlag)
                                If errorFlag = 0 Then
                                    LikelihoodCalculator.ComputeConfidenceBounds(vecA(0), groupSizes(0), Design.Horizon, numCells, lik1, lik2, lik3, Terms(term).StdDev, Terms(term).Skewness, Terms(term).Sum6, Terms(term).SumSquares, boundLow, boundHigh, Terms(term).Median, Terms(term).Range, Terms(term).Variance)
                                    ' Kurtosis repeats the Sum6 value returned by the bounds
                                    ' routine.
                                    Terms(term).Kurtosis = Terms(term).Sum6
                                End If
                            Case 2
                                ReDim levelCounts(2)
                                levelCounts(1) = NumLevels(factorOrder(1))
                                levelCounts(2) = NumLevels(factorOrder(2))
                                BuildContrastMatrix(2, levelCounts, contrastRows, contrastCols, contrast)
                                MatrixRoutines.TransformTensor(1, 0, Design.Horizon, contrastRows, contrastCols, contrast, crossProducts, transformed)
                                ' numCells is replaced by the contrast row count, so the following
                                ' routines work on that many contrast dimensions.
                                ' ComputeIndexStatistics takes its contrast-space branch because
                                ' termLength is not 1.
                                numCells = contrastRows
                                ComputeAdjustedStatistic(totalCount, Design.Horizon, contrastRows, contrastCols, crossProducts, Terms(term).LowerBound, Terms(term).UpperBound, Terms(term).Confidence, Terms(term).Weight)
                                ComputeIndexStatistics(termLength, numCells, totalCount, Design.Horizon, crossProducts, Terms(term).Minimum, Terms(term).Maximum, Terms(term).Mean8)
                                LikelihoodCalculator.ComputeLikelihoodTerms(numCells, Design.Horizon, groupSizes, crossProducts, 1, work2, work1, vecA, vecB, lik1, lik2, lik3, errorFlag)
                                If errorFlag = 0 Then
                                    LikelihoodCalculator.ComputeConfidenceBounds(vecA(0), groupSizes(0), Design.Horizon, numCells, lik1, lik2, lik3, Terms(term).StdDev, Terms(term).Skewness, Terms(term).Sum6, Terms(term).SumSquares, boundLow, boundHigh, Terms(term).Median, Terms(term).Range, Terms(term).Variance)
                                    Terms(term).Kurtosis = Terms(term).Sum6
                                End If
                            Case 3
                                ReDim levelCounts(3)
                                levelCounts(1) = NumLevels(factorOrder(1))
                                levelCounts(2) = NumLevels(factorOrder(2))
                                levelCounts(3) = NumLevels(factorOrder(3))
                                BuildContrastMatrix(3, levelCounts, contrastRows, contrastCols, contrast)
                                MatrixRoutines.TransformTensor(1, 0, Design.Horizon, contrastRows, contrastCols, contrast, crossProducts, transformed)
                                ' As in the two-factor branch, the later calls use the contrast
                                ' row count and the contrast-space epsilon branch.
                                numCells = contrastRows
                                ComputeAdjustedStatistic(totalCount, Design.Horizon, contrastRows, contrastCols, crossProducts, Terms(term).LowerBound, Terms(term).UpperBound, Terms(term).Confidence, Terms(term).Weight)
                                ComputeIndexStatistics(termLength, numCells, totalCount, Design.Horizon, crossProducts, Terms(term).Minimum, Terms(term).Maximum, Terms(term).Mean8)
                                LikelihoodCalculator.ComputeLikelihoodTerms(numCells, Design.Horizon, groupSizes, crossProducts, 1, work2, work1, vecA, vecB, lik1, lik2, lik3, errorFlag)
                                If errorFlag = 0 Then
                                    LikelihoodCalculator.ComputeConfidenceBounds(vecA(0), groupSizes(0), Design.Horizon, numCells, lik1, lik2, lik3, Terms(term).StdDev, Terms(term).Skewness, Terms(term).Sum6, Terms(term).SumSquares, boundLow, boundHigh, Terms(term).Median, Terms(term).Range, Terms(term).Variance)
                                    Terms(term).Kurtosis = Terms(term).Sum6
                                End If
                        End Select
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Writes one row per term with CalcTerm = 1. A row holds the label, degree count, Sum
        ''' entry and its mean, an F ratio against the chosen error term, its upper-tail probability
        ''' and optionally a power value. Summary rows and footers follow. Title and headers are
        ''' written only just before the first such row, so with no CalcTerm rows only the summary
        ''' rows appear.
        ''' </summary>
        Public Sub WriteInteractionReport(ByRef Design As Factors.AnalysisOptions,
         ByRef Stats As Factors.SeriesStatistics,
         ByRef Terms() As Factors.SummaryStatistics,
         ByRef ErrorTerm() As Integer,
         ByRef TermDF() As Integer,
         ByRef AFactor() As Factors.FactorType,
         ByRef CalcTerm() As Integer,
         ByRef NoPower() As Integer,
         ByRef DataArray(,) As String,
         ByRef Sum() As Double,
         ByRef HeadingLiteral() As String,
         ByRef ReportOut As Reporting2.HeType,
         ByRef Ruler() As Reporting2.RulerType,
         ByRef SectionList() As Reporting2.SectionListType,
         ByRef ShowPower As Integer,
         ByRef FDF As Reporting2.DecimalFormatType)
            '
            Dim iRow As Integer
            Dim dF, dDF, ss, Prob, dTemp As Double
            Dim ii As Integer
            ' RowCount exists so the title and header lines are emitted once, right before the
            ' first printed term.
            Dim RowCount As Integer = 0
            Dim MeanValue As Double
            Dim LVector() As Object
            Dim TermLabel As String
            Dim NoEstimates As Boolean

            For ii = 1 To Design.StartIndex 'Row loop

                If CalcTerm(ii) = 1 Then

                    RowCount = RowCount + 1

                    If RowCount = 1 Then
                        AutoReportModule.SetTreeReportTitle(HeadingLiteral(12), HeadingLiteral(12), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, HeadingLiteral(78), 0, HeadingLiteral(80), 0, ReportOut)
                        AutoReportModule.Invoke(StringTable.ReadString(920000), 0, HeadingLiteral(21), 0, HeadingLiteral(79), 0, HeadingLiteral(90), 0, HeadingLiteral(27), 0, StringTable.ReadString(828110), 0, If(ShowPower <> 0, StringTable.ReadString(921260), ""), 0, ReportOut)
                    End If

                    ReDim LVector(7)
                    TermLabel = DataArray(ii, 0)
                    iRow = TermDF(ii)

                    ' Main-effect labels get the factor's display name appended. A label with the
                    ' delimiter at position 2 and a one-character label both take the factor from
                    ' their first letter, so 'A' selects AFactor(1).
                    If InStr(TermLabel, StringTable.ReadString(37525)) = 2 Then
                        TermLabel = TermLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(AFactor(Asc(TermLabel) - 64), Stats.Precision, 0)
                    ElseIf Len(TermLabel) = 1 Then
                        TermLabel = TermLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(AFactor(Asc(TermLabel) - 64), Stats.Precision, 0)
                    End If

                    LVector(1) = TermLabel
                    LVector(2) = iRow

                    ' A zero degree count leaves every value column empty for that row.
                    If iRow > 0 Then

                        LVector(3) = ListSamples.FormatNumberValue(Sum(ii), FDF.SD)
                        MeanValue = Sum(ii) / iRow
                        LVector(4) = ListSamples.FormatNumberValue(MeanValue, FDF.SD)

                        ' ErrorTerm(ii) = Design.EndIndex uses Stats.Ratio with Design.Width
                        ' degrees of freedom; any other positive index uses that term's Sum /
                        ' TermDF. A non-positive ErrorTerm(ii) or an error value of 0 leaves the
                        ' F, probability and power columns empty.
                        If ErrorTerm(ii) > 0 Then

                            If ErrorTerm(ii) = Design.EndIndex Then
                                ss = Stats.Ratio
                                dDF = Design.Width
                                If dDF = 0 Then ss = 0
                            Else
                                dDF = TermDF(ErrorTerm(ii))
                                If dDF > 0 Then
                                    ss = Sum(ErrorTerm(ii)) / TermDF(ErrorTerm(ii))
                                Else : ss = 0
                                End If
                            End If

                            If ss > 0 Then

                                ' Test this term.
                                dTemp = MeanValue / ss
                                ' Example: Sum 30 on 3 df gives MeanValue 10, and an error Sum of
                                ' 40 on 20 df gives ss 2. The F is then 5 on (3, 20).
                                dF = iRow
                                Prob = DistributionFunctions.FDistributionCdf(dTemp, dF, dDF)

                                ' The probability is the upper tail; an F of zero or less is
                                ' reported as probability 1.
                                If dTemp > 0 Then Prob = 1 - Prob Else Prob = 1

                                LVector(5) = ListSamples.FormatNumberValue(dTemp, FDF.TS)
                                LVector(6) = ListSamples.FormatNumberValue(Prob, FDF.Prob)

                                ' Probabilities below Stats.UpperLimit get the marker suffix and
                                ' set NoEstimates, which adds a footer after the table.
                                If Prob < Stats.UpperLimit Then
                                    NoEstimates = True
                                    LVector(6) = LVector(6) & StringTable.ReadString(195739)
                                End If

                                ' Power is shown only when the caller enables it and NoPower(ii)
                                ' is zero. Design.Height and Stats.UpperLimit go to the power
                                ' routine together with the F and its degree counts.
                                If NoPower(ii) = 0 And ShowPower <> 0 Then
                                    LVector(7) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(dTemp, dF, dDF, Design.Height, Stats.UpperLimit), FDF.Prob)
                                End If

                            End If

                        End If

                    End If

                    ' Rows are appended even when only the label and degree count are set; the
                    ' other entries are Nothing.
                    AutoReportModule.AppendValues(LVector(1), 0, LVector(2), 0, LVector(3), Stats.Rank, LVector(4), Stats.Rank, LVector(5), Stats.Rank, LVector(6), Stats.Rank, LVector(7), Stats.Rank, ReportOut, "", 0)

                End If

            Next

            ' The summary rows follow the terms. The first, labelled HeadingLiteral(40), shows
            ' Design.Width and, when Width > 0, Stats.Threshold and Stats.Ratio. Next comes
            ' HeadingLiteral(32) with Design.Height - 1 and Stats.Tolerance, then
            ' HeadingLiteral(43) with Design.Height.
            ReDim LVector(4)
            LVector(1) = HeadingLiteral(40)
            LVector(2) = Design.Width
            If Design.Width > 0 Then
                LVector(3) = ListSamples.FormatNumberValue(Stats.Threshold, FDF.SD)
                LVector(4) = ListSamples.FormatNumberValue(Stats.Ratio, FDF.SD)
            End If
            AutoReportModule.AppendValues(LVector(1), 0, LVector(2), 0, LVector(3), Stats.Rank, LVector(4), Stats.Rank, ReportOut, "", 0)

            ReDim LVector(3)
            LVector(1) = HeadingLiteral(32)
            LVector(2) = Design.Height - 1
            LVector(3) = ListSamples.FormatNumberValue(Stats.Tolerance, FDF.SD)
            AutoReportModule.AppendValues(LVector(1), 0, LVector(2), Stats.Rank, LVector(3), Stats.Rank, ReportOut, "", 0)
            AutoReportModule.AppendValues(HeadingLiteral(43), 0, Design.Height, Stats.Rank, ReportOut, "", 0)

            If NoEstimates Then
                AutoReportModule.AddFooterText(StringTable.ReadString(921278) & Stats.Prefix, 0, ReportOut, 0)
            End If

            ' The power footer depends only on ShowPower > 0, so it appears whether or not any row
            ' printed a power value.
            If ShowPower > 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(921331) & Stats.Prefix & StringTable.ReadString(201514), 0, ReportOut, 0)
            End If

            ' Final layout pass over the report block; every report in this module closes with the
            ' same call and arguments.
            AutoReportModule.ApplyKeepTogetherLayout(ReportOut, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Runs the same per-term F test as WriteInteractionReport, with F and its probability in
        ''' columns 3 and 4. Columns 5 to 7 add probabilities with both degree counts multiplied by
        ''' the lowerEpsilon, boxEpsilon and hfEpsilon values FitCellModels stored on the error
        ''' term. Those columns are filled only when Terms(ErrorTerm(ii)).Count = 1, meaning the
        ''' error term was fitted.
        ''' </summary>
        Public Sub WriteMainEffectsReport(ByRef Design As Factors.AnalysisOptions,
         ByRef Stats As Factors.SeriesStatistics,
         ByRef Terms() As Factors.SummaryStatistics,
         ByRef ErrorTerm() As Integer,
         ByRef TermDF() As Integer,
         ByRef AFactor() As Factors.FactorType,
         ByRef CalcTerm() As Integer,
         ByRef NoPower() As Integer,
         ByRef DataArray(,) As String,
         ByRef Sum() As Double,
         ByRef HeadingLiteral() As String,
         ByRef ReportOut As Reporting2.HeType,
         ByRef Ruler() As Reporting2.RulerType,
         ByRef SectionList() As Reporting2.SectionListType,
         ByRef FDF As Reporting2.DecimalFormatType)
            '
            Dim iRow As Integer
            Dim dF, dDF, ss, Prob, ProbBox, ProbLower, ProbHF, dTemp, EpsBox, EpsLower, EpsHF As Double
            Dim ii As Integer
            ' RowCount exists so the title and the four header lines are emitted once, just before
            ' the first printed term.
            Dim RowCount As Integer = 0
            Dim MeanValue As Double
            Dim LVector() As Object
            Dim TermLabel As String
            Dim NoEstimates As Boolean

            For ii = 1 To Design.StartIndex 'Row loop

                If CalcTerm(ii) = 1 Then

                    RowCount = RowCount + 1

                    If RowCount = 1 Then
                        AutoReportModule.SetTreeReportTitle(HeadingLiteral(74), HeadingLiteral(74), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(932673), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(932704), 0, StringTable.ReadString(932717), 0, StringTable.ReadString(932734), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932758), 0, StringTable.ReadString(932779), 0, ReportOut)
                        AutoReportModule.Invoke(StringTable.ReadString(920000), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(848852), 0, StringTable.ReadString(932790), 0, StringTable.ReadString(932790), 0, StringTable.ReadString(932790), 0, ReportOut)
                    End If

                    ReDim LVector(7)
                    TermLabel = DataArray(ii, 0)
                    iRow = TermDF(ii)

                    If InStr(TermLabel, StringTable.ReadString(37525)) = 2 Then
                        TermLabel = TermLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(AFactor(Asc(TermLabel) - 64), Stats.Precision, 0)
                    ElseIf Len(TermLabel) = 1 Then
                        TermLabel = TermLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(AFactor(Asc(TermLabel) - 64), Stats.Precision, 0)
                    End If

                    LVector(1) = TermLabel
                    LVector(2) = iRow

                    If iRow > 0 Then

                        MeanValue = Sum(ii) / iRow

                        If ErrorTerm(ii) > 0 Then

                            If ErrorTerm(ii) = Design.EndIndex Then
                                ss = Stats.Ratio
                                dDF = Design.Width
                                If dDF = 0 Then ss = 0
                            Else
                                dDF = TermDF(ErrorTerm(ii))
                                If dDF > 0 Then
                                    ss = Sum(ErrorTerm(ii)) / TermDF(ErrorTerm(ii))
                                Else : ss = 0
                                End If
                            End If

                            If ss > 0 Then

                                ' Test this term.
                                dTemp = MeanValue / ss
                                dF = iRow
                                Prob = DistributionFunctions.FDistributionCdf(dTemp, dF, dDF)

                                If dTemp > 0 Then Prob = 1 - Prob Else Prob = 1

                                LVector(3) = ListSamples.FormatNumberValue(dTemp, FDF.TS)
                                LVector(4) = ListSamples.FormatNumberValue(Prob, FDF.Prob)

                                If Prob < Stats.UpperLimit Then
                                    LVector(4) = LVector(4) & StringTable.ReadString(195739)
                                    NoEstimates = True
                                End If

                                ' These are the error term's epsilon fields as
                                ' ComputeIndexStatistics wrote them: Maximum is boxEpsilon,
                                ' Minimum lowerEpsilon and Mean8 hfEpsilon.
                                If Terms(ErrorTerm(ii)).Count = 1 Then
                                    EpsBox = Terms(ErrorTerm(ii)).Maximum
                                    EpsLower = Terms(ErrorTerm(ii)).Minimum
                                    EpsHF = Terms(ErrorTerm(ii)).Mean8

                                    ' Example: dF = 2, dDF = 20 and epsilon 0.5 evaluate the same
                                    ' F on (1, 10) degrees of freedom. The lower bound is used
                                    ' without a positivity check. Box and adjusted fall back to
                                    ' the -1.7E+308 marker when their epsilon is not positive.
                                    ProbLower = DistributionFunctions.FDistributionCdf(dTemp, dF * EpsLower, dDF * EpsLower)

                                    If EpsBox > 0 Then
                                        ProbBox = DistributionFunctions.FDistributionCdf(dTemp, dF * EpsBox, dDF * EpsBox)
                                    Else
                                        ProbBox = -1.7E+308
                                    End If

                                    If EpsHF > 0 Then
                                        ProbHF = DistributionFunctions.FDistributionCdf(dTemp, dF * EpsHF, dDF * EpsHF)
                                    Else
                                        ProbHF = -1.7E+308
                                    End If

                                    ' Only values >= 0 are turned into upper tails, so the marker
                                    ' survives a positive F. A non-positive F sets all three to 1.
                                    If dTemp > 0 Then
                                        ProbLower = 1 - ProbLower
                                        If ProbBox >= 0 Then
                                            ProbBox = 1 - ProbBox
                                        End If
                                        If ProbHF >= 0 Then
                                            ProbHF = 1 - ProbHF
                                        End If
                                    Else
                                        ProbLower = 1
                                        ProbBox = 1
                                        ProbHF = 1
                                    End If

                                    LVector(5) = ListSamples.FormatNumberValue(ProbLower, FDF.Prob)
                                    LVector(6) = ListSamples.FormatNumberValue(ProbBox, FDF.Prob)
                                    LVector(7) = ListSamples.FormatNumberValue(ProbHF, FDF.Prob)

                                    ' Each adjusted probability is flagged on its own; the >= 0
                                    ' tests keep the negative marker from counting as below the
                                    ' limit.
                                    If ProbLower < Stats.UpperLimit Then
                                        LVector(5) = LVector(5) & StringTable.ReadString(195739)
                                        NoEstimates = True
                                    End If
                                    If ProbBox >= 0 And ProbBox < Stats.UpperLimit Then
                                        LVector(6) = LVector(6) & StringTable.ReadString(195739)
                                        NoEstimates = True
                                    End If
                                    If ProbHF >= 0 And ProbHF < Stats.UpperLimit Then
                                        LVector(7) = LVector(7) & StringTable.ReadString(195739)
                                        NoEstimates = True
                                    End If
                                End If

                            End If

                        End If

                    End If

                    AutoReportModule.AppendValues(LVector(1), 0, LVector(2), 0, LVector(3), Stats.Rank, LVector(4), Stats.Rank, LVector(5), Stats.Rank, LVector(6), Stats.Rank, LVector(7), Stats.Rank, ReportOut, "", 0)

                End If

            Next

            ' Only the label and Design.Width are set in this summary row.
            ReDim LVector(4)
            LVector(1) = HeadingLiteral(40)
            LVector(2) = Design.Width
            AutoReportModule.AppendValues(LVector(1), 0, LVector(2), 0, LVector(3), Stats.Rank, LVector(4), Stats.Rank, ReportOut, "", 0)

            ' The footer is added when any unadjusted or adjusted probability fell below
            ' Stats.UpperLimit.
            If NoEstimates Then
                AutoReportModule.AddFooterText(StringTable.ReadString(921278) & Stats.Prefix, 0, ReportOut, 0)
            End If

            AutoReportModule.ApplyKeepTogetherLayout(ReportOut, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Writes the power table. For each CalcTerm row it computes the F against the error term,
        ''' the power at unadjusted degrees of freedom and, for a fitted error term, the power with
        ''' degrees scaled by each positive epsilon. This table prints no probabilities, and its
        ''' power footer is always added.
        ''' </summary>
        Public Sub WriteResidualReport(ByRef Design As Factors.AnalysisOptions,
         ByRef Stats As Factors.SeriesStatistics,
         ByRef Terms() As Factors.SummaryStatistics,
         ByRef ErrorTerm() As Integer,
         ByRef TermDF() As Integer,
         ByRef AFactor() As Factors.FactorType,
         ByRef CalcTerm() As Integer,
         ByRef NoPower() As Integer,
         ByRef DataArray(,) As String,
         ByRef Sum() As Double,
         ByRef HeadingLiteral() As String,
         ByRef ReportOut As Reporting2.HeType,
         ByRef Ruler() As Reporting2.RulerType,
         ByRef SectionList() As Reporting2.SectionListType,
         ByRef FDF As Reporting2.DecimalFormatType)
            '
            Dim iRow As Integer
            Dim dF, dDF, ss, dTemp, EpsBox, EpsLower, EpsHF As Double
            Dim ii As Integer
            ' RowCount exists so the title and header lines are emitted once, just before the
            ' first printed term.
            Dim RowCount As Integer = 0
            Dim MeanValue As Double
            Dim LVector() As Object
            Dim TermLabel As String

            For ii = 1 To Design.StartIndex 'Row loop

                If CalcTerm(ii) = 1 Then

                    RowCount = RowCount + 1

                    If RowCount = 1 Then
                        AutoReportModule.SetTreeReportTitle(HeadingLiteral(114), HeadingLiteral(114), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(932805), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(932704), 0, StringTable.ReadString(932717), 0, StringTable.ReadString(932734), 0, ReportOut)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932758), 0, StringTable.ReadString(932779), 0, ReportOut)
                        AutoReportModule.Invoke(StringTable.ReadString(920000), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(848852), 0, StringTable.ReadString(932790), 0, StringTable.ReadString(932790), 0, StringTable.ReadString(932790), 0, ReportOut)
                    End If

                    ReDim LVector(7)
                    TermLabel = DataArray(ii, 0)
                    iRow = TermDF(ii)

                    If InStr(TermLabel, StringTable.ReadString(37525)) = 2 Then
                        TermLabel = TermLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(AFactor(Asc(TermLabel) - 64), Stats.Precision, 0)
                    ElseIf Len(TermLabel) = 1 Then
                        TermLabel = TermLabel & StringTable.ReadString(437982) & ProcDataHelpers.GetVarDisplayName(AFactor(Asc(TermLabel) - 64), Stats.Precision, 0)
                    End If

                    LVector(1) = TermLabel
                    LVector(2) = iRow

                    If iRow > 0 Then

                        MeanValue = Sum(ii) / iRow

                        If ErrorTerm(ii) > 0 Then

                            If ErrorTerm(ii) = Design.EndIndex Then
                                ss = Stats.Ratio
                                dDF = Design.Width
                                If dDF = 0 Then ss = 0
                            Else
                                dDF = TermDF(ErrorTerm(ii))
                                If dDF > 0 Then
                                    ss = Sum(ErrorTerm(ii)) / TermDF(ErrorTerm(ii))
                                Else : ss = 0
                                End If
                            End If

                            If ss > 0 Then

                                ' Test this term.
                                dTemp = MeanValue / ss
                                dF = iRow

                                LVector(3) = ListSamples.FormatNumberValue(dTemp, FDF.TS)
                                ' NoncentralFPower receives the F, its two degree counts,
                                ' Design.Height and Stats.UpperLimit. The epsilon columns repeat
                                ' the call with both degree counts multiplied by the epsilon.
                                LVector(4) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(dTemp, dF, dDF, Design.Height, Stats.UpperLimit), FDF.Prob)

                                ' Count = 1 means FitCellModels fitted the error term, so its
                                ' epsilon fields hold results rather than zeros.
                                If Terms(ErrorTerm(ii)).Count = 1 Then
                                    EpsBox = Terms(ErrorTerm(ii)).Maximum
                                    EpsLower = Terms(ErrorTerm(ii)).Minimum
                                    EpsHF = Terms(ErrorTerm(ii)).Mean8

                                    ' Each epsilon column is filled only for a positive epsilon,
                                    ' so a zero or -1.7E+308 value leaves it empty.
                                    If EpsLower > 0 Then
                                        LVector(5) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(dTemp, dF * EpsLower, dDF * EpsLower, Design.Height, Stats.UpperLimit), FDF.Prob)
                                    End If

                                    If EpsBox > 0 Then
                                        LVector(6) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(dTemp, dF * EpsBox, dDF * EpsBox, Design.Height, Stats.UpperLimit), FDF.Prob)
                                    End If

                                    If EpsHF > 0 Then
                                        LVector(7) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(dTemp, dF * EpsHF, dDF * EpsHF, Design.Height, Stats.UpperLimit), FDF.Prob)
                                    End If
                                End If

                            End If

                        End If

                    End If

                    AutoReportModule.AppendValues(LVector(1), 0, LVector(2), 0, LVector(3), Stats.Rank, LVector(4), Stats.Rank, LVector(5), Stats.Rank, LVector(6), Stats.Rank, LVector(7), Stats.Rank, ReportOut, "", 0)

                End If

            Next

            ReDim LVector(4)
            LVector(1) = HeadingLiteral(40)
            LVector(2) = Design.Width
            ' This summary row carries only the label and Design.Width.
            AutoReportModule.AppendValues(LVector(1), 0, LVector(2), 0, LVector(3), Stats.Rank, LVector(4), Stats.Rank, ReportOut, "", 0)

            AutoReportModule.AddFooterText(StringTable.ReadString(921331) & Stats.Prefix & StringTable.ReadString(201514), 0, ReportOut, 0)

            AutoReportModule.ApplyKeepTogetherLayout(ReportOut, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Lists, for each term FitCellModels fitted (Count = 1), the likelihood results it stored:
        ''' Variance, Sum6, SumSquares, StdDev, Median, Skewness and Range. Column 9 adds a verdict
        ''' text. CalcTerm is not consulted; the Count flag alone selects rows.
        ''' </summary>
        Public Sub WriteDescriptiveReport(ByRef Design As Factors.AnalysisOptions,
         ByRef Stats As Factors.SeriesStatistics,
         ByRef Terms() As Factors.SummaryStatistics,
         ByRef ErrorTerm() As Integer,
         ByRef TermDF() As Integer,
         ByRef AFactor() As Factors.FactorType,
         ByRef CalcTerm() As Integer,
         ByRef NoPower() As Integer,
         ByRef DataArray(,) As String,
         ByRef Sum() As Double,
         ByRef HeadingLiteral() As String,
         ByRef ReportOut As Reporting2.HeType,
         ByRef Ruler() As Reporting2.RulerType,
         ByRef SectionList() As Reporting2.SectionListType,
         ByRef FDF As Reporting2.DecimalFormatType)
            '
            Dim ii As Integer
            Dim RowCount As Integer = 0
            Dim LVector() As Object

            For ii = 1 To Design.StartIndex 'Row loop

                If Terms(ii).Count = 1 Then

                    RowCount = RowCount + 1

                    If RowCount = 1 Then
                        AutoReportModule.SetReportTitle(HeadingLiteral(115), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(932834), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(932859), 0, "", 0, StringTable.ReadString(932859), 0, "", 0, StringTable.ReadString(844323), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(583595), 0, StringTable.ReadString(858648), 0, "", 0, "", 0, StringTable.ReadString(932912), 0, "", 0, StringTable.ReadString(932941), 0, "", 0, StringTable.ReadString(932976), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(825464), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(830758), 0, StringTable.ReadString(830765), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918865), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & Stats.Suffix & StringTable.ReadString(244240), 0, ReportOut)
                    End If

                    ReDim LVector(9)
                    LVector(1) = DataArray(ii, 0)

                    ' A non-positive Variance shows only the fallback text. This includes a failed
                    ' likelihood step, which leaves Variance at 0.
                    If Terms(ii).Variance > 0 Then
                        LVector(2) = ListSamples.FormatNumberValue(Terms(ii).Variance, FDF.TS)
                        LVector(3) = ListSamples.FormatNumberValue(Terms(ii).Sum6, FDF.DF)
                        LVector(4) = ListSamples.FormatNumberValue(Terms(ii).SumSquares, FDF.DF)
                        LVector(5) = ListSamples.FormatNumberValue(Terms(ii).StdDev, FDF.TS)
                        LVector(6) = ListSamples.FormatNumberValue(Terms(ii).Median, FDF.Prob)
                        LVector(7) = ListSamples.FormatNumberValue(Terms(ii).Skewness, FDF.TS)
                        LVector(8) = ListSamples.FormatNumberValue(Terms(ii).Range, FDF.Prob)
                        If Terms(ii).Variance > 0 Then
                            ' Verdict: either Median or Range below Stats.LowerLimit picks the
                            ' first text, otherwise the second.
                            If Terms(ii).Median < Stats.LowerLimit Or Terms(ii).Range < Stats.LowerLimit Then
                                LVector(9) = StringTable.ReadString(202321)
                            Else
                                LVector(9) = StringTable.ReadString(202328)
                            End If
                        Else
                            LVector(9) = StringTable.ReadString(932995)
                        End If
                    Else
                        LVector(9) = StringTable.ReadString(932995)
                    End If

                    AutoReportModule.AppendValues(LVector(1), 0, LVector(2), Stats.Rank, LVector(3), Stats.Rank, LVector(4), Stats.Rank, LVector(5), Stats.Rank, LVector(6), Stats.Rank, LVector(7), Stats.Rank, LVector(8), Stats.Rank, LVector(9), Stats.Rank, ReportOut, "", 0)

                End If

            Next

            ' Columns 3 and 4 hold Sum6 and SumSquares formatted with FDF.DF; their decimal spec
            ' is switched to None2, and the verdict column is left-justified.
            AutoReportModule.SetColumnFormats(New Integer() {3, 4}, AutoReportModule.AutoDecimalFormatSpec.None2, ReportOut)
            AutoReportModule.SetColumnJustificationAt(9, MatrixPrintHelpers.Defaults.Left, ReportOut)

            AutoReportModule.ApplyKeepTogetherLayout(ReportOut, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Lists, for each fitted term, the three epsilons and the determinant-test results. The
        ''' columns hold Minimum, Maximum and Mean8, then LowerBound (W), UpperBound (chi-square),
        ''' Confidence (df) and Weight (probability), with a verdict in column 9.
        ''' </summary>
        Public Sub WriteCrossTabReport(ByRef Design As Factors.AnalysisOptions,
         ByRef Stats As Factors.SeriesStatistics,
         ByRef Terms() As Factors.SummaryStatistics,
         ByRef ErrorTerm() As Integer,
         ByRef TermDF() As Integer,
         ByRef AFactor() As Factors.FactorType,
         ByRef CalcTerm() As Integer,
         ByRef NoPower() As Integer,
         ByRef DataArray(,) As String,
         ByRef Sum() As Double,
         ByRef HeadingLiteral() As String,
         ByRef ReportOut As Reporting2.HeType,
         ByRef Ruler() As Reporting2.RulerType,
         ByRef SectionList() As Reporting2.SectionListType,
         ByRef FDF As Reporting2.DecimalFormatType)
            '
            Dim ii As Integer
            Dim RowCount As Integer = 0
            Dim LVector() As Object

            For ii = 1 To Design.StartIndex 'Row loop

                If Terms(ii).Count = 1 Then

                    RowCount = RowCount + 1

                    If RowCount = 1 Then
                        AutoReportModule.SetTreeReportTitle(HeadingLiteral(116), HeadingLiteral(116), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(826242), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(933010), 0, "", 0, "", 0, "", 0, StringTable.ReadString(844323), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(933075), 0, "", 0, "", 0, StringTable.ReadString(933106), 0, "", 0, "", 0, "", 0, StringTable.ReadString(844344), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(583595), 0, StringTable.ReadString(932704), 0, StringTable.ReadString(932717), 0, StringTable.ReadString(932734), 0, StringTable.ReadString(301959), 0, "", 0, "", 0, "", 0, StringTable.ReadString(933159), 0, ReportOut)
                        AutoReportModule.InvokeWithArguments(StringTable.ReadString(825464), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932758), 0, StringTable.ReadString(932779), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(918865), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & Stats.Suffix & StringTable.ReadString(244240), 0, ReportOut)
                    End If

                    ReDim LVector(9)
                    LVector(1) = DataArray(ii, 0)
                    ' The epsilons are printed unconditionally, so a -1.7E+308 boxEpsilon appears
                    ' here as formatted.
                    LVector(2) = ListSamples.FormatNumberValue(Terms(ii).Minimum, FDF.SD)
                    LVector(3) = ListSamples.FormatNumberValue(Terms(ii).Maximum, FDF.SD)
                    LVector(4) = ListSamples.FormatNumberValue(Terms(ii).Mean8, FDF.SD)

                    ' LowerBound equal to the -1.7E+308 marker means no test result. The row then
                    ' shows the epsilons and the fallback text only.
                    If Terms(ii).LowerBound <> -1.7E+308 Then
                        LVector(5) = ListSamples.FormatNumberValue(Terms(ii).LowerBound, FDF.TS)
                        LVector(6) = ListSamples.FormatNumberValue(Terms(ii).UpperBound, FDF.TS)
                        LVector(7) = ListSamples.FormatNumberValue(Terms(ii).Confidence, FDF.DF)
                        LVector(8) = ListSamples.FormatNumberValue(Terms(ii).Weight, FDF.Prob)
                        ' The verdict compares the test probability in Weight with
                        ' Stats.LowerLimit.
                        If Terms(ii).Weight < Stats.LowerLimit Then
                            LVector(9) = StringTable.ReadString(202321)
                        Else
                            LVector(9) = StringTable.ReadString(202328)
                        End If
                    Else
                        LVector(9) = StringTable.ReadString(932995)
                    End If

                    AutoReportModule.AppendValues(LVector(1), 0, LVector(2), Stats.Rank, LVector(3), Stats.Rank, LVector(4), Stats.Rank, LVector(5), Stats.Rank, LVector(6), Stats.Rank, LVector(7), Stats.Rank, LVector(8), Stats.Rank, LVector(9), 0, ReportOut, "", 0)

                End If

            Next

            ' A fixed footer follows the table whether or not any rows were written.
            AutoReportModule.AddFooterText(StringTable.ReadString(933182), 0, ReportOut, 0)

            ' Column 7 holds the test's degrees of freedom; its decimal spec is set to None2, and
            ' column 9 is left-justified.
            AutoReportModule.SetColumnFormats(7, AutoReportModule.AutoDecimalFormatSpec.None2, ReportOut)
            AutoReportModule.SetColumnJustificationAt(9, MatrixPrintHelpers.Defaults.Left, ReportOut)

            AutoReportModule.ApplyKeepTogetherLayout(ReportOut, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Module

End Namespace
