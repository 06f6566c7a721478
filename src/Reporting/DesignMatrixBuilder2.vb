' Turns a model formula into a list of model terms, then searches a set of candidate runs for a
' subset whose information matrix has a large determinant. ParseModelFormula rewrites the formula
' text with ExpandFormula, StripBracketPairs, NormalizeFormula and repeated
' ExtractTerm/MergeTokens calls, then fills model.Records with factors and model.Entries with
' terms and counts the design columns into model.Completed. ComputeCoefficients must run after
' that. It builds the candidate list, has BuildDesignMatrix code each candidate as one column of
' design, and in each trial seeds points with RunCoordinateExchange and improves them with
' RunDetmaxSearch, keeping the best set. The matrix routines share one layout, a square matrix
' stored flat from index 1, and each exchange keeps the inverse and a per-candidate variance
' vector in step. Errors come back through model.Notes or a negative position value.
Namespace Reporting
Module DesignMatrixBuilder2

    ''' <summary>
    ''' Codes each candidate as one column of design, with rows in the order that ParseModelFormula
    ''' counted into model.Completed: an optional constant row, then one row per term (or one per
    ''' level combination of its categorical factors), then one row per block when model.Depth
    ''' exceeds 1. Rows 1..model.Version of candidates hold raw factor values by factor number, and
    ''' the block indicators sit below them. Continuous factors enter as raw values multiplied
    ''' together. Categorical ones enter through contrasts written into Records(f).Weights, so those
    ''' Weights are overwritten for every candidate.
    ''' </summary>
    Public Sub BuildDesignMatrix(ByRef model As ModelData, ByRef candidateCount As Integer, ByRef candidates(,) As Double, ByRef design(,) As Double)
        Dim repeatCount As Integer
        Dim row As Integer
        Dim termFactor As Integer
        Dim blockSize As Integer
        Dim k As Integer
        Dim levelIndex As Integer
        Dim levels() As Integer
        Dim categoricalCount As Integer
        Dim levelCombos As Integer
        Dim factorRank As Integer
        Dim continuousCount As Integer
        Dim product As Double
        Dim candidate As Integer
        Dim termIndex As Integer
        Dim factorIndex As Integer
        ' With model.Cells = 0 the columns are computed from factor values; otherwise the Else
        ' branch copies design rows straight from candidates.
        If model.Cells = 0 Then
            ReDim design(model.Completed, model.Revision)
            ReDim levels(model.Version)
            Dim isCategorical() As Integer
            ReDim isCategorical(model.Version)
            ' Copies each factor's Trials flag once: 1 selects the categorical coding below and 0
            ' the continuous product.
            For factorIndex = 1 To model.Version
                isCategorical(factorIndex) = model.Records(factorIndex).Trials
            Next factorIndex
            For candidate = 1 To model.Revision
                ' Gives ChartHelpers a chance to cancel once every 100 candidates rather than on
                ' each one.
                If (candidate Mod 100) = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                For factorIndex = 1 To model.Version
                    If isCategorical(factorIndex) = 1 Then
                        With model.Records(factorIndex)
                            levels(factorIndex) = CInt(candidates(factorIndex, candidate))
                            factorRank = .Rank
                            ' The candidate value is read as a level number from 1 to Rank, and
                            ' Rank - 1 contrast weights are set. The last level gets -1 in every
                            ' slot, and level k gets 1 in slot k and 0 elsewhere. For Rank 3,
                            ' level 2 gives (0, 1) and level 3 gives (-1, -1).
                            For k = 1 To factorRank - 1
                                If levels(factorIndex) = factorRank Then
                                    .Weights(k) = -1
                                ElseIf levels(factorIndex) = k Then
                                    .Weights(k) = 1
                                Else
                                    .Weights(k) = CDbl(0)
                                End If
                            Next k
                        End With
                    End If
                Next factorIndex
                ' Only model.Depth = 1 with model.Rows = 1 puts a constant 1 in row 1. With
                ' blocks, the block rows added at the end take its place, and with Rows = 0 there
                ' is no constant, matching the column count made in ParseModelFormula.
                If model.Depth = 1 Then
                    If model.Rows = 1 Then
                        row = 1
                        design(row, candidate) = 1
                    Else
                        row = 0
                    End If
                Else
                    row = 0
                End If
                ' Each term adds either one row or one row per combination of its categorical
                ' levels; row always points at the last row written so far.
                For termIndex = 1 To model.Warnings
                    product = 1
                    continuousCount = 0
                    categoricalCount = 0
                    levelCombos = 1
                    ' First pass over the term's factors: continuous values are multiplied into
                    ' product, and levelCombos becomes the product of (Rank - 1) over the
                    ' categorical factors, e.g. two categorical factors of Rank 3 give 4 rows.
                    For termFactor = 1 To model.Entries(termIndex).Version
                        factorIndex = model.Entries(termIndex).Codes(termFactor)
                        If isCategorical(factorIndex) = 0 Then
                            product = product * candidates(factorIndex, candidate)
                            continuousCount = continuousCount + 1
                        Else
                            categoricalCount = categoricalCount + 1
                            levelCombos = levelCombos * (model.Records(factorIndex).Rank - 1)
                        End If
                    Next termFactor
                    ' A term without categorical factors takes a single row holding the product of
                    ' its continuous values.
                    If categoricalCount = 0 Then
                        row = row + 1
                        design(row, candidate) = product
                    Else
                        ' Every row of the block starts as the continuous product and is then
                        ' multiplied by one contrast weight per categorical factor.
                        For k = 1 To levelCombos
                            design(row + k, candidate) = product
                        Next k
                        blockSize = 1
                        ' Factors are visited last to first so the last one cycles fastest. With
                        ' two Rank-3 factors A then B, B's weight index runs 1,2,1,2 with
                        ' blockSize 1, then A's runs 1,1,2,2 with blockSize 2, giving rows A1B1,
                        ' A1B2, A2B1, A2B2.
                        For termFactor = model.Entries(termIndex).Version To 1 Step -1
                            factorIndex = model.Entries(termIndex).Codes(termFactor)
                            If isCategorical(factorIndex) = 1 Then
                                With model.Records(factorIndex)
                                    factorRank = .Rank
                                    levelIndex = 1
                                    repeatCount = 0
                                    For k = 1 To levelCombos
                                        repeatCount = repeatCount + 1
                                        ' After blockSize repeats the weight index advances, and
                                        ' on reaching Rank it wraps back to 1, so only indexes
                                        ' 1..Rank - 1 are ever used.
                                        If repeatCount > blockSize Then
                                            levelIndex = levelIndex + 1
                                            If levelIndex = factorRank Then
                                                levelIndex = 1
                                            End If
                                            repeatCount = 1
                                        End If
                                        design(row + k, candidate) = design(row + k, candidate) * .Weights(levelIndex)
                                    Next k
                                End With
                                ' The next factor to the left repeats each of its weights across
                                ' the full cycle of the factors already applied.
                                blockSize = blockSize * (factorRank - 1)
                            End If
                        Next termFactor
                        ' Skips past the levelCombos rows just filled.
                        row = row + levelCombos
                    End If
                Next termIndex
                ' Block indicator values sit in candidate rows model.Version + 1 onward and are
                ' copied below the term rows.
                If model.Depth > 1 Then
                    For factorIndex = 1 To model.Depth
                        design(row + factorIndex, candidate) = candidates(factorIndex + model.Version, candidate)
                    Next factorIndex
                End If
            Next candidate
        Else
            ' With model.Cells > 0 the candidates already are design columns: candidateCount
            ' becomes model.Cells and model.Passes rows are copied unchanged.
            candidateCount = model.Cells
            For row = 1 To model.Passes
                For candidate = 1 To model.Cells
                    design(row, candidate) = candidates(row, candidate)
                Next candidate
            Next row
        End If
    End Sub

    ''' <summary>
    ''' Fills profiles with every combination of levels, one profile per column, with the last
    ''' factor varying fastest: levels (2, 3) give (1,1), (1,2), (1,3), (2,1), (2,2), (2,3). Mode 0
    ''' sizes the array and drives the enumeration, and mode 1 is the recursive odometer step that
    ''' advances current by one. Before a mode 0 call, current(factorCount) must hold 0, one below
    ''' the first level, because the first step raises it to 1.
    ''' </summary>
    Public Sub EnumerateProfiles(ByRef mode As Integer, ByRef factorCount As Integer, ByRef current() As Integer, ByRef levels() As Integer, ByRef profiles(,) As Integer, ByRef profileCount As Integer)
        Dim lastFactor As Integer
        Dim k As Integer
        Dim profile As Integer
        Dim nextMode As Integer
        If mode = 0 Then
            ' profileCount is the product of all level counts, e.g. 2 * 3 = 6.
            profileCount = levels(factorCount)
            For k = 1 To factorCount - 1
                profileCount = profileCount * levels(k)
                ' Earlier factors start at level 1, and only the last factor keeps its prior
                ' value, which the first step then raises.
                current(k) = 1
            Next k
            ReDim profiles(factorCount, profileCount)
            lastFactor = factorCount
            For profile = 1 To profileCount
                nextMode = 1
                ' Advances current once before copying it, so the first stored profile is the
                ' all-ones one.
                Call EnumerateProfiles(nextMode, lastFactor, current, levels, profiles, profileCount)
                For k = 1 To factorCount
                    profiles(k, profile) = current(k)
                Next k
            Next profile
        Else
            ' Mode 1 adds one to the given factor, and when it passes its level count it wraps to
            ' 1 and carries into the factor before it. A mode 0 run makes exactly profileCount
            ' steps, ending at the all-maximum profile, so factor 1 never needs a carry.
            current(factorCount) = current(factorCount) + 1
            If current(factorCount) > levels(factorCount) Then
                current(factorCount) = 1
                If factorCount >= 2 Then
                    nextMode = 1
                    Call EnumerateProfiles(nextMode, factorCount - 1, current, levels, profiles, profileCount)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one candidate to the design and keeps the flat inverse, the determinant and the
    ''' variances in step without re-inverting, using the rank-one Sherman–Morrison update. On
    ''' entry, variances(j) must hold x_j' M^-1 x_j for the current inverse M^-1, as
    ''' MultiplyMatrixVector computes. The candidate is appended at points(pointCount + 1), so
    ''' points needs room for it.
    ''' </summary>
    Public Sub ApplyCoordinateExchange(ByRef variances() As Double, ByRef inverse() As Double, ByRef candidates(,) As Double, ByRef candidateCount As Integer, ByRef columnCount As Integer, ByRef determinant As Double, ByRef pointCount As Integer, ByRef points() As Integer, ByRef candidate As Integer)
        Dim row As Integer
        Dim col As Integer
        Dim offset As Integer
        Dim index As Integer
        Dim scale As Double
        Dim weight As Double
        Dim total As Double
        Dim projection() As Double
        ReDim projection(columnCount)
        ' By the matrix determinant lemma, adding x multiplies the determinant by 1 + x' M^-1 x; a
        ' variance of 0.5 scales it by 1.5.
        scale = 1 + variances(candidate)
        determinant = determinant * scale
        ' projection = M^-1 x, reading inverse row by row at (row - 1) * columnCount + col.
        For row = 1 To columnCount
            offset = (row - 1) * columnCount
            total = 0
            For col = 1 To columnCount
                total = total + inverse(col + offset) * candidates(col, candidate)
            Next col
            projection(row) = total
        Next row
        ' Subtracts projection * projection' / scale, which is the new inverse after adding x x'.
        ' This relies on the inverse being symmetric, so that projection serves as both the row
        ' factor and the column factor.
        For row = 1 To columnCount
            offset = (row - 1) * columnCount
            weight = projection(row) / scale
            For col = 1 To columnCount
                index = col + offset
                inverse(index) = inverse(index) - projection(col) * weight
            Next col
        Next row
        ' Each candidate's variance falls by (projection' x_j)^2 / scale. The added candidate's
        ' own variance drops from d to d / (1 + d), e.g. from 0.5 to 1/3.
        For row = 1 To candidateCount
            total = 0
            For col = 1 To columnCount
                total = total + projection(col) * candidates(col, row)
            Next col
            variances(row) = variances(row) - total * total / scale
        Next row
        pointCount = pointCount + 1
        points(pointCount) = candidate
    End Sub

    ''' <summary>
    ''' Improves a fixed-size design by exchanging one point for one candidate at a time. Each round
    ''' takes the pair with the largest determinant gain, until no pair gains enough, and
    ''' points(1..fixedCount) are never exchanged. Only the pointsToCheck lowest-variance points and
    ''' the candidatesToCheck highest-variance candidates are compared, after PartialSortIndices
    ''' brings them to the front. Inverse, determinant and variances must describe the current
    ''' points on entry. A point is paired only with candidates whose code, computed against
    ''' blockCount, matches its own.
    ''' </summary>
    Public Sub RunDetmaxSearch(ByRef variances() As Double, ByRef inverse() As Double, ByRef candidates(,) As Double, ByRef candidateCount As Integer, ByRef columnCount As Integer, ByRef matrixSize As Integer, ByRef determinant As Double, ByRef pointCount As Integer, ByRef points() As Integer, ByRef candidateOrder() As Integer, ByRef fixedCount As Integer, ByRef pointsToCheck As Integer, ByRef candidatesToCheck As Integer, ByRef blockCount As Integer, ByRef colPivots() As Integer, ByRef rowPivots() As Integer)
        Dim total As Double
        Dim bestGain As Double
        Dim gain As Double
        Dim newDeterminant As Double
        Dim pointVariance As Double
        Dim crossTerm As Double
        Dim pointPos As Integer
        Dim col As Integer
        Dim k As Integer
        Dim iterations As Integer
        Dim index As Integer
        Dim firstFree As Integer
        Dim pointBlock As Integer
        Dim previous As Integer
        Dim candidateBlock As Integer
        Dim pointId As Integer
        Dim bestPos As Integer
        Dim candidate As Integer
        Dim bestCandidate As Integer
        Dim projection() As Double
        ReDim projection(columnCount)
        ' Exchanges start after the fixed points, and the same offset is used for candidateOrder.
        firstFree = fixedCount + 1
        iterations = 0
        Do
            ' When every point is to be checked their order doesn't matter, so sorting is skipped.
            ' Otherwise the lowest-variance points move in ascending order to positions firstFree
            ' onward (direction 2), and candidates move in descending order (direction 1).
            If pointsToCheck <> pointCount Then
                Call PartialSortIndices(variances, points, firstFree, pointCount, pointsToCheck, 2)
            End If
            If candidatesToCheck <> candidateCount Then
                Call PartialSortIndices(variances, candidateOrder, firstFree, candidateCount - fixedCount, candidatesToCheck, 1)
            End If
            ' Starting at 1 means only pairs whose rescaled gain exceeds 1 are kept.
            bestGain = 1
            For pointPos = firstFree To fixedCount + pointsToCheck
                pointId = points(pointPos)
                ' pointBlock is pointId minus CInt(pointId / blockCount) * blockCount; for pointId
                ' 7 and blockCount 3 that is 7 - 2 * 3 = 1. Candidates get the same value below,
                ' and only pairs with equal values are compared.
                pointBlock = CInt(pointId / blockCount)
                pointBlock = pointId - pointBlock * blockCount
                pointVariance = variances(pointId)
                ' projection = M^-1 x_i for the point, reading inverse by column; for a symmetric
                ' inverse this equals the row-wise product used in ApplyCoordinateExchange.
                For col = 1 To columnCount
                    total = 0
                    For k = 1 To columnCount
                        index = (k - 1) * columnCount + col
                        total = total + candidates(k, pointId) * inverse(index)
                    Next k
                    projection(col) = total
                Next col
                ' candidateOrder is extended in steps of 500 past the highest index that the loop
                ' below reads.
                Do While fixedCount + candidatesToCheck > UBound(candidateOrder)
                    ReDim Preserve candidateOrder(fixedCount + candidatesToCheck + 500)
                Loop
                For col = firstFree To fixedCount + candidatesToCheck
                    candidate = candidateOrder(col)
                    candidateBlock = CInt(candidate / blockCount)
                    candidateBlock = candidate - candidateBlock * blockCount
                    If pointBlock = candidateBlock Then
                        crossTerm = 0
                        For k = 1 To columnCount
                            crossTerm = crossTerm + projection(k) * candidates(k, candidate)
                        Next k
                        ' Ratio of new to old determinant when point i is swapped for candidate j:
                        ' (1 + d_j)(1 - d_i) + d_ij^2, where d are the variances and d_ij = x_i'
                        ' M^-1 x_j.
                        gain = (1 + variances(candidate)) * (1 - pointVariance) + crossTerm * crossTerm
                        ' Rescales the ratio r to (r + p - 1) / p with p = columnCount, so values
                        ' above 1 stay above 1; for p = 5 and r = 1.1 this gives 5.1 / 5 = 1.02.
                        gain = (gain + columnCount - 1) / columnCount
                        If gain > bestGain Then
                            bestGain = gain
                            bestPos = pointPos
                            bestCandidate = candidate
                        End If
                    End If
                Next col
            Next pointPos
            ' Stops when the best rescaled gain is below 1.0001, which with p = 5 is a raw ratio
            ' under 1.0005. Past this test, bestPos and bestCandidate were always set in this
            ' round.
            If bestGain < 1.0001 Then
                Exit Sub
            End If
            ' Applies the swap, then rebuilds the cross products and the inverse from all points
            ' instead of using a rank update, so determinant is an exact value for the new set.
            previous = points(bestPos)
            points(bestPos) = bestCandidate
            Call ComputeCrossProducts(pointCount, columnCount, matrixSize, candidates, inverse, points)
            Call InvertMatrixInPlace(inverse, columnCount, matrixSize, newDeterminant, rowPivots, colPivots)
            ' A swap that the full rebuild shows gives no increase is reverted, and the search
            ' stops.
            If newDeterminant <= determinant Then
                points(bestPos) = previous
                Exit Sub
            End If
            determinant = newDeterminant
            ' Variances are recomputed from the new inverse for every candidate before the next
            ' round.
            Call MultiplyMatrixVector(columnCount, variances, candidates, inverse, candidateCount)
            iterations = iterations + 1
        Loop
    End Sub

    ''' <summary>
    ''' Builds the information matrix X'X of the chosen points into a flat columnCount-square array
    ''' by adding the outer product of each listed candidate's column. A candidate listed twice is
    ''' counted twice. matrixSize must equal columnCount * columnCount.
    ''' </summary>
    Public Sub ComputeCrossProducts(ByRef pointCount As Integer, ByRef columnCount As Integer, ByRef matrixSize As Integer, ByRef candidates(,) As Double, ByRef crossProducts() As Double, ByRef points() As Integer)
        Dim k As Integer
        Dim col As Integer
        Dim row As Integer
        Dim pointId As Integer
        Dim index As Integer
        ' Clears the whole array first, because the loop below only adds.
        For k = 1 To matrixSize
            crossProducts(k) = 0
        Next k
        For k = 1 To pointCount
            pointId = points(k)
            For col = 1 To columnCount
                row = 0
                ' index runs down column col in steps of columnCount, so entry (row, col) lands at
                ' col + (row - 1) * columnCount; with columnCount 2, indices 1..4 are (1,1),
                ' (1,2), (2,1), (2,2).
                For index = col To matrixSize Step columnCount
                    row = row + 1
                    crossProducts(index) = crossProducts(index) + candidates(row, pointId) * candidates(col, pointId)
                Next index
            Next col
        Next k
    End Sub

    ''' <summary>
    ''' Returns an integer from 1 to upper: CInt rounds 1 + upper * TextBuilder.NextDouble(), and
    ''' any result above upper is drawn again. upper must be at least 1, or no draw can pass the
    ''' test.
    ''' </summary>
    Public Function DrawRandomIndex(ByRef upper As Integer) As Integer
        Dim result As Integer
        Dim draw As Integer
        Do
            draw = CInt(1 + upper * TextBuilder.NextDouble())
        Loop Until draw <= upper
        result = draw
        DrawRandomIndex = result
    End Function

    ''' <summary>
    ''' Inverts a size-square matrix in place by Gauss–Jordan elimination with full pivoting and
    ''' returns its determinant. Entry (row, col) is addressed as (col - 1) * size + row, which for
    ''' the symmetric matrices passed in here matches the cell layout the other routines use.
    ''' rowPivots and colPivots need at least size entries; they record each step's interchanges so
    ''' these can be undone at the end.
    ''' </summary>
    Public Sub InvertMatrixInPlace(ByRef matrix() As Double, ByRef size As Integer, ByRef matrixSize As Integer, ByRef determinant As Double, ByRef rowPivots() As Integer, ByRef colPivots() As Integer)
        Dim pivotValue As Double
        Dim temp As Double
        Dim row As Integer
        Dim index As Integer
        Dim col As Integer
        Dim colOffset As Integer
        Dim rowIndex As Integer
        Dim otherIndex As Integer
        Dim otherOffset As Integer
        Dim cell As Integer
        Dim pivot As Integer
        Dim colStart As Integer
        Dim swapIndex As Integer
        Dim pivotOffset As Integer
        Dim diagIndex As Integer
        ' determinant collects the product of pivots, and colStart steps to (pivot - 1) * size,
        ' the start of column pivot.
        determinant = 1
        colStart = -size
        For pivot = 1 To size
            colStart = colStart + size
            rowPivots(pivot) = pivot
            colPivots(pivot) = pivot
            diagIndex = colStart + pivot
            pivotValue = matrix(diagIndex)
            ' Searches the remaining lower-right block for the entry of largest magnitude and
            ' records its row and column.
            For col = pivot To size
                colOffset = size * (col - 1)
                For row = pivot To size
                    index = colOffset + row
                    If Math.Abs(pivotValue) - Math.Abs(matrix(index)) < 0 Then
                        pivotValue = matrix(index)
                        rowPivots(pivot) = row
                        colPivots(pivot) = col
                    End If
                Next row
            Next col
            ' Moves the pivot's row into row pivot. The values moved out are negated, so the
            ' running product of pivots already carries each interchange's sign change and no
            ' separate sign flip is needed.
            col = rowPivots(pivot)
            If col - pivot > 0 Then
                swapIndex = pivot - size
                For row = 1 To size
                    swapIndex = swapIndex + size
                    temp = -matrix(swapIndex)
                    otherIndex = swapIndex - pivot + col
                    matrix(swapIndex) = matrix(otherIndex)
                    matrix(otherIndex) = temp
                Next row
            End If
            ' Same for columns: column colPivots(pivot) is exchanged with column pivot, again
            ' negating one side.
            row = colPivots(pivot)
            If row - pivot > 0 Then
                otherOffset = size * (row - 1)
                For col = 1 To size
                    rowIndex = colStart + col
                    otherIndex = otherOffset + col
                    temp = -matrix(rowIndex)
                    matrix(rowIndex) = matrix(otherIndex)
                    matrix(otherIndex) = temp
                Next col
            End If
            ' A zero pivot means the matrix is singular. determinant is set to 0 and the routine
            ' returns with the matrix only partly reduced, so callers must check determinant
            ' before using the result.
            If pivotValue = 0 Then
                determinant = 0
                Exit Sub
            End If
            ' Divides the pivot column by minus the pivot, leaving the pivot cell itself alone.
            For row = 1 To size
                If row - pivot <> 0 Then
                    index = colStart + row
                    matrix(index) = matrix(index) / -pivotValue
                End If
            Next row
            ' Updates every entry outside the pivot row and column from the scaled pivot column
            ' and the pivot row.
            For row = 1 To size
                index = colStart + row
                temp = matrix(index)
                cell = row - size
                For col = 1 To size
                    cell = cell + size
                    If row - pivot <> 0 Then
                        If col - pivot <> 0 Then
                            swapIndex = cell - row + pivot
                            matrix(cell) = temp * matrix(swapIndex) + matrix(cell)
                        End If
                    End If
                Next col
            Next row
            ' Divides the pivot row by the pivot; after that the pivot cell becomes its
            ' reciprocal.
            swapIndex = pivot - size
            For col = 1 To size
                swapIndex = swapIndex + size
                If col - pivot <> 0 Then
                    matrix(swapIndex) = matrix(swapIndex) / pivotValue
                End If
            Next col
            determinant = determinant * pivotValue
            matrix(diagIndex) = 1 / pivotValue
        Next pivot
        ' The undo pass runs from size - 1 down to 1; the last step can't have swapped, because
        ' its search range was a single cell. A row interchange made during elimination is undone
        ' as a column interchange of the inverse, and a column interchange as a row interchange,
        ' with the same negation.
        pivot = size
NextPivot:
        pivot = pivot - 1
        If pivot <= 0 Then
            Exit Sub
        End If
        ' rowPivots(pivot) now selects the columns to exchange.
        row = rowPivots(pivot)
        If row - pivot > 0 Then
            pivotOffset = size * (pivot - 1)
            otherOffset = size * (row - 1)
            For col = 1 To size
                rowIndex = pivotOffset + col
                temp = matrix(rowIndex)
                otherIndex = otherOffset + col
                matrix(rowIndex) = -matrix(otherIndex)
                matrix(otherIndex) = temp
            Next col
        End If
        ' colPivots(pivot) now selects the rows to exchange.
        col = colPivots(pivot)
        If col - pivot > 0 Then
            swapIndex = pivot - size
            For row = 1 To size
                swapIndex = swapIndex + size
                temp = matrix(swapIndex)
                otherIndex = swapIndex - pivot + col
                matrix(swapIndex) = -matrix(otherIndex)
                matrix(otherIndex) = temp
            Next row
        End If
        GoTo NextPivot
    End Sub

    ''' <summary>
    ''' Runs passes sweeps of a bubble sort over order(start..count), from count downward. After
    ''' them, order(start) through order(start + passes - 1) hold the most extreme values in sorted
    ''' order, while the rest stay only partly ordered. Only order is permuted; values is read
    ''' through it. direction 1 puts the largest first, and any other value puts the smallest first.
    ''' Example: values 5, 9, 2, 7 through order, with start 1, count 4, one pass and direction 1,
    ''' come out as 9, 5, 7, 2.
    ''' </summary>
    Public Sub PartialSortIndices(ByRef values() As Double, ByRef order() As Integer, ByRef start As Integer, ByRef count As Integer, ByRef passes As Integer, ByRef direction As Integer)
        Dim pass As Integer
        Dim k As Integer
        Dim pos As Integer
        Dim temp As Integer
        Dim span As Integer
        For pass = 1 To passes
            ' Pass p compares pairs down to positions start + p - 1 and start + p, which settles
            ' position start + p - 1.
            span = count - pass - start + 1
            For k = 1 To span
                pos = count - k + 1
                If direction = 1 Then ' descending order
                    If values(order(pos)) > values(order(pos - 1)) Then ' swap
                        temp = order(pos - 1)
                        order(pos - 1) = order(pos)
                        order(pos) = temp
                    End If
                Else ' ascending order
                    If values(order(pos)) < values(order(pos - 1)) Then ' swap
                        temp = order(pos - 1)
                        order(pos - 1) = order(pos)
                        order(pos) = temp
                    End If
                End If
            Next k
        Next pass
    End Sub

    ''' <summary>
    ''' Parses formula into the model's factors and terms. The text is normalised, expansion
    ''' operators are applied and products are multiplied out until the text is stable. It is then
    ''' split into terms; each term has its factors sorted and is kept only up to model.Cols
    ''' factors, and the terms are ordered by factor count and deduplicated. levelSpec marks factors
    ''' as categorical with a level count, and the other factors get a polynomial degree from names
    ''' repeated within a term. Finally the level grid is built and the design columns are counted
    ''' into model.Completed.
    ''' </summary>
    Public Sub ParseModelFormula(ByRef formula As String, ByRef levelSpec As String, ByRef expanded As String, ByRef model As ModelData)
        Dim statusCode As Integer
        Dim found As Integer
        Dim levelSpecs() As String
        Dim repeats As Integer
        Dim combos As Double
        Dim idx As Integer
        Dim jdx As Integer
        Dim count As Integer
        Dim current() As Integer
        Dim levelCounts() As Integer
        Dim maxOrder As Integer
        Dim pieceCount As Integer
        Dim specCount As Integer
        Dim reduced As String
        Dim columnTotal As Double
        Dim terms() As String
        Dim pieces() As String
        ' An empty model.Notes means no error; every stage below exits as soon as it becomes
        ' non-empty.
        model.Notes = ""
        expanded = formula

        ' Alternative spellings are mapped onto the tokens the later stages look for, each loop
        ' repeating until its pattern no longer occurs. The order matters: the token produced by
        ' the first loop is mapped to the term separator only after the two order-delimiter
        ' rewrites.
        Do While (InStr(expanded, StringTable.ReadString(121311)) <> 0)
            expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(121311), StringTable.ReadString(50523))
        Loop
        expanded = ListSamples.ReplaceUntilStable(expanded, StringTable.ReadString(1061141), StringTable.ReadString(956993))
        expanded = ListSamples.ReplaceUntilStable(expanded, StringTable.ReadString(1061146), StringTable.ReadString(956993))
        expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(50523), StringTable.ReadString(393449))

RepeatReplace:
        If (InStr(expanded, StringTable.ReadString(1061151)) <> 0) Then
            expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(1061151), StringTable.ReadString(393449))
            GoTo RepeatReplace
        End If

        expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(1061156), StringTable.ReadString(244252))
        expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(1061161), StringTable.ReadString(244252))

        expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(1061166), StringTable.ReadString(195739))
        expanded = ListSamples.ReplaceAll(expanded, StringTable.ReadString(1061171), StringTable.ReadString(195739))
        ' Expands every expansion operator, with model.Cols as the default highest order;
        ' statusCode becomes -1 on a malformed expansion.
        expanded = ExpandFormula(expanded, model.Cols, statusCode, model.Notes)
        If (Len(model.Notes) > 0) Then
            Exit Sub
        End If
        expanded = StripBracketPairs(expanded)
        If (statusCode < 0) Then
            Exit Sub
        End If
        expanded = NormalizeFormula(expanded)
        expanded = StripBracketPairs(expanded)
        ' Each pass multiplies out the rightmost product through ExtractTerm and tidies the
        ' grouping. It ends when ExtractTerm finds no product (statusCode 0) or reports an error,
        ' or when a pass leaves the text unchanged, which forces statusCode to 0.
        Do
            Call ChartHelpers.PollForCancel()
            reduced = ExtractTerm(expanded, model.Cols, statusCode, model.Notes)
            If Len(model.Notes) > 0 Then
                Exit Sub
            End If
            reduced = StripBracketPairs(reduced)
            reduced = NormalizeFormula(reduced)
            reduced = StripBracketPairs(reduced)
            If reduced = expanded Then
                statusCode = 0
            End If
            expanded = reduced
        Loop Until statusCode <= 0

        ' Drops trailing term separators so the split below yields no empty final term.
        Do
            If Right(expanded, 1) = StringTable.ReadString(393449) Then
                expanded = Left(expanded, Len(expanded) - 1)
            End If
        Loop While (Right(expanded, 1) = StringTable.ReadString(393449))

        ReDim pieces(1)
        ' model.Warnings and model.Version serve as scratch counts here (terms, then the factors
        ' of the current term) before they get their final values further down.
        model.Warnings = SeriesModule.SplitByAnyChar(expanded, StringTable.ReadString(393449), pieces)
        maxOrder = 1
        count = 0
        For idx = 1 To model.Warnings
            ReDim terms(1)
            model.Version = SeriesModule.SplitByAnyChar(pieces(idx), StringTable.ReadString(195739), terms)
            If model.Version <= model.Cols Then
                count = count + 1
                If model.Version > maxOrder Then
                    maxOrder = model.Version
                End If
                ' Sorting each term's factors makes its text canonical, so the same product
                ' written in another order compares equal in the duplicate pass below. Terms with
                ' more than model.Cols factors are dropped.
                ArraySorter.SortStringsOrdinal(model.Version, terms)
                pieces(count) = terms(1)
                For jdx = 2 To model.Version
                    pieces(count) = pieces(count) & StringTable.ReadString(195739) & terms(jdx)
                Next jdx
            End If
        Next idx
        model.Warnings = count
        ArraySorter.SortStringsOrdinal(model.Warnings, pieces)
        ReDim terms(model.Warnings)

        ' rearrange terms in order
        count = 0
        model.Version = 0
        ' Rebuilds terms grouped by factor count: all single-factor terms first, then two-factor
        ' ones and so on, each group in the sorted order of pieces. The factor count is the number
        ' of joiners plus 1, read through CountOccurrences with maxOrder as its cap.
        For idx = 1 To maxOrder
            For jdx = 1 To model.Warnings
                pieceCount = CInt(CountOccurrences(pieces(jdx), StringTable.ReadString(195739), maxOrder) + 1)
                If pieceCount = idx And pieceCount <= model.Cols Then
                    count = count + 1
                    If idx = 1 Then
                        model.Version = count
                    End If
                    terms(count) = pieces(jdx)
                End If
            Next jdx
        Next idx
        ' Within each group the sorted order puts identical terms next to each other, so comparing
        ' neighbours removes every duplicate.
        count = 1
        For idx = 2 To model.Warnings
            If Not (terms(idx) = terms(idx - 1)) Then
                count = count + 1
                terms(count) = terms(idx)
            End If
        Next idx
        model.Warnings = count
        Call ChartHelpers.PollForCancel()
        For idx = 1 To model.Warnings
            If idx = 1 Then
                expanded = terms(idx)
            Else
                expanded = expanded & StringTable.ReadString(393449) & terms(idx)
            End If
        Next idx
        expanded = Trim(expanded)

        ' remove duplicate math terms
        pieceCount = SeriesModule.SplitByAnyChar(expanded, StringTable.ReadString(1061171), pieces)
        ' The term list is split on the characters of this string, then sorted and cleared of
        ' neighbour duplicates; the distinct pieces left become model.Records, each starting at
        ' Rank 1.
        ArraySorter.SortStringsOrdinal(pieceCount, pieces)
        count = 1
        For idx = 2 To pieceCount
            If Not (pieces(idx) = pieces(idx - 1)) Then
                count = count + 1
                pieces(count) = pieces(idx)
            End If
        Next idx
        model.Version = count
        ReDim model.Records(model.Version)
        For idx = 1 To model.Version
            model.Records(idx).Label = pieces(idx)
            model.Records(idx).Rank = 1
        Next idx

        ' Each spec must name a factor that was found and give a level count of at least 2, or
        ' model.Notes gets a message and parsing stops. An empty first spec means no factor is
        ' categorical.
        specCount = SeriesModule.SplitByAnyChar(levelSpec, StringTable.ReadString(1061176), levelSpecs)
        If Len(levelSpecs(1)) = 0 Then
            specCount = 0
        Else
            For idx = 1 To specCount
                count = SeriesModule.SplitByAnyChar(levelSpecs(idx), StringTable.ReadString(1061183), pieces)
                If count < 2 Then
                    model.Notes = StringTable.ReadString(1061188) & levelSpecs(idx) & StringTable.ReadString(1061215)
                    Exit Sub
                End If
                found = 0
                For jdx = 1 To model.Version
                    If pieces(1) = model.Records(jdx).Label Then
                        ' Trials = 1 marks a factor as categorical for BuildDesignMatrix and for
                        ' the column count, and it is set before the level count is checked.
                        model.Records(jdx).Trials = 1
                        model.Records(jdx).Rank = CInt(Val(pieces(2)))
                        If model.Records(jdx).Rank < 2 Then
                            model.Notes = StringTable.ReadString(1061188) & levelSpecs(idx) & StringTable.ReadString(1061272)
                            Exit Sub
                        Else
                            found = 1
                            Exit For
                        End If
                    End If
                Next jdx
                If found = 0 Then
                    model.Notes = StringTable.ReadString(1061188) & levelSpecs(idx) & StringTable.ReadString(1061331)
                    Exit Sub
                End If
            Next idx
        End If

        ' convert params to terms
        ReDim model.Entries(model.Warnings)
        ' Each term records its factor numbers in Codes and its factor names in Titles, in the
        ' sorted order of its text.
        For idx = 1 To model.Warnings
            pieceCount = SeriesModule.SplitByAnyChar(terms(idx), StringTable.ReadString(195739), pieces)
            With model.Entries(idx)
                .Label = terms(idx)
                .Version = pieceCount
                ReDim .Titles(pieceCount)
                ReDim .Codes(pieceCount)
                For jdx = 1 To pieceCount
                    For count = 1 To model.Version
                        If pieces(jdx) = model.Records(count).Label Then
                            .Codes(jdx) = count
                            .Titles(jdx) = model.Records(count).Label
                        End If
                    Next count
                Next jdx
                ' Neighbouring equal codes mean a factor multiplied by itself. For a continuous
                ' factor, Rank is raised to the longest such run, so a term naming A three times
                ' gives Rank 3.
                repeats = 1
                For jdx = 1 To pieceCount - 1
                    If .Codes(jdx) = .Codes(jdx + 1) Then
                        repeats = repeats + 1
                        If model.Records(.Codes(jdx)).Trials = 0 Then
                            If model.Records(.Codes(jdx)).Rank < repeats Then
                                model.Records(.Codes(jdx)).Rank = repeats
                            End If
                        End If
                    Else
                        repeats = 1
                    End If
                Next jdx
            End With
        Next idx
        ' Continuous factors get Rank + 1 levels spaced evenly over -1..1: Rank 1 becomes 2 levels
        ' (-1, 1) and Rank 2 becomes 3 levels (-1, 0, 1). Categorical factors keep their level
        ' count and get the level numbers 1..Rank as weights.
        For idx = 1 To model.Version
            With model.Records(idx)
                If .Trials = 0 Then
                    .Rank = .Rank + 1
                    ReDim .Weights(.Rank)
                    For jdx = 1 To .Rank
                        .Weights(jdx) = CDbl(-1 + 2 / (.Rank - 1) * (jdx - 1))
                    Next jdx
                Else
                    ReDim .Weights(.Rank)
                    For jdx = 1 To .Rank
                        .Weights(jdx) = jdx
                    Next jdx
                End If
            End With
        Next idx

        ReDim levelCounts(model.Version)
        For idx = 1 To model.Version
            levelCounts(idx) = model.Records(idx).Rank
        Next idx
        ReDim model.Grid(1, 1)
        ReDim current(model.Version)
        ' Lists every level combination into model.Grid, with the count going to model.Marks;
        ' current was just ReDim'd to zeros, as EnumerateProfiles requires.
        Call EnumerateProfiles(0, model.Version, current, levelCounts, model.Grid, model.Marks)
        ' Column count: 1 for the constant plus, per term, the product of (Rank - 1) over its
        ' categorical factors, or 1 for a purely continuous term. Terms A, B and A with B, where B
        ' is categorical with Rank 3, give 1 + 1 + 2 + 2 = 6.
        columnTotal = 1
        For idx = 1 To model.Warnings
            With model.Entries(idx)
                combos = 1
                For jdx = 1 To .Version
                    If model.Records(.Codes(jdx)).Trials = 1 Then
                        combos = combos * (model.Records(.Codes(jdx)).Rank - 1)
                    End If
                Next jdx
                columnTotal = columnTotal + combos
            End With
        Next idx
        model.Completed = CInt(columnTotal)
        ' Blocks replace the constant with model.Depth block columns, adding Depth - 1 to the
        ' count. Without blocks, model.Rows = 0 drops the constant. This matches the rows that
        ' BuildDesignMatrix writes.
        If model.Depth > 1 Then
            model.Completed = model.Completed + model.Depth - 1
        ElseIf model.Rows = 0 Then
            model.Completed = model.Completed - 1 ' no intercept
        End If
        ' With more columns than model.Arms points the cross-product matrix is singular, so this
        ' is reported through model.Notes.
        If model.Completed > model.Arms Then
            model.Notes = StringTable.ReadString(1061372) & model.Completed & StringTable.ReadString(1061433)
        End If

        reduced = ""
        Array.Clear(terms, 0, terms.Length)
        Array.Clear(pieces, 0, pieces.Length)
    End Sub

    ''' <summary>
    ''' Multiplies out the rightmost product in expression once. It finds the operator and takes the
    ''' operand on each side: a name, or a group that is reduced recursively when it holds nested
    ''' groups. MergeTokens forms the pairwise products, and the result is spliced back in place.
    ''' position returns 0 when no product is found, with expression returned as it was, and -1 on a
    ''' format error, with errorMessage set.
    ''' </summary>
    Public Function ExtractTerm(ByRef expression As String, ByRef maxOrder As Integer, ByRef position As Integer, ByRef errorMessage As String) As String
        Dim leftPart As String
        Dim rightPart As String
        Dim piece As String
        Dim inner As String
        Dim startPos As Integer
        Dim endPos As Integer
        Dim pos As Integer
        Dim length As Integer
        Dim groups As Integer
        Dim depth As Integer
        Dim work As String
        work = expression
        errorMessage = ""
FindStart:
        If GlobalSettings.IsPValueShown Then
            Call ChartHelpers.PollForCancel()
        End If
        length = Len(work)

        ' Scans right to left for either two-character pattern. The first pattern sets position
        ' one past where the match starts, and the second sets it at the match start.
        position = 0
        For pos = length - 1 To 1 Step -1
            piece = Mid(work, pos, 2)
            If (piece = StringTable.ReadString(954578)) Then
                position = pos + 1
                Exit For
            ElseIf (piece = StringTable.ReadString(559263)) Then
                position = pos
                Exit For
            End If
        Next pos

        ' Without a product there is nothing to do; an operator at position 1 has no left operand
        ' and is an error.
        If position = 0 Then
            ExtractTerm = work
            Exit Function
        ElseIf position = 1 Then
            position = -1
            errorMessage = StringTable.ReadString(1061450)
            ExtractTerm = ""
            Exit Function
        End If

        ' A closer just left of the operator means a grouped left operand, so the scan walks back
        ' to its matching opener. groups starts at 1 and counts openers preceded by the factor
        ' joiner and closers followed by it.
        leftPart = Mid(work, position - 1, 1)
        If (leftPart = StringTable.ReadString(37224)) Then
            depth = 1
            groups = 1
            For pos = position - 2 To 1 Step -1
                piece = Mid(work, pos, 1)
                Select Case piece
                    Case StringTable.ReadString(37525)
                        depth = depth - 1
                        leftPart = piece & leftPart
                        If (pos > 1) Then
                            If (Mid(work, pos - 1, 1) = StringTable.ReadString(195739)) Then
                                groups = groups + 1
                            End If
                        End If
                    Case StringTable.ReadString(37224)
                        depth = depth + 1
                        If (Mid(work, pos + 1, 1) = StringTable.ReadString(195739)) Then
                            groups = groups + 1
                        End If
                        leftPart = piece & leftPart
                    Case Else
                        leftPart = piece & leftPart
                End Select
                startPos = pos
                If depth = 0 Then
                    Exit For
                End If
            Next pos
            If depth <> 0 Then
                errorMessage = StringTable.ReadString(1061499)
                position = -1
                Exit Function
            End If
            ' When the left group holds further products they are multiplied out first. If that
            ' changed the group, it is replaced in work and the whole scan restarts on the new
            ' text.
            If (groups > 1) Then
                inner = ExtractTerm(leftPart, maxOrder, position, errorMessage)
                If Len(errorMessage) > 0 OrElse position < 0 Then
                    Exit Function
                End If
                If inner <> leftPart Then
                    work = ListSamples.ReplaceAll(work, leftPart, inner)
                    GoTo FindStart
                End If
            End If
        Else
            ' A plain left operand runs back to the nearest opener, joiner, separator or closer,
            ' and startPos marks its first character.
            If position <= 2 Then
                startPos = position - 1
            Else
                For pos = position - 2 To 1 Step -1
                    piece = Mid(work, pos, 1)
                    Select Case piece
                        Case StringTable.ReadString(37525), StringTable.ReadString(195739), StringTable.ReadString(393449), StringTable.ReadString(37224)
                            startPos = pos + 1
                            Exit For
                        Case Else
                            startPos = pos
                            leftPart = piece & leftPart
                    End Select
                Next pos
            End If
        End If

        ' The operator is located again because the recursive call above takes position by
        ' reference and overwrites it.
        length = Len(work)
        position = 0
        For pos = length - 1 To 1 Step -1
            piece = Mid(work, pos, 2)
            If (piece = StringTable.ReadString(954578)) Then
                position = pos + 1
                Exit For
            ElseIf (piece = StringTable.ReadString(559263)) Then
                position = pos
                Exit For
            End If
        Next pos

        ' A grouped right operand is read forward to its matching closer, with groups counting
        ' every nested opener.
        rightPart = Mid(work, position + 1, 1)
        If (rightPart = StringTable.ReadString(37525)) Then
            depth = 1
            groups = 1
            For pos = position + 2 To length
                piece = Mid(work, pos, 1)
                Select Case piece
                    Case StringTable.ReadString(37224)
                        depth = depth - 1
                        rightPart = rightPart & piece
                    Case StringTable.ReadString(37525)
                        depth = depth + 1
                        groups = groups + 1
                        rightPart = rightPart & piece
                    Case Else
                        rightPart = rightPart & piece
                End Select
                endPos = pos
                If depth = 0 Then
                    Exit For
                End If
            Next pos
            If depth <> 0 Then
                errorMessage = StringTable.ReadString(1061518)
                position = -1
                Exit Function
            End If
            ' Nested groups in the right operand are reduced first; unlike the left side, the
            ' result is used directly instead of being written back into work.
            If (groups > 1) Then
                rightPart = ExtractTerm(rightPart, maxOrder, position, errorMessage)
                If (position < 0) Then
                    Exit Function
                End If
            End If
        ElseIf position + 2 > length Then
            ' With the operator second to last, the right operand is the single last character.
            endPos = position + 1
        Else
            For pos = position + 2 To length
                piece = Mid(work, pos, 1)
                Select Case piece
                    Case StringTable.ReadString(37525), StringTable.ReadString(195739), StringTable.ReadString(393449), StringTable.ReadString(37224)
                        endPos = pos - 1
                        Exit For
                    Case Else
                        endPos = pos
                        rightPart = rightPart & piece
                End Select
            Next pos
        End If

        ' MergeTokens forms the products, and work is rebuilt with startPos..endPos replaced by
        ' the result; setting pos to endPos skips the replaced span.
        leftPart = MergeTokens(leftPart, rightPart, maxOrder, errorMessage)
        If Len(errorMessage) <= 0 Then
            rightPart = ""
            For pos = 1 To length
                If pos < startPos Or pos > endPos Then
                    rightPart = rightPart & Mid(work, pos, 1)
                ElseIf pos = startPos Then
                    rightPart = rightPart & leftPart
                    pos = endPos
                End If
            Next pos

            ' Repeats on the spliced text the same replacement that ParseModelFormula makes at the
            ' start.
            rightPart = ListSamples.ReplaceAll(rightPart, StringTable.ReadString(1061151), StringTable.ReadString(393449))
            ExtractTerm = rightPart
            rightPart = ""
            leftPart = ""
        End If
    End Function

    ''' <summary>
    ''' Counts the positions whose single character equals target, so only a one-character target
    ''' can match. Counting stops once it passes limit, so the result is at most limit + 1; five
    ''' matches with limit 2 return 3, which is enough to tell that a term exceeds the cap.
    ''' </summary>
    Public Function CountOccurrences(ByRef text As String, ByRef target As String, ByRef limit As Integer) As Double
        Dim result As Double
        Dim pos As Integer
        Dim length As Integer
        Dim count As Integer
        count = 0
        length = Len(text)
        For pos = 1 To length
            If (Mid(text, pos, 1) = target) Then
                count = count + 1
                If (count > limit) Then
                    Exit For
                End If
            End If
        Next
        result = CDbl(count)
        CountOccurrences = result
    End Function

    ''' <summary>
    ''' Distributes a product of two lists: every item of leftTerms is joined with every item of
    ''' rightTerms by the factor joiner, and the products are joined by the term separator. Products
    ''' with more than maxOrder factors are dropped. Items are split only at separators outside
    ''' groups. An empty operand sets errorMessage and returns no result.
    ''' </summary>
    Public Function MergeTokens(ByRef leftTerms As String, ByRef rightTerms As String, ByRef maxOrder As Integer, ByRef errorMessage As String) As String
        Dim leftText As String
        Dim rightText As String
        Dim done As Integer
        Dim leftItems() As String
        Dim rightItems() As String
        Dim product As String
        Dim combined As String
        Dim li As Integer
        Dim ri As Integer
        Dim leftLen As Integer
        Dim rightLen As Integer
        Dim order As Integer
        Dim leftCount As Integer
        Dim rightCount As Integer
        Dim wrapped As Integer
        errorMessage = ""
        leftText = leftTerms
        rightText = rightTerms

        wrapped = 0
        ' Removes outer opener/closer characters while both ends have them, stopping once fewer
        ' than 3 characters are left; wrapped records that a layer was removed.
        Do ' remove extra outer parentheses
            leftLen = Len(leftText)
            If (Left(leftText, 1) = StringTable.ReadString(37525)) And Right(leftText, 1) = StringTable.ReadString(37224) Then
                leftText = Mid(leftText, 2, leftLen - 2)
                leftLen = leftLen - 2
                wrapped = 1
                done = 0
                If leftLen < 3 Then
                    done = 1
                End If
            Else
                done = 1
            End If
        Loop Until done = 1
        Do ' remove extra outer parentheses
            rightLen = Len(rightText)
            If (Left(rightText, 1) = StringTable.ReadString(37525)) And Right(rightText, 1) = StringTable.ReadString(37224) Then
                rightText = Mid(rightText, 2, rightLen - 2)
                rightLen = rightLen - 2
                wrapped = 1
                done = 0
                If rightLen < 3 Then
                    done = 1
                End If
            Else
                done = 1
            End If
        Loop Until done = 1
        If leftLen < 1 Or rightLen < 1 Then
            errorMessage = StringTable.ReadString(1061537) & leftTerms & StringTable.ReadString(457931) & rightTerms
            GoTo Exit_Function
        End If
        ReDim leftItems(leftLen)
        ReDim rightItems(rightLen)

        ' get list of terms
        Call SplitOnComma(leftText, leftCount, leftItems)
        Call SplitOnComma(rightText, rightCount, rightItems)
        combined = ""
        For li = 1 To leftCount
            For ri = 1 To rightCount
                product = leftItems(li) & StringTable.ReadString(195739) & rightItems(ri)
                ' Products that still contain a group or an expansion operator can't be counted
                ' yet, so they get order 0 and are always kept.
                If (InStr(product, StringTable.ReadString(37525)) > 0 Or InStr(product, StringTable.ReadString(244252)) > 0) Then
                    order = 0
                Else
                    order = CInt(CountOccurrences(product, StringTable.ReadString(195739), maxOrder))
                End If

                ' Keeps products with at most maxOrder - 1 joiners, that is at most maxOrder
                ' factors. With maxOrder 2, left items A, B and right item C give A with C and B
                ' with C, while left A-with-B times C has 2 joiners and is dropped. If every
                ' product is dropped the result is the empty string.
                If order <= maxOrder - 1 Then
                    If Len(combined) > 0 Then
                        combined = combined & StringTable.ReadString(393449) & product
                    Else
                        combined = product
                    End If
                End If
            Next
        Next

        Array.Clear(leftItems, 0, leftItems.Length)
        Array.Clear(rightItems, 0, rightItems.Length)
        ' The product list is wrapped in one group again when either operand had been unwrapped
        ' and something is left.
        If wrapped = 0 Or Len(combined) = 0 Then
            MergeTokens = combined
        Else
            MergeTokens = StringTable.ReadString(37525) & combined & StringTable.ReadString(37224)
        End If
        combined = ""
Exit_Function:
    End Function

    ''' <summary>
    ''' Lists every combination of the count names with up to maxLevel members: first the single
    ''' names, then all pairs, then triples. Each combination is joined by the factor joiner, and
    ''' all of them are joined by the term separator. Combinations are built as letter codes, Chr(64
    ''' + i) for name i, and each code is extended only by letters after its last one, so members
    ''' stay in index order and none repeat.
    ''' </summary>
    Public Function BuildLetterCodes(ByRef count As Integer, ByRef maxOrder As Integer, ByRef names() As String) As String
        Dim pos As Integer
        Dim text As String
        Dim product As String
        Dim level As Integer
        Dim k As Integer
        Dim nextCount As Integer
        Dim letter As Integer
        Dim nameIndex As Integer
        Dim codes() As String
        Dim lastLetter As Integer
        Dim topLevel As Integer
        Dim limit As Integer
        Dim maxLevel As Integer
        Dim total As Double
        Dim combos As Double
        Dim codeCount As Integer
        Dim result As String
        Dim nextCodes() As String

        ' The cap starts at the value SpecialFunctions.CountCombinations returns and drops one
        ' step at a time while the number of combinations of sizes 1..maxLevel exceeds 5000,
        ' stopping at 1. For 4 names and cap 2 the total is 4 + 6 = 10.
        maxLevel = SpecialFunctions.CountCombinations(count, maxOrder)
        limit = 5000
        Do
            total = 0
            For level = 1 To maxLevel
                combos = 1
                For k = 1 To level
                    combos = combos * (count - k + 1) / k
                Next k
                total = total + combos
            Next level
            If (total > limit) Then
                maxLevel = maxLevel - 1
            End If
        Loop Until total <= limit Or maxLevel <= 1

        ReDim codes(count)
        result = ""
        For level = 1 To count
            ' Letter codes are needed only when combinations of two or more names are built.
            If maxLevel > 1 Then
                codes(level) = Chr(level + 64)
            End If
            If (level = 1) Then
                result = names(level)
            Else
                result = result & StringTable.ReadString(393449) & names(level)
            End If
        Next level
        codeCount = count
        ' No combination can have more members than there are names.
        If maxLevel > count Then
            topLevel = count
        Else
            topLevel = maxLevel
        End If
        ' For names X, Y, Z at level 2, codes A, B, C become AB, AC, BC and are appended as X with
        ' Y, X with Z, Y with Z.
        For level = 2 To topLevel
            combos = 1
            For k = 1 To level
                combos = combos * (count - k + 1) / k
            Next k
            ' Buffer for this level: C(count, level) computed in floating point, plus 10 spare
            ' slots.
            combos = Int(combos + 10)
            ReDim nextCodes(CInt(combos))
            nextCount = 0
            For k = 1 To codeCount
                lastLetter = Asc(Right(codes(k), 1)) - 64
                For letter = lastLetter + 1 To count
                    nextCount = nextCount + 1
                    nextCodes(nextCount) = codes(k) & Chr(letter + 64)
                Next letter
            Next k
            codeCount = nextCount
            ReDim codes(codeCount)
            For k = 1 To nextCount
                codes(k) = nextCodes(k)
                ' Each letter is turned back into its name index with Asc - 64.
                For pos = 1 To Len(nextCodes(k))
                    nameIndex = Asc(Mid(nextCodes(k), pos, 1)) - 64
                    If (pos = 1) Then
                        product = names(nameIndex)
                    Else
                        product = product & StringTable.ReadString(195739) & names(nameIndex)
                    End If
                Next pos
                result = result & StringTable.ReadString(393449) & product
            Next k
        Next level
        Erase codes
        Erase nextCodes
        text = result
        result = ""
        BuildLetterCodes = text
    End Function

    ''' <summary>
    ''' Replaces the first chain of expansion operators in formula, together with its operands, by
    ''' the list of all their combinations up to an order. It then repeats on the result until no
    ''' operator is left. Bases are the operands: one collected leftward and the rest rightward
    ''' across chained operators. Each base may be a group and may carry an order suffix after the
    ''' order delimiter, which overrides maxOrder. Operators nested inside a base are expanded
    ''' first. position returns -1 with errorMessage set on malformed input.
    ''' </summary>
    Public Function ExpandFormula(ByRef formula As String, ByRef maxOrder As Integer, ByRef position As Integer, ByRef errorMessage As String) As String
        Dim bases() As String
        Dim parts() As String
        Dim originals() As String
        Dim cleaned As String
        Dim pos As Integer
        Dim piece As String
        Dim k As Integer
        Dim length As Integer
        Dim depth As Integer
        Dim capacity As Integer
        Dim order As Integer
        Dim baseCount As Integer
        Dim partCount As Integer
        Dim inGroup As Integer
        Dim expansion As String
        Dim pattern As String
        errorMessage = ""
        length = Len(formula)
        ' A formula without the operator is returned unchanged.
        position = InStr(formula, StringTable.ReadString(244252))
        If (position = 0) Then
            ExpandFormula = formula
            Exit Function
        End If
        capacity = 10
        ReDim bases(capacity)
        baseCount = 1
        bases(baseCount) = ""
        inGroup = 0
        ' The left operand is collected leftward up to a joiner, separator, operator or unmatched
        ' opener, or taken whole as a group when it ends in a closer. A delimiter as the very
        ' first character leaves no operand and is an error.
        For pos = position - 1 To 1 Step -1
            If GlobalSettings.IsPValueShown Then
                Call ChartHelpers.PollForCancel()
            End If
            piece = Mid(formula, pos, 1)
            If inGroup = 0 Then
                If piece = StringTable.ReadString(37525) Then
                    Exit For
                ElseIf piece = StringTable.ReadString(195739) Or piece = StringTable.ReadString(393449) Or piece = StringTable.ReadString(244252) Or pos = 1 Then
                    If pos = 1 And (piece = StringTable.ReadString(195739) Or piece = StringTable.ReadString(393449) Or piece = StringTable.ReadString(244252)) Then
                        errorMessage = StringTable.ReadString(1061584)
                        position = -1
                        Exit Function
                    ElseIf piece = StringTable.ReadString(195739) Or piece = StringTable.ReadString(393449) Or piece = StringTable.ReadString(244252) Then
                        Exit For
                    Else
                        If pos = 1 Then
                            bases(baseCount) = piece & bases(baseCount)
                        End If
                    End If
                Else
                    If piece = StringTable.ReadString(37224) Then
                        inGroup = 1
                        bases(baseCount) = piece & bases(baseCount)
                    Else
                        bases(baseCount) = piece & bases(baseCount)
                    End If
                End If
            Else
                If (piece = StringTable.ReadString(37525)) Then
                    inGroup = 0
                    bases(baseCount) = piece & bases(baseCount)
                    Exit For
                Else
                    bases(baseCount) = piece & bases(baseCount)
                End If
            End If
        Next pos
        ' A closer was met without its opener.
        If (inGroup <> 0) Then
            errorMessage = StringTable.ReadString(1061499)
            position = -1
            Exit Function
        End If

        ' Each pass collects one right operand and stops it at a joiner, a separator or an
        ' unmatched closer; an operator sets position to continue with another base. Groups are
        ' copied whole, with depth tracking.
        Do
            baseCount = baseCount + 1
            If (baseCount > capacity) Then
                capacity = baseCount + 10
                ReDim Preserve bases(capacity)
            End If
            bases(baseCount) = ""
            depth = 0
            For pos = position + 1 To length
                piece = Mid(formula, pos, 1)
                If depth = 0 Then
                    If pos = length Then
                        ' The last character may not be any of the characters in this string.
                        If InStr(StringTable.ReadString(1061645), piece) > 0 Then
                            errorMessage = StringTable.ReadString(1061652)
                            position = -1
                            Exit Function
                        ElseIf piece = StringTable.ReadString(37224) Then
                            position = 0
                            Exit For
                        Else
                            bases(baseCount) = bases(baseCount) & piece
                            position = 0
                            Exit For
                        End If
                    ElseIf piece = StringTable.ReadString(244252) Then
                        position = pos
                        Exit For
                    ElseIf piece = StringTable.ReadString(37224) Or piece = StringTable.ReadString(195739) Or piece = StringTable.ReadString(393449) Then
                        position = 0
                        Exit For
                    ElseIf piece = StringTable.ReadString(37525) Then
                        depth = depth + 1
                        bases(baseCount) = bases(baseCount) & piece
                    Else
                        bases(baseCount) = bases(baseCount) & piece
                    End If
                Else
                    If piece = StringTable.ReadString(37224) Then
                        depth = depth - 1
                        bases(baseCount) = bases(baseCount) & piece
                    Else
                        If piece = StringTable.ReadString(37525) Then
                            depth = depth + 1
                        End If
                        bases(baseCount) = bases(baseCount) & piece
                    End If
                    If pos = length Then
                        position = 0
                    End If
                End If
            Next pos
            If depth <> 0 Then
                errorMessage = StringTable.ReadString(1061518)
                position = -1
                Exit Function
            End If
            ' An empty first or current base is an error, e.g. when the operator is the formula's
            ' last character; this check also ends the loop in that case.
            If Len(bases(1)) = 0 Or Len(bases(baseCount)) = 0 Then
                errorMessage = StringTable.ReadString(1061715)
                position = -1
                Exit Function
            End If
        Loop Until position <= 0

        ReDim Preserve bases(baseCount)
        ReDim originals(baseCount)
        order = maxOrder
        ' originals keeps the raw operand text for the replacement below, and a cleaned copy with
        ' one token removed is checked for the order delimiter. A base with an order suffix must
        ' split into exactly two parts with a numeric second part. Its number becomes the order
        ' for the whole expansion, so the last such suffix wins.
        For k = 1 To baseCount
            originals(k) = bases(k)
            cleaned = bases(k)
            ListSamples.RemoveAllOccurrences(cleaned, StringTable.ReadString(50523))
            If (InStr(cleaned, StringTable.ReadString(956993)) > 0) Then
                partCount = SeriesModule.SplitByAnyChar(cleaned, StringTable.ReadString(956993), parts)
                If (partCount = 2) Then
                    If (IsNumeric(parts(2))) Then
                        order = CInt(Val(parts(2)))
                    Else
                        errorMessage = StringTable.ReadString(534079) & bases(k)
                        position = -1
                        Exit Function
                    End If
                    bases(k) = parts(1)
                Else
                    errorMessage = StringTable.ReadString(534079) & bases(k)
                    position = -1
                    Exit Function
                End If
            End If
        Next k

        ' Operands that contain their own expansions are expanded first, with the order found
        ' above.
        ReDim parts(baseCount)
        For k = 1 To baseCount
            If InStr(bases(k), StringTable.ReadString(244252)) > 0 Then
                parts(k) = ExpandFormula(bases(k), order, position, errorMessage)
                If position < 0 Then Exit Function
            Else
                parts(k) = bases(k)
            End If
        Next k

        ' pattern is the original operand chain joined by the operator. Every occurrence of it in
        ' formula is replaced by the combination list, and any operator still present triggers
        ' another pass.
        expansion = BuildLetterCodes(baseCount, order, parts)
        pattern = ""
        For k = 1 To baseCount
            If (k = 1) Then
                pattern = originals(k)
            Else
                pattern = pattern & StringTable.ReadString(244252) & originals(k)
            End If
        Next k
        pattern = ListSamples.ReplaceAll(formula, pattern, expansion)
        If InStr(pattern, StringTable.ReadString(244252)) > 0 Then
            pattern = ExpandFormula(pattern, order, position, errorMessage)
            If Len(errorMessage) > 0 Then Exit Function
        End If
        ExpandFormula = pattern
        Erase bases
        Erase parts
        expansion = ""
        pattern = ""
    End Function

    ''' <summary>
    ''' Removes one layer from doubled grouping. It finds a two-character opening token and its
    ''' matching two-character closing token, then deletes the first character of the opener and the
    ''' last of the closer, keeping the inner pair. It recurses until a pass leaves the text
    ''' unchanged.
    ''' </summary>
    Public Function StripBracketPairs(ByRef text As String) As String
        Dim before As String
        Dim middle As String
        Dim after As String
        Dim result As String
        Dim oneChar As String
        Dim twoChars As String
        Dim pos As Integer
        Dim start As Integer
        Dim found As Integer
        Dim commaPos As Integer
        Dim length As Integer
        Dim depth As Integer
        Dim work As String
        work = text
        start = 1
        Do
            found = InStr(start, work, StringTable.ReadString(1061744))
            If (found > 0) Then
                commaPos = InStr(found, work, StringTable.ReadString(1061749))
            Else
                commaPos = 0
            End If
            If Not (found > 0 And commaPos > 0) Then
                GoTo CheckChange
            End If
            ' depth starts at 2 for the opening token, and single openers and closers adjust it.
            ' Only a closing token met at depth 2 counts as the match, so nested groups are
            ' stepped over.
            depth = 2
            length = Len(work)
            commaPos = 0
            For pos = found + 2 To length - 1
                oneChar = Mid(work, pos, 1)
                twoChars = Mid(work, pos, 2)
                If twoChars = StringTable.ReadString(1061749) And depth = 2 Then
                    commaPos = pos + 1
                    Exit For
                ElseIf oneChar = StringTable.ReadString(37224) Then
                    depth = depth - 1
                ElseIf oneChar = StringTable.ReadString(37525) Then
                    depth = depth + 1
                End If
            Next pos
            If commaPos <> 0 Then
                Exit Do
            End If
            ' This opener has no match, so the search moves on to the next one.
            start = found + 1
        Loop
        If (found = 1) Then
            before = ""
        Else
            before = Left(work, found - 1)
        End If
        If (commaPos > 0) Then
            ' middle runs from the second character of the opener through the first character of
            ' the closer.
            middle = Mid(work, found + 1, commaPos - found - 1)
            If (commaPos < length) Then
                after = Right(work, length - commaPos)
            Else
                after = ""
            End If
            work = before & middle & after
        End If
CheckChange:
        If (work <> text) Then
            work = StripBracketPairs(work)
        End If
        result = work
        work = ""
        StripBracketPairs = result
    End Function

    ''' <summary>
    ''' Removes redundant grouping. It finds a group opening at the current token and follows it to
    ''' where it closes; when only a term separator, a closer or the end follows, it rewrites the
    ''' group with one layer of grouping characters removed. Some cases put a term separator or
    ''' closer in place of what was dropped. Every rewrite replaces all occurrences of the matched
    ''' text with text two characters shorter and restarts from the beginning, so the loop ends on
    ''' the first full scan that rewrites nothing.
    ''' </summary>
    Public Function NormalizeFormula(ByRef text As String) As String
        Dim found As String
        Dim replacement As String
        Dim result As String
        Dim nextChar As String
        Dim token As String
        Dim firstPass As Integer
        Dim pos As Integer
        Dim scan As Integer
        Dim length As Integer
        Dim depth As Integer
        Dim work As String
        work = text
Restart:
        length = Len(work)
        depth = 0
        firstPass = 0
        For pos = 1 To length - 1
NextToken:
            ' At position 1 the first character is examined alone, and then firstPass makes the
            ' same position be examined again as a two-character token.
            If pos = 1 And firstPass = 0 Then
                token = Mid(work, pos, 1)
            Else
                token = Mid(work, pos, 2)
            End If
            ' The single-character opener case can only match there, since everywhere else token
            ' holds two characters.
            Select Case token
                Case StringTable.ReadString(37525)
                    depth = depth + 1
                    For scan = pos + 1 To length
                        token = Mid(work, scan, 2)
                        Select Case token
                            Case StringTable.ReadString(1061749)
                                depth = depth - 2
                                If (depth <= 0) Then
                                    ' A closing token followed by anything other than a term
                                    ' separator or closer ends this scan without a rewrite.
                                    If scan + 2 < length Then
                                        nextChar = Mid(work, scan + 2, 1)
                                        If Not (nextChar = StringTable.ReadString(393449) Or nextChar = StringTable.ReadString(37224)) Then
                                            Exit For
                                        End If
                                    End If
                                    If (scan - pos) > 4 Then
                                        found = Mid(work, pos, scan + 2 - pos)
                                        replacement = Mid(found, 2, Len(found) - 2)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                                depth = depth + 1
                            Case StringTable.ReadString(1061754)
                                depth = depth - 1
                                If depth <= 0 Then
                                    If (scan - pos) > 1 Then
                                        found = Mid(work, pos, scan + 2 - pos)
                                        replacement = Mid(found, 2, Len(found) - 3) & StringTable.ReadString(393449)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                            ' token comes from a two-character Mid, so this single-character
                            ' closer case only matches at the very last character of work.
                            Case StringTable.ReadString(37224)
                                depth = depth - 1
                                If depth <= 0 Then
                                    If (scan - pos) > 1 Then
                                        found = Mid(work, pos, scan - pos + 1)
                                        replacement = Mid(found, 2, Len(found) - 2)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                            Case Else
                                nextChar = Left(token, 1)
                                Select Case nextChar
                                    Case StringTable.ReadString(37525)
                                        depth = depth + 1
                                    Case StringTable.ReadString(37224)
                                        depth = depth - 1
                                        If depth <= 0 Then Exit For
                                End Select
                        End Select
                    Next scan
                Case StringTable.ReadString(1061744)
                    depth = depth + 2
                    For scan = pos + 2 To length
                        token = Mid(work, scan, 2)
                        Select Case token
                            Case StringTable.ReadString(1061749)
                                depth = depth - 2
                                If depth <= 0 Then
                                    If scan + 2 < length Then
                                        nextChar = Mid(work, scan + 2, 1)
                                        If Not (nextChar = StringTable.ReadString(393449) Or nextChar = StringTable.ReadString(37224)) Then
                                            Exit For
                                        End If
                                    End If
                                    If (scan - pos) > 2 Then
                                        found = Mid(work, pos, scan - pos + 2)
                                        replacement = Mid(found, 2, Len(found) - 2)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                                depth = depth + 1
                            Case StringTable.ReadString(1061754)
                                depth = depth - 1
                                If depth <= 1 Then
                                    If (scan - pos) > 2 Then
                                        found = Mid(work, pos, scan - pos + 2)
                                        replacement = StringTable.ReadString(37525) & Mid(found, 3, Len(found) - 4) & StringTable.ReadString(393449)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                            Case Else
                                nextChar = Left(token, 1)
                                Select Case nextChar
                                    Case StringTable.ReadString(37525)
                                        depth = depth + 1
                                    Case StringTable.ReadString(37224)
                                        depth = depth - 1
                                        If depth <= 0 Then Exit For
                                End Select
                        End Select
                    Next scan
                    depth = depth - 1

                ' A third opening token; its rewrites put a term separator in front of the kept
                ' interior.
                Case StringTable.ReadString(954573)
                    depth = depth + 1
                    For scan = pos + 2 To length
                        token = Mid(work, scan, 2)
                        Select Case token
                            Case StringTable.ReadString(37224)
                                depth = depth - 1
                                If depth <= 0 Then
                                    If (scan - pos) > 2 Then
                                        found = Mid(work, pos, length - pos + 1)
                                        replacement = StringTable.ReadString(393449) & Mid(found, 3, Len(found) - 3)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                            Case StringTable.ReadString(1061749)
                                depth = depth - 2
                                If (depth <= 0) Then
                                    If (scan + 2 < length) Then
                                        nextChar = Mid(work, scan + 2, 1)
                                        If Not (nextChar = StringTable.ReadString(393449) Or nextChar = StringTable.ReadString(37224)) Then
                                            Exit For
                                        End If
                                    End If
                                    If (scan - pos) > 2 Then
                                        found = Mid(work, pos, scan - pos + 2)
                                        replacement = StringTable.ReadString(393449) & Mid(found, 3, Len(found) - 4) & StringTable.ReadString(37224)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                                depth = depth + 1
                            Case StringTable.ReadString(1061754)
                                depth = depth - 1
                                If depth <= 0 Then
                                    If (scan - pos) > 2 Then
                                        found = Mid(work, pos, scan - pos + 2)
                                        replacement = StringTable.ReadString(393449) & Mid(found, 3, Len(found) - 4) & StringTable.ReadString(393449)
                                        work = ListSamples.ReplaceAll(work, found, replacement)
                                        GoTo Restart
                                    End If
                                End If
                            Case Else
                                nextChar = Left(token, 1)
                                Select Case nextChar
                                    Case StringTable.ReadString(37525)
                                        depth = depth + 1
                                    Case StringTable.ReadString(37224)
                                        depth = depth - 1
                                        If depth <= 0 Then
                                            Exit For
                                        End If
                                End Select
                        End Select
                    Next scan
                    depth = depth - 1
            End Select
            ' Sends position 1 back through the Select, this time as a two-character token.
            If firstPass = 0 Then
                firstPass = 1
                GoTo NextToken
            End If
        Next pos

        result = work
        work = ""
        NormalizeFormula = result
    End Function

    ''' <summary>
    ''' Splits text at term separators outside any group into items(1..count), leaving nested
    ''' separators in place. items must already be large enough and its entries empty, since
    ''' characters are appended to them. A trailing separator adds no empty item, a leading one
    ''' leaves items(1) empty, and the array is trimmed to count.
    ''' </summary>
    Public Sub SplitOnComma(ByRef text As String, ByRef count As Integer, ByRef items() As String)
        Dim piece As String
        Dim pos As Integer
        Dim depth As Integer
        count = 1 ' current index in array
        depth = 0
        For pos = 1 To Len(text)
            piece = Mid(text, pos, 1)
            Select Case piece
                Case StringTable.ReadString(37525)
                    depth = depth + 1
                    items(count) = items(count) & piece
                Case StringTable.ReadString(37224)
                    depth = depth - 1
                    items(count) = items(count) & piece
                Case StringTable.ReadString(393449)
                    If depth <= 0 Then
                        count = count + 1
                    Else
                        items(count) = items(count) & piece
                    End If
                Case Else
                    items(count) = items(count) & piece
            End Select
        Next
        If piece = StringTable.ReadString(393449) Then
            count = count - 1
        End If
        ReDim Preserve items(count)
    End Sub

    ''' <summary>
    ''' Builds a start design of pointTotal points by adding them one at a time through
    ''' ApplyCoordinateExchange, so inverse, determinant and variances stay current. Points
    ''' 1..model.Retries are already present. A random number of further points, from 1 to
    ''' CInt(model.Completed / 2), is drawn at random, and the rest are chosen greedily as the
    ''' candidates of largest variance. With blocks, remaining(b) limits how many more points block
    ''' b may take.
    ''' </summary>
    Public Sub RunCoordinateExchange(ByRef model As ModelData, ByRef inverse() As Double, ByRef candidates(,) As Double, ByRef candidateCount As Integer, ByRef determinant As Double, ByRef variances() As Double, ByRef points() As Integer, ByRef order() As Integer, ByRef pointTotal As Integer, ByRef remaining() As Integer)
        Dim attempts As Integer
        Dim k As Integer
        Dim freeCount As Integer
        Dim randomCount As Integer
        Dim candidate As Integer
        Dim block As Integer
        Dim pointCount As Integer
        Dim pos As Integer
        Dim seed As Integer
        ' seed must come out at least 1 for DrawRandomIndex to return, which needs model.Completed
        ' of at least 2.
        seed = CInt(model.Completed / 2)
        randomCount = DrawRandomIndex(seed)
        pointCount = model.Retries
        ' Free candidates follow the fixed ones, so each draw is offset by model.Retries.
        freeCount = candidateCount - model.Retries
        For k = 1 To randomCount
            attempts = 0
            Do
                candidate = DrawRandomIndex(freeCount) + model.Retries
                If model.Depth = 1 Then GoTo AddRandom
                ' The block is the offset from the fixed points modulo model.Depth, with 0 meaning
                ' block Depth; with Retries 2 and Depth 3, candidate 7 is in block 2 and candidate
                ' 5 in block 3.
                block = (candidate - model.Retries) Mod model.Depth ' index to remaining value cycle [starts at 1]
                If block <= 0 Then block = model.Depth
                If remaining(block) <> 0 Then
                    Exit Do
                End If
                attempts = attempts + 1
            Loop While attempts < 100
            ' Reached either after a draw whose block has room or after 100 attempts with the last
            ' draw; in both cases that block's count drops by one.
            remaining(block) = remaining(block) - 1
AddRandom:
            Call ApplyCoordinateExchange(variances, inverse, candidates, candidateCount, model.Completed, determinant, pointCount, points, candidate)
        Next k

        ' The remaining points bring the total to pointTotal.
        For k = 1 To pointTotal - model.Retries - randomCount
            pos = model.Retries + 1
            attempts = 0
            Do
                ' One descending pass moves the highest-variance candidate of
                ' order(pos..freeCount) to order(pos). If its block is full, pos moves on and the
                ' next pass finds the next best.
                Call PartialSortIndices(variances, order, pos, freeCount, 1, 1)

                If pos > UBound(order) Then
                    ReDim Preserve order(pos + 500)
                End If
                candidate = order(pos)
                If model.Depth = 1 Then GoTo AddBest
                block = (candidate - model.Retries) Mod model.Depth ' index to remaining value cycle [starts at 1]
                If block <= 0 Then block = model.Depth
                If remaining(block) <> 0 Then
                    Exit Do
                End If
                pos = pos + 1
                attempts = attempts + 1
                ' After 100 full blocks the current candidate is added without changing remaining.
                If attempts >= 100 Then GoTo AddBest
            Loop
            remaining(block) = remaining(block) - 1
AddBest:
            Call ApplyCoordinateExchange(variances, inverse, candidates, candidateCount, model.Completed, determinant, pointCount, points, candidate)
        Next k
    End Sub

    ''' <summary>
    ''' Runs the whole design search. It sets up fixed points and candidates and codes them with
    ''' BuildDesignMatrix. For each of model.Skipped trials it then builds a start design, improves
    ''' it, and keeps the point set with the largest determinant. model.Coefficients(trial) gets
    ''' each trial's determinant and model.Coefficients(0) the best. On return, inverse describes
    ''' the best points and selected holds them in ascending order, while progress lines go to the
    ''' panel's notes box.
    ''' </summary>
    Public Sub ComputeCoefficients(ByRef model As ModelData, ByRef candidates(,) As Double, ByRef design(,) As Double, ByRef selected() As Integer, ByRef panel As ZENDEZO.PanelFrm)
        Dim value As Double
        Dim block As Integer
        Dim column As Integer
        Dim factorNo As Integer
        Dim isCategorical As Integer
        Dim inBlock As Integer
        Dim variances() As Double
        Dim bestPoints() As Integer
        Dim order() As Integer
        Dim determinant As Double
        Dim k As Integer
        Dim k2 As Integer
        Dim row As Integer
        Dim rowPivots() As Integer
        Dim trial As Integer
        Dim colPivots() As Integer
        Dim index As Integer
        Dim blockColumn As Integer
        Dim rowCount As Integer
        Dim remaining() As Integer
        Dim matrixSize As Integer
        Dim ridge As Double
        Dim inverseRidge As Double
        Dim candidateCount As Integer
        Dim steps() As Double
        Dim candidateTotal As Integer
        Dim inverse() As Double
        Dim levels() As Double

        Call StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1061759))

        ' At least one factor is assumed, so the arrays below have a factor slot.
        If model.Version = 0 Then model.Version = 1
        ReDim levels(model.Version + model.Depth)
        ReDim model.Coefficients(model.Skipped)
        If model.Version >= model.Depth Then
            ReDim remaining(model.Version)
        Else
            ReDim remaining(model.Depth)
        End If
        ' Point and candidate arrays take the larger of model.Revision and model.Arms, plus one.
        If model.Revision > model.Arms Then
            ReDim variances(model.Revision)
            ReDim selected(model.Revision + 1)
            ReDim bestPoints(model.Revision + 1)
            ReDim order(model.Revision + 1)
        Else
            ReDim variances(model.Arms + 1)
            ReDim selected(model.Arms + 1)
            ReDim bestPoints(model.Arms + 1)
            ReDim order(model.Arms + 1)
        End If
        ReDim steps(model.Version)

        ' rowCount is how many candidate rows the generator below fills: model.Passes for supplied
        ' design columns, the factor rows alone without blocks, and factor plus block rows with
        ' them.
        If model.Cells > 0 Then
            rowCount = model.Passes
        ElseIf model.Depth <= 1 Then
            model.Counts(1) = model.Arms
            rowCount = model.Version
        Else
            rowCount = model.Version + model.Depth
        End If
        candidateCount = 0

        ' The first model.Retries candidates are the fixed points, listed as themselves in
        ' selected, order and bestPoints. With model.Steps > 0 they are also assigned to blocks in
        ' sequence by model.Counts: with Counts(1) = 2, Counts(2) = 3 and four fixed points,
        ' points 1 and 2 go to block 1 and points 3 and 4 to block 2.
        If model.Retries > 0 Then
            block = 1
            inBlock = 0
            For k = 1 To model.Retries
                selected(k) = k
                order(k) = k
                bestPoints(k) = k
                candidateCount = candidateCount + 1
                If model.Steps > 0 Then
                    inBlock = inBlock + 1
                    If inBlock > model.Counts(block) Then
                        inBlock = 1
                        block = block + 1
                    End If
                    candidates(model.Version + block, candidateCount) = CDbl(1)
                End If
            Next k
        End If
        model.Coefficients(0) = 0
        matrixSize = model.Completed * model.Completed
        If model.Arms <> model.Retries Then
            ' A small ridge keeps the start matrix invertible before enough points are in. With no
            ' fixed points, the start inverse is (1/ridge) times the identity, which is 1000 on
            ' the diagonal.
            ridge = 0.001
            inverseRidge = 1 / ridge
            If model.Cells > 0 Then
                For candidateCount = 1 To model.Cells
                    order(candidateCount) = candidateCount
                Next candidateCount
                candidateCount = model.Cells
            ElseIf model.Pending <> 0 Then
                Call StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1061790))
                ' Grid steps: continuous factors go from -1 to 1 in Rank - 1 equal steps (Rank 3
                ' gives -1, 0, 1), and categorical factors count 1..Rank.
                For factorNo = 1 To model.Version
                    If model.Records(factorNo).Trials = 0 Then
                        steps(factorNo) = 2 / (model.Records(factorNo).Rank - 1)
                    Else
                        steps(factorNo) = 1
                    End If
                Next factorNo
                ' model.Failures level combinations, each repeated once for each of the
                ' model.Depth - model.Steps free blocks, so k advances by a whole group of blocks
                ' per combination.
                candidateTotal = model.Failures * (model.Depth - model.Steps)
                For k = 1 To candidateTotal Step model.Depth - model.Steps
                    ' The first combination sets every factor to its lowest level; later ones
                    ' advance like an odometer with factor 1 fastest. The first factor not yet at
                    ' its top is raised one step, and the factors before it, which were at their
                    ' top, reset. The continuous test compares against 1 - step / 2 rather than 1,
                    ' so the top level is reached even if the steps don't sum exactly.
                    If k <= 1 Then
                        For factorNo = 1 To model.Version
                            If model.Records(factorNo).Trials = 0 Then
                                levels(factorNo) = CDbl(-1)
                            Else
                                levels(factorNo) = CDbl(1)
                            End If
                        Next factorNo
                    Else
                        For factorNo = 1 To model.Version
                            If model.Records(factorNo).Trials = 0 Then
                                If levels(factorNo) < 1 - (steps(factorNo) / 2) Then
                                    levels(factorNo) = levels(factorNo) + steps(factorNo)
                                    Exit For
                                Else
                                    levels(factorNo) = CDbl(-1)
                                End If
                            Else
                                If levels(factorNo) < model.Records(factorNo).Rank Then
                                    levels(factorNo) = levels(factorNo) + CDbl(1)
                                    Exit For
                                Else
                                    levels(factorNo) = CDbl(1)
                                End If
                            End If
                        Next factorNo
                    End If
                    ' Each combination gets one candidate per free block, with only that block's
                    ' indicator row set to 1.
                    For k2 = 1 To model.Depth - model.Steps
                        candidateCount = candidateCount + 1
                        blockColumn = k2 + model.Version + model.Steps
                        For row = 1 To model.Depth
                            levels(row + model.Version) = CDbl(0)
                        Next row
                        levels(blockColumn) = CDbl(1)
                        order(candidateCount) = candidateCount
                        For row = 1 To rowCount
                            isCategorical = 0
                            If row <= model.Version Then
                                If model.Records(row).Trials <> 0 Then isCategorical = 1
                            End If
                            If isCategorical = 0 Then
                                value = levels(row)
                                ' Factor rows up to model.Errors are rescaled from -1..1 to 0..1,
                                ' so -1, 0, 1 become 0, 0.5, 1.
                                If row <= model.Errors Then
                                    value = (value + 1) / 2
                                End If
                                candidates(row, candidateCount) = value
                            Else
                                candidates(row, candidateCount) = levels(row)
                            End If
                        Next row
                    Next k2
                Next k
            Else
                Call StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1061790))
                ' Supplied candidates: block 1 uses the model.Failures rows as given, and each
                ' later block copies the factor values from the same candidate one block earlier
                ' and sets its own indicator.
                For block = 1 To model.Depth - model.Steps
                    column = block + model.Steps
                    For k = 1 To model.Failures
                        candidateCount = candidateCount + 1
                        order(candidateCount) = candidateCount
                        candidates(model.Version + column, candidateCount) = CDbl(1)
                        If block > 1 Then
                            For index = 1 To model.Version
                                candidates(index, candidateCount) = candidates(index, candidateCount - model.Failures)
                            Next index
                        End If
                    Next k
                Next block
            End If
        End If
        candidateTotal = candidateCount
        ' design gets one column per candidate plus a spare, and inverse a flat
        ' model.Completed-square array.
        ReDim design(model.Completed, candidateTotal + 1)
        ReDim inverse(model.Completed * model.Completed)
        Call BuildDesignMatrix(model, candidateTotal, candidates, design)

        If model.Arms <> model.Retries Then
            ReDim rowPivots(model.Completed)
            ReDim colPivots(model.Completed)
            For trial = 1 To model.Skipped
                Call ChartHelpers.PollForCancel()
                Call StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1061821) & trial)
                determinant = 1
                ' Each trial starts with the full quota for every block.
                For k = 1 To model.Depth
                    remaining(k) = model.Counts(k)
                Next k
                ' Without fixed points the start inverse is set directly and determinant stays 1,
                ' so until the recomputation after RunCoordinateExchange it is relative to this
                ' ridge matrix. With fixed points the start is their cross products plus ridge on
                ' the diagonal, inverted exactly.
                If model.Retries = 0 Then
                    index = 0
                    ' Writes one diagonal cell and then model.Completed zeros each time, so the
                    ' diagonal lands every Completed + 1 cells: for Completed 3, cells 1, 5 and 9.
                    For k = 1 To model.Completed - 1
                        index = index + 1
                        inverse(index) = inverseRidge
                        For k2 = 1 To model.Completed
                            index = index + 1
                            inverse(index) = CDbl(0)
                        Next k2
                    Next k
                    inverse(matrixSize) = inverseRidge
                Else
                    Call ComputeCrossProducts(model.Retries, model.Completed, matrixSize, design, inverse, selected)
                    For k = 1 To model.Completed
                        k2 = k + (k - 1) * model.Completed
                        inverse(k2) = inverse(k2) + ridge
                    Next k
                    Call InvertMatrixInPlace(inverse, model.Completed, matrixSize, determinant, rowPivots, colPivots)
                End If
                ' fit initial model
                Call MultiplyMatrixVector(model.Completed, variances, design, inverse, candidateTotal)
                ' Fills selected up to model.Arms points. The cross products are then rebuilt from
                ' those points alone, without the ridge, for an exact inverse and determinant.
                Call RunCoordinateExchange(model, inverse, design, candidateTotal, determinant, variances, selected, order, model.Arms, remaining)
                Call ComputeCrossProducts(model.Arms, model.Completed, matrixSize, design, inverse, selected)
                Call InvertMatrixInPlace(inverse, model.Completed, matrixSize, determinant, rowPivots, colPivots) ' variance-covariance matrix
                ' A determinant this close to zero means the start design is singular; the trial
                ' is skipped and its model.Coefficients entry stays 0.
                If determinant > 1.0E-32 Then
                    Call MultiplyMatrixVector(model.Completed, variances, design, inverse, candidateTotal)
                    ' model.Misses and model.Attempts set how many points and candidates each
                    ' exchange round compares, and model.Depth is the block count.
                    Call RunDetmaxSearch(variances, inverse, design, candidateTotal, model.Completed, matrixSize, determinant, model.Arms, selected, order, model.Retries, model.Misses, model.Attempts, model.Depth, colPivots, rowPivots)
                    Call ComputeCrossProducts(model.Arms, model.Completed, matrixSize, design, inverse, selected)
                    Call InvertMatrixInPlace(inverse, model.Completed, matrixSize, determinant, rowPivots, colPivots)
                    ' With >=, a later trial with an equal determinant replaces the stored best.
                    If determinant >= model.Coefficients(0) Then
                        model.Coefficients(0) = determinant
                        For k = 1 To model.Arms
                            bestPoints(k) = selected(k)
                        Next k
                    End If
                    model.Coefficients(trial) = determinant
                End If
            Next trial
        End If
        ' Leaves inverse and determinant for the best points found, or for the fixed points when
        ' model.Arms equals model.Retries.
        Call ComputeCrossProducts(model.Arms, model.Completed, matrixSize, design, inverse, bestPoints)
        Call InvertMatrixInPlace(inverse, model.Completed, matrixSize, determinant, rowPivots, colPivots)

        ReDim order(1)
        ReDim selected(model.Arms)
        ' The best points are copied into selected in the order that ArgSortInts leaves in order.
        Call ArraySorter.ArgSortInts(0, model.Arms, bestPoints, order)

        For k = 1 To model.Arms
            selected(k) = bestPoints(order(k))
        Next k
    End Sub

    ''' <summary>
    ''' For each of count candidates, computes the quadratic form x' A x, where x is the candidate's
    ''' column and A is the flat size-square matrix read row by row. With A the inverse information
    ''' matrix, this is the candidate's prediction variance, the value the exchange routines
    ''' compare. It costs size squared operations per candidate.
    ''' </summary>
    Public Sub MultiplyMatrixVector(ByRef size As Integer, ByRef result() As Double, ByRef candidates(,) As Double, ByRef matrix() As Double, ByRef count As Integer)
        Dim candidate As Integer
        Dim row As Integer
        Dim col As Integer
        Dim offset As Integer
        Dim index As Integer
        Dim total As Double
        Dim rowSum As Double
        For candidate = 1 To count
            total = 0
            For row = 1 To size
                rowSum = 0
                offset = (row - 1) * size
                For col = 1 To size
                    index = col + offset
                    rowSum = rowSum + matrix(index) * candidates(col, candidate)
                Next col
                total = total + candidates(row, candidate) * rowSum
            Next row
            result(candidate) = total
        Next candidate
    End Sub
End Module
End Namespace
