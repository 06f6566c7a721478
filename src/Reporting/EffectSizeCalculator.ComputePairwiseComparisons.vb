' Computes an effect estimate for every group and level, with a delta-method standard error,
' confidence limits and normal p-values, and then fills a four-dimensional results array with
' differences between those estimates. The routine runs in three stages that must stay in this
' order. First, descriptive statistics are copied from the diagonal of each group's
' PairCorrelations and PairCovariances and turned into a standardized difference and an SD ratio.
' Second, each entry gets its estimate, derivatives and standard error. Third, pairs are compared;
' this reads entries of other groups or levels, so every entry must already be finished.
Namespace Reporting

    Partial Friend Module EffectSizeCalculator

        ''' <summary>
        ''' All three arguments are ByRef. groups is updated in place through each
        ''' ResidualStatsValue, and results is replaced by a newly dimensioned array. Groups run
        ''' from 1 to options.ShowStat and levels from 1 to options.ShowCov.
        ''' </summary>
        Public Sub ComputePairwiseComparisons(ByRef options As TslsDefinitions.AnalysisOptions, ByRef groups As TslsDefinitions.GroupSummary(), ByRef results As TslsDefinitions.ComparisonResult(,,,))

            Dim varFactor, covMean, covSd1, covSd2, lowerPoint, upperPoint, massBetween, boundGap, expTerm, lowerDensity, upperDensity As Double
            Dim groupIndex, group1, group2 As Integer
            Dim denom, lowerHalfSq, upperHalfSq, bound, n1, n2, lowerCdf, upperCdf, corr1, corr2, sqrtFactor, sd1a, sd1b, sd2a, sd2b, upperTransformed, lowerTransformed As Double
            Dim level1, level2 As Integer
            Dim varMean, varSd1, varSd2 As Double

            ' Stage one takes N, mean and SD of the first sample from the PairCorrelations
            ' diagonal, and those of the second sample from the PairCovariances diagonal.
            For groupIndex = 1 To options.ShowStat
                For level1 = 1 To options.ShowCov
                    With groups(groupIndex).Groups(level1)
                        .ResidualStatsValue.N1 = groups(groupIndex).PairCorrelations(level1, level1).N
                        .ResidualStatsValue.N2 = groups(groupIndex).PairCovariances(level1, level1).N
                        .ResidualStatsValue.Mean1 = groups(groupIndex).PairCorrelations(level1, level1).MeanX
                        .ResidualStatsValue.Mean2 = groups(groupIndex).PairCovariances(level1, level1).MeanX
                        .ResidualStatsValue.SD1 = groups(groupIndex).PairCorrelations(level1, level1).SDX
                        .ResidualStatsValue.SD2 = groups(groupIndex).PairCovariances(level1, level1).SDX
                        ' options.Bins picks the reference sample. With 1, Delta is (Mean2 −
                        ' Mean1)/SD2 and SdRatio is SD1/SD2; otherwise the roles swap. Example
                        ' with Bins = 1, Mean1 = 10, Mean2 = 13, SD1 = 4, SD2 = 6: Delta = 0.5 and
                        ' SdRatio ≈ 0.667. If the reference SD is not positive, Delta and SdRatio
                        ' are not assigned and keep whatever they held.
                        If options.Bins = 1 Then
                            If .ResidualStatsValue.SD2 > 0 Then
                                .ResidualStatsValue.Delta = (.ResidualStatsValue.Mean2 - .ResidualStatsValue.Mean1) / .ResidualStatsValue.SD2
                                .ResidualStatsValue.SdRatio = .ResidualStatsValue.SD1 / .ResidualStatsValue.SD2
                            End If
                        ElseIf .ResidualStatsValue.SD1 > 0 Then
                            .ResidualStatsValue.Delta = (.ResidualStatsValue.Mean1 - .ResidualStatsValue.Mean2) / .ResidualStatsValue.SD1
                            .ResidualStatsValue.SdRatio = .ResidualStatsValue.SD2 / .ResidualStatsValue.SD1
                        End If
                    End With
                Next level1
            Next groupIndex

            For groupIndex = 1 To options.ShowStat
                For level1 = 1 To options.ShowCov
                    With groups(groupIndex).Groups(level1)
                        ' The estimate depends only on Delta, SdRatio, Bound2 and Bound3; the
                        ' lines below build its standard error from partial derivatives.
                        .ResidualStatsValue.Estimate = HeterogeneityEstimator.EstimateTauSquared(.ResidualStatsValue.Delta, .ResidualStatsValue.SdRatio, options.Bound2, options.Bound3)
                        ' varFactor = 1 + SdRatio². With SdRatio ≈ 0.667 it is about 1.444, and
                        ' sqrtFactor is about 1.202.
                        varFactor = .ResidualStatsValue.SdRatio * .ResidualStatsValue.SdRatio + 1
                        sqrtFactor = Math.Sqrt(varFactor)
                        ' Sampling variance of the difference of the two means. A zero N gives an
                        ' infinite or NaN Double rather than an exception.
                        varMean = .ResidualStatsValue.SD1 ^ 2 / .ResidualStatsValue.N1 + .ResidualStatsValue.SD2 ^ 2 / .ResidualStatsValue.N2
                        ' Normal-theory sampling variance of a sample variance, 2σ⁴/(n−1). A
                        ' sample of one or fewer contributes zero instead of dividing by zero or
                        ' by a negative count.
                        If .ResidualStatsValue.N1 > 1 Then
                            varSd1 = 2 * .ResidualStatsValue.SD1 ^ 4 / (.ResidualStatsValue.N1 - 1)
                        Else
                            varSd1 = 0
                        End If
                        If .ResidualStatsValue.N2 > 1 Then
                            varSd2 = 2 * .ResidualStatsValue.SD2 ^ 4 / (.ResidualStatsValue.N2 - 1)
                        Else
                            varSd2 = 0
                        End If
                        ' exp(−Delta²/(2·varFactor)), the Gaussian factor shared by all three
                        ' derivatives.
                        expTerm = Math.Exp(-.ResidualStatsValue.Delta * .ResidualStatsValue.Delta / (varFactor + varFactor))
                        ' When Bound2 is not positive, the lower cut is left open: the point is −7
                        ' with CDF 0 and density 0, so that tail adds nothing to massBetween or
                        ' DerivSd1. Otherwise the cut is Bound4 shifted by Delta·SdRatio/varFactor
                        ' and scaled by sqrtFactor.
                        If options.Bound2 <= 0 Then
                            lowerPoint = -7
                            lowerCdf = 0
                            lowerDensity = 0
                        Else
                            lowerPoint = (options.Bound4 + .ResidualStatsValue.Delta * .ResidualStatsValue.SdRatio / varFactor) * sqrtFactor
                            lowerHalfSq = lowerPoint * lowerPoint / 2
                            lowerCdf = DistributionFunctions.NormalCdf(lowerPoint)
                            ' Unnormalized normal density exp(−x²/2).
                            lowerDensity = Math.Exp(-lowerHalfSq)
                        End If
                        ' Mirrors the lower cut. A Bound3 of 1 or more leaves the upper side open
                        ' (point 7, CDF 1, density 0); otherwise Bound5 gives the cut.
                        If options.Bound3 >= 1 Then
                            upperPoint = 7
                            upperCdf = 1
                            upperDensity = 0
                        Else
                            upperPoint = (options.Bound5 + .ResidualStatsValue.Delta * .ResidualStatsValue.SdRatio / varFactor) * sqrtFactor
                            upperHalfSq = upperPoint * upperPoint / 2
                            upperCdf = DistributionFunctions.NormalCdf(upperPoint)
                            upperDensity = Math.Exp(-upperHalfSq)
                        End If
                        ' Normal probability between the two cuts; it is 1 when both sides are
                        ' open.
                        massBetween = upperCdf - lowerCdf
                        ' Every derivative divides by SD1 and SD2, so both must be positive.
                        ' Otherwise SE is 0 and the entry falls to the marker branch below.
                        If .ResidualStatsValue.SD2 > 0 And .ResidualStatsValue.SD1 > 0 Then
                            ' 6.28318530717958 is 2π and 12.56637061435916 is 4π. The SD under the
                            ' root follows the same Bins choice as stage one.
                            .ResidualStatsValue.DerivDelta = expTerm * massBetween / Math.Sqrt(6.28318530717958 * varFactor * If(options.Bins = 1, .ResidualStatsValue.SD2, .ResidualStatsValue.SD1) ^ 2)
                            .ResidualStatsValue.DerivSd1 = expTerm * (lowerDensity - upperDensity) / (12.56637061435916 * varFactor * .ResidualStatsValue.SD1 * .ResidualStatsValue.SD2)
                            .ResidualStatsValue.DerivSd1 = .ResidualStatsValue.DerivSd1 - .ResidualStatsValue.Delta * .ResidualStatsValue.SdRatio * expTerm * massBetween / (2 * .ResidualStatsValue.SD1 * .ResidualStatsValue.SD2 * Math.Sqrt(6.28318530717958) * varFactor ^ 1.5)
                            ' DerivSd2 is built from DerivDelta and DerivSd1, so it must be
                            ' computed after both of them.
                            .ResidualStatsValue.DerivSd2 = -.ResidualStatsValue.Delta / (2 * If(options.Bins = 1, .ResidualStatsValue.SD2, .ResidualStatsValue.SD1)) * .ResidualStatsValue.DerivDelta - .ResidualStatsValue.SdRatio * .ResidualStatsValue.SdRatio * .ResidualStatsValue.DerivSd1
                            ' Delta method. Each squared derivative is weighted by its sampling
                            ' variance. The Bins choice pairs DerivSd1 with the variance of
                            ' whichever SD is the ratio's numerator.
                            .ResidualStatsValue.SE = Math.Sqrt(Math.Abs(.ResidualStatsValue.DerivDelta * .ResidualStatsValue.DerivDelta * varMean + .ResidualStatsValue.DerivSd1 * .ResidualStatsValue.DerivSd1 * If(options.Bins = 1, varSd1, varSd2) + .ResidualStatsValue.DerivSd2 * .ResidualStatsValue.DerivSd2 * If(options.Bins = 1, varSd2, varSd1)))
                        Else
                            .ResidualStatsValue.SE = 0
                        End If
                        ' A non-positive SE leaves no basis for inference. The else branch marks
                        ' Z, PUpper and PTwoSided and leaves PLower, the limits and the
                        ' transformed fields as they were.
                        If .ResidualStatsValue.SE > 0 Then
                            ' Z tests the estimate against options.Budget. These first limits are
                            ' the plain Wald interval, Estimate ± Noise·SE.
                            .ResidualStatsValue.Z = (.ResidualStatsValue.Estimate - options.Budget) / .ResidualStatsValue.SE
                            .ResidualStatsValue.Limits.Lower = .ResidualStatsValue.Estimate - options.Noise * .ResidualStatsValue.SE
                            .ResidualStatsValue.Limits.Upper = .ResidualStatsValue.Estimate + options.Noise * .ResidualStatsValue.SE
                            ' The bounded transform t = ln((B+E)/(B−E)), with B = Bound1, is
                            ' applied only while E < B. Its derivative 2B/(B²−E²) scales SE, and
                            ' the back-transform B·(eᵗ−1)/(eᵗ+1) keeps the limits inside (−B, B).
                            ' Example with B = 1, E = 0.5, SE = 0.1, Noise = 1.96: t = ln 3 ≈
                            ' 1.099 and the transformed SE ≈ 0.267. The limits become about 0.280
                            ' and 0.670 instead of the Wald 0.304 and 0.696.
                            boundGap = options.Bound1 - .ResidualStatsValue.Estimate
                            If boundGap > 0 Then
                                .ResidualStatsValue.ZTransformed = Math.Log(Math.Abs(options.Bound1 + .ResidualStatsValue.Estimate) / boundGap)
                                ' boundGap is reused as B² − E², which is positive only when |E| <
                                ' B. When E ≤ −B, ZTransformed is still set, but TransformedSE and
                                ' TransformedVar keep their earlier values and the Wald limits
                                ' remain.
                                boundGap = options.Bound1 * options.Bound1 - .ResidualStatsValue.Estimate * .ResidualStatsValue.Estimate
                                If boundGap > 0 Then
                                    .ResidualStatsValue.TransformedSE = 2 * options.Bound1 / boundGap * .ResidualStatsValue.SE
                                    .ResidualStatsValue.TransformedVar = .ResidualStatsValue.TransformedSE * .ResidualStatsValue.TransformedSE
                                    If .ResidualStatsValue.TransformedSE > 0 Then
                                        lowerTransformed = .ResidualStatsValue.ZTransformed - options.Noise * .ResidualStatsValue.TransformedSE
                                        upperTransformed = .ResidualStatsValue.ZTransformed + options.Noise * .ResidualStatsValue.TransformedSE
                                        .ResidualStatsValue.Limits.Lower = options.Bound1 * (Math.Exp(lowerTransformed) - 1) / (1 + Math.Exp(lowerTransformed))
                                        .ResidualStatsValue.Limits.Upper = options.Bound1 * (Math.Exp(upperTransformed) - 1) / (1 + Math.Exp(upperTransformed))
                                    End If
                                End If
                            End If
                            ' One-sided p-values come from the normal CDF of Z, and the two-sided
                            ' value doubles the smaller tail. For example, Z = 2.5 gives PUpper ≈
                            ' 0.0062 and PTwoSided ≈ 0.0124.
                            .ResidualStatsValue.PUpper = 1 - DistributionFunctions.NormalCdf(.ResidualStatsValue.Z)
                            .ResidualStatsValue.PLower = DistributionFunctions.NormalCdf(.ResidualStatsValue.Z)
                            If .ResidualStatsValue.PUpper < .ResidualStatsValue.PLower Then
                                .ResidualStatsValue.PTwoSided = 2 * .ResidualStatsValue.PUpper
                            Else
                                .ResidualStatsValue.PTwoSided = 2 * .ResidualStatsValue.PLower
                            End If
                            If .ResidualStatsValue.PTwoSided > 1 Then
                                .ResidualStatsValue.PTwoSided = .ResidualStatsValue.PUpper
                            End If
                        Else
                            ' −1.7E+308, close to the most negative Double, marks the statistic as
                            ' unavailable. Stage three still reads Estimate and the zero SE of
                            ' such entries.
                            .ResidualStatsValue.Z = -1.7E+308
                            .ResidualStatsValue.PUpper = -1.7E+308
                            .ResidualStatsValue.PTwoSided = -1.7E+308
                        End If
                    End With
                Next level1
            Next groupIndex

            ' Stage three reads other entries' estimates, SEs and transformed values, so it must
            ' follow both loops above. ReDim without Preserve starts every element at its default.
            ' The bounds are upper indices, so index 0 exists but is never filled.
            ReDim results(options.ShowStat, options.ShowStat, options.ShowCov, options.ShowCov)

            ' With one level, every ordered pair of distinct groups is compared. Both (a, b) and
            ' (b, a) are filled, with opposite signs of Power and Effect.
            If options.ShowCov = 1 Then
                level1 = 1
                For group1 = 1 To options.ShowStat
                    For group2 = 1 To options.ShowStat
                        If group1 <> group2 Then
                            ' LowerLimit and UpperLimit take the two estimates, Correlation and
                            ' CovarianceTerm their transformed values, Adjustment and Correction
                            ' their squared SEs, and Dispersion and Residual their transformed
                            ' variances.
                            With results(group1, group2, level1, level1)
                                .LowerLimit = groups(group1).Groups(level1).ResidualStatsValue.Estimate
                                .UpperLimit = groups(group2).Groups(level1).ResidualStatsValue.Estimate
                                .Correlation = groups(group1).Groups(level1).ResidualStatsValue.ZTransformed
                                .CovarianceTerm = groups(group2).Groups(level1).ResidualStatsValue.ZTransformed
                                .Adjustment = groups(group1).Groups(level1).ResidualStatsValue.SE ^ 2
                                .Correction = groups(group2).Groups(level1).ResidualStatsValue.SE ^ 2
                                .Dispersion = groups(group1).Groups(level1).ResidualStatsValue.TransformedVar
                                .Residual = groups(group2).Groups(level1).ResidualStatsValue.TransformedVar
                                ' Separate groups are treated as independent: the covariance is
                                ' zero, so the variances of the differences are plain sums.
                                .TestStatistic = 0
                                .Power = .LowerLimit - .UpperLimit
                                .Effect = .Correlation - .CovarianceTerm
                                .Asymmetry = .Adjustment + .Correction
                                .SdLower = Math.Sqrt(Math.Abs(.Asymmetry))
                                .Scaling = .Dispersion + .Residual
                                .SdUpper = Math.Sqrt(Math.Abs(.Scaling))
                                ' GrandTotal starts as the raw-scale z of the difference, but the
                                ' transformed-scale z replaces it whenever the transformed
                                ' variance is positive. The limits always stay on the raw scale.
                                ' Rho is the two-sided normal p-value of that z, so |z| = 1.96
                                ' gives about 0.05, capped at 1.
                                If .SdLower > 0 Then
                                    .GrandTotal = .Power / .SdLower
                                    .LimitKind.Lower = .Power - options.Noise * .SdLower
                                    .LimitKind.Upper = .Power + options.Noise * .SdLower
                                    If .SdUpper > 0 Then
                                        .GrandTotal = .Effect / .SdUpper
                                    End If
                                    .Rho = 1 - DistributionFunctions.NormalCdf(Math.Abs(.GrandTotal))
                                    .Rho = 2 * .Rho
                                    If .Rho > 1 Then
                                        .Rho = 1
                                    End If
                                Else
                                    .GrandTotal = -1.7E+308
                                    .Rho = -1.7E+308
                                    .LimitKind.Lower = -1.7E+308
                                    .LimitKind.Upper = -1.7E+308
                                End If
                                ' The two-sided and one-sided decision routines get the raw-scale
                                ' difference and SdLower, even when SdLower is zero. Their
                                ' critical value and margins come from options.TestThird and
                                ' options.TestFifth, plus a string read from StringTable.
                                .TestUpper.Z = options.TestThird.Z
                                .TestUpper.CI.SE = .SdLower
                                .TestUpper.CI.Value = .Power
                                .TestUpper.LowBound = options.TestThird.LowBound
                                .TestUpper.UpBound = options.TestThird.UpBound
                                EquivalenceDecisions.EvaluateTwoSidedWithResources(.TestUpper, options.Significance, StringTable.ReadString(1329696))
                                .TestCombined.Z = options.TestFifth.Z
                                .TestCombined.CI.SE = .SdLower
                                .TestCombined.CI.Value = .Power
                                .TestCombined.LowBound = options.TestFifth.LowBound
                                .TestCombined.UpBound = options.TestFifth.UpBound
                                EquivalenceDecisions.EvaluateOneSidedWithResources(.TestCombined, options.Significance, StringTable.ReadString(1329731))
                            End With
                        End If
                    Next group2
                Next group1
            Else
                ' With several levels, only group 1 is examined, and results for other groups stay
                ' at their defaults. Every ordered pair of distinct levels is compared. Both
                ' levels come from the same samples, so their estimates are correlated and a
                ' covariance is subtracted.
                bound = options.Bound1
                group1 = 1
                For level1 = 1 To options.ShowCov
                    For level2 = 1 To options.ShowCov
                        If level1 <> level2 Then
                            With results(group1, group1, level1, level2)
                                .LowerLimit = groups(group1).Groups(level1).ResidualStatsValue.Estimate
                                .UpperLimit = groups(group1).Groups(level2).ResidualStatsValue.Estimate
                                .Correlation = groups(group1).Groups(level1).ResidualStatsValue.ZTransformed
                                .CovarianceTerm = groups(group1).Groups(level2).ResidualStatsValue.ZTransformed
                                .Adjustment = groups(group1).Groups(level1).ResidualStatsValue.SE ^ 2
                                .Correction = groups(group1).Groups(level2).ResidualStatsValue.SE ^ 2
                                .Dispersion = groups(group1).Groups(level1).ResidualStatsValue.TransformedVar
                                .Residual = groups(group1).Groups(level2).ResidualStatsValue.TransformedVar
                                .Power = .LowerLimit - .UpperLimit
                                .Effect = .Correlation - .CovarianceTerm
                                ' The off-diagonal r values correlate the two levels within the
                                ' first and the second sample. n1 is taken from level1 and n2 from
                                ' level2.
                                corr1 = groups(group1).PairCorrelations(level1, level2).r
                                corr2 = groups(group1).PairCovariances(level1, level2).r
                                sd1a = groups(group1).Groups(level1).ResidualStatsValue.SD1
                                sd1b = groups(group1).Groups(level2).ResidualStatsValue.SD1
                                sd2a = groups(group1).Groups(level1).ResidualStatsValue.SD2
                                sd2b = groups(group1).Groups(level2).ResidualStatsValue.SD2
                                n1 = groups(group1).Groups(level1).ResidualStatsValue.N1
                                n2 = groups(group1).Groups(level2).ResidualStatsValue.N2
                                ' Covariance of the two mean differences. Below it come the
                                ' normal-theory covariances of two sample variances,
                                ' 2r²σa²σb²/(n−1), which are zero for n ≤ 1.
                                covMean = corr1 * sd1a * sd1b / n1 + corr2 * sd2a * sd2b / n2
                                If n1 > 1 Then
                                    covSd1 = 2 * corr1 * corr1 * sd1a * sd1a * sd1b * sd1b / (n1 - 1)
                                Else
                                    covSd1 = 0
                                End If
                                If n2 > 1 Then
                                    covSd2 = 2 * corr2 * corr2 * sd2a * sd2a * sd2b * sd2b / (n2 - 1)
                                Else
                                    covSd2 = 0
                                End If
                                ' Delta-method covariance of the two estimates, pairing
                                ' derivatives and covariances by the same Bins rule as the
                                ' standard errors.
                                .TestStatistic = groups(group1).Groups(level1).ResidualStatsValue.DerivDelta * groups(group1).Groups(level2).ResidualStatsValue.DerivDelta * covMean
                                .TestStatistic = .TestStatistic + groups(group1).Groups(level1).ResidualStatsValue.DerivSd1 * groups(group1).Groups(level2).ResidualStatsValue.DerivSd1 * If(options.Bins = 1, covSd1, covSd2)
                                .TestStatistic = .TestStatistic + groups(group1).Groups(level1).ResidualStatsValue.DerivSd2 * groups(group1).Groups(level2).ResidualStatsValue.DerivSd2 * If(options.Bins = 1, covSd2, covSd1)
                                ' Moves that covariance onto the transformed scale by multiplying
                                ' both derivatives 2B/(B²−E²), giving 4B²·Cov over the product. If
                                ' the product is not positive, the transformed covariance is taken
                                ' as zero. PValue here holds a covariance, not a probability.
                                denom = (bound * bound - .LowerLimit * .LowerLimit) * (bound * bound - .UpperLimit * .UpperLimit)
                                If denom > 0 Then
                                    .PValue = 4 * bound * bound * .TestStatistic / denom
                                Else
                                    .PValue = 0
                                End If
                                ' Var(a − b) = Var a + Var b − 2·Cov, and the absolute value keeps
                                ' the root defined if the covariance drives the sum negative.
                                ' Example: squared SEs of 0.01 and 0.02 with covariance 0.006 give
                                ' 0.018, so SdLower ≈ 0.134.
                                .Asymmetry = .Adjustment + .Correction - 2 * .TestStatistic
                                .SdLower = Math.Sqrt(Math.Abs(.Asymmetry))
                                .Scaling = .Dispersion + .Residual - 2 * .PValue
                                .SdUpper = Math.Sqrt(Math.Abs(.Scaling))
                                ' Same z, p-value and limit rules as the single-level branch, now
                                ' using the covariance-adjusted SDs.
                                If .SdLower > 0 Then
                                    .GrandTotal = .Power / .SdLower
                                    .LimitKind.Lower = .Power - options.Noise * .SdLower
                                    .LimitKind.Upper = .Power + options.Noise * .SdLower
                                    If .SdUpper > 0 Then
                                        .GrandTotal = .Effect / .SdUpper
                                    End If
                                    .Rho = 1 - DistributionFunctions.NormalCdf(Math.Abs(.GrandTotal))
                                    .Rho = 2 * .Rho
                                    If .Rho > 1 Then
                                        .Rho = 1
                                    End If
                                Else
                                    .GrandTotal = -1.7E+308
                                    .Rho = -1.7E+308
                                    .LimitKind.Lower = -1.7E+308
                                    .LimitKind.Upper = -1.7E+308
                                End If
                                ' The decision routines again use the raw-scale difference and its
                                ' covariance-adjusted SD, with margins from options.TestThird and
                                ' options.TestFifth.
                                .TestUpper.Z = options.TestThird.Z
                                .TestUpper.CI.SE = .SdLower
                                .TestUpper.CI.Value = .Power
                                .TestUpper.LowBound = options.TestThird.LowBound
                                .TestUpper.UpBound = options.TestThird.UpBound
                                EquivalenceDecisions.EvaluateTwoSidedWithResources(.TestUpper, options.Significance, StringTable.ReadString(1329696))
                                .TestCombined.Z = options.TestFifth.Z
                                .TestCombined.CI.SE = .SdLower
                                .TestCombined.CI.Value = .Power
                                .TestCombined.LowBound = options.TestFifth.LowBound
                                .TestCombined.UpBound = options.TestFifth.UpBound
                                EquivalenceDecisions.EvaluateOneSidedWithResources(.TestCombined, options.Significance, StringTable.ReadString(1329731))
                            End With
                        End If
                    Next level2
                Next level1
            End If

        End Sub

    End Module

End Namespace
