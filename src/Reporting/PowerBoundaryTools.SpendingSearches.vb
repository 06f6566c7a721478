' Computes per-stage boundaries for a staged design from spending schedules, one stage after
' another. Each routine gets cumulative and incremental spends from a spending helper and
' per-stage scales from ComputeSqrtInformation. It solves stage 1 directly from the normal
' quantile. Each later stage takes the bound whose tail integral over a carried density grid
' matches that stage's spend divided by alpha. FillDensityGrid seeds the grids from stage-1 edges,
' and IntegrateStageDensity advances them after every stage but the last, so stages must run in
' order. A bound above maxBoundary is capped, its spend recomputed, and the next increment
' re-derived from the cumulative schedule.
Namespace Reporting
Partial Module PowerBoundaryTools


    ''' <summary>
    ''' Solves the upper and lower boundaries together, each from its own spending schedule,
    ''' carrying two density grids at once. Results come back through the ByRef arrays: upperBounds,
    ''' mirrorBounds, and the spend arrays, which are rewritten at any capped stage. All stage
    ''' arrays are read from index 1 to stageCount. A cap at stage k also writes index k + 1 of the
    ''' matching incremental array, so callers must size every array to at least stageCount.
    ''' </summary>
    Public Sub RunDualSpendingSearchMirror(ByRef stageCount As Integer, ByRef boundaryType As Integer, ByRef stageFlags() As Integer, _
                                           ByRef spendParam1 As Double, ByRef spendParam2 As Double, ByRef spendingTimes() As Double, _
                                           ByRef informationLevels() As Double, ByRef alpha As Double, ByRef informationType As Integer, _
                                           ByRef upperSpendType As Integer, ByRef upperSpendParam As Double, ByRef upperSpendTimes() As Double, _
                                           ByRef lowerSpendType As Integer, ByRef lowerSpendParam As Double, ByRef lowerSpendTimes() As Double, _
                                           ByRef maxBoundary As Double, ByRef cumulativeUpper() As Double, ByRef cumulativeLower() As Double, _
                                           ByRef incrementalUpper() As Double, ByRef incrementalLower() As Double, ByRef mirrorBounds() As Double, _
                                           ByRef upperBounds() As Double, ByRef drift As Double, ByRef extraValue As Double, _
                                           ByRef integrationMode As Integer, ByRef minimumSpend As Double, ByRef panel As ZENDEZO.PanelFrm)
        Dim notes As String
        Dim tol As Double
        Dim look As Integer
        ' c1n is the grid for the region between the mirrored lower bound and the upper bound, and
        ' c2n is the grid between the mirrored upper bound and the lower bound. Both are only ever
        ' enlarged with ReDim Preserve, so values already in them survive a resize.
        Dim c1n() As Double, c2n() As Double
        Dim beta0 As Double
        ' Point counts per stage: ndatai(k) for c1n and Ki(k) for c2n. The searches at stage k
        ' read the counts of stage k - 1.
        Dim ndatai() As Integer, Ki() As Integer
        ' Starting capacities; they grow whenever a stage needs more points than the grid array
        ' holds.
        Dim maxn, maxk As Integer
        ' Filled from informationLevels by ComputeSqrtInformation. YSIMBARi sets the grid step and
        ' the stage-1 edges, and driftScale multiplies drift and the later-stage bounds.
        Dim YSIMBARi(), driftScale() As Double
        ' upperA and lowerA are the edges of c1n's region, and upperB and lowerB are the edges of
        ' c2n's. mirrorA and boundB hold the mirrored upper bound and the lower bound before
        ' scaling.
        Dim lowerA(), upperA(), lowerB(), upperB(), mirrorA(), boundB() As Double

        maxn = 100
        maxk = 100
        ' Grid step in units of YSIMBARi; 0.05 gives twenty points for each unit of width.
        tol = 0.05

        ReDim YSIMBARi(stageCount), driftScale(stageCount)
        ReDim c1n(maxn), c2n(maxk)
        ReDim lowerA(stageCount), upperA(stageCount), lowerB(stageCount), upperB(stageCount), mirrorA(stageCount), boundB(stageCount), ndatai(stageCount), Ki(stageCount)

        ' The value 10 (minus beta0) is the bound given to a stage that spends nothing. Edges
        ' built from it are set to plus or minus 10 directly instead of being scaled. It is also
        ' the default cap when maxBoundary is not positive.
        beta0 = -10
        If maxBoundary <= 0 Then
            maxBoundary = -beta0
        End If

        ' Fills all four spend arrays for both sides, and every later step reads its spends from
        ' here. The capping steps overwrite these entries in place, so the caller sees the spend
        ' actually used.
        Call ComputeBoundSpendingAlt(upperSpendType, upperSpendParam, upperSpendTimes, lowerSpendType, lowerSpendParam, lowerSpendTimes, stageCount, boundaryType, _
                                     stageFlags, informationType, spendParam1, spendParam2, alpha, spendingTimes, cumulativeUpper, cumulativeLower, incrementalUpper, incrementalLower, minimumSpend)

        ' The scales must exist before any bound is turned into a grid edge below.
        Call ComputeSqrtInformation(stageCount, informationLevels, YSIMBARi, driftScale)

        ' A stage-1 spend outside the range 0 to 1 is first reworked through CountCombinations and
        ' Add, and only that result reaches the three-way test that follows.
        If incrementalUpper(1) < 0 Or incrementalUpper(1) > 1 Then
            incrementalUpper(1) = SpecialFunctions.CountCombinations(1, incrementalUpper(1))
            incrementalUpper(1) = SpecialFunctions.Add(0, incrementalUpper(1))
        End If

        ' Three cases set the stage-1 bound. A spend of exactly 0 gets the value 10, and a spend
        ' of 1 gives bound 0. Any other spend uses the normal quantile of one minus the spend over
        ' alpha.
        If (incrementalUpper(1) = 0) Then
            upperBounds(1) = -beta0
            If upperBounds(1) > maxBoundary Then
                upperBounds(1) = maxBoundary
                ' Example: with maxBoundary 1.5, the bound is capped at 1.5 and NormalCdf(1.5) is
                ' about 0.9332, so the spend becomes about 0.0668 times alpha. The cumulative
                ' value is overwritten to match.
                incrementalUpper(1) = alpha * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
                cumulativeUpper(1) = incrementalUpper(1)
                If (stageCount > 1) Then
                    ' Stage 2's increment is re-derived from the unchanged cumulative target, so
                    ' whatever stage 1 did not spend moves forward to stage 2.
                    incrementalUpper(2) = cumulativeUpper(2) - cumulativeUpper(1)
                End If
            End If
        ElseIf (incrementalUpper(1) = 1) Then
            upperBounds(1) = 0
        Else
            ' Example: if incrementalUpper(1) / alpha is 0.025, the quantile of 0.975 gives a
            ' bound of about 1.96.
            upperBounds(1) = DistributionFunctions.NormalQuantileNewton(1 - incrementalUpper(1) / alpha)
            If upperBounds(1) > maxBoundary Then
                upperBounds(1) = maxBoundary
                incrementalUpper(1) = alpha * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
                cumulativeUpper(1) = incrementalUpper(1)
                If (stageCount > 1) Then
                    incrementalUpper(2) = cumulativeUpper(2) - cumulativeUpper(1)
                End If
            End If
        End If
        ' A bound of 10 gives the fixed edges plus and minus 10. Otherwise the edges are scaled by
        ' YSIMBARi(1), and the mirror is drift times driftScale minus the bound. Example: bound
        ' 1.96, drift 0.5 and driftScale 2 give a mirror of -(1.96 - 1) = -0.96.
        If (upperBounds(1) = -beta0) Then
            upperA(1) = -beta0
            mirrorA(1) = beta0
            lowerB(1) = beta0
        Else
            upperA(1) = upperBounds(1) * YSIMBARi(1)
            mirrorA(1) = -(upperBounds(1) - drift * driftScale(1))
            lowerB(1) = mirrorA(1) * YSIMBARi(1)
        End If

        ' The lower side follows the same stage-1 rules with its own spend, cap and forward carry.
        If incrementalLower(1) < 0 Or incrementalLower(1) > 1 Then
            incrementalLower(1) = SpecialFunctions.CountCombinations(1, incrementalLower(1))
            incrementalLower(1) = SpecialFunctions.Add(0, incrementalLower(1))
        End If
        If (incrementalLower(1) = 0) Then
            boundB(1) = -beta0
            If boundB(1) > maxBoundary Then
                boundB(1) = maxBoundary
                incrementalLower(1) = alpha * (1 - DistributionFunctions.NormalCdf(boundB(1)))
                cumulativeLower(1) = incrementalLower(1)
                If (stageCount > 1) Then
                    incrementalLower(2) = cumulativeLower(2) - cumulativeLower(1)
                End If
            End If
        ElseIf (incrementalLower(1) = 1) Then
            boundB(1) = 0
        Else
            boundB(1) = DistributionFunctions.NormalQuantileNewton(1 - incrementalLower(1) / alpha)
            If boundB(1) > maxBoundary Then
                boundB(1) = maxBoundary
                incrementalLower(1) = alpha * (1 - DistributionFunctions.NormalCdf(boundB(1)))
                cumulativeLower(1) = incrementalLower(1)
                If (stageCount > 1) Then
                    incrementalLower(2) = cumulativeLower(2) - cumulativeLower(1)
                End If
            End If
        End If

        ' The mirrored lower bound becomes lowerA(1), the bottom edge of c1n's region. The lower
        ' bound itself becomes upperB(1), the top edge of c2n's region.
        If boundB(1) = -beta0 Then
            upperB(1) = -beta0
            mirrorBounds(1) = beta0
            lowerA(1) = beta0
        Else
            upperB(1) = boundB(1) * YSIMBARi(1)
            mirrorBounds(1) = -boundB(1) + drift * driftScale(1)
            lowerA(1) = mirrorBounds(1) * YSIMBARi(1)
        End If

        ' Example: upperA 2.5, lowerA -10 and YSIMBARi 1 give 12.5 / 0.05 = 250, so the count is
        ' 251. That is above 100, so the capacity grows to 252 below.
        ndatai(1) = Int((upperA(1) - lowerA(1)) / (tol * YSIMBARi(1))) + 1
        Ki(1) = Int((upperB(1) - lowerB(1)) / (tol * YSIMBARi(1))) + 1

        ' Capacity is kept one above the point count before any routine writes into the grid.
        If maxn < ndatai(1) + 1 Then
            maxn = ndatai(1) + 1
            ReDim Preserve c1n(maxn)
        End If

        If maxk < Ki(1) + 1 Then
            maxk = Ki(1) + 1
            ReDim Preserve c2n(maxk)
        End If

        ' Stage look reads the grids, counts and edges left by stage look - 1, so the loop cannot
        ' be reordered or skip a stage.
        For look = 2 To stageCount

            ' Adds one progress line per stage to the panel's notes box, ending with the stage
            ' number.
            StyleMapper.AppendLine(panel.RichTextBox_Notes, notes & StringTable.ReadString(1390138) & CStr(look))
            ' c1n is seeded only once, from the stage-1 edges. From then on it holds whatever
            ' IntegrateStageDensity left at the end of the previous stage.
            If look = 2 Then
                Call FillDensityGrid(lowerA(1), upperA(1), YSIMBARi(1), c1n, ndatai)
            End If

            ' Later stages get the same out-of-range rework as stage 1, on both sides, before
            ' their spends are tested.
            If (incrementalUpper(look) < 0 Or incrementalUpper(look) > 1) Then
                incrementalUpper(look) = SpecialFunctions.CountCombinations(1, incrementalUpper(look))
                incrementalUpper(look) = SpecialFunctions.Add(0, incrementalUpper(look))
            End If
            If (incrementalLower(look) < 0 Or incrementalLower(look) > 1) Then
                incrementalLower(look) = SpecialFunctions.CountCombinations(1, incrementalLower(look))
                incrementalLower(look) = SpecialFunctions.Add(0, incrementalLower(look))
            End If
            ' Unlike stage 1, which tests for exactly 0, any spend below minimumSpend is treated
            ' as none here. Such a spend gets the bound 10, and the cap inside this branch applies
            ' only when maxBoundary is below 10.
            If incrementalUpper(look) < minimumSpend Then
                upperBounds(look) = -beta0
                If upperBounds(look) > maxBoundary Then
                    upperBounds(look) = maxBoundary
                    ' For a capped stage, EvaluateBoundaryIntegral measures the tail beyond the
                    ' capped, scaled bound on the previous stage's c1n grid, using that stage's
                    ' count and edges. Multiplying by alpha gives the spend actually used.
                    incrementalUpper(look) = alpha * EvaluateBoundaryIntegral(upperBounds(look) * driftScale(look), _
                                                                            c1n, _
                                                                            ndatai(look - 1), _
                                                                            lowerA(look - 1), _
                                                                            upperA(look - 1), tol, YSIMBARi(look), integrationMode)
                    ' The cumulative total is rebuilt from the previous total plus this stage's
                    ' new spend. The next increment then absorbs the difference, as at stage 1.
                    cumulativeUpper(look) = incrementalUpper(look) + cumulativeUpper(look - 1)
                    If (stageCount > look) Then
                        incrementalUpper(look + 1) = cumulativeUpper(look + 1) - cumulativeUpper(look)
                    End If
                End If
                ' The edges for later stages are scaled by driftScale(look) instead of
                ' YSIMBARi(look). A bound of 10 still yields the fixed edges plus and minus 10.
                If upperBounds(look) = -beta0 Then
                    upperA(look) = -beta0
                    mirrorA(look) = beta0
                    lowerB(look) = beta0
                Else
                    upperA(look) = upperBounds(look) * driftScale(look)
                    mirrorA(look) = -(upperBounds(look) - drift * driftScale(look))
                    lowerB(look) = mirrorA(look) * driftScale(look)
                End If
            ElseIf incrementalUpper(look) = 1 Then
                ' A spend of exactly 1 pins the bound at 0.
                upperBounds(look) = 0
                upperA(look) = upperBounds(look) * YSIMBARi(look)
                mirrorA(look) = -(upperBounds(look) - drift * driftScale(look))
                lowerB(look) = mirrorA(look) * YSIMBARi(look)
            Else
                ' SolveBoundaryRoot leaves its result in upperA(look). Dividing by driftScale(look)
                ' puts it back on the scale that maxBoundary is compared against.
                Call SolveBoundaryRoot(c1n, ndatai, look, tol, _
                                       incrementalUpper(look) / alpha, YSIMBARi(look), lowerA, _
                                       upperA, integrationMode)
                upperBounds(look) = upperA(look) / driftScale(look)
                If upperBounds(look) > maxBoundary Then
                    upperBounds(look) = maxBoundary
                    incrementalUpper(look) = alpha * EvaluateBoundaryIntegral(upperBounds(look) * driftScale(look), _
                                                                            c1n, _
                                                                            ndatai(look - 1), _
                                                                            lowerA(look - 1), _
                                                                            upperA(look - 1), tol, YSIMBARi(look), integrationMode)
                    cumulativeUpper(look) = incrementalUpper(look) + cumulativeUpper(look - 1)
                    If (stageCount > look) Then
                        incrementalUpper(look + 1) = cumulativeUpper(look + 1) - cumulativeUpper(look)
                    End If
                End If
                ' The grid edges are rebuilt from upperBounds(look) whether or not it was capped, so
                ' a capped bound also narrows the grid.
                upperA(look) = upperBounds(look) * driftScale(look)
                mirrorA(look) = -(upperBounds(look) - drift * driftScale(look))
                lowerB(look) = mirrorA(look) * driftScale(look)
            End If

            ' c2n is seeded here, after the upper search, but it reads only stage-1 edges. Its
            ' position in the loop therefore does not change the grid.
            If look = 2 Then
                Call FillDensityGrid(lowerB(1), upperB(1), YSIMBARi(1), c2n, Ki)
            End If

            ' The lower search mirrors the upper one but works on c2n and its edges. Its mirrored
            ' bound supplies lowerA(look) for c1n's next region.
            If incrementalLower(look) < minimumSpend Then
                boundB(look) = -beta0
                If boundB(look) > maxBoundary Then
                    boundB(look) = maxBoundary
                    ' The capped lower spend is measured on the previous stage's c2n grid with
                    ' count Ki(look - 1).
                    incrementalLower(look) = alpha * EvaluateBoundaryIntegral(boundB(look) * driftScale(look), _
                                                                            c2n, _
                                                                            Ki(look - 1), _
                                                                            lowerB(look - 1), _
                                                                            upperB(look - 1), tol, YSIMBARi(look), integrationMode)

                    cumulativeLower(look) = incrementalLower(look) + cumulativeLower(look - 1)
                    If (stageCount > look) Then
                        incrementalLower(look + 1) = cumulativeLower(look + 1) - cumulativeLower(look)
                    End If
                End If
                If (boundB(look) = -beta0) Then
                    upperB(look) = -beta0
                    mirrorBounds(look) = beta0
                    lowerA(look) = beta0
                Else
                    upperB(look) = boundB(look) * driftScale(look)
                    mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
                    lowerA(look) = mirrorBounds(look) * driftScale(look)

                End If
            ElseIf incrementalLower(look) = 1 Then
                boundB(look) = 0
                upperB(look) = boundB(look) * YSIMBARi(look)
                mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
                lowerA(look) = mirrorBounds(look) * YSIMBARi(look)
            Else
                ' The solver works on c2n and leaves its result in upperB(look). The next line
                ' divides by driftScale(look) to compare it with maxBoundary.
                Call SolveBoundaryRoot(c2n, Ki, look, tol, _
                                       incrementalLower(look) / alpha, YSIMBARi(look), lowerB, upperB, integrationMode)
                boundB(look) = upperB(look) / driftScale(look)
                If boundB(look) > maxBoundary Then
                    boundB(look) = maxBoundary
                    incrementalLower(look) = alpha * EvaluateBoundaryIntegral(boundB(look) * driftScale(look), _
                                                                            c2n, _
                                                                            Ki(look - 1), _
                                                                            lowerB(look - 1), _
                                                                            upperB(look - 1), _
                                                                            tol, YSIMBARi(look), integrationMode)
                    cumulativeLower(look) = incrementalLower(look) + cumulativeLower(look - 1)
                    If (stageCount > look) Then
                        incrementalLower(look + 1) = cumulativeLower(look + 1) - cumulativeLower(look)
                    End If
                End If
                ' As on the upper side, the edges are rebuilt from the bound after any cap.
                upperB(look) = boundB(look) * driftScale(look)
                mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
                lowerA(look) = mirrorBounds(look) * driftScale(look)
            End If

            ' Grid sizes for this stage are computed only after both searches, because lowerA(look)
            ' is written by the lower search and lowerB(look) by the upper one. Example: edges of
            ' plus and minus 1.96 times YSIMBARi give a width of 3.92 times YSIMBARi; 3.92 / 0.05
            ' = 78.4, so ndatai is 78 + 1 = 79 points.
            ndatai(look) = Int((upperA(look) - lowerA(look)) / (tol * YSIMBARi(look))) + 1
            Ki(look) = Int((upperB(look) - lowerB(look)) / (tol * YSIMBARi(look))) + 1

            ' Grid capacity has to cover this stage's count before IntegrateStageDensity fills the
            ' grid for the next stage.
            If maxn < ndatai(look) + 1 Then
                maxn = ndatai(look) + 1
                ReDim Preserve c1n(maxn)
            End If

            If maxk < Ki(look) + 1 Then
                maxk = Ki(look) + 1
                ReDim Preserve c2n(maxk)
            End If

            ' After the last stage no later search reads the grids, so they are not advanced.
            If (look <> stageCount) Then
                Call IntegrateStageDensity(lowerA, upperA, look, YSIMBARi(look), tol, c1n, ndatai)
            End If

            If (look <> stageCount) Then
                ' Each grid is advanced over its own region and its own point count.
                Call IntegrateStageDensity(lowerB, upperB, look, YSIMBARi(look), tol, c2n, Ki)
            End If

        Next look

    End Sub

    ''' <summary>
    ''' Solves one boundary from the upper spending schedule, while the caller supplies the other
    ''' side in fixedBounds. The fixed side sets only the bottom edge of the single grid, through
    ''' its mirror. Spends come from ComputeIncrementalSpend, which also takes spendType and
    ''' stageIndexes. Only the upper spend arrays are read afterward, and they are rewritten at
    ''' capped stages. mirrorBounds receives the mirrored solved bound.
    ''' </summary>
    Public Sub RunSingleSpendingSearch(ByRef stageCount As Integer, ByRef boundaryType As Integer, ByRef stageFlags() As Integer, _
                                       ByRef informationType As Integer, ByRef stageIndexes() As Integer, ByRef spendParam1 As Double, _
                                       ByRef spendParam2 As Double, ByRef spendingTimes() As Double, ByRef informationLevels() As Double, _
                                       ByRef alpha As Double, ByRef spendType As Integer, ByRef upperSpendType As Integer, _
                                       ByRef upperSpendParam As Double, ByRef upperSpendTimes() As Double, ByRef lowerSpendType As Integer, _
                                       ByRef lowerSpendParam As Double, ByRef lowerSpendTimes() As Double, ByRef maxBoundary As Double, _
                                       ByRef cumulativeLower() As Double, ByRef cumulativeUpper() As Double, ByRef incrementalLower() As Double, _
                                       ByRef incrementalUpper() As Double, ByRef mirrorBounds() As Double, ByRef fixedBounds() As Double, _
                                       ByRef drift As Double, ByRef extraValue As Double, ByRef integrationMode As Integer, _
                                       ByRef minimumSpend As Double, ByRef panel As ZENDEZO.PanelFrm)
        Dim notes As String
        Dim tol As Double
        Dim look As Integer
        ' One grid is enough, because only one boundary is searched.
        Dim c2n() As Double
        Dim beta0 As Double
        Dim Ki() As Integer
        Dim maxk As Integer
        Dim YSIMBARi(), driftScale() As Double
        Dim lowerB(), upperB(), mirrorA(), boundB() As Double

        maxk = 100
        tol = 0.05

        ReDim YSIMBARi(stageCount), driftScale(stageCount)
        ReDim c2n(maxk)
        ReDim lowerB(stageCount), upperB(stageCount), mirrorA(stageCount), boundB(stageCount), Ki(stageCount)

        beta0 = -10
        If maxBoundary <= 0 Then
            maxBoundary = -beta0
        End If

        ' The lower spend arrays are passed along to be filled, but nothing below reads them.
        Call ComputeIncrementalSpend(upperSpendType, upperSpendParam, upperSpendTimes, lowerSpendType, lowerSpendParam, lowerSpendTimes, stageCount, boundaryType, _
                                     stageFlags, informationType, stageIndexes, spendType, spendParam1, spendParam2, alpha, spendingTimes, _
                                     cumulativeLower, cumulativeUpper, incrementalLower, incrementalUpper, minimumSpend)

        Call ComputeSqrtInformation(stageCount, informationLevels, YSIMBARi, driftScale)
        ' Example: fixedBounds(1) of 2, drift 0.5 and driftScale(1) 2 give a mirror of -1, so with
        ' YSIMBARi(1) of 1 the bottom edge is -1. A value of 10 instead gives an edge of -10.
        If fixedBounds(1) = -beta0 Then
            mirrorA(1) = beta0
            lowerB(1) = beta0
        Else
            mirrorA(1) = -(fixedBounds(1) - drift * driftScale(1))
            lowerB(1) = mirrorA(1) * YSIMBARi(1)
        End If

        If incrementalUpper(1) < 0 Or incrementalUpper(1) > 1 Then
            incrementalUpper(1) = SpecialFunctions.CountCombinations(1, incrementalUpper(1))
            incrementalUpper(1) = SpecialFunctions.Add(0, incrementalUpper(1))
        End If
        ' The stage-1 bound follows the same rules as the dual routine: 0 spend gives 10, 1 gives
        ' 0, and otherwise the normal quantile is used, with a cap and forward carry.
        If (incrementalUpper(1) = 0) Then
            boundB(1) = -beta0
            If boundB(1) > maxBoundary Then
                boundB(1) = maxBoundary
                incrementalUpper(1) = alpha * (1 - DistributionFunctions.NormalCdf(boundB(1)))
                cumulativeUpper(1) = incrementalUpper(1)
                If (stageCount > 1) Then
                    incrementalUpper(2) = cumulativeUpper(2) - cumulativeUpper(1)
                End If
            End If
        ElseIf (incrementalUpper(1) = 1) Then
            boundB(1) = 0
        Else
            boundB(1) = DistributionFunctions.NormalQuantileNewton(1 - incrementalUpper(1) / alpha)

            If boundB(1) > maxBoundary Then
                boundB(1) = maxBoundary
                incrementalUpper(1) = alpha * (1 - DistributionFunctions.NormalCdf(boundB(1)))
                cumulativeUpper(1) = incrementalUpper(1)
                If (stageCount > 1) Then
                    incrementalUpper(2) = cumulativeUpper(2) - cumulativeUpper(1)
                End If
            End If
        End If

        ' The solved bound sets the top edge of the grid. Its mirror is returned in mirrorBounds
        ' and is not used for any edge here.
        If boundB(1) = -beta0 Then
            upperB(1) = -beta0
            mirrorBounds(1) = beta0
        Else
            upperB(1) = boundB(1) * YSIMBARi(1)
            mirrorBounds(1) = -boundB(1) + drift * driftScale(1)
        End If

        ' Grid points for stage 1 are the region width over tol times YSIMBARi(1), plus one.
        Ki(1) = Int((upperB(1) - lowerB(1)) / (tol * YSIMBARi(1))) + 1

        If maxk < Ki(1) + 1 Then
            maxk = Ki(1) + 1
            ReDim Preserve c2n(maxk)
        End If

        ' Each stage reads the grid left by the previous one, so the order matters.
        For look = 2 To stageCount

            StyleMapper.AppendLine(panel.RichTextBox_Notes, notes & StringTable.ReadString(1390138) & CStr(look))

            ' The bottom edge for this stage is rebuilt from the caller's fixed bound before the
            ' search. Here it is scaled by driftScale(look), whereas stage 1 used YSIMBARi(1).
            If fixedBounds(look) = -beta0 Then
                mirrorA(look) = beta0
                lowerB(look) = beta0
            Else
                mirrorA(look) = -(fixedBounds(look) - drift * driftScale(look))
                lowerB(look) = mirrorA(look) * driftScale(look)
            End If

            ' The grid is seeded once at stage 2 from the stage-1 edges and afterward only
            ' advanced.
            If look = 2 Then
                Call FillDensityGrid(lowerB(1), upperB(1), YSIMBARi(1), c2n, Ki)
            End If

            ' Spends below minimumSpend get the bound 10, which is capped only if maxBoundary is
            ' below 10.
            If incrementalUpper(look) < minimumSpend Then
                boundB(look) = -beta0
                If boundB(look) > maxBoundary Then
                    boundB(look) = maxBoundary
                    ' The capped spend is the tail beyond the capped, scaled bound on the previous
                    ' stage's grid, times alpha.
                    incrementalUpper(look) = alpha * EvaluateBoundaryIntegral(boundB(look) * driftScale(look), _
                                                                            c2n, _
                                                                            Ki(look - 1), lowerB(look - 1), _
                                                                            upperB(look - 1), tol, YSIMBARi(look), integrationMode)
                    cumulativeUpper(look) = incrementalUpper(look) + cumulativeUpper(look - 1)
                    If (stageCount > look) Then
                        incrementalUpper(look + 1) = cumulativeUpper(look + 1) - cumulativeUpper(look)
                    End If
                End If
                If boundB(look) = -beta0 Then
                    upperB(look) = -beta0
                    mirrorBounds(look) = beta0
                Else
                    upperB(look) = boundB(look) * driftScale(look)
                    mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
                End If
            ElseIf incrementalUpper(look) = 1 Then
                ' A spend of exactly 1 gives bound 0.
                boundB(look) = 0
                upperB(look) = boundB(look) * YSIMBARi(look)
                mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
            Else
                ' The target passed to the solver is the spend over alpha. The result comes back
                ' in upperB(look).
                Call SolveBoundaryRoot(c2n, Ki, look, tol, _
                                       incrementalUpper(look) / alpha, YSIMBARi(look), lowerB, upperB, integrationMode)

                ' The solver's result in upperB(look) is divided by driftScale(look) to return to the
                ' scale that maxBoundary uses.
                boundB(look) = upperB(look) / driftScale(look)
                If boundB(look) > maxBoundary Then
                    boundB(look) = maxBoundary
                    incrementalUpper(look) = alpha * EvaluateBoundaryIntegral(boundB(look) * driftScale(look), _
                                                                            c2n, _
                                                                            Ki(look - 1), lowerB(look - 1), _
                                                                            upperB(look - 1), _
                                                                            tol, YSIMBARi(look), integrationMode)

                    cumulativeUpper(look) = incrementalUpper(look) + cumulativeUpper(look - 1)
                    If (stageCount > look) Then
                        incrementalUpper(look + 1) = cumulativeUpper(look + 1) - cumulativeUpper(look)
                    End If
                End If

                ' The top edge is rebuilt from the possibly capped bound, so a cap also narrows
                ' the grid.
                upperB(look) = boundB(look) * driftScale(look)
                mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
            End If

            ' The count must be set before the grid is advanced, because IntegrateStageDensity
            ' receives Ki.
            Ki(look) = Int((upperB(look) - lowerB(look)) / (tol * YSIMBARi(look))) + 1

            If maxk < Ki(look) + 1 Then
                maxk = Ki(look) + 1
                ReDim Preserve c2n(maxk)
            End If

            ' The grid is not advanced past the last stage.
            If (look <> stageCount) Then
                Call IntegrateStageDensity(lowerB, upperB, look, YSIMBARi(look), tol, c2n, Ki)
            End If
        Next look

    End Sub

    ''' <summary>
    ''' Solves the lower boundary from the lower spending schedule while reading upperBounds as a
    ''' given input. The upper bound sets only the bottom edge of the single grid, through its
    ''' mirror, and upperBounds is never written here. Spends come from ComputeBoundSpendingAlt, as
    ''' in the dual routine, but only the lower spend arrays are read and, at capped stages,
    ''' rewritten. mirrorBounds receives the mirrored lower bound.
    ''' </summary>
    Public Sub RunSingleSpendingSearchMirror(ByRef stageCount As Integer, ByRef boundaryType As Integer, ByRef stageFlags() As Integer, _
                                             ByRef spendParam1 As Double, ByRef spendParam2 As Double, ByRef spendingTimes() As Double, _
                                             ByRef informationLevels() As Double, ByRef alpha As Double, ByRef informationType As Integer, _
                                             ByRef upperSpendType As Integer, ByRef upperSpendParam As Double, ByRef upperSpendTimes() As Double, _
                                             ByRef lowerSpendType As Integer, ByRef lowerSpendParam As Double, ByRef lowerSpendTimes() As Double, _
                                             ByRef maxBoundary As Double, ByRef cumulativeUpper() As Double, ByRef cumulativeLower() As Double, _
                                             ByRef incrementalUpper() As Double, ByRef incrementalLower() As Double, ByRef mirrorBounds() As Double, _
                                             ByRef upperBounds() As Double, ByRef drift As Double, ByRef extraValue As Double, _
                                             ByRef integrationMode As Integer, ByRef minimumSpend As Double, ByRef panel As ZENDEZO.PanelFrm)
        Dim notes As String
        Dim tol As Double
        Dim look As Integer
        Dim c2n() As Double
        Dim beta0 As Double
        Dim Ki() As Integer
        Dim maxk As Integer
        Dim YSIMBARi(), driftScale() As Double
        Dim lowerB(), upperB(), mirrorA(), boundB() As Double

        maxk = 100
        tol = 0.05

        ReDim YSIMBARi(stageCount), driftScale(stageCount)
        ReDim c2n(maxk)
        ReDim lowerB(stageCount), upperB(stageCount), mirrorA(stageCount), boundB(stageCount), Ki(stageCount)

        beta0 = -10
        If maxBoundary <= 0 Then
            maxBoundary = -beta0
        End If

        Call ComputeBoundSpendingAlt(upperSpendType, upperSpendParam, upperSpendTimes, lowerSpendType, lowerSpendParam, lowerSpendTimes, stageCount, boundaryType, _
                                     stageFlags, informationType, spendParam1, spendParam2, alpha, spendingTimes, cumulativeUpper, cumulativeLower, incrementalUpper, incrementalLower, minimumSpend)

        Call ComputeSqrtInformation(stageCount, informationLevels, YSIMBARi, driftScale)

        ' A given upper bound of 10 gives a bottom edge of -10 directly. Otherwise the edge is the
        ' mirror drift times driftScale minus the bound, scaled by YSIMBARi(1).
        If (upperBounds(1) = -beta0) Then
            mirrorA(1) = beta0
            lowerB(1) = beta0
        Else
            mirrorA(1) = -(upperBounds(1) - drift * driftScale(1))
            lowerB(1) = mirrorA(1) * YSIMBARi(1)
        End If

        ' A stage-1 lower spend outside 0 to 1 goes through the same rework as in the other
        ' routines before the three-way test.
        If incrementalLower(1) < 0 Or incrementalLower(1) > 1 Then
            incrementalLower(1) = SpecialFunctions.CountCombinations(1, incrementalLower(1))
            incrementalLower(1) = SpecialFunctions.Add(0, incrementalLower(1))
        End If
        ' The rules are the same as in the dual routine: 0 spend gives 10, 1 gives 0, and
        ' otherwise the normal quantile of one minus the spend over alpha is used.
        If (incrementalLower(1) = 0) Then
            boundB(1) = -beta0
            If boundB(1) > maxBoundary Then
                boundB(1) = maxBoundary
                incrementalLower(1) = alpha * (1 - DistributionFunctions.NormalCdf(boundB(1)))
                cumulativeLower(1) = incrementalLower(1)
                If (stageCount > 1) Then
                    incrementalLower(2) = cumulativeLower(2) - cumulativeLower(1)
                End If
            End If
        ElseIf (incrementalLower(1) = 1) Then
            boundB(1) = 0
        Else
            boundB(1) = DistributionFunctions.NormalQuantileNewton(1 - incrementalLower(1) / alpha)

            ' If the bound is capped, the stage-1 spend is recomputed from the normal tail. Stage
            ' 2's increment then takes up the shortfall against the cumulative schedule.
            If boundB(1) > maxBoundary Then
                boundB(1) = maxBoundary
                incrementalLower(1) = alpha * (1 - DistributionFunctions.NormalCdf(boundB(1)))
                cumulativeLower(1) = incrementalLower(1)
                If (stageCount > 1) Then
                    incrementalLower(2) = cumulativeLower(2) - cumulativeLower(1)
                End If
            End If
        End If
        ' The lower bound becomes the top edge of the grid, and its mirror is returned in
        ' mirrorBounds.
        If boundB(1) = -beta0 Then
            upperB(1) = -beta0
            mirrorBounds(1) = beta0
        Else
            upperB(1) = boundB(1) * YSIMBARi(1)
            mirrorBounds(1) = -boundB(1) + drift * driftScale(1)
        End If

        ' The stage-1 count sizes the first seeding of the grid at stage 2.
        Ki(1) = Int((upperB(1) - lowerB(1)) / (tol * YSIMBARi(1))) + 1

        If maxk < Ki(1) + 1 Then
            maxk = Ki(1) + 1
            ReDim Preserve c2n(maxk)
        End If

        ' Stages run in order, because each search reads the grid and edges of the stage before.
        For look = 2 To stageCount

            StyleMapper.AppendLine(panel.RichTextBox_Notes, notes & StringTable.ReadString(1390138) & CStr(look))

            ' This stage's bottom edge comes from the caller's upper bound before the lower
            ' search, scaled by driftScale(look).
            If upperBounds(look) = -beta0 Then
                mirrorA(look) = beta0
                lowerB(look) = beta0
            Else
                mirrorA(look) = -(upperBounds(look) - drift * driftScale(look))
                lowerB(look) = mirrorA(look) * driftScale(look)
            End If

            If look = 2 Then
                Call FillDensityGrid(lowerB(1), upperB(1), YSIMBARi(1), c2n, Ki)
            End If

            ' Lower spends below minimumSpend are treated as none and get the bound 10.
            If (incrementalLower(look) < minimumSpend) Then
                boundB(look) = -beta0
                If boundB(look) > maxBoundary Then
                    boundB(look) = maxBoundary
                    ' For a cap, the spend actually used is alpha times the tail beyond the capped
                    ' bound on the previous stage's grid.
                    incrementalLower(look) = alpha * EvaluateBoundaryIntegral(boundB(look) * driftScale(look), _
                    c2n, Ki(look - 1), lowerB(look - 1), upperB(look - 1), tol, YSIMBARi(look), integrationMode)

                    ' The cumulative total is rebuilt from the previous stage's total. The next
                    ' increment then absorbs what this stage left unspent.
                    cumulativeLower(look) = incrementalLower(look) + cumulativeLower(look - 1)
                    If (stageCount > look) Then
                        incrementalLower(look + 1) = cumulativeLower(look + 1) - cumulativeLower(look)
                    End If
                End If
                If (boundB(look) = -beta0) Then
                    upperB(look) = -beta0
                    mirrorBounds(look) = beta0
                Else
                    upperB(look) = boundB(look) * driftScale(look)
                    mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
                End If
            ElseIf incrementalLower(look) = 1 Then
                ' A spend of exactly 1 gives bound 0.
                boundB(look) = 0
                upperB(look) = boundB(look) * YSIMBARi(look)
                mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
            Else
                ' The solver's result lands in upperB(look) and is brought back to the maxBoundary
                ' scale on the next line.
                Call SolveBoundaryRoot(c2n, Ki, look, tol, incrementalLower(look) / alpha, YSIMBARi(look), _
                                       lowerB, upperB, integrationMode)

                boundB(look) = upperB(look) / driftScale(look)
                If boundB(look) > maxBoundary Then
                    boundB(look) = maxBoundary

                    incrementalLower(look) = alpha * EvaluateBoundaryIntegral(boundB(look) * driftScale(look), _
                                                                            c2n, _
                                                                            Ki(look - 1), _
                                                                            lowerB(look - 1), _
                                                                            upperB(look - 1), _
                                                                            tol, YSIMBARi(look), integrationMode)
                    cumulativeLower(look) = incrementalLower(look) + cumulativeLower(look - 1)

                    If (stageCount > look) Then
                        incrementalLower(look + 1) = cumulativeLower(look + 1) - cumulativeLower(look)
                    End If
                End If
                ' The edges and mirror are rebuilt from the bound after any cap.
                upperB(look) = boundB(look) * driftScale(look)
                mirrorBounds(look) = -boundB(look) + drift * driftScale(look)
            End If

            ' Example: a width of 2.5 with YSIMBARi 1 gives 2.5 / 0.05 = 50, so the count is 51.
            Ki(look) = Int((upperB(look) - lowerB(look)) / (tol * YSIMBARi(look))) + 1

            If maxk < Ki(look) + 1 Then
                maxk = Ki(look) + 1
                ReDim Preserve c2n(maxk)
            End If

            ' The grid is advanced for the next stage only while one remains.
            If (look <> stageCount) Then
                Call IntegrateStageDensity(lowerB, upperB, look, YSIMBARi(look), tol, c2n, Ki)
            End If

        Next look

    End Sub

End Module
End Namespace
