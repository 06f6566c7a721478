' Statistical distribution routines for the Reporting module. InterpolateTailProbability finds a
' tail probability for a statistic q, using coefficient rows that LoadLookupTables stores once in
' the GlobalSettings arrays. Two root solvers turn a probability back into a statistic by secant
' steps. The gamma family is layered: ChiSquareCdf and ScaledRegularizedGamma call
' RegularizedGammaP, which calls GammaSeries or GammaContinuedFraction, and
' InverseRegularizedGamma bisects on RegularizedGammaP. GlobalSettings.PlotRatio is the shared
' convergence tolerance for the gamma routines. Most parameters are ByRef, so any write to a
' parameter reaches the caller's variable.
Namespace Reporting
Partial Module DistributionFunctions


    ''' <summary>
    ''' Two groups are handled in closed form through the t distribution. Any other count goes
    ''' through the table path: interpolate the table between two degrees-of-freedom rows, fit a
    ''' smooth curve over probability, then bracket qValue by linear interpolation and repeat until
    ''' the result is stable.
    ''' </summary>
    Public Function InterpolateTailProbability _
            (ByRef qValue As Double, ByRef numberOfGroups As Double, ByRef degreesOfFreedom As Double) As Double
        'Returns the upper tail probability of the range statistic.

        'qValue = numeric value of the statistic.
        'numberOfGroups = number of groups.
        'degreesOfFreedom = degrees of freedom.

        Dim correction As Single
        ' Indexes 1 to 8 hold the table's probability levels, indexes 9 to 11 are filled later
        ' with smaller levels, index 0 is scratch for the previous estimate, and index 12 stays 0.
        Dim probabilities() As Double
        Dim index As Integer
        Dim upperRow As Integer
        Dim lowerRow As Integer
        Dim bestIndex As Integer
        ' Holds a 3 by 3 normal-equation system plus its right-hand column in column 4 (row and
        ' column 0 are unused). It is a fresh zeroed local on each call, which the += sums below
        ' rely on. After back substitution, column 4 holds the three quadratic coefficients.
        Dim matrix(3, 4) As Single
        Dim maxIterations As Integer
        Dim iteration As Integer
        Dim tableRows(2) As String
        Dim result As Double
        Dim upperDf As Long
        Dim lowerDf As Long
        Dim tValues(12) As Single
        Dim normalScores(8) As Single
        Dim ratios(12) As Single
        Dim upperSquares(8) As Single
        Dim lowerSquares(8) As Single
        Dim logRatios(8) As Single

        Dim tCdf As Double
        Dim lowerCoefficient1 As Double
        Dim lowerCoefficient2 As Double
        Dim lowerCoefficient3 As Double
        Dim lowerCoefficient4 As Double
        Dim upperCoefficient1 As Double
        Dim upperCoefficient2 As Double
        Dim upperCoefficient3 As Double
        Dim upperCoefficient4 As Double
        Dim logGroups As Double
        Dim logSquared As Double
        Dim logCubed As Double
        Dim logFourth As Double
        Dim upperFactor As Double
        Dim lowerFactor As Double
        Dim relativeChange As Double

        If numberOfGroups = 2 Then
            'two groups: two-sided t distribution
            tCdf = StudentTCdf(qValue / Math.Sqrt(2), degreesOfFreedom)
            ' Turns the one-sided CDF into the two-sided central probability 1 - 2(1 - F). For
            ' example, F = 0.975 gives 0.95, so the result is 0.05.
            tCdf = 1 - (1 - tCdf) * 2
            If tCdf > 1 Then tCdf = 1
            If tCdf < 0 Then tCdf = 0
            result = 1 - tCdf
        Else

            ' Must come before any reads of GlobalSettings.VariableNames and SampleValues, because
            ' those arrays are only filled here.
            LoadLookupTables()

            ' The values fall as the index rises, so the critical values computed from them rise
            ' with the index. The bracketing below relies on that order.
            probabilities = New Double() {0, 0.5, 0.25, 0.1, 0.05, 0.025, 0.01, 0.005, 0.001, 0, 0, 0, 0}

            'find the table rows whose degrees of freedom enclose the given degrees of freedom
            For index = 2 To 26
                ' Picks the pair of adjacent rows where SampleValues(index - 1) <= df <
                ' SampleValues(index). When several pairs match, the last one wins. When none
                ' match, both rows stay 0.
                If (degreesOfFreedom = GlobalSettings.SampleValues(index - 1) Or degreesOfFreedom > GlobalSettings.SampleValues(index - 1)) And degreesOfFreedom < GlobalSettings.SampleValues(index) Then
                    lowerRow = index - 1
                    upperRow = index
                End If
            Next index

            ' Each row is one string: nine characters of degrees of freedom, then one 48-character
            ' block per probability level.
            tableRows(1) = GlobalSettings.VariableNames(lowerRow)
            tableRows(2) = GlobalSettings.VariableNames(upperRow)

            ' Converted to Long so they can be used in the 1/df interpolation and the three-group
            ' correction.
            lowerDf = CLng(GlobalSettings.SampleValues(lowerRow))
            upperDf = CLng(GlobalSettings.SampleValues(upperRow))

            ' Stays 0 unless there are exactly three groups, so the factors below are then plain
            ' polynomials.
            correction = 0
            ' For level k, the four 12-character fields start at character (k-1)*48 + 10, 22, 34
            ' and 46. For example, level 2 reads characters 58, 70, 82 and 94. Val reads each
            ' field as a number.
            For index = 1 To 8

                ' The three-group adjustment depends on the level's normal quantile and on
                ' lowerDf, with one formula above 4 degrees of freedom and another at 4 or below.
                If numberOfGroups = 3 Then
                    correction = -0.002 / (1 + 12 * NormalQuantile(1 - probabilities(index)) ^ 2)
                    If lowerDf > 4 Then
                        correction = correction + 0.005235602094240838 / lowerDf
                    Else
                        correction = correction + 0.0019342359767891683 - 0.003205128205128205 / lowerDf
                    End If
                End If

                'coefficients of the lower and upper table rows
                lowerCoefficient1 = Val(Mid(tableRows(1), (index - 1) * 48 + 10, 12))
                lowerCoefficient2 = Val(Mid(tableRows(1), (index - 1) * 48 + 22, 12))
                lowerCoefficient3 = Val(Mid(tableRows(1), (index - 1) * 48 + 34, 12))
                lowerCoefficient4 = Val(Mid(tableRows(1), (index - 1) * 48 + 46, 12))
                upperCoefficient1 = Val(Mid(tableRows(2), (index - 1) * 48 + 10, 12))
                upperCoefficient2 = Val(Mid(tableRows(2), (index - 1) * 48 + 22, 12))
                upperCoefficient3 = Val(Mid(tableRows(2), (index - 1) * 48 + 34, 12))
                upperCoefficient4 = Val(Mid(tableRows(2), (index - 1) * 48 + 46, 12))

                ' The polynomials are in ln(numberOfGroups - 1). For three groups that is ln 2,
                ' about 0.693.
                logGroups = Math.Log(numberOfGroups - 1)
                logSquared = logGroups * logGroups
                logCubed = logGroups * logSquared
                logFourth = logSquared * logSquared

                ' Each factor is 1 plus a fourth-degree polynomial in that log, plus the
                ' correction, using one table row's coefficients.
                lowerFactor = 1 + lowerCoefficient1 * logGroups + lowerCoefficient2 * logSquared + lowerCoefficient3 * logCubed + lowerCoefficient4 * logFourth + correction
                upperFactor = 1 + upperCoefficient1 * logGroups + upperCoefficient2 * logSquared + upperCoefficient3 * logCubed + upperCoefficient4 * logFourth + correction

                ' The squared factors are interpolated linearly in 1/df, and the ratio is the
                ' square root of the result. At df = lowerDf the ratio equals |lowerFactor|, and
                ' at df = upperDf it equals |upperFactor|.
                lowerSquares(index) = lowerFactor * lowerFactor
                upperSquares(index) = upperFactor * upperFactor

                'interpolate in the reciprocal of the degrees of freedom
                ratios(index) = Math.Sqrt(lowerSquares(index) + (1 / degreesOfFreedom - 1 / lowerDf) * (upperSquares(index) - lowerSquares(index)) / (1 / upperDf - 1 / lowerDf))
                ' Maps each probability to a score in (-1, 0) through the normal quantile at 1 -
                ' p/2. This score is the regressor of the quadratic fit.
                normalScores(index) = -1 / (1 + 1.5 * NormalQuantile(1 - probabilities(index) / 2))
                ' Adding numberOfGroups/df before the log gives the fitted response. The inverse
                ' step later subtracts the same amount after Exp.
                logRatios(index) = Math.Log(ratios(index) + numberOfGroups / degreesOfFreedom)
            Next index

            'quadratic regression of the log ratios on the normal scores
            For index = 1 To 8

                'sums of the normal equations
                matrix(1, 1) = matrix(1, 1) + 1
                ' Accumulates the sums of s^0 to s^4 and the cross sums with the log ratios. After
                ' the loop, matrix(1,1) is 8.
                matrix(1, 2) = matrix(1, 2) + normalScores(index)
                matrix(1, 3) = matrix(1, 3) + normalScores(index) ^ 2
                matrix(1, 4) = matrix(1, 4) + logRatios(index)
                matrix(2, 3) = matrix(2, 3) + normalScores(index) ^ 3
                matrix(2, 4) = matrix(2, 4) + normalScores(index) * logRatios(index)
                matrix(3, 3) = matrix(3, 3) + normalScores(index) ^ 4
                matrix(3, 4) = matrix(3, 4) + normalScores(index) ^ 2 * logRatios(index)

            Next index

            ' Fills the lower triangle from the symmetric sums. Gaussian elimination without
            ' pivoting follows, so a zero pivot in matrix(1,1), matrix(2,2) or matrix(3,3) would
            ' divide by zero.
            matrix(2, 1) = matrix(1, 2)
            matrix(2, 2) = matrix(1, 3)
            matrix(3, 1) = matrix(1, 3)
            matrix(3, 2) = matrix(2, 3)

            'elimination
            matrix(2, 2) = matrix(2, 2) - matrix(2, 1) * matrix(1, 2) / matrix(1, 1)
            matrix(2, 3) = matrix(2, 3) - matrix(2, 1) * matrix(1, 3) / matrix(1, 1)
            matrix(2, 4) = matrix(2, 4) - matrix(2, 1) * matrix(1, 4) / matrix(1, 1)

            matrix(3, 2) = matrix(3, 2) - matrix(3, 1) * matrix(1, 2) / matrix(1, 1)
            matrix(3, 3) = matrix(3, 3) - matrix(3, 1) * matrix(1, 3) / matrix(1, 1)
            matrix(3, 4) = matrix(3, 4) - matrix(3, 1) * matrix(1, 4) / matrix(1, 1)

            ' Second elimination step. Row 3 now holds one unknown, so back substitution can start
            ' from it.
            matrix(3, 3) = matrix(3, 3) - matrix(3, 2) * matrix(2, 3) / matrix(2, 2)
            matrix(3, 4) = matrix(3, 4) - matrix(3, 2) * matrix(2, 4) / matrix(2, 2)

            'back substitution
            matrix(3, 4) = matrix(3, 4) / matrix(3, 3)
            ' Solves the unknowns in reverse order. Afterwards matrix(1,4), matrix(2,4) and
            ' matrix(3,4) are the constant, linear and squared coefficients of the fit.
            matrix(2, 4) = (matrix(2, 4) - matrix(2, 3) * matrix(3, 4)) / matrix(2, 2)
            matrix(1, 4) = (matrix(1, 4) - matrix(1, 2) * matrix(2, 4) - matrix(1, 3) * matrix(3, 4)) / matrix(1, 1)

            'extend the probabilities with smaller values
            For index = 9 To 11
                ' Each new level is a tenth of the one before it, giving 0.0001, 0.00001 and
                ' 0.000001. Their ratios come from the fitted curve, because the table has no rows
                ' for them.
                probabilities(index) = probabilities(index - 1) / 10
                normalScores(0) = -1 / (1 + 1.5 * NormalQuantile(1 - probabilities(index) / 2))
                logRatios(0) = matrix(1, 4) + matrix(2, 4) * normalScores(0) + matrix(3, 4) * normalScores(0) ^ 2
                ratios(index) = Math.Exp(logRatios(0)) - numberOfGroups / degreesOfFreedom
            Next index

            'critical values for each probability
            For index = 1 To 11
                ' The critical value is the ratio times √2 times ComputeQuantile at 1 - p/2.
                ' bestIndex ends as the highest index whose critical value is below qValue. It
                ' stays 0 if qValue exceeds none of them.
                tValues(index) = ratios(index) * Math.Sqrt(2) * ComputeQuantile(1 - probabilities(index) / 2, degreesOfFreedom)
                If qValue > tValues(index) Then bestIndex = index
            Next index

            ' Sets the bracket ends in slots 1 and 3. Slot 2 receives the linear interpolation
            ' between them. For example, with p 0.05 and 0.025, critical values 3.0 and 3.5, and q
            ' = 3.2: 0.05 + 0.2 × (-0.025) / 0.5 = 0.04.
            probabilities(1) = probabilities(bestIndex)
            probabilities(3) = probabilities(bestIndex + 1)
            probabilities(2) = probabilities(bestIndex) + (qValue - tValues(bestIndex)) * (probabilities(bestIndex + 1) - probabilities(bestIndex)) / (tValues(bestIndex + 1) - tValues(bestIndex))

            'refine the interpolated probability
            maxIterations = 1000
            iteration = 0
            Do
                iteration = iteration + 1
                ' Saves the previous estimate so the relative change can be measured at the end of
                ' the pass.
                probabilities(0) = probabilities(2)

                ' bestIndex is not reset, so if qValue exceeds none of the three critical values,
                ' the index from the previous pass is reused.
                For index = 1 To 3
                    normalScores(0) = -1 / (1 + 1.5 * NormalQuantile(1 - probabilities(index) / 2))
                    logRatios(0) = matrix(1, 4) + matrix(2, 4) * normalScores(0) + matrix(3, 4) * normalScores(0) ^ 2
                    ratios(index) = Math.Exp(logRatios(0)) - numberOfGroups / degreesOfFreedom
                    tValues(index) = ratios(index) * Math.Sqrt(2) * ComputeQuantile(1 - probabilities(index) / 2, degreesOfFreedom)
                    If qValue > tValues(index) Then bestIndex = index
                Next index

                probabilities(1) = probabilities(bestIndex)
                probabilities(3) = probabilities(bestIndex + 1)
                probabilities(2) = probabilities(bestIndex) + (qValue - tValues(bestIndex)) * (probabilities(bestIndex + 1) - probabilities(bestIndex)) / (tValues(bestIndex + 1) - tValues(bestIndex))

                ' The loop stops once the estimate changes by less than 0.1 percent relative to
                ' itself, or after 1000 passes.
                relativeChange = Math.Abs((probabilities(2) - probabilities(0)) / probabilities(2))
            Loop Until relativeChange < 0.001 Or iteration >= maxIterations

            ' The returned value is half of the converged slot-2 probability.
            result = probabilities(2) / 2
        End If

        InterpolateTailProbability = result   'Result

    End Function



    ''' <summary>
    ''' Reads 26 rows through StringTable and keeps them in 1-based GlobalSettings arrays (slot 0 is
    ''' unused). GlobalSettings.ZeroIndex = 1 marks the work as done.
    ''' </summary>
    Public Sub LoadLookupTables()
        'loads the coefficient rows once; the first nine characters of each row hold its degrees of freedom

        Dim index As Integer

        ' The flag is set only after every row has been read and parsed. If a call stops part way,
        ' the next call loads everything again.
        If GlobalSettings.ZeroIndex = 1 Then Exit Sub

        ' ReDim without Preserve discards anything already in these arrays.
        ReDim GlobalSettings.VariableNames(26)
        ReDim GlobalSettings.SampleValues(26)

        GlobalSettings.VariableNames(1) = StringTable.ReadString(538636)
        GlobalSettings.VariableNames(2) = StringTable.ReadString(539424)
        GlobalSettings.VariableNames(3) = StringTable.ReadString(540212)
        GlobalSettings.VariableNames(4) = StringTable.ReadString(541000)
        GlobalSettings.VariableNames(5) = StringTable.ReadString(541788)
        GlobalSettings.VariableNames(6) = StringTable.ReadString(542576)
        GlobalSettings.VariableNames(7) = StringTable.ReadString(543364)
        GlobalSettings.VariableNames(8) = StringTable.ReadString(544152)
        GlobalSettings.VariableNames(9) = StringTable.ReadString(544940)
        GlobalSettings.VariableNames(10) = StringTable.ReadString(545728)
        GlobalSettings.VariableNames(11) = StringTable.ReadString(546516)
        GlobalSettings.VariableNames(12) = StringTable.ReadString(547304)
        GlobalSettings.VariableNames(13) = StringTable.ReadString(548092)
        GlobalSettings.VariableNames(14) = StringTable.ReadString(548880)
        GlobalSettings.VariableNames(15) = StringTable.ReadString(549668)
        GlobalSettings.VariableNames(16) = StringTable.ReadString(550456)
        GlobalSettings.VariableNames(17) = StringTable.ReadString(551244)
        GlobalSettings.VariableNames(18) = StringTable.ReadString(552032)
        GlobalSettings.VariableNames(19) = StringTable.ReadString(552820)
        GlobalSettings.VariableNames(20) = StringTable.ReadString(553608)
        GlobalSettings.VariableNames(21) = StringTable.ReadString(554396)
        GlobalSettings.VariableNames(22) = StringTable.ReadString(555184)
        GlobalSettings.VariableNames(23) = StringTable.ReadString(555972)
        GlobalSettings.VariableNames(24) = StringTable.ReadString(556760)
        GlobalSettings.VariableNames(25) = StringTable.ReadString(557548)
        GlobalSettings.VariableNames(26) = StringTable.ReadString(558336)

        For index = 1 To 26
            ' Val parses the leading digits of the first nine characters and returns 0 when there
            ' are none. InterpolateTailProbability uses these values to choose its rows.
            GlobalSettings.SampleValues(index) = Val(Left(GlobalSettings.VariableNames(index), 9))
        Next index

        GlobalSettings.ZeroIndex = 1

    End Sub


    ''' <summary>
    ''' Secant-style search for the statistic whose probability equals the target. The starting
    ''' points come from ApproximateTestStatistic, and each point's probability is taken as 1 minus
    ''' SolveForParameter. It returns 0 when degreesOfFreedom &lt; 1 or numberOfGroups &lt; 2, and
    ''' -1.7E+308 when the probability lies outside [0, 1].
    ''' </summary>
    Public Function SolveRootBrent _
            (ByRef probability As Double, ByRef numberOfGroups As Integer, ByRef degreesOfFreedom As Double) As Double
        'Returns the value of the statistic for the given probability.

        'probability = numeric value of probability.
        'numberOfGroups = number of groups.
        'degreesOfFreedom = degrees of freedom.

        Dim k As Double
        Dim y As Double
        Dim z0 As Double
        Dim z1 As Double

        Dim i As Integer
        Dim a0 As Integer

        Dim zz As Double
        Dim z As Double
        Dim cdf1 As Double
        Dim zcu As Double

        Dim cab As Double
        Dim err As Double

        Dim eps As Double
        Dim maxit As Integer

        SolveRootBrent = 0
        zcu = 0

        maxit = 20      'max iterations
        eps = 0.000001  'accuracy

        ' Checked before the probability check, so bad degrees of freedom or group count give 0
        ' even when the probability is also out of range.
        If degreesOfFreedom < 1 Or numberOfGroups < 2 Then Exit Function
        If probability < 0 Or probability > 1 Then
            SolveRootBrent = -1.7E+308
            Exit Function
        End If

        'set beginning values
        z = ApproximateTestStatistic(probability, numberOfGroups, degreesOfFreedom)

        'calculate y values
        cdf1 = 1
        ' a0 carries the group count into SolveForParameter and is then copied back to the ByRef
        ' parameter, so any change the callee makes there reaches this routine's caller.
        a0 = numberOfGroups
        err = SolveForParameter(z, a0, degreesOfFreedom)
        numberOfGroups = a0
        ' cdf1 is fixed at 1, so z0 is the complement of SolveForParameter's result and serves as
        ' the probability reached at z.
        z0 = cdf1 - err
        zcu = z
        SolveRootBrent = z

        'calculate difference of y values
        cab = Math.Abs(z0 - probability)

        ' The starting guess is returned as is when it already lands within 1e-6 of the target.
        If cab < eps Then Exit Function
        ' Chooses a second probability on the far side of the target. If z0 > p, z1 = p - 0.75(z0
        ' - p), so p = 0.9 and z0 = 0.95 give z1 = 0.8625. If z0 < p, the step is scaled by (1 -
        ' p)/(1 - z0) so it stays below 1.
        If z0 > probability Then z1 = 1.75 * probability - 0.75 * z0
        If z0 < probability Then z1 = probability + (probability - z0) * (1 - probability) _
                           / (1 - z0) * 0.75
        ' Clamps the second probability to [0, 0.9999999] before it is mapped to a second
        ' statistic.
        If z1 < 0 Then z1 = 0
        If z1 > 1 Then z1 = 0.9999999   'set maximum

        zz = ApproximateTestStatistic(z1, numberOfGroups, degreesOfFreedom)

        ' Runs at most 19 secant steps, for i from 2 to 20.
        For i = 2 To maxit
            err = SolveForParameter(zz, numberOfGroups, degreesOfFreedom)
            z1 = cdf1 - err
            'calculate differences
            k = z0 - probability
            ' k and y are the residuals at z and zz. zcu is where the line through (z, k) and (zz,
            ' y) crosses zero. When y equals k, the previous zcu is kept.
            y = z1 - probability

            'get interpolated value if possible
            If y - k <> 0 Then zcu = (y * z - k * zz) / (y - k)
            ' The return value is refreshed on every pass, so running out of iterations returns
            ' the latest zcu.
            SolveRootBrent = zcu 'get intermediate result

            'keep the better of the two points
            If Math.Abs(k) >= Math.Abs(y) Then
                ' The point with the smaller residual replaces the retained point (z, z0). The
                ' test just below checks that point against 5e-6. The new zcu becomes the trial
                ' point for the next pass.
                z = zz
                z0 = z1
            End If

            'get the result
            If Math.Abs(z0 - probability) < (eps * 5) Then Exit Function
            zz = zcu
            SolveRootBrent = zcu
        Next i

    End Function



    ''' <summary>
    ''' Same search as SolveRootBrent, except the probability at a point is SumLatticeTerms' result
    ''' used directly rather than a complement. The group count goes through a0 on every evaluation.
    ''' </summary>
    Public Function SolveRootSecant _
            (ByRef probability As Double, ByRef numberOfGroups As Integer, ByRef degreesOfFreedom As Double) As Double
        'Returns the value of the statistic for the given probability.

        'probability = numeric value of probability.
        'numberOfGroups = number of groups.
        'degreesOfFreedom = degrees of freedom.

        Dim z0 As Double
        Dim z1 As Double

        Dim k As Double
        Dim y As Double

        Dim maxit As Integer
        Dim a0 As Integer
        Dim i As Integer

        Dim zz As Double
        Dim z As Double
        Dim zcu As Double

        Dim cab As Double
        Dim err As Double
        Dim eps As Double

        SolveRootSecant = 0
        zcu = 0

        maxit = 20      'max iterations
        eps = 0.000001  'accuracy

        If degreesOfFreedom < 1 Or numberOfGroups < 2 Then Exit Function
        If probability < 0 Or probability > 1 Then
            SolveRootSecant = -1.7E+308
            Exit Function
        End If

        'set starting values
        z = ApproximateTestStatistic(probability, numberOfGroups, degreesOfFreedom)

        'calculate y values
        a0 = numberOfGroups
        ' a0 is copied back after each call, so any change the callee makes to it reaches the
        ' ByRef numberOfGroups and the caller.
        err = SumLatticeTerms(z, a0, degreesOfFreedom)
        numberOfGroups = a0
        z0 = err
        zcu = z
        SolveRootSecant = z

        'calculate differences
        cab = Math.Abs(z0 - probability)

        If cab < eps Then Exit Function
        If z0 > probability Then z1 = 1.75 * probability - 0.75 * z0
        If z0 < probability Then z1 = probability + (probability - z0) * (1 - probability) _
                           / (1 - z0) * 0.75
        If z1 < 0 Then z1 = 0
        If z1 > 1 Then z1 = 0.9999999   'set maximum

        zz = ApproximateTestStatistic(z1, numberOfGroups, degreesOfFreedom)

        For i = 2 To maxit

            a0 = numberOfGroups
            err = SumLatticeTerms(zz, a0, degreesOfFreedom)
            numberOfGroups = a0

            ' The lattice sum is used directly as the probability reached at zz. Everything after
            ' this line matches the other solver.
            z1 = err
            k = z0 - probability
            y = z1 - probability

            'get interpolated value if possible
            If y - k <> 0 Then zcu = (y * z - k * zz) / (y - k)
            SolveRootSecant = zcu 'get intermediate result

            'keep the better of the two points
            If Math.Abs(k) >= Math.Abs(y) Then
                z = zz
                z0 = z1
            End If

            'get the result
            If Math.Abs(z0 - probability) < (eps * 5) Then Exit Function
            zz = zcu
            SolveRootSecant = zcu
        Next i

    End Function

    ''' <summary>
    ''' The function has no As clause, so it returns Object. Lower, mode and upper are taken to be
    ''' ordered lower &lt;= mode &lt;= upper.
    ''' </summary>
    Public Function TriangularCumulative _
           (ByRef value As Double, ByRef mode As Double, ByRef lower As Double, ByRef upper As Double)
        'returns cumulative probability of triangular distribution.

        'value = numeric value.
        'mode = mode of the distribution.
        'lower = lower limit.
        'upper = upper limit.

        Dim lowerLimit As Double
        Dim upperLimit As Double
        Dim modeValue As Double
        Dim result As Double

        lowerLimit = lower
        modeValue = mode
        upperLimit = upper

        If value < lowerLimit Then
            result = 0
        ElseIf lowerLimit <= value And value < modeValue Then
            ' Rising branch. For example, with lower 0, mode 1, upper 3 and value 0.5: 0.25 / (3 ×
            ' 1) ≈ 0.0833. If mode equals lower, this branch cannot be reached, so its zero
            ' divisor is never used.
            result = (value - lowerLimit) * (value - lowerLimit) _
                / ((upperLimit - lowerLimit) * (modeValue - lowerLimit))
        ElseIf modeValue <= value And value < upperLimit Then
            ' Falling branch. With the same limits and value 2: 1 - 1 / (3 × 2) ≈ 0.8333. If mode
            ' equals upper, the value < upper test excludes this branch.
            result = 1 - (upperLimit - value) * (upperLimit - value) _
                / ((upperLimit - lowerLimit) * (upperLimit - modeValue))
        Else
            result = 1
        End If

        TriangularCumulative = result

    End Function


    ''' <summary>
    ''' Returns Object because there is no As clause. Values below lower give 0 and values above
    ''' upper give 1.
    ''' </summary>
    Public Function UniformCdf _
           (ByRef value As Double, ByRef lower As Double, ByRef upper As Double)
        'returns cumulative probability of uniform distribution.

        'value = numeric value.
        'lower = value of lower limit.
        'upper = value of upper limit.

        Dim lowerLimit As Double
        Dim upperLimit As Double
        Dim result As Double

        lowerLimit = lower
        upperLimit = upper

        If value < lowerLimit Then
            result = 0
        ElseIf lowerLimit <= value And value <= upperLimit Then
            ' Linear between the limits. For example, with limits 2 and 6 and value 3, the result
            ' is 0.25. When lower equals upper and value equals both, the Double division is 0/0,
            ' which gives NaN.
            result = (value - lowerLimit) / (upperLimit - lowerLimit)
        Else
            result = 1
        End If

        UniformCdf = result

    End Function

    ''' <summary>
    ''' Non-positive x, or a shape of exactly 0, gives 0 before any logarithm of x is taken.
    ''' </summary>
    Public Function RegularizedGammaP _
           (ByRef x As Double, ByRef shape As Double) As Double
        'Returns cumulative probability of gamma distribution.

        'x = numeric value.
        'shape = shape parameter.

        Dim maxCount As Integer
        Dim probability As Double
        maxCount = 1000 'maximum count

        If x <= 0 Or shape = 0 Then
            RegularizedGammaP = 0
        Else
            ' Below x = shape + 1 the series is summed directly. At or above it, the complement of
            ' the continued fraction is used. For example, with shape 2, x = 1.5 uses the series
            ' and x = 5 uses the fraction.
            If x < (shape + 1) Then
                probability = GammaSeries(shape, x, maxCount)
            Else
                probability = 1 - GammaContinuedFraction(shape, x, maxCount)
            End If
            ' Clamping keeps rounding in either branch inside [0, 1].
            If probability > 1 Then probability = 1
            If probability < 0 Then probability = 0

            RegularizedGammaP = probability
        End If

    End Function

    ''' <summary>
    ''' Inverts RegularizedGammaP by first widening a bracket from estimate 1 and then bisecting. A
    ''' single evaluation count, capped near 4000, covers both phases. Probabilities below 0 return
    ''' 0 and above 1 return 999.
    ''' </summary>
    Public Function InverseRegularizedGamma _
           (ByRef probability As Double, ByRef shape As Double) As Double
        'Returns the value at which the gamma distribution reaches the given probability.

        'probability = probability.
        'shape = shape parameter.

        Dim current As Double
        Dim count As Integer
        Dim upper As Double
        Dim lower As Double
        Dim increment As Double
        Dim estimate As Double

        Dim maxIterations As Integer

        maxIterations = 4000      'max iterations

        ' The outward step is 15 for shapes below 100 and shape/6 otherwise. For example, shape
        ' 300 steps by 50.
        Select Case shape
            Case Is < 100
                increment = 15
            Case Else
                increment = shape / 6
        End Select

        count = 0
        estimate = 1

        'exit if p value is out of bounds
        If probability < 0 Then
            InverseRegularizedGamma = 0
        ElseIf probability > 1 Then
            InverseRegularizedGamma = 999
        Else

            ' The first evaluation at 1 decides whether to search upward or downward.
            current = RegularizedGammaP(estimate, shape)
            count += 1

            If current < probability Then

                'raise the upper limit of the interval
                lower = estimate
                ' Upward search: lower stays at 1 while upper moves out by one step per
                ' evaluation, and the first evaluation is at 1 + 2 × increment. For example, with
                ' increment 15 the points are 31, 46, 61 and so on, until the probability reaches
                ' the target.
                upper = estimate + increment
                Do While current < probability And count <= maxIterations
                    estimate = upper + increment
                    current = RegularizedGammaP(estimate, shape)
                    count += 1
                    upper = estimate
                Loop

            ElseIf current > probability Then

                'lower the lower limit of the interval
                upper = estimate
                ' Downward search: upper stays at 1 while the estimate halves (0.5, 0.25 and so
                ' on) until the probability falls to the target.
                lower = estimate
                Do While current > probability And count <= maxIterations
                    estimate = lower * 0.5
                    current = RegularizedGammaP(estimate, shape)
                    count += 1
                    lower = estimate
                Loop

            Else
                ' The value at 1 already equals the target, so the bracket collapses and the
                ' bisection loop stops at once.
                upper = estimate
                lower = estimate
            End If

            'bisect until the accuracy is reached (or until max no of iterations is reached).
            Do While Math.Abs(probability - current) > GlobalSettings.PlotRatio And count <= maxIterations

                ' Standard bisection on the probability residual, tested against
                ' GlobalSettings.PlotRatio. An exact hit collapses both ends onto the estimate.
                estimate = (upper + lower) / 2
                current = RegularizedGammaP(estimate, shape)
                count += 1

                If current < probability Then
                    lower = estimate
                ElseIf current > probability Then
                    upper = estimate
                Else
                    lower = estimate : upper = estimate
                End If

            Loop

            ' The last evaluated estimate is returned, even when the loop stopped on the count
            ' cap.
            InverseRegularizedGamma = estimate

        End If

    End Function


    ''' <summary>
    ''' Sums x^n / (shape(shape+1)...(shape+n)) and then multiplies by exp(-x + shape·ln x - ln
    ''' Γ(shape)). x must be positive for the logarithm, which RegularizedGammaP checks first.
    ''' </summary>
    Public Function GammaSeries _
           (ByRef shape As Double, ByRef x As Double, ByRef maxIterations As Integer) As Double
        'Series for the regularized lower incomplete gamma function.

        Dim ap As Double
        Dim sum As Double
        Dim lnGamma As Double
        Dim term As Double
        Dim result As Double
        lnGamma = SpecialFunctions.LogGamma(shape)
        ap = shape
        sum = 1 / shape
        term = sum
        Dim count As Integer
        count = 1
        ' Stops when a term falls below GlobalSettings.PlotRatio times the running sum, or when
        ' the count passes maxIterations.
        Do
            count = count + 1
            ap = ap + 1
            term = term * x / ap
            sum = sum + term

        Loop Until Math.Abs(term) < Math.Abs(sum) * GlobalSettings.PlotRatio Or count > maxIterations
        result = sum * Math.Exp(-x + shape * Math.Log(x) - lnGamma)
        GammaSeries = result
    End Function

    ''' <summary>
    ''' Evaluates the continued fraction for the upper regularized gamma through three-term
    ''' recurrences for numerators a and denominators b. Each step rescales by 1/a1, which keeps the
    ''' values from growing without bound while leaving the ratio b1/a1 unchanged.
    ''' </summary>
    Public Function GammaContinuedFraction _
           (ByRef shape As Double, ByRef x As Double, ByRef maxIterations As Integer) As Double
        'Continued fraction for the regularized upper incomplete gamma function.

        Dim lnGamma As Double
        Dim a0 As Double
        Dim a1 As Double
        Dim b0 As Double
        Dim b1 As Double
        Dim an As Double
        Dim ana As Double
        Dim anf As Double
        Dim factor As Double
        Dim fraction As Double
        Dim previous As Double
        Dim result As Double
        Dim n As Integer

        lnGamma = SpecialFunctions.LogGamma(shape)
        previous = 0
        a0 = 1
        a1 = x
        b0 = 0
        b1 = 1
        ' factor starts at 1, so the first pass uses the raw recurrence values.
        factor = 1

        For n = 1 To maxIterations
            an = n
            ana = an - shape
            ' One pass uses the partial numerator n - shape and then n times the rescaling factor.
            ' Both a and b advance with the same coefficients, so their ratio is the current
            ' convergent.
            a0 = (a1 + a0 * ana) * factor
            b0 = (b1 + b0 * ana) * factor
            anf = an * factor
            a1 = x * a0 + anf * a1
            b1 = x * b0 + anf * b1
            ' The rescale and convergence test are skipped when a1 is 0, because no ratio can be
            ' formed then.
            If a1 <> 0 Then
                factor = 1 / a1
                fraction = b1 * factor
                If fraction <> 0 Then
                    ' Exits once the relative change between consecutive convergents drops below
                    ' GlobalSettings.PlotRatio.
                    If Math.Abs((fraction - previous) / fraction) < GlobalSettings.PlotRatio Then Exit For
                End If
                previous = fraction
            End If
        Next n
        ' The same prefactor as GammaSeries, applied to the last convergent, gives the upper tail.
        ' RegularizedGammaP subtracts this from 1.
        result = Math.Exp(-x + shape * Math.Log(x) - lnGamma) * fraction
        GammaContinuedFraction = result
    End Function

    ''' <summary>
    ''' Computes P(shape, shape·value/scale), the CDF of a gamma variable with the given shape and
    ''' mean scale. For example, shape 2, scale 4 and value 6 give P(2, 3). A scale of 0 is treated
    ''' as 1.
    ''' </summary>
    Public Function ScaledRegularizedGamma _
           (ByRef value As Double, ByRef shape As Double, ByRef scale As Double) As Double
        'Returns cumulative probability of gamma distribution for a scaled value.

        'value = numeric value.
        'shape = shape parameter.
        'scale = scale divisor.

        Dim z As Double
        Dim k As Double

        If scale <> 0 Then
            k = shape * value / scale
        Else
            k = shape * value
        End If

        z = RegularizedGammaP(k, shape)

        ScaledRegularizedGamma = z

    End Function

    ''' <summary>
    ''' Inverse of ScaledRegularizedGamma: inverts P at the given shape and then maps back by
    ''' scale/shape. It returns Object because there is no As clause.
    ''' </summary>
    Public Function ScaledInverseGamma _
           (ByRef probability As Double, ByRef shape As Double, ByRef scale As Double)
        'Returns inverse of the scaled gamma distribution.

        'probability = probability.
        'shape = shape parameter.
        'scale = scale factor.

        Dim z As Double
        Dim r As Double

        z = InverseRegularizedGamma(probability, shape)

        ' A shape of 0 skips the division, matching the scale-0 case of the forward function.
        If shape <> 0 Then
            r = z * scale / shape
        Else
            r = z * scale
        End If

        ScaledInverseGamma = r

    End Function

    ''' <summary>
    ''' Arguments of 0 or below return 0, because the function value is never assigned on that path.
    ''' </summary>
    Public Function Digamma _
           (ByRef value As Double) As Double
        'Returns the digamma function.

        Dim series As Double
        Dim c1 As Double
        Dim c2 As Double
        Dim c3 As Double
        Dim c4 As Double
        Dim c5 As Double
        Dim c6 As Double
        Dim c7 As Double
        Dim c8 As Double
        Dim c9 As Double
        Dim result As Double
        Dim inverse As Double
        Dim x As Double

        ' Coefficients of the asymptotic series, nested in powers of 1/x² and evaluated below from
        ' the innermost term outward.
        c1 = 0.08333333333333333
        c2 = 0.008333333333333333
        c3 = 0.003968253968253968
        c4 = 0.004166666666666667
        c5 = 0.007575757575757576
        c6 = 0.021092796092796094
        c7 = 0.08333333333333333
        c8 = 0.4432598039215686
        c9 = 3.0539543302701198
        result = 0
        x = value

        If x <= 0 Then Exit Function

        ' For 0 < x <= 1, the recurrence ψ(x) = ψ(x+1) - 1/x moves the argument above 1. The
        ' recursion runs once.
        If x <= 1 Then
            result = Digamma(x + 1) - 1 / x
        Else
            'shift the argument up to the range of the asymptotic series
            Do While x < 8.5
                ' Applies the same recurrence upward, subtracting 1/x until x >= 8.5. For example,
                ' x = 3 subtracts 1/3 through 1/8 and ends at 9.
                result = result - 1 / x
                x = x + 1
            Loop

            ' After the shift: ln x - 1/(2x), minus the series in 1/x².
            inverse = 1 / x
            result = result + Math.Log(x) - 0.5 * inverse
            inverse = inverse * inverse
            'sum approximation:
            series = c7 - inverse * (c8 - inverse * c9)
            series = c5 - inverse * (c6 - inverse * series)
            series = c3 - inverse * (c4 - inverse * series)
            result = result - inverse * (c1 - inverse * (c2 - inverse * series))
        End If
        Digamma = result
    End Function

    ''' <summary>
    ''' Finds by bisection the x where Digamma(x) equals value. Targets of 700 or more return 1e300,
    ''' since e^700 is near the largest Double.
    ''' </summary>
    Public Function InverseDigamma _
           (ByRef value As Double) As Double
        'Returns the argument at which the digamma function takes the given value.

        Dim current As Double
        Dim iteration As Integer
        Dim upperValue As Double
        Dim maxIterations As Integer
        Dim upperPoint As Double
        Dim lowerValue As Double
        Dim lowerPoint As Double
        Dim midpoint As Double
        Dim difference As Double
        Dim tolerance As Double

        ' Bisection stops when Digamma is within 1e-10 of the target, or after 1001 passes.
        tolerance = 0.0000000001
        maxIterations = 1000
        'digamma(2)
        upperValue = 0.422784335098467
        ' Targets below ψ(2) are bracketed by [0, 2].
        If value < upperValue Then
            lowerPoint = 0
            lowerValue = -1.0E+300
            upperPoint = 2
        ElseIf value < 700 Then
            ' Larger targets use [2, e^value + 10]. Since Digamma grows like ln x, its value at
            ' e^value + 10 is above the target.
            lowerValue = upperValue
            lowerPoint = 2
            upperPoint = Math.Exp(value) + 10
            upperValue = Digamma(upperPoint)
        Else
            InverseDigamma = 1.0E+300
            Exit Function
        End If

        'bisection
        iteration = 0
        ' Each pass keeps the half whose Digamma value still encloses the target. The lowerValue
        ' and upperValue fields are tracked but not used to choose the half.
        Do
            iteration = iteration + 1
            midpoint = (lowerPoint + upperPoint) / 2
            current = Digamma(midpoint)
            If current < value Then
                lowerValue = current
                lowerPoint = midpoint
            Else
                upperValue = current
                upperPoint = midpoint
            End If
            ' Convergence is judged on the function value, not on the width of the bracket, and
            ' the last midpoint is returned.
            difference = Math.Abs(current - value)
        Loop Until difference < tolerance Or iteration > maxIterations

        InverseDigamma = midpoint
    End Function

    ''' <summary>
    ''' Non-positive arguments return 0.
    ''' </summary>
    Public Function Trigamma _
           (ByRef value As Double) As Double
        'Returns the trigamma function.

        Dim series As Double
        Dim c1 As Double
        Dim c2 As Double
        Dim c3 As Double
        Dim c4 As Double
        Dim c5 As Double
        Dim c6 As Double
        Dim c7 As Double
        Dim c8 As Double
        Dim c9 As Double
        Dim sum As Double
        Dim result As Double
        Dim inverseSquare As Double
        Dim x As Double

        ' Coefficients of the asymptotic series in 1/x², combined below from the innermost term
        ' outward. c4 reuses c2's value.
        c1 = 0.16666666666666666
        c2 = -0.03333333333333333
        c3 = 0.023809523809523808
        c4 = c2
        c5 = 0.07575757575757576
        c6 = -0.2531135531135531
        c7 = 1.1666666666666667
        c8 = -7.092156862745098
        c9 = 54.971177944862156

        If value <= 0 Then
            result = 0
        Else
            x = value
            ' For x < 1, the recurrence ψ1(x) = ψ1(x+1) + 1/x² moves the argument up once.
            If x < 1 Then
                result = Trigamma(1 + x) + 1 / (x * x)
            Else
                sum = 0
                'the approximation is valid for x >= 5
                Do While x < 5
                    ' Adds 1/x² while stepping up to x >= 5. For example, 2.5 adds the terms for
                    ' 2.5, 3.5 and 4.5 and ends at 5.5.
                    sum = sum + 1 / (x * x)
                    x = x + 1
                Loop
                inverseSquare = 1 / (x * x)
                'asymptotic series in inverse powers of x
                series = c7 + inverseSquare * (c8 + inverseSquare * c9)
                series = c5 + inverseSquare * (c6 + inverseSquare * series)
                series = c3 + inverseSquare * (c4 + inverseSquare * series)
                series = c1 + inverseSquare * (c2 + inverseSquare * series)
                ' The shifted sum plus 1/(2x²) plus (1 + series/x²)/x.
                result = sum + 0.5 * inverseSquare + (1 + inverseSquare * series) / x
            End If
        End If

        Trigamma = result
    End Function

    ''' <summary>
    ''' Computed as P(df/2, chiSquare/2). For example, chi-square 4 with df 2 gives P(1, 2) = 1 -
    ''' e^-2 ≈ 0.8647.
    ''' </summary>
    Public Function ChiSquareCdf _
           (ByRef chiSquare As Double, ByRef degreesOfFreedom As Double) As Double
        'Returns cumulative probability of chi-square distribution.

        'chiSquare = value of chi-square.
        'degreesOfFreedom = degrees of freedom.

        Dim y As Double
        Dim z As Double
        Dim i As Double

        ' A non-positive statistic or non-positive degrees of freedom gives 0 without calling the
        ' gamma routine.
        If chiSquare > 0 And degreesOfFreedom > 0 Then
            i = degreesOfFreedom / 2
            y = chiSquare / 2
            z = RegularizedGammaP(y, i)
        Else
            z = 0
        End If

        ChiSquareCdf = z

    End Function


End Module
End Namespace
