' Fits a beta distribution, by moments and by maximum likelihood, to failure times rescaled onto
' the interval from state.Stress to state.Sum. Each fit then yields reliability and percentile
' tables and plot series. FitWeibullParameters stores the moment estimates in wPP. It then
' brackets and bisects the shape kept in Q with EvaluateRankEquation, which returns the matching P
' through its ByRef argument. ComputeMedianRanks reads the fitted wMLE shapes, so it must run
' after the fit, and the two plot builders fill LinePlotDataType series through
' KMPlotFileModule.AddDataPoint.
Imports Reporting.KMPlotFileModule
Imports Reporting.AnalysisModels
Imports Reporting.LegendStructures
Imports Reporting.EstimateTypes
Imports Reporting.DistributionFunctions
Imports Reporting.SpecialFunctions
Imports Reporting.WeibullFitter2

Namespace Reporting
Module WeibullEstimator

    ''' <summary>
    ''' Applies the beta formulas on the interval [A, B1]; for example A=0, B1=10, P=2, Q=3 gives
    ''' mean 4, mode 10/3 and variance 4. When the range is not positive, nothing is written.
    ''' </summary>
    Sub CalculateBetaStatistics(ByRef parms As WeibullParmsType)
        Dim lowerLimit, range As Double
        Dim shapeP As Double = parms.P.Value
        Dim shapeQ As Double = parms.Q.Value
        lowerLimit = parms.A
        range = parms.B1 - parms.A
        If range > 0.0# Then
            parms.Mean = lowerLimit + shapeP * range / (shapeP + shapeQ)
            If shapeP > 1.0# And shapeQ > 1.0# Then
                parms.Mode = lowerLimit + (shapeP - 1.0#) * range / (shapeP + shapeQ - 2)
            Else
                ' The mode formula is used only when both shapes exceed 1; otherwise a huge
                ' negative value is stored as a marker.
                parms.Mode = -1.7E+308
            End If
            parms.Variance = shapeP * shapeQ * range * range / ((shapeP + shapeQ) * (shapeP + shapeQ) * (shapeP + shapeQ + 1.0#))
            parms.Median = lowerLimit + BetaQuantileSearch(0.5, shapeP, shapeQ) * range
        End If
    End Sub

    ''' <summary>
    ''' Solves the two likelihood equations psi(P)-psi(P+Q)=meanLogX and psi(Q)-psi(P+Q)=meanLog1X
    ''' for a trial Q. Subtracting them gives psi(P)=meanLogX-meanLog1X+psi(Q), so otherShape is set
    ''' from that. The second equation's residual is returned, and its sign drives the bracketing
    ''' and bisection in FitWeibullParameters.
    ''' </summary>
    Function EvaluateRankEquation(ByRef shape As Double, ByRef meanLogX As Double,
        ByRef meanLog1X As Double, ByRef otherShape As Double) As Double
        Dim psiShape As Double
        psiShape = Digamma(shape)
        otherShape = InverseDigamma(meanLogX - meanLog1X + psiShape)
        Return psiShape - Digamma(otherShape + shape) - meanLog1X
    End Function

    Function FitWeibullParameters(ByRef state As WeibullState, ByRef rows() As WeibullRowType) As Double

        Dim qMid, qUpper, qLower, range, tMax As Double, grp As Integer
        Dim meanLogX, xVal, variance, meanLog1X, mean, DivX, SLogX, SLog1X As Double, maxIter, rowCount, row, iter As Integer
        Dim zCrit, scaledTime, JJ, B1, B2, B3 As Double, tMin As Double
        Dim triP, EFC, LGLIP, EFCelta As Double
        EFCelta = state.Epsilon
        maxIter = state.Sign
        grp = state.ColumnCount
        rowCount = state.Groups(grp).N
        tMin = state.Stress
        tMax = state.Sum
        range = tMax - tMin
        ' Subtracting this log turns each log sum into the log of the time scaled to [0,1]. Every
        ' Time must lie strictly between tMin and tMax, or Math.Log returns NaN or negative
        ' infinity.
        DivX = Math.Log(Math.Abs(range))
        SLogX = 0.0#
        SLog1X = 0.0#
        EFC = state.Groups(grp).SumFailedCount
        mean = 0.0#
        For row = 1 To rowCount
            With rows(row)
                xVal = .Time
                mean += (xVal - tMin) / range * .Count
                SLogX += (Math.Log(xVal - tMin) - DivX) * .Count
                SLog1X += (Math.Log(tMax - xVal) - DivX) * .Count
            End With
        Next row
        ' All means divide by the summed failed counts, which act as the sample size n.
        meanLogX = SLogX / EFC
        meanLog1X = SLog1X / EFC
        mean = mean / EFC
        variance = 0.0#
        For row = 1 To rowCount
            With rows(row)
                xVal = (.Time - tMin) / range
                variance += (xVal - mean) * (xVal - mean) * .Count
            End With
        Next row
        ' Sample variance with n-1, so EFC must exceed 1.
        variance = variance / (EFC - 1)
        With state.Groups(grp).wPP
            ' These lines give the standard moment estimates q=(1-m)(m(1-m)/v-1) and p=mq/(1-m). P
            ' is taken from Q before the final +1. For example m=0.5, v=0.05 gives Q=1 then P=2,
            ' and Q becomes 2, which is beta(2,2).
            .Q.Value = (mean * Math.Pow(1.0# - mean, 2) + variance * (mean - 2)) / variance
            .P.Value = (mean * (.Q.Value + 2) - 1.0#) / (1.0# - mean) + 1.0#
            .Q.Value = .Q.Value + 1.0#
            qMid = .Q.Value
        End With
        B1 = EvaluateRankEquation(qMid, meanLogX, meanLog1X, LGLIP)
        ' A negative residual means the root lies at a larger Q, so qUpper is stepped up by 10.
        ' Otherwise qLower is halved until the residual turns negative. Either search is capped at
        ' state.Sign steps.
        If B1 < 0.0# Then
            qLower = qMid
            B2 = B1
            qUpper = qLower
            For iter = 1 To maxIter
                qUpper = qUpper + 10.0#
                B3 = EvaluateRankEquation(qUpper, meanLogX, meanLog1X, LGLIP)
                If B3 > 0.0# Then Exit For
            Next iter
            ' If no sign change was found, bisection is skipped and the moment-based Q in qMid is
            ' kept.
            If Not (B3 < 0.0#) Then GoTo L0
            GoTo L1
        Else
            qUpper = qMid
            B3 = B1
            qLower = qUpper
            For iter = 1 To maxIter
                qLower = qLower / 2.0#
                B2 = EvaluateRankEquation(qLower, meanLogX, meanLog1X, LGLIP)
                If B2 < 0.0# Then Exit For
            Next iter
            If B2 > 0.0# Then GoTo L1
        End If
L0:
        For iter = 1 To maxIter
            qMid = (qUpper + qLower) / 2.0#
            B1 = EvaluateRankEquation(qMid, meanLogX, meanLog1X, LGLIP)
            ' An exact zero residual collapses both ends onto qMid, so the tolerance test below
            ' ends the loop.
            If B1 < 0.0# Then qLower = qMid : B2 = B1 Else If B1 > 0.0# Then qUpper = qMid : B3 = B1 Else qUpper = qMid : qLower = qMid
            If Math.Abs(qUpper - qLower) < EFCelta Then Exit For
        Next iter
L1:
        With state.Groups(grp).wMLE
            .P.Value = LGLIP
            .Q.Value = qMid
        End With
        ' LGLIP holds the P from the last EvaluateRankEquation call.
        state.Groups(grp).LogLikelihood = ComputeLogLikelihood(LGLIP, qMid, SLogX, SLog1X, EFC)
        triP = Trigamma(LGLIP)
        JJ = Trigamma(qMid)
        ' Determinant of the per-observation Fisher information [[psi1(P)-psi1(P+Q), -psi1(P+Q)],
        ' [-psi1(P+Q), psi1(Q)-psi1(P+Q)]]. Its inverse divided by n is the covariance below. A
        ' non-positive determinant leaves the scale at 1.
        B1 = triP * JJ - Trigamma(LGLIP + qMid) * (triP + JJ)
        If B1 > 0.0# Then B1 = 1 / B1 / EFC Else B1 = 1.0#
        With state.Groups(grp).wMLE
            .F2Int(1, 1) = (JJ - Trigamma(LGLIP + qMid)) * B1
            .F2Int(2, 2) = (triP - Trigamma(LGLIP + qMid)) * B1
            .F2Int(1, 2) = Trigamma(LGLIP + qMid) * B1
            .F2Int(2, 1) = .F2Int(1, 2)
            ' The absolute value keeps Sqrt from returning NaN when a diagonal entry comes out
            ' negative.
            .P.SE = Math.Sqrt(Math.Abs(.F2Int(1, 1)))
            .Q.SE = Math.Sqrt(Math.Abs(.F2Int(2, 2)))
            ' The absolute value makes the multiplier positive whichever tail the quantile lands
            ' in, giving a two-sided interval.
            zCrit = Math.Abs(NormalQuantile(state.UpperBound / 2.0#))
            .P.Lower = .P.Value - zCrit * .P.SE : .P.Upper = .P.Value + zCrit * .P.SE
            .Q.Lower = .Q.Value - zCrit * .Q.SE : .Q.Upper = .Q.Value + zCrit * .Q.SE
            ' Shape parameters are positive, so the lower limits are clamped at zero.
            If .P.Lower <= 0.0# Then .P.Lower = 0.0#
            If .Q.Lower <= 0.0# Then .Q.Lower = 0.0#
            ' ReDim makes arrays 0..N; only indices 1..N are filled.
            ReDim .Reliability(state.Iterations), .Percentile(state.DegreesOfFreedom)
        End With
        For iter = 1 To state.Iterations
            scaledTime = (state.Estimates(iter) - tMin) / range
            state.Groups(grp).wMLE.Reliability(iter).Value = 1 - BetaCdfSeries(scaledTime, state.Groups(grp).wMLE.P.Value, state.Groups(grp).wMLE.Q.Value)
        Next iter
        For iter = 1 To state.DegreesOfFreedom
            ' The quantile on [0,1] is mapped back to the original time scale.
            state.Groups(grp).wMLE.Percentile(iter).Value = range * BetaQuantileSearch(state.Predictions(iter), state.Groups(grp).wMLE.P.Value, state.Groups(grp).wMLE.Q.Value) + tMin
        Next
        With state.Groups(grp).wPP
            ReDim .Reliability(state.Iterations), .Percentile(state.DegreesOfFreedom)
        End With
        ' The same tables are built from the moment estimates so both fits can be compared.
        For iter = 1 To state.Iterations
            scaledTime = (state.Estimates(iter) - tMin) / range
            state.Groups(grp).wPP.Reliability(iter).Value = 1 - BetaCdfSeries(scaledTime, state.Groups(grp).wPP.P.Value, state.Groups(grp).wPP.Q.Value)
        Next iter
        For iter = 1 To state.DegreesOfFreedom
            state.Groups(grp).wPP.Percentile(iter).Value = range * BetaQuantileSearch(state.Predictions(iter), state.Groups(grp).wPP.P.Value, state.Groups(grp).wPP.Q.Value) + tMin
        Next
    End Function

    ''' <summary>
    ''' Beta log-likelihood of the rescaled data: -n ln B(p,q) + (p-1)Σln x + (q-1)Σln(1-x).
    ''' Non-positive shapes return a huge negative value.
    ''' </summary>
    Function ComputeLogLikelihood(ByRef shapeP As Double, ByRef shapeQ As Double, ByRef sumLogX As Double,
        ByRef sumLog1X As Double, ByRef total As Double) As Double
        If shapeP <= 0.0# Or shapeQ <= 0.0# Then
            ComputeLogLikelihood = -1.7E+308
        Else
            ComputeLogLikelihood = -total * (LogGamma(shapeP) + LogGamma(shapeQ) - LogGamma(shapeP + shapeQ)) + (shapeP - 1.0#) * sumLogX + (shapeQ - 1.0#) * sumLog1X
        End If
    End Function

    Sub ComputeMedianRanks(ByRef state As WeibullState, ByRef rows() As WeibullRowType)
        Dim grp As Integer = state.ColumnCount
        Dim cumulative, countSum, rank, increment As Double
        Dim total As Double
        Dim tied, row As Integer
        Dim rowCount As Integer = state.Groups(grp).N
        Dim adjusted, O1, O2 As Double
        total = state.Groups(grp).SumTotalCount
        adjusted = 0.0#
        cumulative = 0.0#
        tied = 0
        state.Groups(grp).Nxy = 0
        O1 = state.Groups(grp).wMLE.P.Value
        O2 = state.Groups(grp).wMLE.Q.Value
        For row = 1 To rowCount
            With rows(row)
                state.Groups(grp).Nxy += 1
                .Y = .Time
                ' Ties are detected only between adjacent rows, and only when the following row
                ' has Censor 0.
                If row + 1 <= rowCount AndAlso (.Time = rows(row + 1).Time And rows(row + 1).Censor = 0) Then
                    cumulative += rows(row + 1).Count
                    tied = 1
                End If
                ' Rank increment from the counts still at risk. With total=10 and nothing passed
                ' yet it is 11/11=1, so the first adjusted rank is 1.
                increment = (total + 1.0# - adjusted) / (1.0# + total - cumulative)
                countSum += .Count
                adjusted += increment * .Count
                rank = PlottingPosition(state.GroupCount, adjusted, total)
                ' X is the fitted beta quantile of the plotting position, and Y keeps the raw
                ' time, which pairs observed against fitted values.
                .X = BetaQuantileSearch(rank, O1, O2)
                cumulative += .Count
            End With
        Next row
    End Sub


    Sub BuildSurvivalPlotData(ByVal kind As KMPlotFileModule.PlotKind, ByVal groupIndex As Integer,
        ByRef state As WeibullState, ByRef rows() As WeibullRowType, ByRef plot As LinePlotDataType)
        ' The series starts at time 0 with 1 for TopLabel or 0 for BottomLabel. Any other kind
        ' leaves all three values at 0.
        If state.RowCount < 1 Then Return
        With plot
            .XMinMax.Min = state.Sigma
            .XMinMax.Max = state.Rho2
            ReDim Preserve .XYData(0)
        End With
        Dim value, lower, upper As Double, row, remaining, deaths As Integer
        Select Case kind
            Case KMPlotFileModule.PlotKind.TopLabel
                value = 1.0#
                upper = 1.0#
                lower = 1.0#
            Case KMPlotFileModule.PlotKind.BottomLabel
                value = 0.0#
                upper = 0.0#
                lower = 0.0#
        End Select
        Call KMPlotFileModule.AddDataPoint(0.0#, value, lower, upper, 0, plot)
        remaining = CInt(state.Groups(groupIndex).SumFailedCount)
        For row = 1 To state.RowCount
            With rows(row)
                ' Only rows of this group with Censor 1 add steps. Each adds a point at the old
                ' level and one at the new level at the same time, which draws a vertical drop.
                If .GroupNum = groupIndex AndAlso .Censor = 1 Then
                    deaths = CInt(deaths + .Count)
                    Call KMPlotFileModule.AddDataPoint(.Time, value, lower, upper, 0, remaining, 0, deaths, plot, True)
                    Select Case kind
                        Case KMPlotFileModule.PlotKind.TopLabel
                            value = .SurvivalCL(state.Index3).Value
                            upper = .SurvivalCL(state.Index3).Upper
                            lower = .SurvivalCL(state.Index3).Lower
                        Case KMPlotFileModule.PlotKind.BottomLabel
                            value = .Hazard(state.Index3).Value
                            upper = .Hazard(state.Index3).Upper
                            lower = .Hazard(state.Index3).Lower
                    End Select
                    Call KMPlotFileModule.AddDataPoint(.Time, value, lower, upper, 0, remaining, 0, deaths, plot, True)
                    ' remaining is decremented after both points, so each step reports the count
                    ' before that row.
                    remaining = CInt(remaining - .Count)
                End If
            End With
        Next
        ' If censoring outlasts the last failure, the final level is carried flat to the last
        ' censored time.
        If state.Groups(groupIndex).TMaxFail < state.Groups(groupIndex).TMaxCensor AndAlso plot.NumDataPoints > 1 Then Call KMPlotFileModule.AddDataPoint(state.Groups(groupIndex).TMaxCensor, value, lower, upper, 0, plot)
        ' Trims XYData down to the points actually added.
        ReDim Preserve plot.XYData(plot.NumDataPoints)
    End Sub

    Sub BuildPercentilePlotData(ByVal grp As Integer, ByRef count As Integer, ByRef state As WeibullState,
    ByRef values(,,) As Double, ByRef plot As LinePlotDataType)
        If count < 1 Then Return
        With plot
            .XMinMax.Min = state.Sigma
            .XMinMax.Max = state.Rho2
            ReDim Preserve .XYData(0)
        End With
        Dim idx As Integer
        For idx = 1 To count
            ' Row 0 of values supplies the x coordinate and row 2 the y coordinate for group grp.
            Call KMPlotFileModule.AddDataPoint(values(0, grp, idx), values(2, grp, idx), plot)
        Next
        ReDim Preserve plot.XYData(plot.NumDataPoints)
    End Sub

End Module
End Namespace
