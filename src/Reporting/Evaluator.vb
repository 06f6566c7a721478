' Supplies the numeric tools behind the reporting figures: numbered target functions (Evaluate and
' EvaluateStageFunction) whose zero marks a wanted parameter, routines that search for a sign
' change, and Brent-style solvers that converge on that zero. ComputeConfidenceBounds shows the
' usual chain. It fills a parameter array and probes ComputeTailProbability to choose a bracket,
' then calls SolveRootBrent with function 16, which routes back through Evaluate to
' ComputeTailProbability. That probability sums log binomial coefficients from LogBinomialTerm,
' which reads log-factorial tables in GlobalSettings that EnsureLogTables grows on demand. A
' separate chain integrates: IntegrateAdaptive refines midpoint sums through RefineSimpsonStep
' over the integrand chosen in EvaluateIntegrand, and extrapolates them with
' ExtrapolatePolynomial. Throughout, the value -1.7E+308 marks an unusable evaluation or a failed
' bracket.
Imports System.Math

Namespace Reporting
Partial Module Evaluator
    ''' <summary>
    ''' Keeps two shared tables in GlobalSettings large enough to index requiredSize.
    ''' NormalityStatistics(i) holds Log(i) and NormalityPValues(i) holds the running sum
    ''' Log(2)+...+Log(i), which is Log(i!). Entries 0 and 1 keep the zero that ReDim gives them,
    ''' which matches Log(0!) and Log(1!). requiredSize is only read.
    ''' </summary>
    Public Sub EnsureLogTables(ByRef requiredSize As Integer)
        Dim index As Integer
        Dim startIndex As Integer

        ' A count of zero or less means the tables were never built; a first build always holds at
        ' least 500 entries.
        If GlobalSettings.NormalityTestCount <= 0 Then
            If requiredSize > 0 Then
                If requiredSize <= 500 Then
                    GlobalSettings.NormalityTestCount = 500
                Else
                    GlobalSettings.NormalityTestCount = requiredSize
                End If
            Else
                GlobalSettings.NormalityTestCount = 500
            End If
            ' startIndex doubles as a mode flag: 2 means fresh arrays, a larger value means grow
            ' the arrays and fill from that index, and -1 means the tables are already big enough.
            startIndex = 2
        Else
            If requiredSize > GlobalSettings.NormalityTestCount Then
                ' Refilling starts at the old top index, which recomputes that entry from the
                ' preserved entry below it and so yields the same value.
                startIndex = GlobalSettings.NormalityTestCount
                ' Growth is by 500 entries unless the request overshoots by more than that. For
                ' example, count 500 with requiredSize 700 gives 1000, while requiredSize 1200
                ' gives exactly 1200.
                If requiredSize - GlobalSettings.NormalityTestCount > 500 Then
                    GlobalSettings.NormalityTestCount = requiredSize
                Else
                    GlobalSettings.NormalityTestCount = GlobalSettings.NormalityTestCount + 500
                End If
            Else
                startIndex = -1
            End If
        End If

        If startIndex = 2 Then
            'Create new arrays.
            ReDim GlobalSettings.NormalityStatistics(GlobalSettings.NormalityTestCount)
            ReDim GlobalSettings.NormalityPValues(GlobalSettings.NormalityTestCount)
        ElseIf startIndex > 2 Then
            ' Preserve keeps the log-factorials already computed, so only the new tail needs
            ' filling.
            ReDim Preserve GlobalSettings.NormalityStatistics(GlobalSettings.NormalityTestCount)
            ReDim Preserve GlobalSettings.NormalityPValues(GlobalSettings.NormalityTestCount)
        End If

        If startIndex > 1 Then
            For index = startIndex To GlobalSettings.NormalityTestCount
                GlobalSettings.NormalityStatistics(index) = Math.Log(index)
                ' Each entry depends on the one before it, so the loop must run upward from
                ' startIndex.
                GlobalSettings.NormalityPValues(index) = GlobalSettings.NormalityPValues(index - 1) + GlobalSettings.NormalityStatistics(index)
            Next index
        End If

    End Sub


    'Scans for an interval on which the function changes sign

    Public Sub BracketRootScan(ByRef funcIndex As Integer, ByVal lowerX As Double, ByVal upperX As Double, ByVal stepSize As Double, ByRef lowBracket As Double, ByRef highBracket As Double, ByRef params() As Double, ByRef maxIterations As Integer)
        ' Walks x from lowerX toward upperX in steps of stepSize, calling Evaluate at each point.
        ' It keeps the latest point whose value is at or below zero in lowBracket and the latest
        ' point whose value is above zero in highBracket. It stops as soon as both are known, so
        ' the two end up consecutive among the valid points tried. Up to three passes are made,
        ' each with a step a quarter of the previous one. Points where Evaluate returns -1.7E+308
        ' are skipped.
        Dim value As Double
        Dim pass As Integer
        Dim point As Double
        Dim currentStep As Double
        Dim startX As Double
        Dim endX As Double

        ' -1.7E+308 marks a side not yet found; it is also the value Evaluate returns for an
        ' unusable point.
        lowBracket = -1.7E+308
        highBracket = -1.7E+308

        currentStep = stepSize
        startX = lowerX
        endX = upperX
        ' A zero-width range is widened to one unit; for example, lowerX = upperX = 3 scans from 3
        ' to 4.
        If startX = endX Then
            endX = startX + 1.0#
        End If

        ' A zero step falls back to a quarter of the range, so a range of 0 to 1 is first probed
        ' at 0, 0.25, 0.5, 0.75 and 1.
        If currentStep = 0 Then
            currentStep = (endX - startX) / 4

        End If

        For pass = 1 To 3
            ' The two brackets are not reset between passes, so a side found in an earlier pass
            ' still counts in a later one.
            For point = startX To endX Step currentStep
                value = Evaluate(funcIndex, point, params, maxIterations)

                If Not value = -1.7E+308 Then
                    If value <= 0 Then lowBracket = point
                    If value > 0 Then highBracket = point
                    If Not lowBracket = -1.7E+308 And Not highBracket = -1.7E+308 Then GoTo Done
                End If

            Next point

            If Not lowBracket = -1.7E+308 And Not highBracket = -1.7E+308 Then GoTo Done
            currentStep = currentStep / 4
        Next pass

' A sign that was never seen falls back to the original range end, so callers can compare the
' result with lowerX and upperX to detect failure, as SolveRootBracketed does.
Done:   If lowBracket = -1.7E+308 Then lowBracket = lowerX
        If highBracket = -1.7E+308 Then highBracket = upperX
        ' lowBracket is the point with a nonpositive value, not necessarily the smaller x, so the
        ' pair is put in ascending order before returning.
        If lowBracket > highBracket Then SpecialFunctions.Swap(lowBracket, highBracket)
    End Sub



    ''' <summary>
    ''' Applies the same bracketing rule as BracketRootScan, but over the caller's
    ''' points(1..pointCount) in their given order and through EvaluateStageFunction, which can also
    ''' write into params. It makes one pass only, and unfound sides fall back to points(1) and
    ''' points(pointCount), so pointCount must be at least 1.
    ''' </summary>
    Public Sub BracketRootInArray(ByRef funcIndex As Integer, ByRef pointCount As Integer, ByRef points() As Double, ByRef lowBracket As Double, ByRef highBracket As Double, ByRef params() As Double, ByRef maxIterations As Integer, ByRef caller As Object)
        Dim value As Double
        Dim index As Integer

        lowBracket = -1.7E+308

        highBracket = -1.7E+308

        For index = 1 To pointCount

            value = EvaluateStageFunction(funcIndex, points(index), params, maxIterations, caller)

            If Not value = -1.7E+308 Then
                If value <= 0 Then lowBracket = points(index)
                If value > 0 Then highBracket = points(index)
                If Not lowBracket = -1.7E+308 And Not highBracket = -1.7E+308 Then Exit For
            End If

            If Not lowBracket = -1.7E+308 And Not highBracket = -1.7E+308 Then Exit For
        Next index

        If lowBracket = -1.7E+308 Then lowBracket = points(1)
        If highBracket = -1.7E+308 Then highBracket = points(pointCount)

        If lowBracket > highBracket Then SpecialFunctions.Swap(lowBracket, highBracket)

    End Sub

    ''' <summary>
    ''' Runs the same root iteration as SolveRootBrent, but evaluates through EvaluateStageFunction
    ''' with caller passed along. When GetOutputLevel(caller) is 1 and funcIndex exceeds 1, it
    ''' appends a progress line per iteration to caller.RichTextBox1. It returns -1.7E+308 if the
    ''' starting values share a strict sign. Because EvaluateStageFunction writes into params,
    ''' params on return reflect whichever point was evaluated last.
    ''' </summary>
    Public Function SolveRootBrentLogged(ByRef funcIndex As Integer, ByRef integerOnly As Integer, ByRef lowerX As Double, ByRef upperX As Double, ByRef absTolerance As Double, ByRef params() As Double, ByRef maxIterations As Integer, ByRef caller As Object) As Double

        Const RelTolerance = 0.00000003

        Dim xLow As Double
        Dim xHigh As Double
        Dim xOther As Double
        Dim fLow As Double
        Dim fOther As Double
        Dim ratioS As Double
        Dim prevStep As Double
        Dim stepSize As Double
        Dim fHigh As Double

        Dim iteration As Integer
        Dim numerP As Double
        Dim denomQ As Double
        Dim ratioR As Double
        Dim tolerance As Double
        Dim midDist As Double
        Dim isVerbose As Boolean

        xLow = lowerX
        xHigh = upperX

        fLow = EvaluateStageFunction(funcIndex, xLow, params, maxIterations, caller)
        fHigh = EvaluateStageFunction(funcIndex, xHigh, params, maxIterations, caller)

        ' A zero at either end counts as a valid bracket; only ends with strictly matching signs
        ' are rejected.
        If (fLow > 0 And fHigh > 0) Or (fLow < 0 And fHigh < 0) Then
            SolveRootBrentLogged = -1.7E+308
            GoTo Finish
        End If

        xOther = xHigh
        isVerbose = False
        fOther = fHigh

        If GetOutputLevel(caller) = 1 Then isVerbose = True

        For iteration = 1 To maxIterations

            'Input to RichTextBox1
            If funcIndex > 1 And isVerbose = True Then

                ' caller is typed Object, so RichTextBox1 is looked up by late binding at run
                ' time.
                With caller
                    StyleMapper.AppendLine(.RichTextBox1, "Iteration # " & iteration & " of Ridder's Proedure with xb = " & CStr(CSng(xHigh)))
                End With


            End If

            If (fHigh > 0 And fOther > 0) Or (fHigh < 0 And fOther < 0) Then

                xOther = xLow
                fOther = fLow

                stepSize = xHigh - xLow
                prevStep = stepSize
            End If


            If Math.Abs(fOther) < Math.Abs(fHigh) Then

                xLow = xHigh
                xHigh = xOther
                xOther = xLow
                fLow = fHigh
                fHigh = fOther
                fOther = fLow

            End If

            tolerance = 2 * RelTolerance * Math.Abs(xHigh) + 0.5 * absTolerance
            midDist = 0.5 * (xOther - xHigh)

            If Math.Abs(midDist) <= tolerance Or fHigh = 0 Then
                ' With integer-only stepping, the function is evaluated once more at the returned
                ' point, so the values EvaluateStageFunction stores in params match the answer
                ' rather than the last trial point.
                If integerOnly = 1 Then fHigh = EvaluateStageFunction(funcIndex, xHigh, params, maxIterations, caller)
                SolveRootBrentLogged = xHigh
                GoTo Finish
            End If

            If Math.Abs(prevStep) >= tolerance And Math.Abs(fLow) > Math.Abs(fHigh) Then

                ratioS = fHigh / fLow

                If xLow = xOther Then

                    'Use linear interpolation

                    numerP = 2 * midDist * ratioS
                    denomQ = 1 - ratioS

                Else
                    'Use quadratic interpolation

                    denomQ = fLow / fOther
                    ratioR = fHigh / fOther

                    numerP = ratioS * (2 * midDist * denomQ * (denomQ - ratioR) - (xHigh - xLow) * (ratioR - 1))
                    denomQ = (denomQ - 1) * (ratioR - 1) * (ratioS - 1)

                End If

                If numerP > 0 Then
                    denomQ = -denomQ
                End If

                numerP = Math.Abs(numerP)


                If 2 * numerP < SpecialFunctions.CountCombinations(3 * midDist * denomQ - Math.Abs(tolerance * denomQ), Math.Abs(prevStep * denomQ)) Then
                    prevStep = stepSize
                    stepSize = numerP / denomQ
                Else
                    stepSize = midDist
                    prevStep = stepSize
                End If

            Else
                stepSize = midDist
                prevStep = stepSize

            End If

            xLow = xHigh
            fLow = fHigh

            If Math.Abs(stepSize) > tolerance Then
                xHigh = xHigh + stepSize
            Else
                xHigh = xHigh + SpecialFunctions.Sign(tolerance, midDist)
            End If

            ' Int rounds down toward negative infinity; for example, 2.7 becomes 2 and -2.3
            ' becomes -3.
            If integerOnly = 1 Then xHigh = Int(xHigh)

            fHigh = EvaluateStageFunction(funcIndex, xHigh, params, maxIterations, caller)

        Next iteration

        SolveRootBrentLogged = xHigh

Finish:
    End Function


    '**************************************************
    'Brent's Root Finding Method
    'See Numerical Recipes in C
    ' **************************************************

    Public Function SolveRootBrent(ByRef funcIndex As Integer, ByRef integerOnly As Integer, ByRef lowerX As Double, ByRef upperX As Double, ByRef absTolerance As Double, ByRef params() As Double, ByRef maxIterations As Integer) As Double

        ' Finds x between lowerX and upperX where Evaluate(funcIndex, x) is zero, combining
        ' bisection with secant and inverse quadratic steps; RelTolerance scales the tolerance
        ' with |xHigh|. xHigh is the best estimate, xOther is the point of opposite sign that
        ' keeps the root enclosed, and xLow is the previous estimate. It returns -1.7E+308 if both
        ' ends share a strict sign. If maxIterations runs out, it returns the latest estimate with
        ' no flag.
        Const RelTolerance = 0.00000003

        Dim xLow As Double
        Dim xHigh As Double
        Dim fLow As Double
        Dim fHigh As Double
        Dim xOther As Double
        Dim stepSize As Double
        Dim prevStep As Double
        Dim fOther As Double

        Dim iteration As Integer
        Dim midDist As Double
        Dim tolerance As Double
        Dim numerP As Double
        Dim ratioS As Double
        Dim ratioR As Double
        Dim denomQ As Double

        xLow = lowerX
        xHigh = upperX
        fLow = Evaluate(funcIndex, xLow, params, maxIterations)
        fHigh = Evaluate(funcIndex, xHigh, params, maxIterations)

        ' A zero at either end is accepted, and the -1.7E+308 returned here is the same value
        ' callers test for a failed evaluation.
        If (fLow > 0 And fHigh > 0) Or (fLow < 0 And fHigh < 0) Then

            SolveRootBrent = -1.7E+308
            GoTo Finish

        End If

        xOther = xHigh
        fOther = fHigh

        For iteration = 1 To maxIterations

            ' When the new estimate has the same sign as xOther, the bracket is rebuilt from the
            ' previous estimate, and both step memories are reset to the full bracket width.
            If (fHigh > 0 And fOther > 0) Or (fHigh < 0 And fOther < 0) Then
                xOther = xLow
                fOther = fLow

                stepSize = xHigh - xLow
                prevStep = stepSize

            End If

            ' Keeps in xHigh the end with the smaller absolute value, which is the one returned.
            ' After this swap xLow equals xOther, which sends the next step to the secant branch.
            If Math.Abs(fOther) < Math.Abs(fHigh) Then
                xLow = xHigh
                xHigh = xOther
                xOther = xLow
                fLow = fHigh
                fHigh = fOther
                fOther = fLow
            End If

            ' For example, xHigh = 10 and absTolerance = 1E-6 give 2*3E-8*10 + 5E-7 = 1.1E-6.
            ' midDist is half the signed distance to the opposite-sign point, so convergence is
            ' declared once the bracket is narrower than about twice the tolerance.
            tolerance = 2 * RelTolerance * Math.Abs(xHigh) + 0.5 * absTolerance
            midDist = 0.5 * (xOther - xHigh)
            If (Math.Abs(midDist) <= tolerance) Or (fHigh = 0) Then
                SolveRootBrent = xHigh
                GoTo Finish
            End If

            ' Interpolation is tried only if the step before last was not already tiny and the
            ' last step reduced |f|; otherwise the code bisects.
            If Math.Abs(prevStep) >= tolerance And Math.Abs(fLow) > Math.Abs(fHigh) Then
                ratioS = fHigh / fLow
                ' With only two distinct points (xLow = xOther) a secant step is formed; with
                ' three, inverse quadratic interpolation is used. Both give the step as
                ' numerP/denomQ.
                If xLow = xOther Then
                    numerP = 2 * midDist * ratioS
                    denomQ = (1.0# - ratioS)
                Else
                    denomQ = fLow / fOther
                    ratioR = fHigh / fOther
                    numerP = ratioS * (2 * midDist * denomQ * (denomQ - ratioR) - (xHigh - xLow) * (ratioR - 1.0#))
                    denomQ = (denomQ - 1.0#) * (ratioR - 1.0#) * (ratioS - 1.0#)
                End If

                ' The sign moves into denomQ, so numerP can be kept nonnegative for the acceptance
                ' test.
                If numerP > 0 Then
                    denomQ = -denomQ
                End If

                numerP = Math.Abs(numerP)

                ' The interpolated step is accepted only when 2*numerP is below the value
                ' SpecialFunctions.CountCombinations returns for a bound built from the bracket
                ' half-width and a bound built from the step before last. On acceptance, the
                ' previous step moves into prevStep; otherwise the code bisects and both memories
                ' take midDist.
                If (2 * numerP < SpecialFunctions.CountCombinations(3 * midDist * denomQ - Math.Abs(tolerance * denomQ), Math.Abs(prevStep * denomQ))) Then
                    prevStep = stepSize
                    stepSize = numerP / denomQ

                Else
                    stepSize = midDist
                    prevStep = stepSize

                End If

            Else
                stepSize = midDist
                prevStep = stepSize
            End If

            ' The current estimate becomes the previous one before moving, which the interpolation
            ' formulas rely on in the next iteration.
            xLow = xHigh
            fLow = fHigh

            ' A step no larger than tolerance is replaced by the value SpecialFunctions.Sign
            ' returns for tolerance and midDist.
            If (Math.Abs(stepSize) > tolerance) Then
                xHigh = xHigh + stepSize
            Else
                xHigh = xHigh + SpecialFunctions.Sign(tolerance, midDist)

            End If
            ' With integerOnly = 1 each new estimate is floored, so the search visits only whole
            ' numbers while the tolerance test keeps the same formula.
            If integerOnly = 1 Then xHigh = Int(xHigh)

            fHigh = Evaluate(funcIndex, xHigh, params, maxIterations)

        Next iteration

        ' Reached only when maxIterations passes without convergence; the caller gets the last
        ' estimate with no indication.
        SolveRootBrent = xHigh

Finish:

    End Function


    ''' <summary>
    ''' Accepts the range in either order. When its ends share a sign, or either end evaluates to
    ''' -1.7E+308, it first looks for a sign change: BracketRootScan with 10 points, then, if the
    ''' range came back unchanged, again with 33 points. The chosen bracket goes to SolveRootBrent,
    ''' which returns -1.7E+308 if it still does not enclose a sign change.
    ''' </summary>
    Public Function SolveRootBracketed(ByRef funcIndex As Integer, ByRef integerOnly As Integer, ByRef lowerX As Double, ByRef upperX As Double, ByRef absTolerance As Double, ByRef params() As Double, ByRef maxIterations As Integer) As Double

        Dim xLow As Double
        Dim xHigh As Double
        Dim fLow As Double
        Dim fHigh As Double
        Dim scanStep As Double
        Dim pointCount As Integer
        Dim bracketLow, bracketHigh As Double

        xLow = lowerX
        xHigh = upperX

        If xLow > xHigh Then SpecialFunctions.Swap(xLow, xHigh)

        fLow = Evaluate(funcIndex, xLow, params, maxIterations)
        fHigh = Evaluate(funcIndex, xHigh, params, maxIterations)

        If (fLow > 0 And fHigh > 0) Or (fLow < 0 And fHigh < 0) Or fLow = -1.7E+308 Or fHigh = -1.7E+308 Then
            pointCount = 10
            ' Uses pointCount - 1 intervals; for example, a range of 0 to 9 with 10 points gives
            ' step 1, which BracketRootScan may still quarter twice.
            scanStep = (xHigh - xLow) / (pointCount - 1)
            BracketRootScan(funcIndex, xLow, xHigh, scanStep, bracketLow, bracketHigh, params, maxIterations)
            ' Ends that come back unchanged mean the scan fell back to the original range.
            If bracketLow = xLow And bracketHigh = xHigh Then
                pointCount = 33
                scanStep = (xHigh - xLow) / (pointCount - 1)
                BracketRootScan(funcIndex, xLow, xHigh, scanStep, bracketLow, bracketHigh, params, maxIterations)
            End If

        Else
            bracketLow = xLow
            bracketHigh = xHigh
        End If

        SolveRootBracketed = SolveRootBrent(funcIndex, integerOnly, bracketLow, bracketHigh, absTolerance, params, maxIterations)

    End Function


    ''' <summary>
    ''' Dispatches on funcIndex to a function whose zero is sought by SolveRootBrentLogged or
    ''' BracketRootInArray. Many cases write argument into a params slot and also store derived
    ''' values there, so params is shared state that changes on every call. Case numbers here mean
    ''' different functions than in Evaluate. Cases with no body, and unlisted funcIndex values,
    ''' return 0.
    ''' </summary>
    Public Function EvaluateStageFunction(ByRef funcIndex As Integer, ByRef argument As Double, ByRef params() As Double, ByRef maxIterations As Integer, ByRef caller As Object) As Double

        Dim firstValue As Double
        Dim stageCount As Integer
        Dim currentValue As Double
        Dim lowerTail As Double
        Dim upperTail As Double
        Dim coverage As Double

        Dim itemIndex As Integer
        Dim power As Integer
        Dim statIndex As Integer
        Dim weightIndex As Integer
        Dim tailIndex As Double
        Dim rate As Double
        Dim itemCount As Integer
        Dim betaX As Double
        Dim seriesProbability As Double
        Dim base As Double
        Dim estimate As Double
        Dim termCount As Integer
        Dim thirdValue As Double
        Dim secondValue As Double
        Dim paretoMean As Double
        Dim statValues() As Double
        Dim weightValues() As Double

        Select Case funcIndex

            Case 1

            ' Cases 2 to 9 place the trial value in one of params(1) to params(4) and keep
            ' params(5) equal to params(4)/params(3). If params(3) is zero, that Double division
            ' gives infinity or NaN.
            Case 2
                params(3) = argument
                params(5) = params(4) / params(3)
                params(13) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 3
                params(4) = argument
                params(5) = params(4) / params(3)
                params(13) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 4
                params(1) = argument
                params(13) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 5
                params(2) = argument
                params(13) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 6
                params(3) = argument
                params(5) = params(4) / params(3)
                params(16) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 7
                params(4) = argument
                params(5) = params(4) / params(3)
                params(16) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 8
                params(1) = argument
                params(16) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 9
                params(2) = argument
                params(16) = currentValue
                EvaluateStageFunction = currentValue - params(7)

            Case 10
                params(2) = argument
                currentValue = params(5)
                params(13) = currentValue
                EvaluateStageFunction = currentValue - params(5)

            Case 11
                ' Zero where DistributionFunctions.ComputeSeriesProbability at argument equals
                ' params(4).
                seriesProbability = DistributionFunctions.ComputeSeriesProbability(argument, params(1), params(2), params(3))
                EvaluateStageFunction = seriesProbability - params(4)

            Case 12
                params(4) = argument
                EvaluateStageFunction = params(6) - params(16)
            Case 13
                params(1) = argument
                EvaluateStageFunction = params(6) - params(16)
            Case 14
                params(2) = argument
                EvaluateStageFunction = params(6) - params(16)


            Case 15

                betaX = argument

                ' lowerTail and upperTail come from BinomialFunctions.RegularizedBeta at betaX;
                ' coverage is the mass left between them, and the root makes it equal to
                ' params(4).
                lowerTail = BinomialFunctions.RegularizedBeta(0, params(2), params(1), betaX)
                upperTail = 1.0# - BinomialFunctions.RegularizedBeta(0, params(3) - 1, params(1), betaX)


                coverage = 1.0# - (upperTail + lowerTail)

                EvaluateStageFunction = params(4) - coverage


            Case 16
                rate = argument
                ' Follows the same pattern with Poisson sums over the rate: coverage is upperTail
                ' - lowerTail, and the root makes it equal to params(3).
                lowerTail = DistributionFunctions.PoissonCumulativeSum(0, params(1), rate)

                upperTail = 1.0# - DistributionFunctions.PoissonCumulativeSum(1, params(2), rate)

                coverage = upperTail - lowerTail

                EvaluateStageFunction = params(3) - coverage

            Case 17
                firstValue = argument
                stageCount = params(6)
                EvaluateStageFunction = params(7) - coverage
            Case 18
                secondValue = argument
                stageCount = params(6)
                EvaluateStageFunction = params(7) - coverage
            Case 19
                thirdValue = argument
                stageCount = params(6)
                EvaluateStageFunction = params(7) - coverage

            Case 20
                base = argument

                ' Also keeps the base in params(4) and the sum in params(3) for the caller. With
                ' params(1) = 3 and base 2, the sum is 2*2 + 1*4 = 8; a termCount of 1 or less
                ' leaves it at 0.
                params(4) = argument
                termCount = params(1)
                params(3) = 0
                For power = 1 To termCount - 1
                    params(3) = params(3) + (termCount - power) * base ^ power
                Next power
                EvaluateStageFunction = params(3) - params(2)


            Case 21

            Case 22
                paretoMean = DistributionFunctions.GeneralizedParetoMean(argument, params(1), params(2), params(3), params(4))
                EvaluateStageFunction = paretoMean - params(5)

            Case 23

                ' params(1) gives the item count, and params(6) and params(7) are offsets.
                ' Statistics are read from params(params(6)+1) onward and weights from
                ' params(params(7)+1) onward; for example, count 3 with params(6) = 10 reads
                ' params(11) to params(13). Both ranges must lie inside params, and index 0 of the
                ' local arrays is unused.
                itemCount = params(1)
                ReDim weightValues(itemCount)
                ReDim statValues(itemCount)

                statIndex = params(6)
                weightIndex = params(7)

                For itemIndex = 1 To itemCount
                    statIndex = statIndex + 1
                    weightIndex = weightIndex + 1
                    weightValues(itemIndex) = params(weightIndex)
                    statValues(itemIndex) = params(statIndex)
                Next itemIndex

                ' EstimateTailIndex returns tailIndex and estimate through its ByRef arguments.
                ' The estimate and the trial argument are kept in params(4) and params(5), and
                ' tailIndex itself is the value driven to zero.
                DistributionFunctions.EstimateTailIndex(itemCount, weightValues, statValues, argument, tailIndex, estimate)

                params(4) = estimate
                params(5) = argument

                EvaluateStageFunction = tailIndex


        End Select

    End Function


    ''' <summary>
    ''' Dispatches on funcIndex to a function of argument that is zero at the wanted parameter,
    ''' usually a computed value minus a target held in params; SolveRootBrent and BracketRootScan
    ''' call it. When a helper signals failure with -1.7E+308, that marker is passed on unchanged
    ''' instead of being offset by the target, so BracketRootScan and SolveRootBracketed can skip it
    ''' or test for it. Unlisted funcIndex values return 0.
    ''' </summary>
    Public Function Evaluate(ByRef funcIndex As Integer, ByRef argument As Double, ByRef params() As Double, ByRef maxIterations As Integer) As Double

        Dim limits As EstimateTypes.ConLimType
        Dim statValue As Double
        Dim offset As Double
        Dim result As Double
        Dim sideFlag As Integer
        Dim limitType As Integer
        Dim gradient As Double
        Dim totalA As Double
        Dim totalB As Double
        Dim fraction As Double
        Dim probability As Double
        Dim complement As Double
        Dim countA As Double
        Dim countB As Double
        Dim shape1 As Double
        Dim shape2 As Double
        Dim logGamma1 As Double
        Dim logGamma2 As Double
        Dim logRatio As Double
        Dim meanSquare As Double
        Dim varianceRatio As Double
        Dim logTerm As Double
        Dim absMean As Double
        Dim logVarRatio As Double
        Dim varianceValue As Double
        Dim quadInput As Calculation.Cursor2
        Dim tailRequest As GroupSequentialModule.Request
        Dim scores As TslsDefinitions.P2ScoreType
        Dim secondEstimate As Double
        Dim statistic As Double
        Dim auxValue As Double
        Dim mode As Integer
        Dim upperArg As Double
        Dim lowerArg As Double
        Dim ratioLimit As Double
        Select Case funcIndex
            Case 1

                mode = 0
                probability = BinomialFunctions.RegularizedBeta(mode, params(1), params(2), argument)
                result = probability - params(3)
            Case 2
                probability = DistributionFunctions.PoissonCumulativeSum(params(2), params(1), argument)
                result = probability - params(3)
            ' funcIndex itself is forwarded, so 3, 103 and 203 select different variants inside
            ' ComputeTestStatistic.
            Case 3, 103, 203

                IntervalCalculator.ComputeTestStatistic(funcIndex, params(1), params(2), params(3), params(4), argument, statistic, auxValue)
                If Not statistic = -1.7E+308 Then
                    result = statistic - params(5)
                Else
                    result = -1.7E+308
                End If

            Case 5


                ' Uses variant 7 of ComputeTestStatistic whatever funcIndex is.
                mode = 7
                IntervalCalculator.ComputeTestStatistic(mode, params(1), params(2), params(3), params(4), argument, statistic, auxValue)
                If Not statistic = -1.7E+308 Then
                    result = statistic - params(5)
                Else
                    result = -1.7E+308
                End If

            Case 6
                mode = 1
                IntervalCalculator.ComputeCorrection(mode, argument, params(1), params(2), params(3), params(4), statValue, auxValue)
                If Not statValue = -1.7E+308 Then
                    ' Cases 6 and 8 differ only in the sign of Sqrt(statValue); the root makes
                    ' (±Sqrt(statValue) - auxValue*(params(5) - 1)/6)^2 equal to params(5).
                    result = (Sqrt(statValue) - auxValue * (params(5) - 1) / 6) ^ 2 - params(5)
                Else
                    result = -1.7E+308
                End If

            Case 7
                mode = 0
                IntervalCalculator.ComputeCorrection(mode, argument, params(1), params(2), params(3), params(4), statValue, auxValue)
                If Not statValue = -1.7E+308 Then
                    result = statValue - params(5)
                Else
                    result = -1.7E+308
                End If
            Case 8
                mode = 1
                IntervalCalculator.ComputeCorrection(mode, argument, params(1), params(2), params(3), params(4), statValue, auxValue)
                If Not statValue = -1.7E+308 Then
                    result = (-Sqrt(statValue) - auxValue * (params(5) - 1) / 6) ^ 2 - params(5)
                Else
                    result = -1.7E+308
                End If

            Case 9
                sideFlag = params(6)
                quadInput.Value1 = params(1)
                quadInput.Value2 = params(2)
                quadInput.Value3 = params(3)
                quadInput.Value4 = params(4)
                BoundsCalculator.ComputeQuadraticEstimate(quadInput, argument, statistic, secondEstimate)
                ' params(6) = 0 solves statistic = params(5); any other value solves statistic =
                ' -params(5).
                If sideFlag = 0 Then
                    result = statistic - params(5)
                Else
                    result = statistic + params(5)
                End If
            Case 10
                quadInput.Value5 = params(1)
                quadInput.Value6 = params(2)
                quadInput.Value1 = params(3)
                quadInput.Value2 = params(4)
                quadInput.Value7 = params(5)
                quadInput.Value4 = params(6)
                quadInput.Value8 = params(8)
                quadInput.Value9 = params(9)
                BoundsCalculator.ComputeScoreBounds(quadInput, argument, statistic)
                result = statistic - params(7)
            Case 11
                ' Takes the difference of NormalCdf at params(1) + argument and at params(1) -
                ' argument; the root is where that mass equals params(2).
                upperArg = params(1) + argument
                probability = DistributionFunctions.NormalCdf(upperArg)
                lowerArg = params(1) - argument
                probability = probability - DistributionFunctions.NormalCdf(lowerArg)
                result = probability - params(2)
            Case 12
                limitType = params(7)
                DifferenceLimits.ComputeLimits(limitType, params(1), params(2), params(3), params(4), argument, limits)
                ' params(6) = 1 solves for the lower limit; any other value solves for the upper
                ' limit.
                If params(6) = 1.0# Then
                    result = limits.Lower - params(5)
                Else
                    result = limits.Upper - params(5)
                End If

            Case 13
                mode = 0
                DifferenceLimits.ComputeLimits(mode, params(1), params(2), params(3), params(4), argument, limits)
                If params(6) = 1.0# Then
                    result = limits.Lower - params(5)
                Else
                    result = limits.Upper - params(5)
                End If
            Case 14
                limitType = params(1)
                quadInput.Value10 = params(4)
                quadInput.Value11 = params(5)
                quadInput.Value12 = params(6)
                quadInput.Value13 = params(7)
                BoundsCalculator.ComputeLimits(limitType, quadInput, argument, limits)
                ' Here the side flag is params(2), and 0 selects the lower limit.
                If params(2) = 0 Then
                    result = limits.Lower - params(3)
                Else
                    result = limits.Upper - params(3)
                End If
            Case 15
                countA = params(1)
                countB = params(2)
                totalA = params(3)
                totalB = params(4)
                offset = params(5)
                fraction = argument
                complement = 1.0# - fraction
                ' With offset 0 this reduces to (countA+countB)/fraction -
                ' (totalA-countA+totalB-countB)/(1-fraction). For example, counts 2 of 4 and 3 of
                ' 6 give 5/f - 5/(1-f), with root 0.5. argument must keep all four denominators
                ' nonzero.
                gradient = countA / (fraction + offset) - (totalA - countA) / (complement - offset) + countB / fraction - (totalB - countB) / complement
                result = gradient
            Case 16
                ' Copies the table description into a Request with argument as Elasticity;
                ' ComputeTailProbability fills Stiffness, and params(6) is the target tail. The
                ' slot order matches what ComputeConfidenceBounds stores in rootParams.
                tailRequest.Resonance = params(1)
                tailRequest.Damping = params(2)
                tailRequest.Inertia = params(3)
                tailRequest.Pivot2 = params(4)
                tailRequest.Phases = params(5)
                tailRequest.Elasticity = argument
                ComputeTailProbability(tailRequest)
                result = tailRequest.Stiffness - params(6)
            Case 17
                ' Cases 17 and 18 share inputs but solve in different fields: 17 puts argument in
                ' Delta and uses mode 0, while 18 puts it in Ratio and uses mode 1. Both drive
                ' RSum to params(7).
                scores.T.ParamValue20 = params(1)
                scores.T.ParamValue22 = params(2)
                scores.T.ParamValue21 = params(3)
                scores.T.ParamValue23 = params(4)
                scores.ZeroMethod = params(5)
                scores.ZeroValue = params(6)
                scores.Delta = argument
                mode = 0
                ratioLimit = -2.0#
                IntervalCalculator.ComputeExactSums(mode, ratioLimit, scores)
                result = scores.RSum - params(7)
            Case 18
                scores.T.ParamValue20 = params(1)
                scores.T.ParamValue22 = params(2)
                scores.T.ParamValue21 = params(3)
                scores.T.ParamValue23 = params(4)
                scores.ZeroMethod = params(5)
                scores.ZeroValue = params(6)
                scores.Ratio = argument
                mode = 1
                ratioLimit = -2.0#
                IntervalCalculator.ComputeExactSums(mode, ratioLimit, scores)
                result = scores.RSum - params(7)

            Case 19, 119, 219
                IntervalCalculator.ComputeTestStatistic(funcIndex, params(1), params(2), params(3), params(4), argument, statistic, auxValue)
                If Not statistic = -1.7E+308 Then
                    result = statistic - params(5)
                Else
                    result = -1.7E+308
                End If
            Case 20, 120
                IntervalCalculator.ComputeTestStatistic(funcIndex, params(1), params(2), params(3), params(4), argument, statistic, auxValue)
                If Not statistic = -1.7E+308 Then
                    result = statistic - params(5)
                Else
                    result = -1.7E+308
                End If
            Case 21
                mode = 0
                result = DistributionFunctions.ComputeCircularFraction(mode, argument, params(1), params(2)) - params(3)
            Case 22
                result = DistributionFunctions.BesselRatioApprox(argument) - params(1)

            Case 33

                meanSquare = params(1) * params(1)
                varianceRatio = (params(2) * params(2) + meanSquare) / meanSquare
                logRatio = Log(varianceRatio)

                ' The root is where LogGamma(1 + 2/x) - 2*LogGamma(1 + 1/x) equals
                ' Log((params(2)^2 + params(1)^2)/params(1)^2). For example, params(1) = 2 and
                ' params(2) = 1 give Log(1.25). argument and params(1) must be nonzero.
                shape1 = 1.0# + 1.0# / argument
                shape2 = 1.0# + 2.0# / argument

                logGamma1 = SpecialFunctions.LogGamma(shape1)
                logGamma2 = SpecialFunctions.LogGamma(shape2)
                result = logGamma2 - 2.0# * logGamma1 - logRatio

            Case 34
                absMean = Abs(params(1))
                ' A zero mean or spread is replaced by 0.1, so the logs stay finite.
                If absMean = 0.0# Then absMean = 0.1
                varianceValue = params(2) * params(2)
                If varianceValue = 0.0# Then varianceValue = 0.1
                logVarRatio = Log(varianceValue) - 2.0# * Log(absMean)

                ' logTerm becomes Log(absMean^2*Exp(-2*argument) - 1), so the root satisfies
                ' absMean^2*Exp(-2x) - 1 = varianceValue/absMean^2. Only argument below
                ' Log(absMean) gives a positive inner value; otherwise Math.Log returns NaN or
                ' negative infinity.
                logTerm = 2.0# * (Log(absMean) - argument)
                logTerm = Exp(logTerm) - 1.0#
                logTerm = Log(logTerm)

                result = logTerm - logVarRatio

        End Select


        Evaluate = result

    End Function


    ''' <summary>
    ''' Runs once per record: ParamCount 0 marks an unprocessed record and is set to 1 at the end,
    ''' so repeat calls leave the values alone. It first adds a correction to the four cell values
    ''' ParamValue20 to ParamValue23, then derives margins and proportions from them.
    ''' </summary>
    Public Sub UpdateAggregateTotals(ByRef inputs As Reporting2.SimulationParams)

        If inputs.ParamCount = 0 Then

            ' ParamIndex 1 adds ParamValue24 only to cells whose whole part is 0, and 2 adds it to
            ' all four. Any other index adds ParamValue10 to zero cells, but only when
            ' ParamValue10 is positive. Each corrected cell is rebuilt from Int of its value, so
            ' its fractional part is dropped.
            Select Case inputs.ParamIndex
                Case 1
                    If Int(inputs.ParamValue20) = 0 Then inputs.ParamValue20 = Int(inputs.ParamValue20) + inputs.ParamValue24
                    If Int(inputs.ParamValue21) = 0 Then inputs.ParamValue21 = Int(inputs.ParamValue21) + inputs.ParamValue24
                    If Int(inputs.ParamValue22) = 0 Then inputs.ParamValue22 = Int(inputs.ParamValue22) + inputs.ParamValue24
                    If Int(inputs.ParamValue23) = 0 Then inputs.ParamValue23 = Int(inputs.ParamValue23) + inputs.ParamValue24
                Case 2
                    inputs.ParamValue20 = Int(inputs.ParamValue20) + inputs.ParamValue24
                    inputs.ParamValue21 = Int(inputs.ParamValue21) + inputs.ParamValue24
                    inputs.ParamValue22 = Int(inputs.ParamValue22) + inputs.ParamValue24
                    inputs.ParamValue23 = Int(inputs.ParamValue23) + inputs.ParamValue24
                Case Else
                    If inputs.ParamValue10 > 0 Then
                        If Int(inputs.ParamValue20) = 0 Then inputs.ParamValue20 = Int(inputs.ParamValue20) + inputs.ParamValue10
                        If Int(inputs.ParamValue21) = 0 Then inputs.ParamValue21 = Int(inputs.ParamValue21) + inputs.ParamValue10
                        If Int(inputs.ParamValue22) = 0 Then inputs.ParamValue22 = Int(inputs.ParamValue22) + inputs.ParamValue10
                        If Int(inputs.ParamValue23) = 0 Then inputs.ParamValue23 = Int(inputs.ParamValue23) + inputs.ParamValue10
                    End If
            End Select

            ' For example, cells 3, 0, 5, 2 with ParamIndex 1 and ParamValue24 = 0.5 become 3,
            ' 0.5, 5, 2. Then ParamValue14 = 3.5, ParamValue15 = 7, ParamValue11 = 8, ParamValue12
            ' = 2.5 and ParamValue16 = 10.5.
            inputs.ParamValue14 = inputs.ParamValue20 + inputs.ParamValue21
            inputs.ParamValue15 = inputs.ParamValue22 + inputs.ParamValue23
            inputs.ParamValue11 = inputs.ParamValue20 + inputs.ParamValue22
            inputs.ParamValue12 = inputs.ParamValue21 + inputs.ParamValue23
            inputs.ParamValue16 = inputs.ParamValue14 + inputs.ParamValue15

            inputs.ParamValue17 = 0
            inputs.ParamValue18 = 0
            inputs.ParamValue19 = 0

            ' Each proportion stays 0 when its denominator is not positive. In the example,
            ' ParamValue17 = 3/3.5 ≈ 0.857, ParamValue18 = 5/7 ≈ 0.714 and ParamValue19 = 8/10.5 ≈
            ' 0.762.
            If inputs.ParamValue14 > 0 Then inputs.ParamValue17 = inputs.ParamValue20 / inputs.ParamValue14
            If inputs.ParamValue15 > 0 Then inputs.ParamValue18 = inputs.ParamValue22 / inputs.ParamValue15
            If inputs.ParamValue16 > 0 Then inputs.ParamValue19 = (inputs.ParamValue20 + inputs.ParamValue22) / inputs.ParamValue16

            inputs.ParamCount = 1

        End If

    End Sub


    ''' <summary>
    ''' Produces lower and upper limits for the odds ratio of a 2 by 2 table with cells cellA to
    ''' cellD, using only their whole parts, at level alpha. A normal approximation on the log odds
    ''' ratio gives starting values, and a probe with ComputeTailProbability picks a bracket for
    ''' each side. SolveRootBrent with Evaluate case 16 then finds, within 500 iterations and
    ''' tolerance 1E-12, the odds ratio whose tail probability equals alpha/2.
    ''' </summary>
    Public Sub ComputeConfidenceBounds(ByRef alpha As Double, ByRef cellA As Double, ByRef cellB As Double, ByRef cellC As Double, ByRef cellD As Double, ByRef lowerLimit As Double, ByRef upperLimit As Double)

        Dim target As Double
        Dim rootParams() As Double
        Dim anchorValue As Double
        Dim pass As Integer

        Dim lowerApprox As Double
        Dim searchValue As Double

        Dim maxIterations As Integer
        Dim tailRequest As GroupSequentialModule.Request

        Dim logOdds As Double
        Dim stdError As Double
        Dim tolerance As Double

        tolerance = 0.000000000001
        maxIterations = 500

        ReDim rootParams(7)

        target = alpha / 2.0#

        Dim upperApprox As Double
        Dim countA As Double
        Dim countB As Double
        Dim countC As Double
        Dim countD As Double
        Dim zValue As Double

        ' Abs makes zValue positive whichever sign NormalQuantile returns for the lower tail.
        zValue = Abs(DistributionFunctions.NormalQuantile(target))
        countA = Int(cellA)
        countB = Int(cellB)
        countC = Int(cellC)
        countD = Int(cellD)

        'Compute other numbers of people in each cell
        'in the two by two contingency table
        tailRequest.Damping = countA + countB
        tailRequest.Inertia = countC + countD
        tailRequest.Pivot2 = countA + countC
        ' Damping and Inertia are the two row totals, Pivot2 is the first column total and
        ' Resonance is the observed first cell, which is how ComputeTailProbability reads them.
        tailRequest.Resonance = countA

        Dim adjA As Double
        Dim adjB As Double
        Dim adjC As Double
        Dim adjD As Double

        'Add 0.5 to avoid possible division by 0
        adjA = countA + 0.5
        adjB = countB + 0.5
        adjC = countC + 0.5
        adjD = countD + 0.5

        'Compute approximate upper and lower confidence
        'limits for the population odds ratio
        logOdds = Log(adjA / adjB * adjD / adjC)
        ' For example, cells 10, 5, 4, 8 give adjusted odds 10.5/5.5*8.5/4.5 ≈ 3.61, with log ≈
        ' 1.28 and standard error Sqrt(1/10.5+1/5.5+1/4.5+1/8.5) ≈ 0.785. With zValue 1.96, the
        ' starting limits are about Exp(-0.26) ≈ 0.77 and Exp(2.82) ≈ 16.8.
        stdError = Sqrt(1.0# / adjA + 1.0# / adjB + 1.0# / adjC + 1.0# / adjD)

        lowerApprox = logOdds - Abs(zValue) * stdError
        upperApprox = logOdds + Abs(zValue) * stdError

        lowerApprox = Exp(lowerApprox)

        ' A log upper value of 100 or more is replaced by 99999 rather than exponentiated.
        If upperApprox < 100.0# Then
            upperApprox = Exp(upperApprox)
        Else
            upperApprox = 99999.0#
        End If

        ' From here on, logOdds holds the point estimate of the odds ratio itself, not its log.
        logOdds = Exp(logOdds)

        'Find the value of the population odds ratio
        'that is consistent with the observed value of
        'the noncentrality parameter at the middle
        'of the confidence interval.
        'This is done by an iterative procedure

        tailRequest.Phases = 0
        ' For the lower limit, Phases 0 asks for the tail at or above the observed count. If that
        ' tail is already below target at the approximate lower limit, that point becomes one end,
        ' and the other end is the point estimate or, failing that, upperApprox.
        tailRequest.Elasticity = lowerApprox
        ComputeTailProbability(tailRequest)

        If tailRequest.Stiffness < target Then

            searchValue = tailRequest.Elasticity
            tailRequest.Elasticity = logOdds

            ComputeTailProbability(tailRequest)

            If tailRequest.Stiffness > target Then
                anchorValue = logOdds
            Else
                anchorValue = upperApprox
            End If

        Else

            ' Otherwise the tail is still at least target, so the anchor is divided by 10, 100 and
            ' so on up to 1E10, each time from the anchor, until the tail drops below target. For
            ' example, an anchor of 0.77 tries 0.077, then 0.0077. After ten tries the last trial
            ' point is used even if its tail never dropped.
            anchorValue = tailRequest.Elasticity

            For pass = 1 To 10

                searchValue = anchorValue / 10.0# ^ pass
                tailRequest.Elasticity = searchValue
                ComputeTailProbability(tailRequest)
                If tailRequest.Stiffness < target Then Exit For

            Next pass

        End If

        ' rootParams(1) to rootParams(6) follow the slot order that Evaluate case 16 copies back
        ' into a Request, with target in slot 6 as the value to subtract.
        rootParams(1) = tailRequest.Resonance
        rootParams(2) = tailRequest.Damping
        rootParams(3) = tailRequest.Inertia
        rootParams(4) = tailRequest.Pivot2
        rootParams(5) = tailRequest.Phases
        rootParams(6) = target

        ' If the two ends give values of the same strict sign, SolveRootBrent returns -1.7E+308 as
        ' the limit.
        lowerLimit = SolveRootBrent(16, 0, searchValue, anchorValue, tolerance, rootParams, maxIterations)

        ' The upper limit mirrors the lower one: Phases 1 asks for the tail at or below the
        ' observed count, the fallback anchor is lowerApprox, and the outward search multiplies by
        ' powers of 10. Phases must be reset here because tailRequest still holds 0 from the lower
        ' pass.
        tailRequest.Phases = 1
        tailRequest.Elasticity = upperApprox
        ComputeTailProbability(tailRequest)

        If tailRequest.Stiffness < target Then

            searchValue = tailRequest.Elasticity
            tailRequest.Elasticity = logOdds
            ComputeTailProbability(tailRequest)

            If tailRequest.Stiffness > target Then
                anchorValue = logOdds
            Else
                anchorValue = lowerApprox
            End If

        Else

            anchorValue = tailRequest.Elasticity

            For pass = 1 To 10

                searchValue = anchorValue * 10.0# ^ pass
                tailRequest.Elasticity = searchValue
                ComputeTailProbability(tailRequest)
                If tailRequest.Stiffness < target Then Exit For

            Next pass
        End If

        rootParams(1) = tailRequest.Resonance
        rootParams(2) = tailRequest.Damping
        rootParams(3) = tailRequest.Inertia
        rootParams(4) = tailRequest.Pivot2
        rootParams(5) = tailRequest.Phases
        rootParams(6) = target
        ' The ends are passed as anchor then search value, so the bracket runs from the nearer
        ' value outward.
        upperLimit = SolveRootBrent(16, 0, anchorValue, searchValue, tolerance, rootParams, maxIterations)
    End Sub


    ''' <summary>
    ''' Sets tailRequest.Stiffness to a tail probability of the first cell count given all margins.
    ''' Each possible count x gets weight C(row1, x)*C(row2, total - x)*Elasticity^x, with C taken
    ''' from LogBinomialTerm. Phases 0 sums counts at or above Resonance and Phases 1 sums counts at
    ''' or below it, both in the original orientation.
    ''' </summary>
    Public Sub ComputeTailProbability(ByRef tailRequest As GroupSequentialModule.Request)

        Dim lowIndex As Integer
        Dim logFirst As Double
        Dim highIndex As Integer
        Dim logMax As Double
        Dim flipped As Integer
        Dim index As Integer
        Dim successes As Double
        Dim logOdds As Double
        Dim total As Double = tailRequest.Pivot2
        Dim rowFirst As Double
        Dim rowSecond As Double
        Dim oddsRatio As Double
        Dim weight As Double
        Dim logTerm As Double
        Dim totalWeight As Double
        Dim tailWeight As Double
        Dim observed As Integer

        ' For Elasticity above 1 the rows are swapped and the ratio inverted, so logOdds is never
        ' positive. The count then runs in the other row and observed becomes Pivot2 - Resonance,
        ' where x' <= observed' is the same event as x >= Resonance. That is why the tail
        ' comparisons below are mirrored by flipped.
        If tailRequest.Elasticity > 1 Then
            rowFirst = tailRequest.Inertia
            rowSecond = tailRequest.Damping
            observed = CInt(tailRequest.Pivot2 - tailRequest.Resonance)
            oddsRatio = 1 / tailRequest.Elasticity
            flipped = 1
        Else
            rowFirst = tailRequest.Damping
            rowSecond = tailRequest.Inertia
            observed = CInt(tailRequest.Resonance)
            oddsRatio = tailRequest.Elasticity
            flipped = 0
        End If

        ' The summation limits for the count come from SpecialFunctions.Add and
        ' SpecialFunctions.CountCombinations applied to zero, the row totals and the column total.
        lowIndex = CInt(SpecialFunctions.Add(0, total - rowSecond))
        highIndex = CInt(SpecialFunctions.CountCombinations(rowFirst, total))

        logOdds = Log(oddsRatio)
        tailWeight = 0
        totalWeight = 0

        ' logMax is combined with the end terms and then with every term before any weight is
        ' taken. Each weight is Exp(logTerm - logMax), so logMax cancels in tailWeight/totalWeight
        ' and only shifts the exponents passed to Exp.
        logFirst = SpecialFunctions.Add(LogBinomialTerm(rowFirst, lowIndex), LogBinomialTerm(rowSecond, total - lowIndex))
        logMax = SpecialFunctions.Add(LogBinomialTerm(rowSecond, total - highIndex), LogBinomialTerm(rowFirst, highIndex))
        logMax = SpecialFunctions.Add(logFirst, logMax)
        If logMax < 0 Then logMax = 0

        ' The first pass only settles logMax; the second repeats the same terms to form weights,
        ' so both loops must use the same bounds and logOdds.
        For index = lowIndex To highIndex
            successes = index
            logTerm = LogBinomialTerm(rowFirst, successes) + LogBinomialTerm(rowSecond, total - successes) + successes * logOdds
            logMax = SpecialFunctions.Add(logTerm, logMax)
        Next index

        For index = lowIndex To highIndex
            successes = index
            logTerm = LogBinomialTerm(rowFirst, successes) + LogBinomialTerm(rowSecond, total - successes) + successes * logOdds
            weight = Exp(logTerm - logMax)
            totalWeight = totalWeight + weight

            If tailRequest.Phases = 0 Then
                If flipped = 0 Then
                    If index >= observed Then tailWeight = tailWeight + weight
                Else
                    If index <= observed Then tailWeight = tailWeight + weight
                End If
            Else
                If flipped = 1 Then
                    If index >= observed Then tailWeight = tailWeight + weight
                Else
                    If index <= observed Then tailWeight = tailWeight + weight
                End If
            End If
        Next index

        ' An empty or all-zero weight set gives Stiffness 0.
        If totalWeight > 0 Then
            tailRequest.Stiffness = tailWeight / totalWeight
        Else
            tailRequest.Stiffness = 0
        End If

    End Sub


    ''' <summary>
    ''' Returns Log of the binomial coefficient of total over chosen, taken from the shared
    ''' log-factorial table; for example, total 5 and chosen 2 give Log(120) - Log(2) - Log(6) =
    ''' Log(10). Both inputs are rounded with CInt first. For chosen at or below 0, or at or above
    ''' total, the result is 0, which is exact for chosen = 0 and chosen = total.
    ''' </summary>
    Public Function LogBinomialTerm(ByRef total As Double, ByRef chosen As Double) As Double

        Dim chosenCount As Integer
        Dim logValue As Double
        Dim totalCount As Integer = CInt(total)

        chosenCount = CInt(chosen)
        logValue = 0

        If chosenCount > 0.0# Then
            If chosenCount < totalCount Then
                ' Growing the table to totalCount first keeps all three indexes below in range,
                ' since chosenCount and totalCount - chosenCount are both smaller.
                EnsureLogTables(totalCount)
                logValue = GlobalSettings.NormalityPValues(totalCount) - GlobalSettings.NormalityPValues(chosenCount) - GlobalSettings.NormalityPValues(totalCount - chosenCount)
            End If
        End If

        LogBinomialTerm = logValue

    End Function


    'Romberg Integration on the Extended Midpoint Rule
    Public Function IntegrateAdaptive(ByRef state As GroupSequentialModule.SolverState) As Double

        ' Integrates over the interval from state.Sigma to state.Rho by refining a midpoint sum up
        ' to state.Iterations times, each level tripling the number of panels, and extrapolating
        ' the last five sums to zero step. It stops when the extrapolation error is within
        ' state.Phi times the estimate. Otherwise it returns the last estimate, which stays 0 when
        ' Iterations is 5 or fewer because no extrapolation runs.
        Dim errorEstimate As Double
        Dim stepSizes() As Double
        Dim estimate As Double
        Dim level As Integer
        Dim arraySize As Integer
        Dim order As Integer
        Dim orderLess As Integer
        Dim sums() As Double
        Dim offset As Integer
        Dim target As Double

        ' The arrays are 1-based and need room for index level + 1.
        arraySize = state.Iterations + 1
        order = 5
        orderLess = order - 1

        ReDim stepSizes(arraySize)

        ReDim sums(arraySize)

        ' stepSizes holds the squared step relative to the first level; tripling the panel count
        ' divides it by 9, matching the even-power error series of the midpoint rule.
        stepSizes(1) = 1.0#

        For level = 1 To state.Iterations
            RefineSimpsonStep(level, sums(level), state)
            If level > order Then
                ' offset selects entries level-4 to level; for example, level 6 uses entries 2 to
                ' 6.
                offset = level - orderLess - 1
                target = 0.0#

                ExtrapolatePolynomial(offset, stepSizes, sums, order, target, estimate, errorEstimate)

                If Math.Abs(errorEstimate) <= state.Phi * Math.Abs(estimate) Then

                    IntegrateAdaptive = estimate

                    GoTo Finish

                End If
            End If

            ' This copy is required: RefineSimpsonStep reads sums(level+1) as the previous level's
            ' value and overwrites it with the refined one.
            sums(level + 1) = sums(level)

            stepSizes(level + 1) = stepSizes(level) / 9.0#

        Next level

        IntegrateAdaptive = estimate

Finish:
    End Function

    'Integrand evaluation
    Public Function EvaluateIntegrand(ByRef point As Double, ByRef state As GroupSequentialModule.SolverState) As Double

        ' state.Retries selects the integrand. 1 is ScaledNormalDensity at point with mean 0 and
        ' sd 1, and 2 multiplies that by NormalCdf(Tau + Kappa*point). 3 takes the density at
        ' (Theta - point)/Lambda, divides it by Lambda and multiplies by NormalCdf((Omega -
        ' point)/Xi). Any other value returns 0.
        Dim cdfValue As Double
        Dim density As Double
        Dim sdValue As Double
        Dim meanValue As Double
        Dim cdfArg As Double


        Select Case state.Retries

            Case 1
                meanValue = 0.0#
                sdValue = 1.0#
                EvaluateIntegrand = DistributionFunctions.ScaledNormalDensity(point, meanValue, sdValue)


            Case 2

                meanValue = 0.0#
                sdValue = 1.0#
                density = DistributionFunctions.ScaledNormalDensity(point, meanValue, sdValue)

                cdfArg = state.Tau + state.Kappa * point

                cdfValue = DistributionFunctions.NormalCdf(cdfArg)

                EvaluateIntegrand = density * cdfValue

            Case 3
                cdfArg = (state.Theta - point) / state.Lambda

                meanValue = 0.0#

                density = DistributionFunctions.ScaledNormalDensity(cdfArg, meanValue, 1.0#)

                cdfArg = (state.Omega - point) / state.Xi

                cdfValue = DistributionFunctions.NormalCdf(cdfArg)

                ' Dividing by Lambda rescales the density of the standardized argument to the
                ' scale of point; Lambda and Xi must be nonzero.
                EvaluateIntegrand = density * cdfValue / state.Lambda


        End Select

    End Function


    '----------------------------------------------------------------------

    Public Sub ExtrapolatePolynomial(ByRef offset As Integer, ByRef xValues() As Double, ByRef yValues() As Double, ByRef pointCount As Integer, ByRef target As Double, ByRef estimate As Double, ByRef errorEstimate As Double)

        ' Evaluates at target the polynomial through the pointCount points of xValues and yValues
        ' at indexes offset+1 to offset+pointCount. The result starts from the tabulated value
        ' nearest target and adds one correction per column of a difference table held in cTable
        ' and dTable. The last correction is returned as errorEstimate. MaxPoints caps pointCount
        ' at 10.
        Const MaxPoints As Integer = 10
        Dim cTable() As Double
        Dim dTable() As Double

        Dim nearest As Integer

        Dim denominator As Double
        Dim minDiff As Double
        Dim diffW As Double
        Dim hLow As Double
        Dim hHigh As Double
        Dim pointIndex As Integer
        Dim column As Integer

        ReDim cTable(MaxPoints)
        ReDim dTable(MaxPoints)

        nearest = 1

        ' nearest tracks the x closest to target; on ties the earlier point is kept.
        minDiff = Math.Abs(target - xValues(1 + offset))

        For pointIndex = 1 To pointCount

            hLow = Math.Abs(target - xValues(pointIndex + offset))

            If hLow < minDiff Then
                nearest = pointIndex
                minDiff = hLow
            End If

            cTable(pointIndex) = yValues(pointIndex + offset)
            dTable(pointIndex) = yValues(pointIndex + offset)

        Next pointIndex

        estimate = yValues(nearest + offset)

        ' From here, nearest is a zero-based position in the difference table that moves as
        ' corrections are chosen.
        nearest = nearest - 1

        For column = 1 To pointCount - 1

            For pointIndex = 1 To pointCount - column

                hLow = xValues(pointIndex + offset) - target

                hHigh = xValues(pointIndex + column + offset) - target

                diffW = cTable(pointIndex + 1) - dTable(pointIndex)

                denominator = hLow - hHigh

                If denominator > 0 Then denominator = diffW / denominator

                dTable(pointIndex) = hHigh * denominator

                cTable(pointIndex) = hLow * denominator

            Next pointIndex

            ' The correction comes from cTable while the path can still move up and from dTable
            ' otherwise, which keeps the path through the middle of the table; each column adds
            ' one more order to the estimate.
            If 2 * nearest < pointCount - column Then
                errorEstimate = cTable(nearest + 1)
            Else
                errorEstimate = dTable(nearest)
                nearest = nearest - 1
            End If

            estimate = estimate + errorEstimate
        Next column

    End Sub


    '----------------------------------------------------------------------

    Public Sub RefineSimpsonStep(ByRef level As Integer, ByRef sum As Double, ByRef state As GroupSequentialModule.SolverState)

        ' Level 1 sets sum to the one-point midpoint value over the interval from Sigma to Rho.
        ' Each later level keeps the earlier sum, which must be passed in, and adds 2*3^(level-2)
        ' new midpoints, turning n panels into 3n. For example, with Sigma 0 and Rho 3 at level 2,
        ' stepSize is 1, the new points are 0.5 and 2.5, and sum becomes (3f(1.5) + 3(f(0.5) +
        ' f(2.5)))/3 = f(0.5) + f(1.5) + f(2.5).
        Dim doubleStep As Double
        Dim stepSize As Double
        Dim pointCount As Integer
        Dim index As Integer
        Dim total As Double
        Dim pointCountValue As Double
        Dim value As Double
        Dim point As Double

        If level = 1 Then
            point = (state.Sigma + state.Rho) / 2.0#
            value = EvaluateIntegrand(point, state)
            sum = (state.Rho - state.Sigma) * value
        Else
            ' 3^(level-2) must fit in an Integer, which holds for level up to 21.
            pointCount = 3.0# ^ (level - 2)
            pointCountValue = pointCount
            stepSize = (state.Rho - state.Sigma) / (3.0# * pointCountValue)
            doubleStep = stepSize + stepSize
            ' The old midpoints sit at the centres of the panel thirds, so the new points
            ' alternate gaps of 2*stepSize and stepSize to skip them.
            point = state.Sigma + stepSize / 2.0#
            total = 0.0#

            For index = 1 To pointCount
                value = EvaluateIntegrand(point, state)
                total = total + value
                point = point + doubleStep
                value = EvaluateIntegrand(point, state)
                total = total + value
                point = point + stepSize
            Next index

            sum = (sum + (state.Rho - state.Sigma) * total / pointCountValue) / 3.0#
        End If
    End Sub


End Module
End Namespace
