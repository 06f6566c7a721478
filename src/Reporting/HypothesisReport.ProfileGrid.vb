' Computes statistics for a two-by-two table and searches for the maximum of a score over a
' probability interval. BuildProfileGrid sets the interval from the score type and evaluates the
' score at evenly spaced points through ProbabilityBounds.ComputeExactPValues. It then passes each
' strict interior local maximum's neighbouring points to MaximizeBrent and keeps any better
' result. ComputeTableStatistics fills a table record with margins, proportions, odds ratio, z,
' likelihood-ratio and t tests, and DifferenceLimits results. ChiSquareTest is a standalone
' Pearson chi-square with a difference in proportions.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module HypothesisReport

    ''' <summary>
    ''' Only index 1 of maxValues and pValues is written, and grid arrays are used from index 1 to
    ''' GridCount. The caller must set state.GridCount, which must be at least 2 because the step
    ''' divides by GridCount - 1.
    ''' </summary>
    Public Sub BuildProfileGrid(ByRef score As TslsDefinitions.P2ScoreType, ByRef state As LogLinearModels.GridSearchState, ByRef maxValues() As Double, ByRef pValues() As Double, ByVal panel As ZENDEZO.PanelFrm)

        Dim stepSize As Double
        Dim index As Integer
        Dim notesPrefix As String
        Dim leftPoint As Double
        Dim rightPoint As Double
        Dim bestPoint As Double
        Dim bestScore As Double
        Dim bestPValue As Double

        ReDim pValues(1)
        ReDim maxValues(1)
        ReDim state.GridPoints(state.GridCount)
        ReDim state.GridScores(state.GridCount)

        'First Value
        Select Case score.TType
            ' Type 1 shifts the interval by Delta so that a point plus Delta stays strictly inside
            ' (0, 1). For example, Delta = 0.2 gives an upper bound of 0.8 - 1e-10, and Delta =
            ' -0.3 gives a lower bound of 0.3 + 1e-10. A TType other than 1 to 3 leaves the bounds
            ' already stored in state.
            Case 1
                If score.Delta > 0.0# Then
                    state.LowerBound = 0.0000000001
                    state.UpperBound = 1.0# - 0.0000000001 - score.Delta
                Else
                    state.LowerBound = Math.Abs(score.Delta) + 0.0000000001
                    state.UpperBound = 1.0# - 0.0000000001
                End If
            Case 2
                state.LowerBound = 0.0000000001
                state.UpperBound = SpecialFunctions.CountCombinations(1.0# - 0.0000000001, 1.0# / score.Ratio)
            Case 3
                state.LowerBound = 0.0000000001
                state.UpperBound = SpecialFunctions.CountCombinations(1.0# - 0.0000000001, 1.0# / score.OddsRatio)
        End Select

        Evaluator.UpdateAggregateTotals(score.T)

        ' The grid includes both end points. For example, bounds 0 and 0.9 with GridCount 10 give
        ' a step of 0.1 and points 0, 0.1, ..., 0.9.
        stepSize = Math.Abs(state.UpperBound - state.LowerBound) / (CDbl(state.GridCount) - 1.0#)
        ' MaxScore starts at zero, so if every grid score is negative, MaxPoint stays 0 and the
        ' returned p-value is the default 0.
        state.MaxScore = 0.0#
        state.MaxPoint = 0.0#
        ' The prefix is built once from the notes text at entry, so each progress message is
        ' appended after that original text.
        notesPrefix = panel.RichTextBox_Notes.Text & StringTable.ReadString(1292398)

        For index = 1 To state.GridCount
            ' A progress line is appended every fifth point, with a cancel poll, to keep long
            ' searches responsive.
            If index Mod 5 = 0 Then
                StyleMapper.AppendLine(panel.RichTextBox_Notes, notesPrefix & StringTable.ReadString(1292405) & CStr(index))
                ChartHelpers.PollForCancel()
            End If
            state.GridPoints(index) = state.LowerBound + (CDbl(index) - 1.0#) * stepSize
            ' pValues(1) is overwritten at each point, so the p-value belonging to the current
            ' best is saved separately in bestPValue.
            ProbabilityBounds.ComputeExactPValues(state.GridPoints(index), score, state.GridScores(index), pValues(1))
            ' The >= lets ties move the maximum to the later grid point.
            If state.GridScores(index) >= state.MaxScore Then
                state.MaxScore = state.GridScores(index)
                state.MaxPoint = state.GridPoints(index)
                bestPValue = pValues(1)
            End If
        Next index

        'Locate Local Maxima
        For index = 2 To state.GridCount - 1
            ' Only strict peaks qualify. Flat tops and the two end points are never refined, and
            ' the neighbouring grid points form the search bracket.
            If state.GridScores(index - 1) < state.GridScores(index) And state.GridScores(index + 1) < state.GridScores(index) Then
                leftPoint = state.GridPoints(index - 1)
                rightPoint = state.GridPoints(index + 1)
                StyleMapper.AppendLine(panel.RichTextBox_Notes, notesPrefix & StringTable.ReadString(1292418) & CStr(index))
                ChartHelpers.PollForCancel()
                MaximizeBrent(score, leftPoint, rightPoint, bestPoint, bestScore, pValues(1))
                ' The strict > keeps the grid maximum unless the refinement actually improves on
                ' it.
                If bestScore > state.MaxScore Then
                    state.MaxScore = bestScore
                    state.MaxPoint = bestPoint
                    bestPValue = pValues(1)
                End If
            End If
        Next index

        ' This restores the p-value of the best point, because pValues(1) currently holds the
        ' value from the last evaluation.
        pValues(1) = bestPValue
        maxValues(1) = state.MaxScore

    End Sub

    ''' <summary>
    ''' Brent's one-dimensional minimisation is applied to the negated score, so minimising it
    ''' maximises the score. It combines parabolic interpolation with golden-section steps. pValue
    ''' is overwritten at every evaluation, so on return it holds the value from the last point
    ''' evaluated.
    ''' </summary>
    Public Sub MaximizeBrent(ByRef score As TslsDefinitions.P2ScoreType, ByRef lowerLimit As Double, ByRef upperLimit As Double, ByRef bestPoint As Double, ByRef bestValue As Double, ByRef pValue As Double)

        Dim iteration As Integer
        Dim maxIterations As Integer
        Dim goldenRatio As Double
        Dim zeroEpsilon As Double
        Dim tolerance As Double
        Dim startPoint As Double
        Dim lowerBound As Double
        Dim upperBound As Double
        Dim midPoint As Double
        Dim tol1 As Double
        Dim tol2 As Double
        Dim pointU As Double
        Dim pointV As Double
        Dim pointW As Double
        Dim pointX As Double
        Dim valueU As Double
        Dim valueV As Double
        Dim valueW As Double
        Dim valueX As Double
        Dim prevStep As Double
        Dim oldStep As Double
        Dim stepSize As Double
        Dim parabolaP As Double
        Dim parabolaQ As Double
        Dim parabolaR As Double

        'Parameters
        maxIterations = 100
        ' The step fraction (3 - sqrt 5) / 2 places a golden-section point about 38% of the way
        ' into the larger part of the bracket.
        goldenRatio = 0.381966
        zeroEpsilon = 0.0000000001
        tolerance = 0.0000000000001

        'Initial Points
        startPoint = (lowerLimit + upperLimit) / 2.0#
        ' The working bracket comes from these two helper calls on the limits, and the search
        ' starts at the midpoint of the limits.
        lowerBound = SpecialFunctions.CountCombinations(lowerLimit, upperLimit)
        upperBound = SpecialFunctions.Add(lowerLimit, upperLimit)
        pointV = startPoint
        pointW = pointV
        pointX = pointV
        ' A zero previous step forces golden section on the first iteration.
        prevStep = 0.0#
        ProbabilityBounds.ComputeExactPValues(pointX, score, valueX, pValue)
        valueX = -valueX
        valueV = valueX
        valueW = valueX
        'Main Loop

        For iteration = 1 To maxIterations
            midPoint = 0.5 * (lowerBound + upperBound)
            ' The tolerance mixes a relative term and an absolute term, so the search still stops
            ' when pointX is near zero.
            tol1 = tolerance * Math.Abs(pointX) + zeroEpsilon
            tol2 = 2.0# * tol1
            ' This stops when the bracket around pointX has shrunk to within about 4*tol1.
            If Math.Abs(pointX - midPoint) <= tol2 - 0.5 * (upperBound - lowerBound) Then
                bestPoint = pointX
                bestValue = -valueX
                Exit Sub
            End If

            If Math.Abs(prevStep) > tol1 Then
                ' These lines fit a parabola through x, w and v. The candidate step is P/Q, with Q
                ' made non-negative and the sign carried in P.
                parabolaR = (pointX - pointW) * (valueX - valueV)
                parabolaQ = (pointX - pointV) * (valueX - valueW)
                parabolaP = (pointX - pointV) * parabolaQ - (pointX - pointW) * parabolaR
                parabolaQ = 2.0# * (parabolaQ - parabolaR)
                If parabolaQ > 0.0# Then
                    parabolaP = -parabolaP
                End If
                parabolaQ = Math.Abs(parabolaQ)
                oldStep = prevStep
                prevStep = stepSize
                ' The parabolic step is rejected when it is not under half the step before last,
                ' which guards against stalled oscillation. It is also rejected when it would land
                ' outside the bracket.
                If (Math.Abs(parabolaP) >= Math.Abs(0.5 * parabolaQ * oldStep)) Or (parabolaP <= parabolaQ * (lowerBound - pointX)) Or (parabolaP >= parabolaQ * (upperBound - pointX)) Then
                    GoTo GoldenSection
                End If
                stepSize = parabolaP / parabolaQ
                pointU = pointX + stepSize
                ' A point within tol2 of a bracket end is replaced by a tol1 step toward the
                ' midpoint.
                If (pointU - lowerBound < tol2) Or (upperBound - pointU < tol2) Then
                    If midPoint - pointX < 0.0# Then
                        stepSize = -Math.Abs(tol1)
                    Else
                        stepSize = Math.Abs(tol1)
                    End If
                End If
                GoTo TakeStep
            End If
GoldenSection:
            ' Golden section steps into the larger side of the bracket. For example, with bracket
            ' [0.1, 0.3] and x = 0.2, prevStep is -0.1 and the step is about -0.038, giving u ≈
            ' 0.162.
            If pointX >= midPoint Then
                prevStep = lowerBound - pointX
            Else
                prevStep = upperBound - pointX
            End If
            stepSize = goldenRatio * prevStep
TakeStep:
            ' Steps are never smaller than tol1, so each evaluation differs from x.
            If Math.Abs(stepSize) >= tol1 Then
                pointU = pointX + stepSize
            ElseIf stepSize < 0.0# Then
                pointU = pointX - Math.Abs(tol1)
            Else
                pointU = pointX + Math.Abs(tol1)
            End If
            ProbabilityBounds.ComputeExactPValues(pointU, score, valueU, pValue)
            valueU = -valueU
            ' When u is no worse, the bracket shrinks to the side containing u, and the history
            ' shifts so that v takes w, w takes x, and x takes u.
            If valueU <= valueX Then
                If pointU >= pointX Then
                    lowerBound = pointX
                Else
                    upperBound = pointX
                End If
                pointV = pointW
                valueV = valueW
                pointW = pointX
                valueW = valueX
                pointX = pointU
                valueX = valueU
            Else
                ' Otherwise u becomes the new bracket end on its side. It replaces w or v only if
                ' it beats them or they duplicate other points.
                If pointU < pointX Then
                    lowerBound = pointU
                Else
                    upperBound = pointU
                End If
                If valueU <= valueW Or pointW = pointX Then
                    pointV = pointW
                    valueV = valueW
                    pointW = pointU
                    valueW = valueU
                Else
                    If (valueU <= valueV) Or (pointV = pointX) Or (pointV = pointW) Then
                        pointV = pointU
                        valueV = valueU
                    End If
                End If
            End If

        Next iteration

        'Can not find minimum after xxx iterations
        bestPoint = pointX
        ' After 100 iterations without meeting the tolerance, the best point found so far is
        ' returned.
        bestValue = -valueX

        Exit Sub


    End Sub

    Public Sub ComputeTableStatistics(ByRef table As LogLinearModels.AnalysisOptions)

        ' For example, Alpha 0.05 gives quantile 0.975 and ZValue ≈ 1.96. The Abs keeps ZValue
        ' positive whatever the sign convention of NormalQuantile.
        Dim quantile As Double = 1.0# - table.Settings.Alpha / 2

        table.ZValue = Math.Abs(DistributionFunctions.NormalQuantile(quantile))
        table.Row1Total = table.CellA + table.CellB
        table.Row2Total = table.CellC + table.CellD
        table.Col1Total = table.CellA + table.CellC
        table.Col2Total = table.CellB + table.CellD
        table.GrandTotal = table.Row1Total + table.Row2Total

        ' A zero row total makes these divisions non-finite, since Double division does not throw.
        table.Proportion1 = table.CellA / table.Row1Total
        table.Proportion2 = table.CellC / table.Row2Total

        ' For example, cells 10, 5, 4, 8 give an odds ratio of 80/20 = 4. The -1.7E+308 sentinel
        ' marks an undefined ratio when B or C is zero.
        If table.CellC <> 0.0# And table.CellB <> 0.0# Then
            table.OddsRatio = (table.CellA * table.CellD) / (table.CellC * table.CellB)
        Else
            table.OddsRatio = -1.7E+308
        End If

        table.PooledProportion = (table.CellA + table.CellC) / (table.Row1Total + table.Row2Total)
        ' Limit methods 0 and 1 are always computed; the rest are computed only when ShowAllLimits
        ' is nonzero.
        Call DifferenceLimits.ComputeLimits(0, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod0)

        Call DifferenceLimits.ComputeLimits(1, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod1)

        table.PooledStdError = System.Math.Sqrt(table.PooledProportion * (1.0# - table.PooledProportion) / table.Row1Total + table.PooledProportion * (1.0# - table.PooledProportion) / table.Row2Total)

        If table.PooledStdError > 0.0# Then
            'normal approximation Z-score = (p1 - p2) / SQRT[p(1-p) / N1 + p(1-p) / N2]
            table.ZScore.Lower = (table.Proportion1 - table.Proportion2) / table.PooledStdError
            table.ZScore.Upper = table.ZScore.Lower
            table.ZScore.Both = table.ZScore.Lower
            table.ZProb.Lower = DistributionFunctions.NormalCdf(table.ZScore.Lower)
            table.ZProb.Upper = 1.0# - table.ZProb.Lower
            'the two sided pvalue has a symetric meaning
            table.ZProb.Both = 2.0# * DistributionFunctions.NormalCdf(-Math.Abs(table.ZScore.Lower))
        End If

        'Likelihood ratio chi-square
        If table.CellA > 0.0# And table.CellB > 0.0# And table.CellC > 0.0# And table.CellD > 0.0# Then
            ' These lines accumulate sum(x ln x) + N ln N minus the row and column n ln n terms.
            ' Adding the total to itself doubles it into G-squared with 1 degree of freedom. The
            ' statistic is defined only when every cell is positive.
            table.LikelihoodRatioChi2 = table.CellA * Math.Log(table.CellA) _
                                                + table.CellB * Math.Log(table.CellB)
            table.LikelihoodRatioChi2 = table.LikelihoodRatioChi2 _
            + table.CellC * Math.Log(table.CellC) _
                + table.CellD * Math.Log(table.CellD)
            table.LikelihoodRatioChi2 = table.LikelihoodRatioChi2 + table.GrandTotal * Math.Log(table.GrandTotal)
            table.LikelihoodRatioChi2 = table.LikelihoodRatioChi2 - table.Row1Total * Math.Log(table.Row1Total) - table.Row2Total * Math.Log(table.Row2Total)
            table.LikelihoodRatioChi2 = table.LikelihoodRatioChi2 - table.Col1Total * Math.Log(table.Col1Total) - table.Col2Total * Math.Log(table.Col2Total)
            table.LikelihoodRatioChi2 = table.LikelihoodRatioChi2 + table.LikelihoodRatioChi2
            table.LikelihoodRatioProb = 1.0# - DistributionFunctions.ChiSquareCdf(table.LikelihoodRatioChi2, 1.0#)
        Else
            table.LikelihoodRatioProb = -1.7E+308
            table.LikelihoodRatioChi2 = -1.7E+308
        End If

        table.TDegreesOfFreedom = table.GrandTotal - 2.0#

        ' When this denominator is not positive, TValue and TProbLevel keep whatever values they
        ' had before.
        If (table.Row1Total * table.CellA * table.CellC + table.Row2Total * table.CellB * table.CellD) > 0.0# Then
            table.TValue = table.CellA * table.CellD - table.CellB * table.CellC
            table.TValue = table.TValue * Math.Sqrt(Math.Abs((table.TDegreesOfFreedom / table.GrandTotal) / (table.Row1Total * table.CellA * table.CellC + table.Row2Total * table.CellB * table.CellD)))
            ' The two-sided probability is 1 - 2(F(|t|) - 0.5), which equals 2(1 - F(|t|)), with N
            ' - 2 degrees of freedom.
            table.TProbLevel = 1.0# - 2.0# * (DistributionFunctions.StudentTCdf(Math.Abs(table.TValue), table.TDegreesOfFreedom) - 0.5#)
        End If

        If table.ShowAllLimits = 0 Then
            Exit Sub
        End If

        Call DifferenceLimits.ComputeLimits(2, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod2)
        Call DifferenceLimits.ComputeLimits(9, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod9)
        Call DifferenceLimits.ComputeLimits(3, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod3)
        Call DifferenceLimits.ComputeLimits(103, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod103)
        Call DifferenceLimits.ComputeLimits(203, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod203)
        Call DifferenceLimits.ComputeLimits(5, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod5)
        Call DifferenceLimits.ComputeLimits(6, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod6)
        Call DifferenceLimits.ComputeLimits(19, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod19)
        Call DifferenceLimits.ComputeLimits(119, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod119)
        Call DifferenceLimits.ComputeLimits(219, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod219)
        Call DifferenceLimits.ComputeLimits(20, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod20)
        Call DifferenceLimits.ComputeLimits(120, table.CellA, table.CellB, table.CellC, table.CellD, table.ZValue, table.LimitsMethod120)

    End Sub

    ''' <summary>
    ''' result.Alpha must be set by the caller before this runs, because the decision compares
    ''' against it.
    ''' </summary>
    Public Sub ChiSquareTest(ByRef cellA As Double, ByRef cellB As Double, ByRef cellC As Double, ByRef cellD As Double, ByRef result As GroupSequentialModule.Chi2TestType)

        Dim column1 As Double 'Column 1
        Dim column2 As Double 'Column 2
        Dim row1 As Double 'Row 1
        Dim row2 As Double 'Row 2

        column1 = cellA + cellC
        column2 = cellB + cellD
        row1 = cellA + cellB
        row2 = cellC + cellD

        Dim total As Double = cellA + cellB + cellC + cellD

        If row1 > 0.0# And row2 > 0.0# And column1 > 0.0# And column2 > 0.0# Then
            ' This is Pearson chi-square N(ad - bc)^2 / (R1 R2 C1 C2) without continuity
            ' correction. For example, cells 10, 5, 4, 8 give 3600 * 27 / 32760 ≈ 2.97.
            result.Chi2 = (cellA * cellD - cellB * cellC) ^ 2.0#
            result.Chi2 = result.Chi2 * total / (row1 * row2 * column1 * column2)
            result.ProbLevel = 1.0# - DistributionFunctions.ChiSquareCdf(result.Chi2, 1.0#)
            ' A probability at or below Alpha selects the first decision string.
            If result.ProbLevel <= result.Alpha Then
                result.Decision = StringTable.ReadString(822485)
            Else
                result.Decision = StringTable.ReadString(1047725)
            End If
            'Difference of sample proportions
            Dim p1 As Double = cellA / row1
            Dim p2 As Double = cellC / row2
            ' With the same cells, the difference is 10/15 - 4/12 ≈ 0.333.
            result.Value = p1 - p2
        Else
            ' When any margin is zero the sentinel is stored and Decision is left unchanged.
            result.Value = -1.7E+308
            result.Chi2 = -1.7E+308
            result.ProbLevel = -1.7E+308
        End If

    End Sub

End Module
End Namespace
