' Computes per-look upper and lower boundaries from an alpha spending schedule, the crossing
' probabilities those boundaries imply, and the drift at which the final look's upper and lower
' boundaries meet. SolveSegment and the two RunSpendingSearch routines follow one flow. They may
' copy information times into information levels, then build initial boundaries and settle on a
' drift. They then evaluate crossing probabilities once at that drift and once at drift zero to
' produce per-look and total stage probabilities. The search routines bracket the drift with fixed
' 0.01 steps, then halve the step until the final-look gap falls within searchTolerance, logging
' each trial drift to the panel's notes box. BuildBoundaryTableWithNotes works through the looks
' in order and carries a density grid forward, so each boundary depends on all earlier ones.
Imports ZENDEZO

Namespace Reporting
Partial Module PowerBoundaryTools

    ''' <summary>
    ''' When spendingOption is non-negative, fills lowerBounds, upperBounds and stageAlpha from the
    ''' spending settings; otherwise it keeps the caller's boundaries. Then, depending on
    ''' futilityOption, it finds or reuses drift and records crossing probabilities at it. Finally
    ''' it overwrites stageAlpha with probabilities at drift zero. The array parameters are ByRef,
    ''' so the ReDim calls below replace the caller's arrays with fresh zeroed arrays indexed 0 to
    ''' lookCount. The loops here touch only indices 1 to lookCount.
    ''' </summary>
    Public Sub SolveSegment(ByRef futilityOption As Integer, ByRef lookCount As Integer, ByRef spendingType As Integer, ByRef skipFlags() As Integer, ByRef spendingOption As Integer, ByRef spendingShape As Double, ByRef spendingValues() As Double, ByRef informationOption As Integer, ByRef maxBoundary As Double, ByRef maxIterations As Integer, ByRef spendingParameter As Double, ByRef totalProbability As Double, ByRef beta As Double, ByRef alpha As Double, ByRef extraValue As Double, ByRef drift As Double, ByRef informationTimes() As Double, ByRef informationLevels() As Double, ByRef lowerBounds() As Double, ByRef upperBounds() As Double, ByRef stageAlpha() As Double, ByRef upperCross() As Double, ByRef lowerCross() As Double, ByRef tolerance As Double, ByRef searchTolerance As Double, ByRef panel As PanelFrm)

        Dim power As Double
        Dim expectedInformation As Double : Dim look As Integer
        Dim scratch(2) As Double
        Dim stepFlag As Integer
        Dim cumulativeAlpha() As Double
        Dim maxInformation As Double

        Dim driftProbs(lookCount) As Double
        ReDim upperCross(lookCount)
        ReDim lowerCross(lookCount)
        ReDim stageAlpha(lookCount)
        ReDim cumulativeAlpha(lookCount)

        ' Target power; beta 0.1 gives 0.9, which is fed to the quantile in the starting drift
        ' guess.
        power = 1 - beta

        If spendingOption >= 0 Then
            ' With informationOption 0 the information levels are taken to equal the information
            ' times, so the caller's informationLevels entries 1 to lookCount are overwritten
            ' before the boundary table reads them.
            If informationOption = 0 Then
                For look = 1 To lookCount
                    informationLevels(look) = informationTimes(look)
                Next look
            End If
            ' Builds boundaries look by look and writes the per-look alpha increments into
            ' stageAlpha. Those increments are discarded by the ReDim further down, where
            ' stageAlpha is rebuilt from the zero-drift pass.
            Call BuildBoundaryTableWithNotes(lookCount, spendingType, skipFlags, spendingParameter, informationTimes, informationLevels, alpha, spendingOption, spendingShape, spendingValues, maxBoundary, cumulativeAlpha, stageAlpha, lowerBounds, upperBounds, maxIterations, tolerance, panel)
        End If

        stepFlag = 1
        ' Option 2 solves for drift and option 3 uses the drift passed in. Option 4 and any other
        ' value skip the drift pass, leaving upperCross and lowerCross all zero from the ReDim
        ' above.
        Select Case futilityOption
            Case 2
                ' Starting guess is the final upper boundary plus the quantile of the target
                ' power, divided by the square root of the last information time. For example, a
                ' final boundary of 2, a quantile of 1.28 and a last time of 1 give 3.28; a last
                ' time of 4 gives 1.64.
                drift = (upperBounds(lookCount) + DistributionFunctions.NormalQuantile(power)) / Math.Sqrt(informationTimes(lookCount))
                ' Refinement starts from the guess above and reads the final boundaries, so it
                ' must come after the boundary table is built.
                Call RefineRateSearch(lookCount, informationTimes, lowerBounds, upperBounds, power, drift, maxIterations, searchTolerance, panel)
                ' Crossing probabilities at the chosen drift go into upperCross and lowerCross;
                ' driftProbs, expectedInformation and maxInformation stay local to this method.
                Call ComputeBoundaries(lookCount, informationTimes, lowerBounds, upperBounds, drift, driftProbs, upperCross, lowerCross, expectedInformation, maxInformation, panel)
            Case 3
                Call ComputeBoundaries(lookCount, informationTimes, lowerBounds, upperBounds, drift, driftProbs, upperCross, lowerCross, expectedInformation, maxInformation, panel)
            Case 4
        End Select

        Dim nullProbs(lookCount) As Double
        Dim nullLower(lookCount) As Double
        Dim nullUpper(lookCount) As Double
        ' Second pass at drift zero over the same boundaries; its upper and lower crossing arrays
        ' are the only source for the stage probabilities below.
        Call ComputeBoundaries(lookCount, informationTimes, lowerBounds, upperBounds, 0, nullProbs, nullUpper, nullLower, expectedInformation, maxInformation, panel)
        ' Reallocating clears the increments the boundary table wrote, so only zero-drift values
        ' remain in stageAlpha.
        ReDim stageAlpha(lookCount)
        totalProbability = 0
        For look = 1 To lookCount
            ' Each look's probability is its upper plus lower crossing at drift zero, and
            ' totalProbability is their running sum. For example, 0.01 and 0.01 at look 1 and
            ' 0.015 and 0.015 at look 2 give 0.02, 0.03 and a total of 0.05.
            stageAlpha(look) = nullUpper(look) + nullLower(look)
            totalProbability = totalProbability + stageAlpha(look)
        Next look

    End Sub

    ''' <summary>
    ''' Works like SolveSegment but also searches drift so that the final look's upper and lower
    ''' boundaries, as produced by the dual or single spending search, coincide. It returns the
    ''' zero-drift upper sums (stageAlpha, totalAlpha) and lower sums (stageBeta, totalBeta)
    ''' separately. searchMode 0 selects RunDualSpendingSearch and any other value selects
    ''' RunSingleSpendingSearch. searchMode 1 also refines the starting drift and seeds upperBounds
    ''' from the initial table. The drift search runs only when spendingOption is non-negative.
    ''' </summary>
    Public Sub RunSpendingSearch(ByRef futilityOption As Integer, ByRef lookCount As Integer, ByRef spendingType As Integer, ByRef skipFlags() As Integer, ByRef betaSpendingType As Integer, ByRef betaSkipFlags() As Integer, ByRef spendingOption As Integer, ByRef spendingShape As Double, ByRef spendingValues() As Double, ByRef betaSpendingOption As Integer, ByRef betaSpendingShape As Double, ByRef betaSpendingValues() As Double, ByRef informationOption As Integer, ByRef maxBoundary As Double, ByRef maxIterations As Integer, ByRef spendingParameter As Double, ByRef totalAlpha As Double, ByRef beta As Double, ByRef totalBeta As Double, ByRef boundaryType As Integer, ByRef alpha As Double, ByRef extraValue As Double, ByRef drift As Double, ByRef searchMode As Integer, ByRef informationTimes() As Double, ByRef informationLevels() As Double, ByRef lowerBounds() As Double, ByRef upperBounds() As Double, ByRef stageAlpha() As Double, ByRef stageBeta() As Double, ByRef upperCross() As Double, ByRef lowerCross() As Double, ByRef tolerance As Double, ByRef searchTolerance As Double, ByRef panel As PanelFrm)

        Dim power As Double
        Dim boundaryGap As Double : Dim halfStep As Double : Dim stepSize As Double
        Dim expectedInformation As Double : Dim look As Integer : Dim iteration As Integer : Dim look2 As Integer
        Dim previousDrift As Double
        Dim scratch(2) As Object
        Dim stepFlag As Integer
        Dim alphaIncrementTable() As Double : Dim betaCumulative() As Double : Dim betaIncrement() As Double : Dim cumulativeAlpha() As Double
        Dim maxInformation As Double : Dim totalPower As Double
        Dim driftProbs(lookCount) As Double
        ReDim upperCross(lookCount)
        ReDim lowerCross(lookCount)
        ReDim stageAlpha(lookCount)
        ReDim stageBeta(lookCount)
        ReDim betaCumulative(lookCount)
        ReDim betaIncrement(lookCount)
        ReDim cumulativeAlpha(lookCount)
        ReDim alphaIncrementTable(lookCount)
        Dim nullProbs() As Double
        Dim nullLower() As Double
        Dim nullUpper() As Double
        ' Initial boundaries come from the alpha spending table alone and are kept apart from
        ' lowerBounds and upperBounds, which the spending searches rewrite.
        Dim initialLower(lookCount) As Double
        Dim initialUpper(lookCount) As Double

        power = 1 - beta
        If spendingOption >= 0 Then
            If informationOption = 0 Then
                For look = 1 To lookCount
                    informationLevels(look) = informationTimes(look)
                Next look
            End If
            ' Uses BuildBoundaryTable rather than the notes variant and writes into local arrays;
            ' cumulativeAlpha and alphaIncrementTable are not read again in this method.
            Call BuildBoundaryTable(lookCount, spendingType, skipFlags, spendingParameter, informationTimes, informationLevels, alpha, spendingOption, spendingShape, spendingValues, maxBoundary, cumulativeAlpha, alphaIncrementTable, initialLower, initialUpper, maxIterations, tolerance, panel)
            ' Same starting-drift formula as SolveSegment, but it uses the Newton-based quantile
            ' and the initial upper boundary.
            drift = (initialUpper(lookCount) + DistributionFunctions.NormalQuantileNewton(power)) / Math.Sqrt(informationTimes(lookCount))
            If searchMode = 1 Then
                ' Only mode 1 refines the guess before searching, and only mode 1 copies the
                ' initial upper boundaries into upperBounds before the first search call;
                ' lowerBounds stays as the caller passed it.
                Call RefineRateSearch(lookCount, informationTimes, initialLower, initialUpper, power, drift, maxIterations, searchTolerance, panel)
                For look2 = 1 To lookCount
                    upperBounds(look2) = initialUpper(look2)
                Next look2
            End If
            ' Bracketing step: drift moves by 0.01 per trial until the sign of the final-look gap
            ' flips.
            stepSize = 0.01
            If searchMode = 0 Then
                ' The final-look gap is read from lowerBounds and upperBounds after each of these
                ' calls, so these calls are what move it as drift changes.
                Call RunDualSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
            Else
                Call RunSingleSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
            End If
            boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
            ' A positive gap raises drift until the gap turns negative. A zero or negative gap
            ' lowers drift until the gap turns positive. iteration starts at 0 from its
            ' declaration.
            If boundaryGap > 0 Then
                ' The test sits at the bottom, so this runs at most maxIterations + 1 trials. If
                ' the sign never flips, the halving phase still starts from the last drift tried.
                ' For example, starting at 2.50 with a positive gap that turns negative at 2.53,
                ' the loop exits at 2.53.
                Do
                    drift = drift + stepSize
                    iteration = iteration + 1
                    With panel
                        ' Logs the trial number and the drift, converted to Single, to the panel's
                        ' notes box.
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1390102) & iteration & StringTable.ReadString(1390119) & CSng(drift))
                    End With
                    If searchMode = 0 Then
                        Call RunDualSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    Else
                        Call RunSingleSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    End If
                    boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
                    If boundaryGap < 0 Then Exit Do
                Loop While iteration <= maxIterations
            Else
                ' Mirror of the loop above, stepping drift down by 0.01 until the gap becomes
                ' positive or the iteration budget runs out.
                Do
                    drift = drift - stepSize
                    iteration = iteration + 1
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1390102) & iteration & StringTable.ReadString(1390119) & CSng(drift))
                    End With
                    If searchMode = 0 Then
                        Call RunDualSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    Else
                        Call RunSingleSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    End If
                    boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
                    If boundaryGap > 0 Then Exit Do
                Loop While iteration <= maxIterations
            End If
            ' The halving phase starts with a step of 0.005 and a fresh iteration count; its first
            ' pass re-runs the search at the drift where the bracket ended.
            halfStep = stepSize / 2
            iteration = 0
            Do
                iteration = iteration + 1
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1390102) & iteration & StringTable.ReadString(1390119) & CSng(drift))
                End With
                If searchMode = 0 Then
                    Call RunDualSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                Else
                    Call RunSingleSpendingSearch(lookCount, spendingType, skipFlags, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                End If
                boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
                ' Stops when the final-look gap is within searchTolerance, or when the last move
                ' was no larger than searchTolerance / 10. previousDrift starts at 0, so on the
                ' first pass the second test compares drift with zero.
                If Math.Abs(boundaryGap) <= searchTolerance Then
                    Exit Do
                ElseIf Math.Abs(drift - previousDrift) <= searchTolerance / 10 Then
                    Exit Do
                ElseIf boundaryGap > 0 Then
                    previousDrift = drift
                    drift = drift + halfStep
                Else
                    previousDrift = drift
                    drift = drift - halfStep
                End If
                ' Halving after every move keeps the total further movement below 0.005 + 0.0025 +
                ' ... < 0.01, the width of one bracketing step.
                halfStep = halfStep / 2
            Loop While iteration <= maxIterations
        End If

        stepFlag = 1
        ' Option 2 discards the searched drift and recomputes it from the final upper boundary;
        ' option 3 keeps the searched or caller drift; other values skip the drift pass.
        Select Case futilityOption
            Case 2
                drift = (upperBounds(lookCount) + DistributionFunctions.NormalQuantile(power)) / Math.Sqrt(informationTimes(lookCount))
                Call RefineRateSearch(lookCount, informationTimes, lowerBounds, upperBounds, power, drift, maxIterations, searchTolerance, panel)
                ' SolveSpendingIteration also yields totalPower, which stays local and is not
                ' passed out.
                Call SolveSpendingIteration(lookCount, informationTimes, lowerBounds, upperBounds, drift, driftProbs, upperCross, lowerCross, expectedInformation, maxInformation, totalPower, panel)
            Case 3
                Call SolveSpendingIteration(lookCount, informationTimes, lowerBounds, upperBounds, drift, driftProbs, upperCross, lowerCross, expectedInformation, maxInformation, totalPower, panel)
            Case 4
        End Select

        ReDim nullUpper(lookCount)
        ReDim nullLower(lookCount)
        ReDim nullProbs(lookCount)
        ' Zero-drift pass over the final boundaries. Unlike SolveSegment, the upper and lower
        ' crossings are kept apart, as alpha and beta respectively.
        Call SolveSpendingIteration(lookCount, informationTimes, lowerBounds, upperBounds, 0, nullProbs, nullUpper, nullLower, expectedInformation, maxInformation, totalPower, panel)
        ' stageAlpha is cleared again because the spending search wrote into it. stageBeta is not
        ' reallocated, but its entries 1 to lookCount are overwritten below.
        ReDim stageAlpha(lookCount)
        totalAlpha = 0
        totalBeta = 0
        For look = 1 To lookCount
            ' For example, nullUpper values 0.01 and 0.015 give totalAlpha 0.025; the nullLower
            ' values sum into totalBeta the same way.
            stageAlpha(look) = nullUpper(look)
            stageBeta(look) = nullLower(look)
            totalAlpha = totalAlpha + stageAlpha(look)
            totalBeta = totalBeta + stageBeta(look)
        Next look

    End Sub

    ''' <summary>
    ''' Same control flow as RunSpendingSearch, differing only in the routines it calls:
    ''' BuildBoundaryTableMirror and the Mirror search routines, none of which take spendingType or
    ''' skipFlags for the alpha side. A change to the bracketing or halving logic in one routine
    ''' needs the same change in the other to keep them in step.
    ''' </summary>
    Public Sub RunSpendingSearchMirror(ByRef futilityOption As Integer, ByRef lookCount As Integer, ByRef betaSpendingType As Integer, ByRef betaSkipFlags() As Integer, ByRef spendingOption As Integer, ByRef spendingShape As Double, ByRef spendingValues() As Double, ByRef betaSpendingOption As Integer, ByRef betaSpendingShape As Double, ByRef betaSpendingValues() As Double, ByRef informationOption As Integer, ByRef maxBoundary As Double, ByRef maxIterations As Integer, ByRef spendingParameter As Double, ByRef totalAlpha As Double, ByRef beta As Double, ByRef totalBeta As Double, ByRef boundaryType As Integer, ByRef alpha As Double, ByRef extraValue As Double, ByRef drift As Double, ByRef searchMode As Integer, ByRef informationTimes() As Double, ByRef informationLevels() As Double, ByRef lowerBounds() As Double, ByRef upperBounds() As Double, ByRef stageAlpha() As Double, ByRef stageBeta() As Double, ByRef upperCross() As Double, ByRef lowerCross() As Double, ByRef tolerance As Double, ByRef searchTolerance As Double, ByRef panel As PanelFrm)

        Dim power As Double
        Dim boundaryGap As Double : Dim halfStep As Double : Dim stepSize As Double
        Dim expectedInformation As Double : Dim look As Integer : Dim iteration As Integer : Dim look2 As Integer
        Dim previousDrift As Double
        Dim scratch(2) As Object
        Dim stepFlag As Integer
        Dim alphaIncrementTable() As Double : Dim betaCumulative() As Double : Dim betaIncrement() As Double : Dim cumulativeAlpha() As Double
        Dim maxInformation As Double : Dim totalPower As Double
        Dim driftProbs(lookCount) As Double
        ReDim upperCross(lookCount)
        ReDim lowerCross(lookCount)
        ReDim stageAlpha(lookCount)
        ReDim stageBeta(lookCount)
        ReDim betaCumulative(lookCount)
        ReDim betaIncrement(lookCount)
        ReDim cumulativeAlpha(lookCount)
        ReDim alphaIncrementTable(lookCount)
        Dim nullProbs() As Double
        Dim nullLower() As Double
        Dim nullUpper() As Double
        Dim initialLower(lookCount) As Double
        Dim initialUpper(lookCount) As Double

        power = 1 - beta
        If spendingOption >= 0 Then
            If informationOption = 0 Then
                For look = 1 To lookCount
                    informationLevels(look) = informationTimes(look)
                Next look
            End If
            ' Takes no spending type or skip flags, unlike BuildBoundaryTable; the rest of the
            ' setup matches RunSpendingSearch.
            Call BuildBoundaryTableMirror(lookCount, spendingParameter, informationTimes, informationLevels, alpha, spendingOption, spendingShape, spendingValues, maxBoundary, cumulativeAlpha, alphaIncrementTable, initialLower, initialUpper, maxIterations, tolerance, panel)
            drift = (initialUpper(lookCount) + DistributionFunctions.NormalQuantileNewton(power)) / Math.Sqrt(informationTimes(lookCount))
            If searchMode = 1 Then
                Call RefineRateSearch(lookCount, informationTimes, initialLower, initialUpper, power, drift, maxIterations, searchTolerance, panel)
                For look2 = 1 To lookCount
                    upperBounds(look2) = initialUpper(look2)
                Next look2
            End If
            stepSize = 0.01
            If searchMode = 0 Then
                Call RunDualSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
            Else
                Call RunSingleSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
            End If
            ' The bracketing and halving below repeat RunSpendingSearch step for step, using the
            ' mirror search routines.
            boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
            If boundaryGap > 0 Then
                Do
                    drift = drift + stepSize
                    iteration = iteration + 1
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1390102) & iteration & StringTable.ReadString(1390119) & CSng(drift))
                    End With
                    If searchMode = 0 Then
                        Call RunDualSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    Else
                        Call RunSingleSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    End If
                    boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
                    If boundaryGap < 0 Then Exit Do
                Loop While iteration <= maxIterations
            Else
                Do
                    drift = drift - stepSize
                    iteration = iteration + 1
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1390102) & iteration & StringTable.ReadString(1390119) & CSng(drift))
                    End With
                    If searchMode = 0 Then
                        Call RunDualSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    Else
                        Call RunSingleSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                    End If
                    boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
                    If boundaryGap > 0 Then Exit Do
                Loop While iteration <= maxIterations
            End If
            halfStep = stepSize / 2
            iteration = 0
            Do
                iteration = iteration + 1
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1390102) & iteration & StringTable.ReadString(1390119) & CSng(drift))
                End With
                If searchMode = 0 Then
                    Call RunDualSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                Else
                    Call RunSingleSpendingSearchMirror(lookCount, betaSpendingType, betaSkipFlags, spendingParameter, beta, informationTimes, informationLevels, alpha, boundaryType, spendingOption, spendingShape, spendingValues, betaSpendingOption, betaSpendingShape, betaSpendingValues, maxBoundary, betaCumulative, betaIncrement, stageAlpha, stageBeta, lowerBounds, upperBounds, drift, searchTolerance, maxIterations, tolerance, panel)
                End If
                boundaryGap = upperBounds(lookCount) - lowerBounds(lookCount)
                If Math.Abs(boundaryGap) <= searchTolerance Then
                    Exit Do
                ElseIf Math.Abs(drift - previousDrift) <= searchTolerance / 10 Then
                    Exit Do
                ElseIf boundaryGap > 0 Then
                    previousDrift = drift
                    drift = drift + halfStep
                Else
                    previousDrift = drift
                    drift = drift - halfStep
                End If
                halfStep = halfStep / 2
            Loop While iteration <= maxIterations
        End If

        stepFlag = 1
        ' Drift handling per futilityOption is identical to RunSpendingSearch.
        Select Case futilityOption
            Case 2
                drift = (upperBounds(lookCount) + DistributionFunctions.NormalQuantile(power)) / Math.Sqrt(informationTimes(lookCount))
                Call RefineRateSearch(lookCount, informationTimes, lowerBounds, upperBounds, power, drift, maxIterations, searchTolerance, panel)
                Call SolveSpendingIteration(lookCount, informationTimes, lowerBounds, upperBounds, drift, driftProbs, upperCross, lowerCross, expectedInformation, maxInformation, totalPower, panel)
            Case 3
                Call SolveSpendingIteration(lookCount, informationTimes, lowerBounds, upperBounds, drift, driftProbs, upperCross, lowerCross, expectedInformation, maxInformation, totalPower, panel)
            Case 4
        End Select

        ReDim nullUpper(lookCount)
        ReDim nullLower(lookCount)
        ReDim nullProbs(lookCount)
        ' Zero-drift pass and totals as in RunSpendingSearch: upper crossings feed stageAlpha and
        ' lower crossings feed stageBeta.
        Call SolveSpendingIteration(lookCount, informationTimes, lowerBounds, upperBounds, 0, nullProbs, nullUpper, nullLower, expectedInformation, maxInformation, totalPower, panel)
        ReDim stageAlpha(lookCount)
        totalAlpha = 0
        totalBeta = 0
        For look = 1 To lookCount
            stageAlpha(look) = nullUpper(look)
            stageBeta(look) = nullLower(look)
            totalAlpha = totalAlpha + stageAlpha(look)
            totalBeta = totalBeta + stageBeta(look)
        Next look

    End Sub

    ''' <summary>
    ''' Turns the spending schedule into boundaries one look at a time, writing a progress note for
    ''' each look after the first. The lower boundary mirrors the upper, or is fixed when alpha is
    ''' 1. Look 1 inverts the normal directly; later looks solve against a density grid that
    ''' FillDensityGrid starts from look 1 and IntegrateStageDensity carries forward. A boundary
    ''' above maxBoundary is capped, that look's spending is recomputed from the cap, and the next
    ''' increment is re-derived from the cumulative target.
    ''' </summary>
    Public Sub BuildBoundaryTableWithNotes(ByRef lookCount As Integer, ByRef spendingType As Integer, ByRef skipFlags() As Integer, ByRef spendingParameter As Double, ByRef informationTimes() As Double, ByRef informationLevels() As Double, ByRef alpha As Double, ByRef spendingOption As Integer, ByRef spendingShape As Double, ByRef spendingValues() As Double, ByRef maxBoundary As Double, ByRef cumulativeAlpha() As Double, ByRef alphaIncrement() As Double, ByRef lowerBounds() As Double, ByRef upperBounds() As Double, ByRef maxIterations As Integer, ByRef tolerance As Double, ByRef panel As PanelFrm)

        Dim notePrefix As String
        Dim gridWidth As Double
        Dim look As Integer
        Dim density() As Double
        Dim lowerLimit As Double
        Dim gridCounts() As Integer
        ' Initial capacity of the density array; it is grown below whenever a look needs more
        ' points.
        Dim gridSize As Integer = 100
        ' Grid spacing, in units of each look's incrementSd.
        gridWidth = 0.05
        Dim sqrtInformation() As Double
        Dim incrementSd(lookCount) As Double
        ReDim sqrtInformation(lookCount)
        ReDim density(gridSize)
        Dim scaledLower(lookCount) As Double
        Dim scaledUpper(lookCount) As Double
        ReDim gridCounts(lookCount)
        ' Boundary used when a look spends nothing, and the fixed lower boundary when alpha is 1.
        lowerLimit = -10
        ' A non-positive cap is replaced by 10; maxBoundary is ByRef, so the caller sees the new
        ' value.
        If maxBoundary <= 0 Then maxBoundary = -lowerLimit

        ' Fills cumulativeAlpha and the per-look alphaIncrement from the spending settings; every
        ' later step reads these.
        Call ComputeSpendingWithSkips(spendingOption, spendingShape, spendingValues, lookCount, spendingType, skipFlags, spendingParameter, alpha, informationTimes, cumulativeAlpha, alphaIncrement, tolerance)
        ' Computes per-look incrementSd and sqrtInformation from informationLevels. Look 1 is
        ' scaled by incrementSd and later looks by sqrtInformation.
        Call ComputeSqrtInformation(lookCount, informationLevels, incrementSd, sqrtInformation)
        ' An increment outside 0 to 1 is passed through CountCombinations and then Add before use;
        ' values inside the range go straight to the branches below.
        If alphaIncrement(1) < 0 Or alphaIncrement(1) > 1 Then
            alphaIncrement(1) = SpecialFunctions.CountCombinations(1, alphaIncrement(1))
            alphaIncrement(1) = SpecialFunctions.Add(0, alphaIncrement(1))
        End If
        ' Exactly zero spending puts the boundary at 10, subject to the cap. An increment of 1
        ' puts it at 0. Anything else inverts the normal at 1 - increment/alpha.
        If alphaIncrement(1) = 0 Then
            upperBounds(1) = -lowerLimit
            If upperBounds(1) > maxBoundary Then
                upperBounds(1) = maxBoundary
                ' With the cap in force, the look spends only what the capped boundary allows,
                ' scaled by alpha.
                alphaIncrement(1) = alpha * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
                cumulativeAlpha(1) = alphaIncrement(1)
                If lookCount > 1 Then
                    ' The next increment is re-derived from the cumulative targets, so look 2
                    ' absorbs any shortfall. For example, targets 0.01 and 0.03 with look 1 capped
                    ' to 0.004 give look 2 an increment of 0.026 instead of 0.02.
                    alphaIncrement(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
                End If
            End If
            scaledUpper(1) = upperBounds(1) * incrementSd(1)
        ElseIf alphaIncrement(1) = 1 Then
            upperBounds(1) = 0
            scaledUpper(1) = upperBounds(1) * incrementSd(1)
        Else
            ' The increment is divided by alpha first; with an increment of 0.01 and alpha 0.05,
            ' the quantile is taken at 0.8.
            upperBounds(1) = DistributionFunctions.NormalQuantile(1 - alphaIncrement(1) / alpha)
            If upperBounds(1) > maxBoundary Then
                upperBounds(1) = maxBoundary
                alphaIncrement(1) = alpha * (1 - DistributionFunctions.NormalCdf(upperBounds(1)))
                cumulativeAlpha(1) = alphaIncrement(1)
                If lookCount > 1 Then
                    alphaIncrement(2) = cumulativeAlpha(2) - cumulativeAlpha(1)
                End If
            End If
            scaledUpper(1) = upperBounds(1) * incrementSd(1)
        End If
        ' Alpha of 1 fixes the lower boundary at -10; otherwise the lower boundary is the negated
        ' upper boundary.
        If alpha = 1 Then
            lowerBounds(1) = lowerLimit
            scaledLower(1) = lowerBounds(1) * incrementSd(1)
        Else
            lowerBounds(1) = -upperBounds(1)
            scaledLower(1) = -scaledUpper(1)
        End If
        ' Number of grid points across the region between the scaled bounds. For example, -2 and 2
        ' with incrementSd 1 give 4 / 0.05 = 80 steps, so 81 points.
        gridCounts(1) = Int((scaledUpper(1) - scaledLower(1)) / (gridWidth * incrementSd(1))) + 1
        ' Both statements sit on the single-line If, so density is resized, keeping its values,
        ' only when the count plus one exceeds the current size.
        If gridSize < gridCounts(1) + 1 Then gridSize = gridCounts(1) + 1 : ReDim Preserve density(gridSize)

        For look = 2 To lookCount
            With panel
                StyleMapper.AppendLine(.RichTextBox_Notes, notePrefix & StringTable.ReadString(1390138) & look)
            End With
            ' The grid is seeded once from look 1's region; after that, the IntegrateStageDensity
            ' call at the end of each pass keeps it current for the next look.
            If look = 2 Then
                Call FillDensityGrid(scaledLower(1), scaledUpper(1), incrementSd(1), density, gridCounts)
            End If
            If alphaIncrement(look) < 0 Or alphaIncrement(look) > 1 Then
                alphaIncrement(look) = SpecialFunctions.CountCombinations(1, alphaIncrement(look))
                alphaIncrement(look) = SpecialFunctions.Add(0, alphaIncrement(look))
            End If
            ' From look 2 on, any increment below tolerance, not just exact zero, is treated as no
            ' spending.
            If alphaIncrement(look) < tolerance Then
                upperBounds(look) = -lowerLimit
                If upperBounds(look) > maxBoundary Then
                    upperBounds(look) = maxBoundary
                    ' The capped look's spending comes from integrating the previous look's
                    ' density up to the capped scaled boundary, so density must still hold the
                    ' previous look's grid at this point.
                    alphaIncrement(look) = alpha * EvaluateBoundaryIntegral(upperBounds(look) * sqrtInformation(look), density, gridCounts(look - 1), scaledLower(look - 1), scaledUpper(look - 1), gridWidth, incrementSd(look), maxIterations)
                    cumulativeAlpha(look) = alphaIncrement(look) + cumulativeAlpha(look - 1)
                    If lookCount > look Then alphaIncrement(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
                End If
                scaledUpper(look) = upperBounds(look) * sqrtInformation(look)
            ElseIf alphaIncrement(look) = 1 Then
                upperBounds(look) = 0
                scaledUpper(look) = upperBounds(look) * incrementSd(look)
            Else
                ' Solves for scaledUpper(look) so that the crossing fraction matches
                ' increment/alpha, using the previous look's density and grid count;
                ' scaledLower(look) is set afterwards.
                Call SolveBoundaryRoot(density, gridCounts, look, gridWidth, alphaIncrement(look) / alpha, incrementSd(look), scaledLower, scaledUpper, maxIterations)
                ' Converts the solved scaled boundary back by dividing by sqrtInformation.
                upperBounds(look) = scaledUpper(look) / sqrtInformation(look)
                If upperBounds(look) > maxBoundary Then
                    upperBounds(look) = maxBoundary
                    alphaIncrement(look) = alpha * EvaluateBoundaryIntegral(upperBounds(look) * sqrtInformation(look), density, gridCounts(look - 1), scaledLower(look - 1), scaledUpper(look - 1), gridWidth, incrementSd(look), maxIterations)
                    cumulativeAlpha(look) = alphaIncrement(look) + cumulativeAlpha(look - 1)
                    If lookCount > look Then alphaIncrement(look + 1) = cumulativeAlpha(look + 1) - cumulativeAlpha(look)
                End If
                scaledUpper(look) = upperBounds(look) * sqrtInformation(look)
            End If
            If alpha = 1 Then
                scaledLower(look) = lowerLimit * sqrtInformation(look)
                lowerBounds(look) = lowerLimit
            Else
                scaledLower(look) = -scaledUpper(look)
                lowerBounds(look) = -upperBounds(look)
            End If
            ' Grid count for this look, read both by the next look's root solve and by
            ' IntegrateStageDensity.
            gridCounts(look) = Int((scaledUpper(look) - scaledLower(look)) / (gridWidth * incrementSd(look))) + 1
            If gridSize < gridCounts(look) + 1 Then gridSize = gridCounts(look) + 1 : ReDim Preserve density(gridSize)
            ' Propagates the density into this look's region; skipped for the last look because no
            ' later look reads it.
            If look <> lookCount Then Call IntegrateStageDensity(scaledLower, scaledUpper, look, incrementSd(look), gridWidth, density, gridCounts)
        Next look

    End Sub

End Module
End Namespace
