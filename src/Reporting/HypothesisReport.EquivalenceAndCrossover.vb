' Turns computed statistics into hypothesis-test results for report output: decision labels from
' p-values, an equivalence test of an interval against a lower and an upper bound, proportion and
' difference intervals for a four-cell table, binomial random draws, and the real roots of a
' cubic. The routines share no module state; each works only through its ByRef arguments and fills
' fields of the passed structures in place. Throughout, -1.7E+308 marks a missing value, and
' results equal to it are passed on as missing rather than used in arithmetic. RunEquivalenceTest
' needs result.LowBound and result.UpBound set before the call, and the table routines read their
' four cell counts from Mean, StdDev, Minimum and Maximum.
Namespace Reporting
    Partial Module HypothesisReport

        ''' <summary>
        ''' Fills the three output texts for one test row; all other arguments are only read, even
        ''' though they are passed ByRef.
        ''' </summary>
        Public Sub AssignBoundLabels(ByRef value As Double, ByRef pValue As Double, ByRef alpha As Double, ByRef valueFormat As String, ByRef pValueFormat As String, ByRef missingText As String, ByRef rejectText As String, ByRef acceptText As String, ByRef valueText As String, ByRef pValueText As String, ByRef decisionText As String)
            ' A negative p-value or the sentinel value means the statistic could not be computed,
            ' so both numbers are blanked and only the missing text is shown.
            If pValue < 0.0# Or value = -1.7E+308 Then
                valueText = ""
                pValueText = ""
                decisionText = missingText
            Else
                valueText = ListSamples.FormatNumberValue(value, valueFormat)
                pValueText = ListSamples.FormatNumberValue(pValue, pValueFormat)
                ' The comparison is inclusive: with alpha 0.05, a p-value of exactly 0.05 gets the
                ' reject text.
                If pValue <= alpha Then
                    decisionText = rejectText
                Else
                    decisionText = acceptText
                End If
            End If
        End Sub

        ''' <summary>
        ''' Equivalence test with two one-sided tests: each bound gets its own root-solved statistic
        ''' and p-value, and the interval in result.CI is also checked directly against LowBound and
        ''' UpBound. The output fields of result are filled in place.
        ''' </summary>
        Public Sub RunEquivalenceTest(ByRef method As Integer, ByRef value1 As Double, ByRef value2 As Double, ByRef value3 As Double, ByRef value4 As Double, ByRef result As EstimateTypes.EquivTestType)
            ' Fills result.Z and result.CI from the four inputs using the chosen method; the
            ' interval is what the bound checks below rely on.
            DifferenceLimits.ComputeLimits(method, value1, value2, value3, value4, result.Z, result.CI)
            Dim highStart As Double, lowStart As Double
            ' Parameter block for function 12 of the evaluator, indexed from 1: the four inputs,
            ' the bound under test, a side flag and the method.
            Dim parms(7) As Double
            parms(1) = value1
            parms(2) = value2
            parms(3) = value3
            parms(4) = value4
            parms(5) = result.LowBound
            parms(6) = 1.0#
            parms(7) = method
            Dim maxIterations As Integer = 500
            Dim tolerance As Double = 0.000000000001
            Dim lowerRoot As Double
            Dim upperRoot As Double

            ' Looks between -10 and 10 for a pair of points that brackets a root of function 12
            ' for the lower-bound parameters.
            Evaluator.BracketRootScan(12, -10.0#, 10.0#, 1.0#, lowStart, highStart, parms, maxIterations)
            ' Equal ends mean no bracket was found, so the lower end is moved to -10 to give
            ' Brent's method a non-empty interval to search.
            If lowStart = highStart Then
                lowStart = -10.0#
            End If
            lowerRoot = Evaluator.SolveRootBrent(12, 0, lowStart, highStart, tolerance, parms, maxIterations)
            If lowerRoot <> -1.7E+308 Then
                ' The root acts as a standard normal statistic, so its normal CDF is the one-sided
                ' p-value for the lower bound.
                result.PValue1 = DistributionFunctions.NormalCdf(lowerRoot)
            Else
                result.PValue1 = -1.7E+308
            End If
            ' The same function is reused for the upper bound by swapping in UpBound and clearing
            ' the side flag; parms(1) to parms(4) and parms(7) stay as set.
            parms(5) = result.UpBound
            parms(6) = 0.0#
            Evaluator.BracketRootScan(12, -10.0#, 10.0#, 1.0#, lowStart, highStart, parms, maxIterations)
            upperRoot = Evaluator.SolveRootBrent(12, 0, lowStart, highStart, tolerance, parms, maxIterations)

            If upperRoot <> -1.7E+308 Then
                result.PValue2 = DistributionFunctions.NormalCdf(upperRoot)
            Else
                result.PValue2 = -1.7E+308
            End If
            If result.PValue1 <> -1.7E+308 And result.PValue2 <> -1.7E+308 Then
                ' The overall equivalence p-value is the larger of the two one-sided p-values, so
                ' equivalence is only as strong as the weaker side.
                result.PValue = SpecialFunctions.MaxValue(result.PValue1, result.PValue2)
            Else
                result.PValue = -1.7E+308
            End If
            If result.CI.Lower <> -1.7E+308 And result.CI.Upper <> -1.7E+308 Then
                ' Both ends must lie inside the bounds for the first label; an interval that
                ' crosses either bound gets the second.
                If result.CI.Lower >= result.LowBound And result.CI.Upper <= result.UpBound Then
                    result.Decision = StringTable.ReadString(202321)
                Else
                    result.Decision = StringTable.ReadString(202328)
                End If
                ' The smallest symmetric margin that would still contain the interval, e.g. a CI
                ' of -0.3 to 0.5 gives 0.5.
                result.MinBound = SpecialFunctions.MaxValue(System.Math.Abs(result.CI.Lower), System.Math.Abs(result.CI.Upper))
            Else
                result.Decision = StringTable.ReadString(167297)
                result.MinBound = -1.7E+308
            End If

            ' Decision2 judges only the upper end against UpBound, and Decision1 below only the
            ' lower end against LowBound, so each side can be reported on its own even when the
            ' other end is missing.
            If result.CI.Upper <> -1.7E+308 Then
                If result.CI.Upper <= result.UpBound Then
                    result.Decision2 = StringTable.ReadString(202321)
                Else
                    result.Decision2 = StringTable.ReadString(202328)
                End If
            Else
                result.Decision2 = StringTable.ReadString(167297)
            End If
            If result.CI.Lower <> -1.7E+308 Then
                If result.CI.Lower >= result.LowBound Then
                    result.Decision1 = StringTable.ReadString(202321)
                Else
                    result.Decision1 = StringTable.ReadString(202328)
                End If
            Else
                result.Decision1 = StringTable.ReadString(167297)
            End If
        End Sub

        ''' <summary>
        ''' Treats Mean, StdDev, Minimum and Maximum as cells a, b, c, d of a two-by-two layout,
        ''' derives the margins, the total and the row and column shares, then fills the intervals
        ''' in core.
        ''' </summary>
        Public Sub ComputeCrossoverStatistics(ByRef alpha As Double, ByRef core As EstimateTypes.ModelCore)
            core.Delta = core.Mean
            core.Epsilon = core.StdDev
            core.Zeta = core.Minimum
            core.Eta = core.Maximum
            ' Bias and Weight are the column sums a+c and b+d; Offset and Scale below are the row
            ' sums a+b and c+d.
            core.Bias = core.Mean + core.Minimum
            core.Weight = core.StdDev + core.Maximum
            core.Offset = core.Mean + core.StdDev
            core.Scale = core.Minimum + core.Maximum
            ' Grand total, e.g. cells 10, 30, 20, 40 give 100, so Slope is 0.4, Intercept 0.6, Tau
            ' 0.3 and Lambda 0.7.
            core.Variance = core.Bias + core.Weight
            core.Slope = core.Offset / core.Variance
            core.Intercept = core.Scale / core.Variance
            core.Tau = core.Bias / core.Variance
            core.Lambda = core.Weight / core.Variance
            ' Row-wise shares need a positive row sum; with cells 10 and 30 Gain is 0.25 and Loss
            ' 0.75, and an empty row gets the sentinel for both.
            If core.Offset > 0.0# Then
                core.Gain = core.Delta / core.Offset
                core.Loss = core.Epsilon / core.Offset
            Else
                core.Gain = -1.7E+308
                core.Loss = -1.7E+308
            End If
            If core.Scale > 0.0# Then
                core.Drift = core.Zeta / core.Scale
                core.Shift = core.Eta / core.Scale
            Else
                core.Drift = -1.7E+308
                core.Shift = -1.7E+308
            End If
            ' Column-wise shares follow the same guard: Rate and Momentum split the first column,
            ' Ratio and Sigma split the second.
            If core.Bias > 0.0# Then
                core.Rate = core.Delta / core.Bias
                core.Momentum = core.Zeta / core.Bias
            Else
                core.Rate = -1.7E+308
                core.Momentum = -1.7E+308
            End If
            If core.Weight > 0.0# Then
                core.Ratio = core.Epsilon / core.Weight
                core.Sigma = core.Eta / core.Weight
            Else
                core.Ratio = -1.7E+308
                core.Sigma = -1.7E+308
            End If
            ' nullValue is never assigned here, so both proportion intervals get its default of
            ' zero.
            Dim nullValue As Double
            IntervalCalculator.ComputeSingleProportionLimits(1, core.Delta, core.Offset, nullValue, alpha, core.FirstInterval)
            IntervalCalculator.ComputeSingleProportionLimits(1, core.Eta, core.Scale, nullValue, alpha, core.SecondInterval)
            DifferenceLimits.ComputeLimits(8, core.Delta, core.Epsilon, core.Zeta, core.Eta, alpha, core.TrendInterval)
            ' The second call swaps a with b and c with d, so CurveInterval is the same difference
            ' computed with the columns exchanged.
            DifferenceLimits.ComputeLimits(8, core.Epsilon, core.Delta, core.Eta, core.Zeta, alpha, core.CurveInterval)
            ComputeExactLimits(core.Delta, core.Epsilon, core.Zeta, core.Eta, alpha, core.UpperBand, core.LeftBand)
        End Sub

        ''' <summary>
        ''' Same cell layout and shares as ComputeCrossoverStatistics, plus the diagonal sums and
        ''' intervals for every share; table.Count and table.Iterations choose how the intervals are
        ''' computed.
        ''' </summary>
        Public Sub AnalyzeTable(ByRef testValue As Double, ByRef alpha As Double, ByRef table As EstimateTypes.ModelParameters)
            table.Delta = table.Mean
            table.Epsilon = table.StdDev
            table.Zeta = table.Minimum
            table.Eta = table.Maximum
            table.Bias = table.Mean + table.Minimum
            table.Weight = table.StdDev + table.Maximum
            table.Offset = table.Mean + table.StdDev
            table.Scale = table.Minimum + table.Maximum
            ' Skewness is the diagonal sum a+d and Kurtosis the off-diagonal sum b+c; each is
            ' later taken as a share of the total.
            table.Skewness = table.Mean + table.Maximum
            table.Kurtosis = table.StdDev + table.Minimum
            table.Variance = table.Bias + table.Weight
            table.Slope = table.Offset / table.Variance
            table.Intercept = table.Scale / table.Variance
            table.Tau = table.Bias / table.Variance
            table.Lambda = table.Weight / table.Variance
            If table.Offset > 0.0# Then
                table.Gain = table.Delta / table.Offset
                table.Loss = table.Epsilon / table.Offset
            Else
                table.Gain = -1.7E+308
                table.Loss = -1.7E+308
            End If
            If table.Scale > 0.0# Then
                table.Drift = table.Zeta / table.Scale
                table.Shift = table.Eta / table.Scale
            Else
                table.Drift = -1.7E+308
                table.Shift = -1.7E+308
            End If
            If table.Bias > 0.0# Then
                table.Rate = table.Delta / table.Bias
                table.Momentum = table.Zeta / table.Bias
            Else
                table.Rate = -1.7E+308
                table.Momentum = -1.7E+308
            End If
            If table.Weight > 0.0# Then
                table.Ratio = table.Epsilon / table.Weight
                table.Sigma = table.Eta / table.Weight
            Else
                table.Ratio = -1.7E+308
                table.Sigma = -1.7E+308
            End If
            Dim nullValue As Double
            ' testValue only becomes the null value when Count is zero; otherwise nullValue stays
            ' at zero.
            If table.Count = 0 Then
                nullValue = testValue
            End If
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Delta, table.Offset, nullValue, alpha, table.FirstInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Eta, table.Scale, nullValue, alpha, table.SecondInterval)
            ' Beta adds the point values of the first two intervals, so it needs both calls above
            ' to have run first.
            table.Beta = table.FirstInterval.Value + table.SecondInterval.Value
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Epsilon, table.Offset, nullValue, alpha, table.SlopeInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Zeta, table.Scale, nullValue, alpha, table.ResidualInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Delta, table.Bias, nullValue, alpha, table.MinInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Eta, table.Weight, nullValue, alpha, table.LowerBand)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Epsilon, table.Weight, nullValue, alpha, table.InterceptInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Zeta, table.Bias, nullValue, alpha, table.MeanInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Offset, table.Variance, nullValue, alpha, table.MaxInterval)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Skewness, table.Variance, nullValue, alpha, table.SlopeBand)
            IntervalCalculator.ComputeSingleProportionLimits(table.Count, table.Kurtosis, table.Variance, nullValue, alpha, table.InterceptBand)
            Dim method As Integer
            ' Maps Iterations 0 to 4 onto a difference-interval method; any other value leaves
            ' method at zero.
            Select Case table.Iterations
                Case 0
                    method = 19
                Case 1
                    method = 119
                Case 2
                    method = 8
                Case 3
                    method = 5
                Case 4
                    method = 6
            End Select
            DifferenceLimits.ComputeLimits(method, table.Delta, table.Epsilon, table.Zeta, table.Eta, alpha, table.TrendInterval)
            DifferenceLimits.ComputeLimits(method, table.Epsilon, table.Delta, table.Eta, table.Zeta, alpha, table.CurveInterval)
            ' The unqualified call goes to a ComputeLimits in this module, which fills three bands
            ' from the same four cells.
            ComputeLimits(table.Delta, table.Epsilon, table.Zeta, table.Eta, alpha, table.UpperBand, table.LeftBand, table.RightBand)
        End Sub

        ''' <summary>
        ''' Draws sampleCount binomial values by inverting a cumulative table. Results go in
        ''' samples(1) to samples(sampleCount), and element 0 is left unused.
        ''' </summary>
        Public Sub SampleBinomialValues(ByRef trials As Integer, ByRef probability As Double, ByRef sampleCount As Integer, ByRef samples As Integer())
            ReDim samples(sampleCount)
            Dim cumulative(), uniform As Double
            Dim lowIndex As Integer
            Dim sampleIndex As Integer
            Dim highIndex As Integer
            Dim drawn As Integer
            ' Degenerate cases come first and return early, which also keeps Math.Log away from a
            ' zero probability or complement.
            If probability <= 0.0# Or trials < 1 Then
                For index As Integer = 1 To sampleCount
                    samples(index) = 0
                Next
                Return
            End If
            If probability >= 1.0# Then
                For index As Integer = 1 To sampleCount
                    samples(index) = trials
                Next
                Return
            End If
            ReDim cumulative(trials)
            Dim complement As Double = 1.0# - probability
            Dim logProbability As Double = Math.Log(probability)
            Dim logComplement As Double = Math.Log(complement)
            Dim logOdds As Double = logProbability - logComplement
            ' The table starts from P(0) = (1-p)^n, worked in logs so that large trial counts do
            ' not underflow before the recursion starts.
            Dim logTerm As Double = trials * logComplement
            Dim term As Double = Math.Exp(logTerm)
            Dim searchLimit As Integer
            cumulative(0) = term
            searchLimit = trials + trials
            For index As Integer = 1 To trials
                ' Each term comes from the previous one as P(k) = P(k-1) * p/(1-p) * (n-k+1)/k,
                ' added in log space; for n = 3 and p = 0.5 the cumulative table is 0.125, 0.5,
                ' 0.875, 1.0.
                logTerm = logTerm + logOdds + Math.Log(CDbl(trials - index + 1)) - Math.Log(CDbl(index))
                term = Math.Exp(logTerm)
                cumulative(index) = cumulative(index - 1) + term
            Next
            For sampleIndex = 1 To sampleCount
                uniform = TextBuilder.NextDouble()
                lowIndex = 0
                highIndex = trials
                ' Uniforms below P(0) give 0 and those above the second-to-last cumulative value
                ' give n, so the search only runs between those ends.
                If uniform < cumulative(0) Then
                    drawn = 0
                ElseIf uniform > cumulative(trials - 1) Then
                    drawn = trials
                Else
                    ' Binary search for the smallest k with u <= cumulative(k), capped at 2n
                    ' passes; e.g. u = 0.6 with the table above tries k = 2, since CInt rounds 1.5
                    ' to even, and stops there because 0.5 < 0.6 <= 0.875.
                    For index As Integer = 1 To searchLimit
                        If lowIndex = highIndex Then
                            drawn = lowIndex
                            Exit For
                        ElseIf highIndex - lowIndex > 1 Then
                            drawn = CInt((lowIndex + highIndex) / 2.0#)
                            If uniform > cumulative(drawn) Then
                                lowIndex = drawn
                            ElseIf uniform <= cumulative(drawn - 1) Then
                                highIndex = drawn
                            Else
                                Exit For
                            End If
                        Else
                            ' Adjacent ends: pick the upper one only if u is above the lower end's
                            ' cumulative value.
                            If uniform > cumulative(lowIndex) Then
                                drawn = highIndex
                            Else
                                drawn = lowIndex
                            End If
                        End If
                    Next
                End If
                samples(sampleIndex) = drawn
            Next
        End Sub

        ''' <summary>
        ''' Real roots of c4*x^3 + c3*x^2 + c2*x + c1, with coefficients indexed 1 to 4 from the
        ''' constant term up. Roots are returned in roots(1..rootCount), and quadratic results
        ''' marked with the sentinel are not counted.
        ''' </summary>
        Public Sub SolveCubicRoots(ByRef coefficients As Double(), ByRef roots As Double(), ByRef rootCount As Integer)
            Dim a2 As Double
            Dim offsetTerm As Double
            Dim a1 As Double
            Dim a0 As Double
            Dim cubeDivisor As Double = 27.0#
            ReDim roots(3)
            Dim leading As Double = coefficients(4)
            rootCount = 0
            If leading = 0.0# Then
                ' With no cubic term the remaining three coefficients form a quadratic.
                IntervalCalculator.SolveQuadratic(coefficients(3), coefficients(2), coefficients(1), roots(1), roots(2))
                If roots(1) <> -1.7E+308 Then rootCount = 1
                If roots(2) <> -1.7E+308 Then rootCount = rootCount + 1
            ElseIf coefficients(1) = 0.0# Then
                ' A zero constant term factors out x, so the quadratic in the upper three
                ' coefficients gives the other roots and 0 is stored after them.
                IntervalCalculator.SolveQuadratic(coefficients(4), coefficients(3), coefficients(2), roots(1), roots(2))
                If roots(1) <> -1.7E+308 Then rootCount = 1
                If roots(2) <> -1.7E+308 Then rootCount = rootCount + 1
                rootCount = rootCount + 1
                roots(rootCount) = 0.0#
            Else
                ' Normalising to a monic cubic and substituting x = t - a2/3 gives the depressed
                ' form t^3 + p*t + q used by Cardano's method.
                a2 = coefficients(3) / leading
                a1 = coefficients(2) / leading
                a0 = coefficients(1) / leading
                Dim cosArg As Double, discriminant As Double
                Dim p As Double = (3.0# * a1 - a2 * a2) / 3.0#
                Dim amplitude As Double, angle As Double
                Dim q As Double = a0 + 2.0# * a2 * a2 * a2 / cubeDivisor - a2 * a1 / 3.0#
                ' (p/3)^3 + (q/2)^2 picks the case: positive gives one real root, zero gives a
                ' repeated root, negative gives three distinct real roots.
                discriminant = p * p * p / cubeDivisor + q * q / 4.0#
                Dim root1 As Double
                Dim root2 As Double
                Dim root3 As Double
                Dim sqrtDiscriminant As Double
                Dim rootU As Double
                Dim rootV As Double
                Dim cubeArg As Double
                If discriminant > 0.0# Then
                    rootCount = 1
                    sqrtDiscriminant = Math.Sqrt(discriminant)
                    cubeArg = sqrtDiscriminant - q / 2.0#
                    rootU = RationalFunctions.CubeRoot(cubeArg)
                    cubeArg = -sqrtDiscriminant - q / 2.0#
                    rootV = RationalFunctions.CubeRoot(cubeArg)
                    roots(1) = rootU + rootV - a2 / 3.0#
                ElseIf discriminant = 0.0# Then
                    rootCount = 2
                    cubeArg = -q / 2.0#
                    rootU = RationalFunctions.CubeRoot(cubeArg)
                    ' With a zero discriminant u = v, so the roots are 2u and -u, each shifted
                    ' back by -a2/3.
                    roots(1) = rootU + rootU - a2 / 3.0#
                    roots(2) = -rootU - a2 / 3.0#
                Else
                    rootCount = 3
                    ' Trigonometric form for three real roots; e.g. x^3 - 6x^2 + 11x - 6 gives p =
                    ' -1, q = 0 and an angle of pi/2, so the three cosine terms produce 3, 1 and
                    ' 2.
                    cosArg = Math.Abs(p) / 3.0#
                    cosArg = Math.Pow(cosArg, 3.0#)
                    cosArg = -q / 2.0# / Math.Sqrt(cosArg)
                    angle = SpecialFunctions.ArcCos(cosArg)
                    offsetTerm = -a2 / 3.0#
                    amplitude = -2.0# * Math.Sqrt(Math.Abs(p / 3.0#))
                    root1 = offsetTerm - amplitude * Math.Cos(angle / 3.0#)
                    root2 = offsetTerm + amplitude * Math.Cos((angle - 3.14159265358979) / 3.0#)
                    root3 = offsetTerm + amplitude * Math.Cos((angle + 3.14159265358979) / 3.0#)
                    ' Orders the three roots ascending, so for the example above roots holds 1, 2,
                    ' 3.
                    If root1 < root2 And root1 < root3 Then
                        roots(1) = root1
                        If root2 < root3 Then
                            roots(2) = root2
                            roots(3) = root3
                        Else
                            roots(2) = root3
                            roots(3) = root2
                        End If
                    ElseIf root2 < root1 And root2 < root3 Then
                        roots(1) = root2
                        If root1 < root3 Then
                            roots(2) = root1
                            roots(3) = root3
                        Else
                            roots(2) = root3
                            roots(3) = root1
                        End If
                    Else
                        roots(1) = root3
                        If root1 < root2 Then
                            roots(2) = root1
                            roots(3) = root2
                        Else
                            roots(2) = root2
                            roots(3) = root1
                        End If
                    End If
                End If
            End If
        End Sub
    End Module
End Namespace
