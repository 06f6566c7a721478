' Computes group sequential boundaries and stage-by-stage probabilities by carrying a density
' forward on a numerical grid, one stage at a time. ComputeInterimBoundaries turns the alpha spent
' at each stage into Z boundaries. ComputeBoundaries goes the other way: it takes fixed Z
' boundaries and a drift theta and returns the probability of crossing at each stage. Both follow
' the same order: ComputeSqrtInformation, then convert Z to the score scale, then call
' FillDensityGrid from the stage 1 bounds at k = 2, then call IntegrateStageDensity after every
' stage except the last. ApplySpendingTables fills each look's spending tables and, for each
' delta, its effective bounds, nominal alpha and cumulative power spend, with ComputeChangeMeasure
' deriving percentages and increments.
Namespace Reporting
Partial Module PowerBoundaryTools

    ''' <summary>
    ''' Fills totalProb, upperProb and lowerProb for stages 1 to numStages, given fixed Z boundaries
    ''' and drift theta. Stage 1 comes from normal CDFs in closed form, and later stages come from
    ''' the grid density passed on from the stage before. cumulativeProb is added to and never
    ''' reset, so the caller must supply its starting value. Stage 1 is not added to it.
    ''' </summary>
    Public Sub ComputeBoundaries(ByRef numStages As Integer, _
ByRef info() As Double, ByRef lowerZ() As Double, ByRef upperZ() As Double, _
ByRef theta As Double, ByRef totalProb() As Double, ByRef upperProb() As Double, _
ByRef lowerProb() As Double, ByRef precision As Double, ByRef cumulativeProb As Double, _
ByRef panel As ZENDEZO.PanelFrm)

        Dim notes As String
        ' Grid spacing is measured in units of sqrtInfo(k), so the cell count for a stage is the
        ' band width divided by 0.05 * sqrtInfo(k).
        Dim gridWidth As Double = 0.05 'delta sub k
        Dim k As Integer
        Dim grid() As Double
        Dim gridCounts() As Integer
        Dim scaleInfo(), sqrtInfo() As Double
        Dim lowerScore(numStages) As Double  'NuUDsubk
        Dim upperScore(numStages) As Double  'Fsubkp
        sqrtInfo = New Double(numStages) {}
        scaleInfo = New Double(numStages) {}
        ' The grid starts with two slots and only grows, so after the loop it can hold the widest
        ' stage before any density work begins.
        grid = New Double(1) {}
        gridCounts = New Integer(numStages) {}
        ' sqrtInfo and scaleInfo must be filled here before any score conversion below reads them.
        ComputeSqrtInformation(numStages, info, sqrtInfo, scaleInfo)
        For k = 1 To numStages
            ' Moves each Z boundary to the score scale and shifts it by theta * info(k), so the
            ' density is handled as if the drift were zero.
            upperScore(k) = (upperZ(k) * scaleInfo(k)) - (theta * info(k))
            lowerScore(k) = lowerZ(k) * scaleInfo(k) - theta * info(k)
            ' Worked example: a band 4 * sqrtInfo(k) wide gives 4 / 0.05 = 80, so gridCounts(k) =
            ' 81 and the grid needs index 82.
            gridCounts(k) = Int(((upperScore(k) - lowerScore(k)) / (gridWidth * sqrtInfo(k)))) + 1
            If (gridCounts(k) + 1) > UBound(grid) Then
                ReDim Preserve grid(gridCounts(k) + 1)
            End If
        Next
        ' At stage 1 the statistic is normal with mean theta * info(1) / sqrtInfo(1). totalProb(1)
        ' is the chance of landing outside (lowerZ, upperZ), which is the upper tail plus the
        ' lower tail.
        totalProb(1) = 1 - (DistributionFunctions.NormalCdf((upperZ(1) - (theta * info(1) / sqrtInfo(1)))) - DistributionFunctions.NormalCdf((lowerZ(1) - (theta * info(1) / sqrtInfo(1)))))
        upperProb(1) = 1 - (DistributionFunctions.NormalCdf((upperZ(1) - (theta * info(1) / sqrtInfo(1)))))
        lowerProb(1) = DistributionFunctions.NormalCdf((lowerZ(1) - (theta * info(1) / sqrtInfo(1))))
        notes = panel.RichTextBox_Notes.Text
        For k = 2 To numStages
            If k = 2 Then
                ' The density is seeded once from the stage 1 band. Each later stage then changes
                ' it in place through IntegrateStageDensity.
                FillDensityGrid(lowerScore(1), upperScore(1), sqrtInfo(1), grid, gridCounts)
            End If
            ' Reads the density left by stage k - 1 and writes this stage's three probabilities.
            ' totalProb(k) is then flipped to its complement on the next line.
            ComputeStageProbabilities(grid, gridCounts, lowerScore, upperScore, k, gridWidth, sqrtInfo(k), totalProb(k), upperProb(k), lowerProb(k))
            totalProb(k) = 1 - totalProb(k)
            ' The last stage has no next stage to feed, so the density is not advanced after it.
            If k <> numStages Then
                IntegrateStageDensity(lowerScore, upperScore, k, sqrtInfo(k), gridWidth, grid, gridCounts)
            End If
            cumulativeProb = cumulativeProb + (upperProb(k) + lowerProb(k))
        Next

    End Sub


    ''' <summary>
    ''' Derives upper and lower Z boundaries from an alpha spending function. Stage 1 uses the
    ''' normal quantile, and later stages use a root search against the carried density. Whenever a
    ''' boundary is capped at maxZ, the alpha actually spent is recomputed and the difference moves
    ''' into the next stage's increment. lowerZ and upperZ are replaced with new arrays, so the
    ''' caller receives fresh arrays of size numStages + 1.
    ''' </summary>
    Public Sub ComputeInterimBoundaries(ByRef numStages As Integer, ByRef alpha As Double, _
ByRef infoProps() As Double, ByRef info() As Double, ByRef sides As Double, ByRef mode As Integer, _
ByRef funcId As Integer, ByRef funcParm As Double, ByRef funcCustom() As Double, ByRef maxZ As Double, _
ByRef cumSpent() As Double, ByRef incSpent() As Double, ByRef lowerZ() As Double, _
ByRef upperZ() As Double, ByRef quadPoints As Integer, ByRef minSpend As Double, ByRef panel As ZENDEZO.PanelFrm)

        Dim notes As String
        ' This is the starting grid size. It is raised below whenever a stage needs more cells.
        Dim gridSize As Integer = 100
        Dim gridWidth As Double = 0.05 'delta sub k
        Dim k As Integer
        Dim grid() As Double
        Dim sqrtInfo(numStages) As Double
        Dim scaleInfo() As Double
        Dim lowerScore(numStages) As Double
        Dim upperScore(numStages) As Double
        Dim lowestZ As Double
        Dim gridCounts() As Integer
        scaleInfo = New Double(numStages) {}
        grid = New Double(gridSize) {}

        gridCounts = New Integer(numStages) {}
        lowerZ = New Double(numStages) {}
        upperZ = New Double(numStages) {}

        ' A Z of -10 is the lowest boundary used. A bound at 10 or -10 is treated as unbounded.
        lowestZ = -10

        ' A non-positive maxZ means there is no cap beyond the default 10. maxZ is ByRef, so the
        ' caller sees this change.
        If maxZ <= 0 Then
            maxZ = -lowestZ
        End If

        ' cumSpent and incSpent must be filled before any boundary is solved, because every branch
        ' below reads incSpent.
        ComputeSpendingIncrementsAt(funcId, funcParm, funcCustom, numStages, alpha, sides, infoProps, cumSpent, incSpent, minSpend)
        ComputeSqrtInformation(numStages, info, sqrtInfo, scaleInfo)

        ' Increments outside [0, 1] are passed through SpecialFunctions.CountCombinations and
        ' SpecialFunctions.Add before the branch tests below.
        If incSpent(1) < 0 Or incSpent(1) > 1 Then
            incSpent(1) = SpecialFunctions.CountCombinations(1, incSpent(1))
            incSpent(1) = SpecialFunctions.Add(0, incSpent(1))
        End If

        Dim prob As Double

        ' Zero spending puts the boundary at 10. If maxZ is lower, the boundary is capped and the
        ' spending recomputed.
        If incSpent(1) = 0 Then
            upperZ(1) = -lowestZ
            If (upperZ(1) > maxZ) Then
                upperZ(1) = maxZ
                ' The alpha actually spent at the capped boundary is sides times the upper tail.
                ' It becomes the new cumulative total at stage 1.
                incSpent(1) = sides * (1 - DistributionFunctions.NormalCdf(upperZ(1)))
                cumSpent(1) = incSpent(1)
                If numStages > 1 Then
                    ' Stage 2's increment absorbs whatever stage 1 no longer spends, so
                    ' cumSpent(2) keeps its target.
                    incSpent(2) = cumSpent(2) - cumSpent(1)
                End If
            End If
            upperScore(1) = upperZ(1) * sqrtInfo(1)
        ElseIf incSpent(1) = 1 Then
            upperZ(1) = 0
            upperScore(1) = upperZ(1) * sqrtInfo(1)
        Else
            ' Example: incSpent(1) = 0.025 with sides = 2 gives prob = 0.9875, and the quantile is
            ' about 2.24.
            prob = 1 - (incSpent(1) / sides)
            upperZ(1) = DistributionFunctions.NormalQuantile(prob)
            If (upperZ(1) > maxZ) Then
                upperZ(1) = maxZ
                incSpent(1) = sides * (1 - DistributionFunctions.NormalCdf(upperZ(1)))
                cumSpent(1) = incSpent(1)
                If numStages > 1 Then
                    incSpent(2) = cumSpent(2) - cumSpent(1)
                End If
            End If
            upperScore(1) = upperZ(1) * sqrtInfo(1)
        End If
        ' A one-sided test keeps the lower boundary at -10. A two-sided test mirrors the upper
        ' boundary.
        If sides = 1 Then
            lowerZ(1) = lowestZ
            lowerScore(1) = lowerZ(1) * sqrtInfo(1)
        Else
            lowerZ(1) = -upperZ(1)
            lowerScore(1) = -upperScore(1)
        End If
        ' The cell count for stage 1 must be set before FillDensityGrid reads gridCounts at k = 2.
        gridCounts(1) = Int((upperScore(1) - lowerScore(1)) / (gridWidth * sqrtInfo(1))) + 1

        If gridSize < gridCounts(1) + 1 Then
            gridSize = gridCounts(1) + 1
            ReDim Preserve grid(gridSize)
        End If

        notes = panel.RichTextBox_Notes.Text

        For k = 2 To numStages
            If k = 2 Then
                FillDensityGrid(lowerScore(1), upperScore(1), sqrtInfo(1), grid, gridCounts)
            End If
            ' Each stage's increment is checked for range here. This happens after the stage
            ' before it may have changed the increment while capping at maxZ.
            If incSpent(k) < 0 Or incSpent(k) > 1 Then
                incSpent(k) = SpecialFunctions.CountCombinations(1, incSpent(k))
                incSpent(k) = SpecialFunctions.Add(0, incSpent(k))
            End If

            ' From stage 2 on, any increment below minSpend counts as no spending. Stage 1 instead
            ' tests for exactly zero.
            If incSpent(k) < minSpend Then
                upperZ(k) = -lowestZ
                If (upperZ(k) > maxZ) Then
                    upperZ(k) = maxZ
                    ' The tail mass beyond the capped boundary is taken from the density of stage
                    ' k - 1 and scaled by sides to give the alpha actually spent.
                    incSpent(k) = sides * EvaluateBoundaryIntegral(upperZ(k) * scaleInfo(k), grid, gridCounts(k - 1), lowerScore(k - 1), upperScore(k - 1), gridWidth, sqrtInfo(k), quadPoints)
                    cumSpent(k) = incSpent(k) + cumSpent(k - 1)
                    If numStages > k Then
                        ' Adjusted before iteration k + 1 reads it, so that cumSpent(k + 1) keeps
                        ' its planned value.
                        incSpent(k + 1) = cumSpent(k + 1) - cumSpent(k)
                    End If
                End If
                upperScore(k) = upperZ(k) * scaleInfo(k)
            ElseIf incSpent(k) = 1 Then
                upperZ(k) = 0
                upperScore(k) = upperZ(k) * sqrtInfo(k)
            Else
                prob = ((incSpent(k) / sides))
                ' Searches for the score boundary whose tail mass under the carried density equals
                ' prob. The code reads upperScore(k) right after the call, so the root is expected
                ' to be left there.
                SolveBoundaryRoot(grid, gridCounts, k, gridWidth, prob, sqrtInfo(k), lowerScore, upperScore, quadPoints)
                ' Converts the root back to Z, the reverse of the Z * scaleInfo(k) conversion used
                ' elsewhere.
                upperZ(k) = upperScore(k) / scaleInfo(k)
                If (upperZ(k) > maxZ) Then
                    upperZ(k) = maxZ
                    incSpent(k) = sides * EvaluateBoundaryIntegral(upperZ(k) * scaleInfo(k), grid, gridCounts(k - 1), lowerScore(k - 1), upperScore(k - 1), gridWidth, sqrtInfo(k), quadPoints)
                    cumSpent(k) = incSpent(k) + cumSpent(k - 1)
                    If numStages > k Then
                        incSpent(k + 1) = cumSpent(k + 1) - cumSpent(k)
                    End If
                End If
                upperScore(k) = upperZ(k) * scaleInfo(k)
            End If
            If sides = 1 Then
                ' The open lower bound is stored as -10 on the Z scale and moved to the score
                ' scale with scaleInfo(k).
                lowerScore(k) = lowestZ * scaleInfo(k)
                lowerZ(k) = lowestZ
            Else
                lowerScore(k) = -upperScore(k)
                lowerZ(k) = -upperZ(k)
            End If
            ' Uses this stage's final bounds, after any capping. IntegrateStageDensity below
            ' relies on them.
            gridCounts(k) = Int((upperScore(k) - lowerScore(k)) / (gridWidth * sqrtInfo(k))) + 1

            If gridSize < gridCounts(k) + 1 Then
                gridSize = gridCounts(k) + 1
                ReDim Preserve grid(gridSize)
            End If

            ' Moves the density past stage k so the next iteration can solve against it.
            If k <> numStages Then
                IntegrateStageDensity(lowerScore, upperScore, k, sqrtInfo(k), gridWidth, grid, gridCounts)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes into result. measureType 0 gives value as a percentage of baseValue, for example 0.01
    ''' of 0.025 gives 40. measureType 1 gives value minus baseValue. Any other measureType leaves
    ''' result unchanged.
    ''' </summary>
    Public Sub ComputeChangeMeasure(ByVal measureType As Integer, _
ByRef result As Double, ByRef value As Double, ByRef baseValue As Double)

        Select Case measureType
            Case 0
                If baseValue > 0 And value >= 0 Then
                    result = 100 * value / baseValue
                Else
                    ' -1.7E+308 marks the result as unavailable when baseValue is not positive or
                    ' value is negative.
                    result = -1.7E+308
                End If
            Case 1
                If baseValue >= 0 And value >= 0 Then
                    ' Both inputs must be non-negative. A difference that is itself negative is
                    ' still returned.
                    result = value - baseValue
                Else
                    result = -1.7E+308
                End If
        End Select

    End Sub

    ''' <summary>
    ''' For every look from 0 to NumStagesData, fills the spending tables when BoundarySpec is 0,
    ''' then, for each delta, the effective bounds, nominal alpha and cumulative power spend. Stage
    ''' count, sides, alpha, skipped stages and boundary settings are always read from looks(0).
    ''' Each look contributes its own information proportions, and looks after the first copy their
    ''' delta list and drifts from look 0.
    ''' </summary>
    Public Sub ApplySpendingTables(ByRef looks() As GroupSequentialModule.LookType, ByRef panel As ZENDEZO.PanelFrm)

        Dim lastLook, numStages As Integer
        numStages = looks(0).NumStages
        lastLook = looks(0).NumStagesData
        Dim skipped, look As Integer
        Dim infoProps(), critSpent() As Double
        Dim customValue As Double
        Dim stage, skip, spendStage, delIdx As Integer
        Dim startValue, stepSize As Double
        Dim maxIterations As Integer
        Dim offset, missingValue As Double
        Dim bndStage, skipNo, upStage, lowStage, nomStage As Integer

        For look = 0 To lastLook
            With looks(look)
                ' Clone gives a separate array of doubles, so the ByRef calls below work on a copy
                ' and not on .InfoPropsAct.
                infoProps = CType(.InfoPropsAct.Clone, Double())
                ReDim critSpent(looks(0).NumStages)
                If .BE.BoundarySpec = 0 Then
                    For stage = 1 To looks(0).NumStages
                        customValue = 0
                        ' With function 7, the custom value for this stage is passed along to
                        ' ComputeSpendingFraction.
                        If .BE.FuncID = 7 Then 'Custom, get Zs from custom 
                            customValue = .BE.FuncCustom(stage)
                        End If
                        If .BE.NumSkipped > 0 Then
                            skipped = 0
                            For skip = 1 To .BE.NumSkipped
                                If stage = .BE.Skipped(skip) Then
                                    skipped = 1
                                    Exit For
                                End If
                            Next skip
                            ' A skipped stage spends nothing new, so its cumulative total carries
                            ' over from the stage before, or is 0 at stage 1.
                            If skipped = 1 Then
                                If stage > 1 Then
                                    .BE.LoSpentCum(stage) = .BE.LoSpentCum(stage - 1)
                                Else
                                    .BE.LoSpentCum(stage) = 0
                                End If
                            Else
                                .BE.LoSpentCum(stage) = ComputeSpendingFraction(.BE.FuncID, looks(0).Sides, .TestAlpha, infoProps(stage), .BE.FuncParm, customValue)
                            End If
                        Else
                            .BE.LoSpentCum(stage) = ComputeSpendingFraction(.BE.FuncID, looks(0).Sides, .TestAlpha, infoProps(stage), .BE.FuncParm, customValue)
                        End If
                    Next stage
                    For spendStage = 1 To looks(0).NumStages
                        ' The percentage is taken against the final stage's cumulative total, so
                        ' the last row reads 100.
                        ComputeChangeMeasure(0, .BE.LoSpentPctCum(spendStage), .BE.LoSpentCum(spendStage), .BE.LoSpentCum(numStages))
                        ' For stage 1 the base is element 0 of LoSpentCum, which this loop never
                        ' writes.
                        ComputeChangeMeasure(1, .BE.LoSpentInc(spendStage), .BE.LoSpentCum(spendStage), .BE.LoSpentCum(spendStage - 1))
                        ' This must run after the line above, because it reads the LoSpentInc
                        ' value just written.
                        ComputeChangeMeasure(0, .BE.LoSpentPctInc(spendStage), .BE.LoSpentInc(spendStage), .BE.LoSpentCum(numStages))
                    Next spendStage
                End If
                ' Looks after the first rebuild their delta array from look 0, which replaces any
                ' deltas they held before.
                If look > 0 Then
                    .NumDels = looks(0).NumDels
                    .iDelRptId = looks(0).iDelRptId
                    ReDim .Del(.NumDels)
                End If
                For delIdx = 1 To looks(0).NumDels
                    If look > 0 Then
                        ' Inside the outer With, .Drift is the look's drift. Inside the With .Del
                        ' block, .Drift is the drift of that delta.
                        .Drift = looks(0).Drift
                        .NumDels = looks(0).NumDels
                    End If
                    With .Del(delIdx)
                        If look > 0 Then
                            .Drift = looks(0).Del(delIdx).Drift
                            .Delta = looks(0).Del(delIdx).Delta
                        End If
                        ' ReDim without Preserve clears these arrays, so nothing left over from an
                        ' earlier call survives.
                        ReDim .PD(looks(0).NumStages)
                        ReDim .QPos(looks(0).NumStages)
                        ReDim .QNeg(looks(0).NumStages)
                        ReDim .EffBndLow(looks(0).NumStages)
                        ReDim .EffBndUp(looks(0).NumStages)
                        missingValue = -1.7E+308
                        maxIterations = 200
                        startValue = 0.0#
                        stepSize = 0.5
                        offset = 0

                        If looks(0).BE.BoundarySpec = 0 Then
                            ' The spending-function settings and alpha come from looks(0). This
                            ' look's infoProps and this delta's drift are passed in. The effective
                            ' bounds, PD, QPos and QNeg are filled through ByRef arguments.
                            SolveSegment(3, looks(0).NumStages, looks(0).BE.NumSkipped, looks(0).BE.Skipped, looks(0).BE.FuncID, looks(0).BE.FuncParm, looks(0).BE.FuncCustom, 0, missingValue, maxIterations, looks(0).TestAlpha, startValue, stepSize, looks(0).Sides, offset, .Drift, infoProps, critSpent, .EffBndLow, .EffBndUp, .PD, .QPos, .QNeg, 0.00000000001, 0.0000001, panel)
                        Else
                            For bndStage = 1 To looks(0).NumStages
                                skipped = 0
                                If looks(0).BE.NumSkipped > 0 Then
                                    For skipNo = 1 To looks(0).BE.NumSkipped
                                        If bndStage = looks(0).BE.Skipped(skipNo) Then
                                            skipped = 1
                                            Exit For
                                        End If
                                    Next skipNo
                                End If
                                If skipped = 0 Then
                                    ' Entered boundaries: each hypothesis case decides whether an
                                    ' entered Z is the upper or the lower bound, and the other
                                    ' side is its mirror.
                                    Select Case looks(0).AlternativeHypo
                                        Case 0
                                            ' The sign of the last stage's entered Z decides which
                                            ' side the entered values belong to, for every stage.
                                            If looks(0).BE.ZsEntered(looks(0).NumStages) > 0 Then
                                                .EffBndUp(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                                .EffBndLow(bndStage) = -.EffBndUp(bndStage)
                                            Else
                                                .EffBndLow(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                                .EffBndUp(bndStage) = -.EffBndLow(bndStage)
                                            End If
                                        Case 1
                                            .EffBndLow(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                            .EffBndUp(bndStage) = -.EffBndLow(bndStage)
                                        Case 2
                                            .EffBndUp(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                            .EffBndLow(bndStage) = -.EffBndUp(bndStage)
                                    End Select
                                Else
                                    ' Skipped stages get an open band of -10 to 10.
                                    .EffBndUp(bndStage) = 10
                                    .EffBndLow(bndStage) = -10
                                End If
                            Next bndStage
                        End If
                        ReDim .PowerSpend(looks(0).NumStages)
                        ReDim .AlphaNom(looks(0).NumStages)
                        Select Case looks(0).AlternativeHypo
                            Case 0 'H0: Theta = Theta0
                            Case 1 'HA: Theta > Theta0
                                For upStage = 1 To looks(0).NumStages
                                    ' For hypothesis 1 the lower bound becomes the mirror of the
                                    ' upper one and the upper bound opens to 10. For example, an
                                    ' entered -2 first gives (-2, 2), then (-2, 10).
                                    .EffBndLow(upStage) = -.EffBndUp(upStage)
                                    .EffBndUp(upStage) = 10
                                Next
                            Case 2 'HA: Theta < Theta0
                                For lowStage = 1 To looks(0).NumStages
                                    .EffBndLow(lowStage) = -10
                                Next
                        End Select
                        For nomStage = 1 To looks(0).NumStages
                            Select Case looks(0).AlternativeHypo
                                Case 0 'H0: Theta = Theta0
                                    ' Two-sided nominal alpha adds both tails. For example, bounds
                                    ' of plus and minus 1.96 give about 0.025 + 0.025 = 0.05.
                                    .AlphaNom(nomStage) = 1 - DistributionFunctions.NormalCdf(.EffBndUp(nomStage)) + 1 - DistributionFunctions.NormalCdf((Math.Abs(.EffBndLow(nomStage))))
                                Case 1 'HA: Theta > Theta0
                                    .AlphaNom(nomStage) = 1 - DistributionFunctions.NormalCdf((Math.Abs(.EffBndLow(nomStage))))
                                Case 2 'HA: Theta < Theta0
                                    .AlphaNom(nomStage) = 1 - DistributionFunctions.NormalCdf(.EffBndUp(nomStage))
                            End Select
                            ' PowerSpend is a running total of QPos + QNeg. When boundaries are
                            ' entered directly, it stays all zeros from the ReDim.
                            If looks(0).BE.BoundarySpec = 0 Then
                                If nomStage = 1 Then
                                    .PowerSpend(1) = (.QPos(1) + .QNeg(1))
                                Else
                                    .PowerSpend(nomStage) = .PowerSpend(nomStage - 1) + .QPos(nomStage) + .QNeg(nomStage)
                                End If
                            End If
                        Next nomStage
                    End With
                Next delIdx
            End With
        Next look
    End Sub

    ''' <summary>
    ''' Performs the same steps as ApplySpendingTables, statement for statement. It fills spending
    ''' tables, effective bounds, nominal alpha and power spend for every look, always taking shared
    ''' settings from looks(0).
    ''' </summary>
    Public Sub ApplySpendingTablesRepeat(ByRef looks() As GroupSequentialModule.LookType, ByRef panel As ZENDEZO.PanelFrm)

        Dim lastLook, numStages As Integer
        numStages = looks(0).NumStages
        lastLook = looks(0).NumStagesData
        Dim skipped, look As Integer
        Dim infoProps(), critSpent() As Double
        Dim customValue As Double
        Dim stage, skip, spendStage, delIdx As Integer
        Dim startValue, stepSize As Double
        Dim maxIterations As Integer
        Dim offset, missingValue As Double
        Dim bndStage, skipNo, upStage, lowStage, nomStage As Integer

        For look = 0 To lastLook
            With looks(look)
                ' A copy of the actual information proportions, passed ByRef into SolveSegment so
                ' that .InfoPropsAct stays as it was.
                infoProps = CType(.InfoPropsAct.Clone, Double())
                ReDim critSpent(looks(0).NumStages)
                If .BE.BoundarySpec = 0 Then
                    For stage = 1 To looks(0).NumStages
                        customValue = 0
                        If .BE.FuncID = 7 Then 'Custom, get Zs from custom 
                            customValue = .BE.FuncCustom(stage)
                        End If
                        If .BE.NumSkipped > 0 Then
                            skipped = 0
                            For skip = 1 To .BE.NumSkipped
                                If stage = .BE.Skipped(skip) Then
                                    skipped = 1
                                    Exit For
                                End If
                            Next skip
                            ' Skipped stages repeat the previous cumulative spend, or 0 at stage
                            ' 1, so the increment for that stage comes out as zero.
                            If skipped = 1 Then
                                If stage > 1 Then
                                    .BE.LoSpentCum(stage) = .BE.LoSpentCum(stage - 1)
                                Else
                                    .BE.LoSpentCum(stage) = 0
                                End If
                            Else
                                .BE.LoSpentCum(stage) = ComputeSpendingFraction(.BE.FuncID, looks(0).Sides, .TestAlpha, infoProps(stage), .BE.FuncParm, customValue)
                            End If
                        Else
                            .BE.LoSpentCum(stage) = ComputeSpendingFraction(.BE.FuncID, looks(0).Sides, .TestAlpha, infoProps(stage), .BE.FuncParm, customValue)
                        End If
                    Next stage
                    For spendStage = 1 To looks(0).NumStages
                        ComputeChangeMeasure(0, .BE.LoSpentPctCum(spendStage), .BE.LoSpentCum(spendStage), .BE.LoSpentCum(numStages))
                        ComputeChangeMeasure(1, .BE.LoSpentInc(spendStage), .BE.LoSpentCum(spendStage), .BE.LoSpentCum(spendStage - 1))
                        ComputeChangeMeasure(0, .BE.LoSpentPctInc(spendStage), .BE.LoSpentInc(spendStage), .BE.LoSpentCum(numStages))
                    Next spendStage
                End If
                If look > 0 Then
                    .NumDels = looks(0).NumDels
                    .iDelRptId = looks(0).iDelRptId
                    ReDim .Del(.NumDels)
                End If
                For delIdx = 1 To looks(0).NumDels
                    If look > 0 Then
                        .Drift = looks(0).Drift
                        .NumDels = looks(0).NumDels
                    End If
                    With .Del(delIdx)
                        If look > 0 Then
                            .Drift = looks(0).Del(delIdx).Drift
                            .Delta = looks(0).Del(delIdx).Delta
                        End If
                        ReDim .PD(looks(0).NumStages)
                        ReDim .QPos(looks(0).NumStages)
                        ReDim .QNeg(looks(0).NumStages)
                        ReDim .EffBndLow(looks(0).NumStages)
                        ReDim .EffBndUp(looks(0).NumStages)
                        missingValue = -1.7E+308
                        maxIterations = 200
                        startValue = 0.0#
                        stepSize = 0.5
                        offset = 0

                        If looks(0).BE.BoundarySpec = 0 Then
                            ' Same solver call and constants as in ApplySpendingTables. Results
                            ' land in this delta's bound and probability arrays.
                            SolveSegment(3, looks(0).NumStages, looks(0).BE.NumSkipped, looks(0).BE.Skipped, looks(0).BE.FuncID, looks(0).BE.FuncParm, looks(0).BE.FuncCustom, 0, missingValue, maxIterations, looks(0).TestAlpha, startValue, stepSize, looks(0).Sides, offset, .Drift, infoProps, critSpent, .EffBndLow, .EffBndUp, .PD, .QPos, .QNeg, 0.00000000001, 0.0000001, panel)
                        Else
                            For bndStage = 1 To looks(0).NumStages
                                skipped = 0
                                If looks(0).BE.NumSkipped > 0 Then
                                    For skipNo = 1 To looks(0).BE.NumSkipped
                                        If bndStage = looks(0).BE.Skipped(skipNo) Then
                                            skipped = 1
                                            Exit For
                                        End If
                                    Next skipNo
                                End If
                                If skipped = 0 Then
                                    Select Case looks(0).AlternativeHypo
                                        Case 0
                                            ' The last stage's entered Z being positive means the
                                            ' entered values are upper bounds. Otherwise they are
                                            ' lower bounds.
                                            If looks(0).BE.ZsEntered(looks(0).NumStages) > 0 Then
                                                .EffBndUp(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                                .EffBndLow(bndStage) = -.EffBndUp(bndStage)
                                            Else
                                                .EffBndLow(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                                .EffBndUp(bndStage) = -.EffBndLow(bndStage)
                                            End If
                                        Case 1
                                            .EffBndLow(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                            .EffBndUp(bndStage) = -.EffBndLow(bndStage)
                                        Case 2
                                            .EffBndUp(bndStage) = looks(0).BE.ZsEntered(bndStage)
                                            .EffBndLow(bndStage) = -.EffBndUp(bndStage)
                                    End Select
                                Else
                                    .EffBndUp(bndStage) = 10
                                    .EffBndLow(bndStage) = -10
                                End If
                            Next bndStage
                        End If
                        ReDim .PowerSpend(looks(0).NumStages)
                        ReDim .AlphaNom(looks(0).NumStages)
                        Select Case looks(0).AlternativeHypo
                            Case 0 'H0: Theta = Theta0
                            Case 1 'HA: Theta > Theta0
                                For upStage = 1 To looks(0).NumStages
                                    ' The upper bound must be read before it is set to 10, because
                                    ' the new lower bound is its mirror.
                                    .EffBndLow(upStage) = -.EffBndUp(upStage)
                                    .EffBndUp(upStage) = 10
                                Next
                            Case 2 'HA: Theta < Theta0
                                For lowStage = 1 To looks(0).NumStages
                                    .EffBndLow(lowStage) = -10
                                Next
                        End Select
                        For nomStage = 1 To looks(0).NumStages
                            Select Case looks(0).AlternativeHypo
                                Case 0 'H0: Theta = Theta0
                                    ' Uses the absolute value of the lower bound, so both tails
                                    ' are measured as upper-tail areas.
                                    .AlphaNom(nomStage) = 1 - DistributionFunctions.NormalCdf(.EffBndUp(nomStage)) + 1 - DistributionFunctions.NormalCdf((Math.Abs(.EffBndLow(nomStage))))
                                Case 1 'HA: Theta > Theta0
                                    .AlphaNom(nomStage) = 1 - DistributionFunctions.NormalCdf((Math.Abs(.EffBndLow(nomStage))))
                                Case 2 'HA: Theta < Theta0
                                    .AlphaNom(nomStage) = 1 - DistributionFunctions.NormalCdf(.EffBndUp(nomStage))
                            End Select
                            ' Accumulated only for spending-function boundaries, where
                            ' SolveSegment has filled QPos and QNeg.
                            If looks(0).BE.BoundarySpec = 0 Then
                                If nomStage = 1 Then
                                    .PowerSpend(1) = (.QPos(1) + .QNeg(1))
                                Else
                                    .PowerSpend(nomStage) = .PowerSpend(nomStage - 1) + .QPos(nomStage) + .QNeg(nomStage)
                                End If
                            End If
                        Next nomStage
                    End With
                Next delIdx
            End With
        Next look
    End Sub

End Module
End Namespace
