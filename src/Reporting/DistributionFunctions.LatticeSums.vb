' Computes tail probabilities for the range of groupCount standard normal values divided by a
' scale that has degreesOfFreedom, and inverts them. The two lattice-sum functions integrate
' numerically over a grid of normal positions and, for finite degrees of freedom, over a
' log-spaced grid of scaled range points. RegressionTableProbability builds a critical value from
' coefficient rows in GlobalSettings, which it fills first by calling LoadLookupTables. It
' interpolates those values in 1/df and fits a polynomial across eight tail levels. The two
' solvers bisect a confidence level in [0, 1] against a target and return one minus the level
' found.
Imports System.Math
Namespace Reporting
Partial Module DistributionFunctions
    ''' <summary>
    ''' Returns the clamped lower-tail sum for rangeValue. Each outer grid point z contributes
    ''' exp(logScale - z²/2)·(Φ(z) - Φ(z - q))^(groupCount-1), where Φ is StandardNormalCdf. For
    ''' degreesOfFreedom up to maxDf, the same term is also summed at rescaled points
    ''' q·e^(±j·innerStep), each weighted by logWeights.
    ''' </summary>
    Public Function SumLatticeTerms(ByRef rangeValue As Double, ByRef groupCount As Double, ByRef degreesOfFreedom As Double) As Double
        Dim innerStep As Double
        Dim logScale As Double
        Dim expOffset As Double
        Dim outerStep As Double
        Dim position As Double
        Dim midPoint As Double
        Dim offset As Double
        Dim innerOffset As Double
        Dim innerIndex As Integer
        Dim pointIndex As Integer
        Dim innerMax As Integer
        Dim innerMin As Integer
        Dim blockStart As Integer
        Dim outerIndex As Integer
        Dim outerMax As Integer
        Dim outerMin As Integer

        Dim innerCutoff As Double
        Dim outerCutoff As Double
        Dim innerTerm As Double
        Dim term As Double
        Dim lastTerm As Double
        Dim previousTerm As Double
        Dim upperTail As Double
        Dim total As Double
        ' Per-call cache of scaled range points. Slots 1..15 hold positive inner offsets and slots
        ' 16..30 hold negative ones. A slot holding a value <= 0 (including an empty Object slot,
        ' which compares as 0) counts as not yet computed.
        Dim rangePoints(30) As Object
        Dim groupsMinusOne As Double
        Dim result As Double
        Dim stepSize As Double
        Dim halfDf As Double
        Dim maxDf As Double
        ' Log weight matching each rangePoints slot; it is filled at the same moment as that slot.
        Dim logWeights(30) As Object
        Dim logDensity As Double
        Dim difference As Double

        ' The outer cutoffs stop the grid over normal positions and the inner cutoffs stop the
        ' scaled-range sweep. The minimum counts force at least that many points before a small
        ' term may end a loop.
        outerCutoff = 0.000001
        innerCutoff = 0.0000003
        stepSize = 0.45
        maxDf = 100000
        innerMax = 15
        innerMin = 3
        outerMax = 15
        outerMin = 7

        result = 0
        total = 0
        ' Degenerate input returns 0 without integrating. A positive rangeValue also keeps every
        ' cached point positive, so the <= 0 sentinel stays valid.
        If degreesOfFreedom < 1 Or groupCount < 2 Or rangeValue <= 0 Then
            Return result
        End If
        ' The outer grid is centred at ln(groupCount)/2 with spacing 0.45·groupCount^-0.2, so more
        ' groups give a finer grid; for groupCount = 32 the step is 0.225.
        outerStep = stepSize * Pow(groupCount, -0.2)
        midPoint = Log(groupCount) / 2.0
        groupsMinusOne = groupCount - 1
        ' For large degreesOfFreedom only this normal scale is used, with no inner sum.
        logScale = Log(groupCount * outerStep * 0.39894228)
        If degreesOfFreedom <= maxDf Then
            innerStep = stepSize * Pow(degreesOfFreedom, -0.5)
            halfDf = degreesOfFreedom * 0.5
            If degreesOfFreedom = 1 Then logScale = 0.193064705
            If degreesOfFreedom = 2 Then logScale = 0.293525326
            ' df of 1 and 2 take fixed constants; other values use sqrt(df/2) times a rational
            ' correction in 1/halfDf. The scale then absorbs both step sizes so each term is
            ' already a quadrature weight.
            If degreesOfFreedom <> 1 And degreesOfFreedom <> 2 Then logScale = Sqrt(halfDf) * 0.318309886 / (1 + ((-0.00268132716 / halfDf + 0.00347222222) / halfDf + 0.0833333333) / halfDf)
            logScale = Log(logScale * groupCount * outerStep * innerStep)
        End If
        ' offset starts at one step so the first pass lands on offset 0. Each later outerIndex j
        ' then visits midPoint + (j-1)·step, and the jump back to INC_1 visits midPoint -
        ' (j-1)·step.
        offset = outerStep
        rangePoints(1) = -1
        rangePoints(innerMax + 1) = -1
        lastTerm = 1
        previousTerm = 1
        For outerIndex = 1 To outerMax
            offset = offset - outerStep
INC_1:
            offset = -offset
            position = midPoint + offset
            term = 0
            ' Once the term two points back fell below the cutoff after the minimum count, the
            ' point is skipped with term 0.
            If previousTerm > outerCutoff Or outerIndex <= outerMin Then
                logDensity = logScale - position * position * 0.5
                upperTail = 1 - StandardNormalCdf(position)
                ' Probability mass between position - rangeValue and position; the log is taken
                ' only when it is positive, which avoids Log(0).
                difference = 1 - StandardNormalCdf(position - rangeValue) - upperTail
                If difference > 0 Then term = Exp(logDensity + groupsMinusOne * Log(difference))
                If degreesOfFreedom <= maxDf Then
                    ' Two passes: blockStart 0 with a positive innerStep fills slots 1..15, then
                    ' blockStart 15 with a negative innerStep fills slots 16..30.
                    blockStart = -innerMax
DU_10:
                    blockStart = blockStart + innerMax
                    For innerIndex = 1 To innerMax
                        pointIndex = innerIndex + blockStart
                        ' Slots are computed lazily. A slot the early exit never reached is filled
                        ' on a later outer point that sweeps further.
                        If rangePoints(pointIndex) <= 0 Then
                            innerOffset = innerStep * innerIndex
                            ' Marks the following slot as uncomputed so the next pass cannot read
                            ' a stale value.
                            If innerIndex < innerMax Then rangePoints(pointIndex + 1) = -1
                            expOffset = Exp(innerOffset)
                            rangePoints(pointIndex) = rangeValue * expOffset
                            ' df·(x + 1/2 - e^(2x)/2) is 0 at x = 0 and negative elsewhere, so
                            ' points far from rangeValue weigh less.
                            logWeights(pointIndex) = degreesOfFreedom * (innerOffset + 0.5 - expOffset * expOffset * 0.5)
                        End If
                        innerTerm = 0
                        difference = 1 - StandardNormalCdf(position - rangePoints(pointIndex)) - upperTail
                        If difference > 0 Then innerTerm = Exp(logDensity + logWeights(pointIndex) + groupsMinusOne * Log(difference))
                        term = term + innerTerm
                        ' A small term ends the sweep only after innerMin slots, or once the outer
                        ' grid is past outerMin. In the negative pass, pointIndex is already above
                        ' 16, so the first small term stops it.
                        If innerTerm <= innerCutoff AndAlso (pointIndex > innerMin Or outerIndex > outerMin) Then Exit For
                    Next innerIndex
                    ' The second negation returns innerStep to positive, so the next outer point
                    ' starts again with the positive pass.
                    innerStep = -innerStep
                    If innerStep < 0 Then GoTo DU_10
                End If
            End If
            total = total + term
            ' Stops only when two consecutive outer terms are both below the cutoff, after the
            ' minimum count.
            If outerIndex > outerMin And term <= outerCutoff And lastTerm <= outerCutoff Then Exit For
            ' Shifts the two-term history used by the skip test above.
            previousTerm = lastTerm
            lastTerm = term
            ' A positive offset means the mirrored point below midPoint has not been visited yet.
            If offset > 0 Then GoTo INC_1
        Next outerIndex
        ' Rounding in the sums can push the total slightly outside [0, 1].
        If total < 0 Then total = 0
        If total > 1 Then total = 1
        result = total
        Return result
    End Function
    ''' <summary>
    ''' Same lattice sum with typed arrays and NormalCdf. It uses looser cutoffs, a smaller maxDf
    ''' and GoTo jumps instead of nested Ifs, and returns the upper tail, 1 - total.
    ''' </summary>
    Public Function SumLatticeTermsDouble(ByRef rangeValue As Double, ByRef groupCount As Double, ByRef degreesOfFreedom As Double) As Double
        Dim outerStep As Double
        Dim innerStep As Double
        Dim logScale As Double
        Dim coefficients() As Double
        Dim dfOneScale As Double
        Dim dfTwoScale As Double
        Dim invSqrtTwoPi As Double
        Dim expOffset As Double
        Dim midPoint As Double
        Dim offset As Double
        Dim innerOffset As Double
        Dim errorCode As Integer
        Dim innerIndex As Integer
        Dim pointIndex As Integer
        Dim innerMax As Integer
        Dim innerMin As Integer
        Dim blockStart As Integer
        Dim outerIndex As Integer
        Dim outerMax As Integer
        Dim outerMin As Integer
        Dim innerCutoff As Double
        Dim outerCutoff As Double
        Dim innerTerm As Double
        Dim term As Double
        Dim lastTerm As Double
        Dim previousTerm As Double
        Dim upperTail As Double
        Dim zeroResult As Double
        Dim rangePoints() As Double
        Dim groupsMinusOne As Double
        Dim total As Double
        Dim result As Double
        Dim stepSize As Double
        Dim halfDf As Double
        Dim maxDf As Double
        Dim logWeights(30) As Double
        Dim position As Double
        Dim logDensity As Double
        Dim difference As Double

        rangePoints = New Double(30) {}
        ' These cutoffs are 100 times larger than in SumLatticeTerms, so fewer points are summed
        ' and the result is less precise.
        outerCutoff = 0.0001
        innerCutoff = 0.00003
        stepSize = 0.45
        maxDf = 1001
        innerMax = 15
        innerMin = 3
        outerMax = 15
        outerMin = 7

        zeroResult = 0
        dfOneScale = 0.193064705
        dfTwoScale = 0.293525326
        invSqrtTwoPi = 0.39894228
        coefficients = New Double(4) {}
        coefficients(1) = 0.318309886
        coefficients(2) = -0.00268132716
        coefficients(3) = 0.00347222222
        coefficients(4) = 0.0833333333
        total = 0
        result = 0
        errorCode = 0
        ' Degenerate input returns 0 here as well, even though this function otherwise yields an
        ' upper tail.
        If degreesOfFreedom < 1 Or groupCount < 2 Or rangeValue <= 0 Then
            errorCode = 2
            Return zeroResult
        End If
        outerStep = stepSize * Pow(groupCount, -0.2)
        midPoint = Log(groupCount) / 2.0
        groupsMinusOne = groupCount - 1
        logScale = Log(groupCount * outerStep * invSqrtTwoPi)
        If degreesOfFreedom <= maxDf Then
            innerStep = stepSize * Pow(degreesOfFreedom, -0.5)
            halfDf = degreesOfFreedom * 0.5
            If degreesOfFreedom = 1 Then logScale = dfOneScale
            If degreesOfFreedom = 2 Then logScale = dfTwoScale
            If degreesOfFreedom <> 1 And degreesOfFreedom <> 2 Then logScale = Sqrt(halfDf) * coefficients(1) / (1 + ((coefficients(2) / halfDf + coefficients(3)) / halfDf + coefficients(4)) / halfDf)
            logScale = Log(logScale * groupCount * outerStep * innerStep)
        End If
        offset = outerStep
        rangePoints(1) = -1
        rangePoints(innerMax + 1) = -1
        lastTerm = 1
        previousTerm = 1
        For outerIndex = 1 To outerMax
            offset = offset - outerStep
DU_10:
            offset = -offset
            position = midPoint + offset
            term = 0
            ' Equivalent to the skip test in SumLatticeTerms: jumping to DI_4 records a zero term.
            If previousTerm <= outerCutoff And outerIndex > outerMin Then GoTo DI_4
            logDensity = logScale - position * position * 0.5
            upperTail = 1 - NormalCdf(position)
            difference = 1 - NormalCdf(position - rangeValue) - upperTail
            If difference > 0 Then term = Exp(logDensity + groupsMinusOne * Log(difference))
            ' When degreesOfFreedom exceeds maxDf, the flow goes straight to accumulation, so only
            ' the normal part is summed.
            If degreesOfFreedom > maxDf Then GoTo RO_3
            blockStart = -innerMax
DO_11:
            blockStart = blockStart + innerMax
            For innerIndex = 1 To innerMax
                pointIndex = innerIndex + blockStart
                If rangePoints(pointIndex) > 0 Then GoTo DI_3
                innerOffset = innerStep * innerIndex
                If innerIndex < innerMax Then rangePoints(pointIndex + 1) = -1
                expOffset = Exp(innerOffset)
                rangePoints(pointIndex) = rangeValue * expOffset
                logWeights(pointIndex) = degreesOfFreedom * (innerOffset + 0.5 - expOffset * expOffset * 0.5)
DI_3:
                innerTerm = 0
                difference = 1 - NormalCdf(position - rangePoints(pointIndex)) - upperTail
                If difference > 0 Then innerTerm = Exp(logDensity + logWeights(pointIndex) + groupsMinusOne * Log(difference))
                term = term + innerTerm
                ' Large terms keep the sweep going. A small term ends it under the same slot and
                ' outer-count rule as the other function.
                If innerTerm > innerCutoff Then Continue For
                If pointIndex > innerMin Or outerIndex > outerMin Then Exit For
            Next innerIndex
            innerStep = -innerStep
            If innerStep < 0 Then GoTo DO_11
            ' Skips DI_4 so the computed term is not reset to 0.
            GoTo RO_3
DI_4:
            term = 0
RO_3:
            total = total + term
            If outerIndex > outerMin And term <= outerCutoff And lastTerm <= outerCutoff Then Exit For
            previousTerm = lastTerm
            lastTerm = term
            If offset > 0 Then GoTo DU_10
        Next outerIndex
        If total < 0 Then total = 0
        If total > 1 Then total = 1
        ' The clamped lower-tail sum is complemented, giving the upper tail.
        result = 1 - total
        Return result
    End Function
    ''' <summary>
    ''' Returns a critical value for the given confidence. It interpolates tabled polynomial
    ''' coefficients in ln(groupCount-1) between two degrees-of-freedom rows, then fits ln(q + k/df)
    ''' against a transformed normal quantile over eight tail levels. The fitted value is scaled by
    ''' sqrt(2)·ComputeQuantile((1+confidence)/2, df).
    ''' </summary>
    Public Function RegressionTableProbability(ByRef confidence As Double, ByRef groupCount As Double, ByRef degreesOfFreedom As Double) As Double
        Dim tailProbability As Double
        Dim correction As Double
        Dim tailLevels() As Double
        Dim index As Integer
        Dim upperRow As Integer
        Dim lowerRow As Integer
        Dim row As Integer
        Dim column As Integer
        Dim normalMatrix(,) As Double
        Dim polynomialOrder As Integer
        Dim halfConfidence As Double
        Dim tableRows(2) As String
        Dim result As Double
        Dim upperDf As Long
        Dim lowerDf As Long
        Dim transformedLevels() As Double
        Dim quantileValues(8) As Double
        Dim upperSquares() As Double
        Dim lowerSquares() As Double
        Dim logValues(8) As Double

        transformedLevels = New Double(8) {}
        normalMatrix = New Double(5, 6) {}
        lowerSquares = New Double(8) {}
        upperSquares = New Double(8) {}
        tailProbability = 1 - confidence
        ' With two groups no table is needed: the value is sqrt(2) times ComputeQuantile at the
        ' clamped two-sided level.
        If groupCount = 2 Then
            result = (1 + confidence) / 2.0
            If result < 0 Then result = 0
            If result > 1 Then result = 1
            result = Sqrt(2.0) * ComputeQuantile(result, degreesOfFreedom)
            Return result
        End If
        ' Fills the GlobalSettings tables read below; it must run before SampleValues or
        ' VariableNames are used.
        LoadLookupTables()
        tailLevels = New Double(8) {0, 0.5, 0.25, 0.1, 0.05, 0.025, 0.01, 0.005, 0.001}
        ' Finds the last index where SampleValues(index-1) <= df < SampleValues(index). If no pair
        ' brackets df, both rows stay 0.
        For index = 2 To 26
            If (degreesOfFreedom = GlobalSettings.SampleValues(index - 1) Or degreesOfFreedom > GlobalSettings.SampleValues(index - 1)) And degreesOfFreedom < GlobalSettings.SampleValues(index) Then
                lowerRow = index - 1
                upperRow = index
            End If
        Next index
        tableRows(1) = GlobalSettings.VariableNames(lowerRow)
        tableRows(2) = GlobalSettings.VariableNames(upperRow)
        lowerDf = CLng(GlobalSettings.SampleValues(lowerRow))
        upperDf = CLng(GlobalSettings.SampleValues(upperRow))
        correction = 0
        ' One pass per tabled tail level, from tailLevels(1) = 0.5 down to tailLevels(8) = 0.001;
        ' tailLevels(0) is a placeholder.
        For index = 1 To 8
            Dim lowerCoef1, lowerCoef2, lowerCoef3, lowerCoef4, upperCoef1, upperCoef2, upperCoef3, upperCoef4, lowerValue, upperValue, logGroups, logGroupsSquared, logGroupsCubed, logGroupsFourth As Double
            ' Only three groups get the additive correction. It depends on the normal quantile of
            ' the level and on whether lowerDf exceeds 4.
            If groupCount = 3 Then
                correction = -0.002 / (1 + 12 * NormalQuantile(1 - tailLevels(index)) ^ 2)
                If lowerDf > 4 Then
                    correction += 0.005235602094240838 / lowerDf
                Else
                    correction = correction + 0.0019342359767891683 - 0.003205128205128205 / lowerDf
                End If
            End If
            ' Each row string holds eight 48-character blocks with four 12-character coefficients
            ' per block; for index 2 the fields start at characters 58, 70, 82 and 94.
            lowerCoef1 = Val(Mid$(tableRows(1), (index - 1) * 48 + 10, 12))
            lowerCoef2 = Val(Mid$(tableRows(1), (index - 1) * 48 + 22, 12))
            lowerCoef3 = Val(Mid$(tableRows(1), (index - 1) * 48 + 34, 12))
            lowerCoef4 = Val(Mid$(tableRows(1), (index - 1) * 48 + 46, 12))
            upperCoef1 = Val(Mid$(tableRows(2), (index - 1) * 48 + 10, 12))
            upperCoef2 = Val(Mid$(tableRows(2), (index - 1) * 48 + 22, 12))
            upperCoef3 = Val(Mid$(tableRows(2), (index - 1) * 48 + 34, 12))
            upperCoef4 = Val(Mid$(tableRows(2), (index - 1) * 48 + 46, 12))
            ' Both rows are quartic polynomials in L = ln(groupCount-1) with constant term 1, and
            ' they share the same correction.
            logGroups = Log(groupCount - 1)
            logGroupsSquared = logGroups * logGroups
            logGroupsCubed = logGroups * logGroupsSquared
            logGroupsFourth = logGroupsSquared * logGroupsSquared

            lowerValue = 1 + lowerCoef1 * logGroups + lowerCoef2 * logGroupsSquared + lowerCoef3 * logGroupsCubed + lowerCoef4 * logGroupsFourth + correction
            upperValue = 1 + upperCoef1 * logGroups + upperCoef2 * logGroupsSquared + upperCoef3 * logGroupsCubed + upperCoef4 * logGroupsFourth + correction
            lowerSquares(index) = lowerValue * lowerValue
            upperSquares(index) = upperValue * upperValue
            ' Interpolates squared values linearly in 1/df. For lowerDf 10, upperDf 20 and df 15,
            ' the weight is (1/15-1/10)/(1/20-1/10) ≈ 0.667 toward the upper row.
            quantileValues(index) = Sqrt(lowerSquares(index) + (1 / degreesOfFreedom - 1 / lowerDf) * (upperSquares(index) - lowerSquares(index)) / (1 / upperDf - 1 / lowerDf))
            ' Maps each level to x = -1/(1 + 1.5·z), where z is the normal quantile at 1 -
            ' level/2; x is the fit's independent variable.
            transformedLevels(index) = -1 / (1 + 1.5 * NormalQuantile(1 - tailLevels(index) / 2.0))

            logValues(index) = Log(quantileValues(index) + groupCount / degreesOfFreedom)
        Next index
        polynomialOrder = 4
        ' A requested tail probability outside [0.001, 0.5] needs extrapolation, so a quadratic
        ' replaces the quartic.
        If tailProbability < tailLevels(8) Or tailProbability > tailLevels(1) Then polynomialOrder = 2
        If polynomialOrder = 4 Then
            ' Accumulates the least-squares normal equations as an augmented matrix: sums of
            ' x^0..x^8 on the left and x^i·y in column 6.
            For index = 1 To 8
                normalMatrix(1, 1) = normalMatrix(1, 1) + 1
                normalMatrix(1, 2) = normalMatrix(1, 2) + transformedLevels(index)
                normalMatrix(1, 3) = normalMatrix(1, 3) + Pow(transformedLevels(index), 2)
                normalMatrix(1, 4) = normalMatrix(1, 4) + Pow(transformedLevels(index), 3)
                normalMatrix(1, 5) = normalMatrix(1, 5) + Pow(transformedLevels(index), 4)
                normalMatrix(1, 6) = normalMatrix(1, 6) + logValues(index)
                normalMatrix(2, 5) = normalMatrix(2, 5) + Pow(transformedLevels(index), 5)
                normalMatrix(2, 6) = normalMatrix(2, 6) + transformedLevels(index) * logValues(index)
                normalMatrix(3, 5) = normalMatrix(3, 5) + Pow(transformedLevels(index), 6)
                normalMatrix(3, 6) = normalMatrix(3, 6) + Pow(transformedLevels(index), 2) * logValues(index)
                normalMatrix(4, 5) = normalMatrix(4, 5) + Pow(transformedLevels(index), 7)
                normalMatrix(4, 6) = normalMatrix(4, 6) + Pow(transformedLevels(index), 3) * logValues(index)
                normalMatrix(5, 5) = normalMatrix(5, 5) + Pow(transformedLevels(index), 8)
                normalMatrix(5, 6) = normalMatrix(5, 6) + Pow(transformedLevels(index), 4) * logValues(index)
            Next index
            ' The normal matrix is symmetric, so the lower rows are copied from sums already
            ' built.
            normalMatrix(2, 1) = normalMatrix(1, 2)
            normalMatrix(2, 2) = normalMatrix(1, 3)
            normalMatrix(2, 3) = normalMatrix(1, 4)
            normalMatrix(2, 4) = normalMatrix(1, 5)
            normalMatrix(3, 1) = normalMatrix(1, 3)
            normalMatrix(3, 2) = normalMatrix(1, 4)
            normalMatrix(3, 3) = normalMatrix(1, 5)
            normalMatrix(3, 4) = normalMatrix(2, 5)
            normalMatrix(4, 1) = normalMatrix(1, 4)
            normalMatrix(4, 2) = normalMatrix(1, 5)
            normalMatrix(4, 3) = normalMatrix(2, 5)
            normalMatrix(4, 4) = normalMatrix(3, 5)
            normalMatrix(5, 1) = normalMatrix(1, 5)
            normalMatrix(5, 2) = normalMatrix(2, 5)
            normalMatrix(5, 3) = normalMatrix(3, 5)
            normalMatrix(5, 4) = normalMatrix(4, 5)
        Else
            For index = 1 To 8
                normalMatrix(1, 1) = normalMatrix(1, 1) + 1
                normalMatrix(1, 2) = normalMatrix(1, 2) + transformedLevels(index)
                normalMatrix(1, 3) = normalMatrix(1, 3) + Pow(transformedLevels(index), 2)
                normalMatrix(1, 4) = normalMatrix(1, 4) + logValues(index)
                normalMatrix(2, 3) = normalMatrix(2, 3) + Pow(transformedLevels(index), 3)
                normalMatrix(2, 4) = normalMatrix(2, 4) + transformedLevels(index) * logValues(index)
                normalMatrix(3, 3) = normalMatrix(3, 3) + Pow(transformedLevels(index), 4)
                normalMatrix(3, 4) = normalMatrix(3, 4) + Pow(transformedLevels(index), 2) * logValues(index)
            Next index
            normalMatrix(2, 1) = normalMatrix(1, 2)
            normalMatrix(2, 2) = normalMatrix(1, 3)
            normalMatrix(3, 1) = normalMatrix(1, 3)
            normalMatrix(3, 2) = normalMatrix(2, 3)
        End If
        ' Gaussian elimination without pivoting over the augmented system of polynomialOrder+1
        ' unknowns; the right-hand side is column polynomialOrder+2.
        For index = 1 To polynomialOrder
            For row = index + 1 To polynomialOrder + 1
                For column = index + 1 To polynomialOrder + 2
                    normalMatrix(row, column) = normalMatrix(row, column) - normalMatrix(index, column) * normalMatrix(row, index) / normalMatrix(index, index)
                Next column
            Next row
        Next index
        ' Back substitution leaves the coefficient of x^(row-1) in the last column of each row.
        If polynomialOrder = 4 Then
            normalMatrix(5, 6) = normalMatrix(5, 6) / normalMatrix(5, 5)
            normalMatrix(4, 6) = (normalMatrix(4, 6) - normalMatrix(4, 5) * normalMatrix(5, 6)) / normalMatrix(4, 4)
            normalMatrix(3, 6) = (normalMatrix(3, 6) - normalMatrix(3, 4) * normalMatrix(4, 6) - normalMatrix(3, 5) * normalMatrix(5, 6)) / normalMatrix(3, 3)
            normalMatrix(2, 6) = (normalMatrix(2, 6) - normalMatrix(2, 3) * normalMatrix(3, 6) - normalMatrix(2, 4) * normalMatrix(4, 6) - normalMatrix(2, 5) * normalMatrix(5, 6)) / normalMatrix(2, 2)
            normalMatrix(1, 6) = (normalMatrix(1, 6) - normalMatrix(1, 2) * normalMatrix(2, 6) - normalMatrix(1, 3) * normalMatrix(3, 6) - normalMatrix(1, 4) * normalMatrix(4, 6) - normalMatrix(1, 5) * normalMatrix(5, 6)) / normalMatrix(1, 1)
        Else
            ' Zeroing rows 4 and 5 of column 4 lets the single quartic evaluation below also serve
            ' the quadratic fit.
            normalMatrix(5, 4) = 0
            normalMatrix(4, 4) = 0
            normalMatrix(3, 4) = normalMatrix(3, 4) / normalMatrix(3, 3)
            normalMatrix(2, 4) = (normalMatrix(2, 4) - normalMatrix(2, 3) * normalMatrix(3, 4)) / normalMatrix(2, 2)
            normalMatrix(1, 4) = (normalMatrix(1, 4) - normalMatrix(1, 2) * normalMatrix(2, 4) - normalMatrix(1, 3) * normalMatrix(3, 4)) / normalMatrix(1, 1)
        End If
        ' Evaluates the fitted polynomial at the transformed requested tail probability.
        transformedLevels(0) = -1 / (1 + 1.5 * NormalQuantile(1 - tailProbability / 2.0))
        logValues(0) = normalMatrix(1, polynomialOrder + 2) + normalMatrix(2, polynomialOrder + 2) * transformedLevels(0) + normalMatrix(3, polynomialOrder + 2) * Pow(transformedLevels(0), 2) + normalMatrix(4, polynomialOrder + 2) * Pow(transformedLevels(0), 3) + normalMatrix(5, polynomialOrder + 2) * Pow(transformedLevels(0), 4)
        ' Undoes the log and the groupCount/df shift to recover the interpolated value.
        quantileValues(0) = Exp(logValues(0)) - groupCount / degreesOfFreedom
        halfConfidence = (1 + confidence) / 2.0
        ' Scaled the same way as the two-group case.
        result = quantileValues(0) * Sqrt(2.0) * ComputeQuantile(halfConfidence, degreesOfFreedom)
        Return result
    End Function
    ''' <summary>
    ''' Returns one minus the confidence at which RegressionTableProbability reaches statistic. For
    ''' two groups it instead uses StudentTCdf on statistic/sqrt(2).
    ''' </summary>
    Public Function SolveForParameter(ByRef statistic As Double, ByRef groupCount As Double, ByRef degreesOfFreedom As Double) As Double
        Dim upper As Double
        Dim lower As Double
        Dim maxIterations As Integer
        Dim result As Double
        Dim midpoint As Double
        Dim value As Double
        Dim scaled As Double
        Dim iteration As Integer
        Dim ratio As Double
        If groupCount = 2 Then
            scaled = statistic / Sqrt(2.0)
            value = StudentTCdf(scaled, degreesOfFreedom)
            ' Converts the one-sided CDF F into 2F - 1; returning 1 minus it gives 2(1 - F).
            value = 1 - (1 - value) * 2
            If value > 1 Then value = 1
            If value < 0 Then value = 0
            result = 1 - value
            Return result
        End If
        lower = 0
        upper = 1
        maxIterations = 50
        ' Bisection on confidence over [0, 1], at most 50 steps.
        For iteration = 1 To maxIterations
            midpoint = (upper + lower) / 2
            value = RegressionTableProbability(midpoint, groupCount, degreesOfFreedom)
            ' Relative width of the bracket; while lower is still 0, 1 + upper stands in so the
            ' test cannot divide by zero.
            If lower > 0 Then
                ratio = upper / lower
            ElseIf upper > 0 Then
                ratio = 1 + upper
            Else
                ratio = 1
            End If
            ' Exits before the bounds are updated, so the result uses the last midpoint evaluated.
            If ratio - 1 < 0.000001 Then Exit For
            ' Assumes value rises with confidence: too large a value moves the upper bound down.
            If value > statistic Then upper = midpoint
            If value <= statistic Then lower = midpoint
        Next iteration
        result = 1 - midpoint
        Return result
    End Function
    ''' <summary>
    ''' Same bisection, with value from StatTestReporter.InitializeCoefficients using mode 2 for
    ''' testType 1 and mode 3 for testType 2.
    ''' </summary>
    Public Function SolveForSampleCount(ByRef testType As Integer, ByRef target As Double, ByRef sampleSize As Double, ByRef sizes() As Integer) As Double
        Dim result As Double
        Dim low As Double
        Dim complement As Double
        Dim high As Double
        low = 0
        high = 1
        Dim midpoint As Double
        Dim value As Double
        Dim iteration As Integer
        Dim ratio As Double
        For iteration = 1 To 50
            midpoint = (high + low) / 2.0
            ' For any other testType no call is made and value stays 0, so with a non-negative
            ' target only low moves.
            Select Case testType
                Case 1
                    StatTestReporter.InitializeCoefficients(2, sampleSize, midpoint, sizes, value)
                Case 2
                    StatTestReporter.InitializeCoefficients(3, sampleSize, midpoint, sizes, value)
            End Select
            If low > 0 Then
                ratio = high / low
            ElseIf high > 0 Then
                ratio = 1 + high
            Else
                ratio = 1
            End If
            ' Same relative-width stop as SolveForParameter.
            If ratio - 1 < 0.000001 Then Exit For
            If value > target Then high = midpoint
            If value <= target Then low = midpoint
        Next iteration
        complement = 1 - midpoint
        result = complement
        Return result
    End Function
End Module
End Namespace
