' Computes, for every study and item, a standardized mean difference and SD ratio from the
' per-pair summary tables. It passes them to HeterogeneityEstimator.EstimateTauSquared and
' attaches a standard error, z statistic, p-values and limits on both the raw scale and a log
' scale bounded by options.Bound1. The first two loops write only into each group's
' ResidualStatsValue, and the second loop reads the sizes, means, SDs, Value7 and Maximum set by
' the first. The comparison stage reads those stored values: with a single item it contrasts every
' ordered pair of distinct studies as independent, otherwise it contrasts every ordered pair of
' distinct items within study 1 and subtracts their covariance. Each comparison also feeds its
' difference and standard error into a two-sided and a one-sided equivalence evaluation.
Namespace Reporting
Partial Module EffectSizeCalculator
    ''' <summary>
    ''' options is only read; summaries is updated in place and results is reallocated, so anything
    ''' it held before is lost. All loops start at 1, leaving index 0 of every array unused.
    ''' </summary>
    Sub ComputeStudyEstimates(ByRef options As TslsDefinitions.AnalysisOptions2, _
            ByRef summaries() As TslsDefinitions.GroupSummary, ByRef results(,,,) As TslsDefinitions.ComparisonResult)

        Dim varRatio, covMean, covSd1, covSd2, zLow, zHigh, probRange, diff, expTerm, densLow, densHigh As Double
        Dim study, study1, study2 As Integer
        Dim denom, halfSqLow, halfSqHigh, bound, count1, count2, cdfLow, cdfHigh, corr1, corr2, sqrtRatio, sd1, sd2, sd3, sd4, logHigh, logLow As Double
        Dim item1, item2 As Integer
        Dim varMean, varSd1, varSd2 As Double
        With options
            For study = 1 To .ShowStat
                For item1 = 1 To .ShowCov
                    With summaries(study).Groups(item1)
                        ' Spread and Skew hold the two sample sizes, Center and Margin the two
                        ' means, and Quantile and Sigma the two SDs, all taken from the diagonal
                        ' entries of PairCorrelations and PairCovariances.
                        .ResidualStatsValue.Spread = summaries(study).PairCorrelations(item1, item1).N
                        .ResidualStatsValue.Skew = summaries(study).PairCovariances(item1, item1).N
                        .ResidualStatsValue.Center = summaries(study).PairCorrelations(item1, item1).MeanX
                        .ResidualStatsValue.Margin = summaries(study).PairCovariances(item1, item1).MeanX
                        .ResidualStatsValue.Quantile = summaries(study).PairCorrelations(item1, item1).SDX
                        .ResidualStatsValue.Sigma = summaries(study).PairCovariances(item1, item1).SDX
                        ' Bins chooses the standardizer. With 1, Margin minus Center is divided by
                        ' Sigma and Maximum is Quantile/Sigma; otherwise the sign flips and
                        ' Quantile is the divisor. E.g. Center 10, Margin 12, Quantile 2, Sigma 4
                        ' with Bins 1 gives Value7 = 2/4 = 0.5 and Maximum = 0.5.
                        If options.Bins = 1 Then
                            ' When the divisor is not positive, Value7 and Maximum keep whatever
                            ' they held before.
                            If .ResidualStatsValue.Sigma > 0.0# Then
                                .ResidualStatsValue.Value7 = (.ResidualStatsValue.Margin - .ResidualStatsValue.Center) / .ResidualStatsValue.Sigma
                                .ResidualStatsValue.Maximum = .ResidualStatsValue.Quantile / .ResidualStatsValue.Sigma
                            End If
                        Else
                            If .ResidualStatsValue.Quantile > 0.0# Then
                                .ResidualStatsValue.Value7 = (.ResidualStatsValue.Center - .ResidualStatsValue.Margin) / .ResidualStatsValue.Quantile
                                .ResidualStatsValue.Maximum = .ResidualStatsValue.Sigma / .ResidualStatsValue.Quantile
                            End If
                        End If
                    End With
                Next
            Next

            For study = 1 To .ShowStat
                For item1 = 1 To .ShowCov
                    With summaries(study).Groups(item1)
                        ' This second pass relies on every field set by the first pass; Minimum is
                        ' the estimate that all later statistics and comparisons are built around.
                        .ResidualStatsValue.Minimum = HeterogeneityEstimator.EstimateTauSquared( _
                            .ResidualStatsValue.Value7, .ResidualStatsValue.Maximum, options.Bound2, options.Bound3)
                        ' varRatio = 1 + Maximum²; with Maximum 0.5 it is 1.25, and sqrtRatio is
                        ' about 1.118.
                        varRatio = .ResidualStatsValue.Maximum * .ResidualStatsValue.Maximum + 1.0#
                        sqrtRatio = Math.Sqrt(varRatio)

                        ' Sampling variance of the difference of means: s²/n summed over both
                        ' samples.
                        varMean = (.ResidualStatsValue.Quantile ^ 2.0#) / .ResidualStatsValue.Spread + (.ResidualStatsValue.Sigma ^ 2.0#) / .ResidualStatsValue.Skew
                        If .ResidualStatsValue.Spread > 1.0# Then
                            ' 2·s⁴/(n−1) is the normal-theory variance of a sample variance; with
                            ' one observation or fewer it is set to 0 rather than dividing by zero
                            ' or a negative count.
                            varSd1 = 2.0# * .ResidualStatsValue.Quantile ^ 4.0# / (.ResidualStatsValue.Spread - 1.0#)
                        Else
                            varSd1 = 0.0#
                        End If
                        If .ResidualStatsValue.Skew > 1.0# Then
                            varSd2 = 2.0# * .ResidualStatsValue.Sigma ^ 4.0# / (.ResidualStatsValue.Skew - 1.0#)
                        Else
                            varSd2 = 0.0#
                        End If
                        ' Gaussian factor exp(−d²/(2·varRatio)); with d 0.5 and varRatio 1.25 it
                        ' is exp(−0.1) ≈ 0.905.
                        expTerm = Math.Exp(-.ResidualStatsValue.Value7 * .ResidualStatsValue.Value7 / (varRatio + varRatio))
                        ' A lower cut at or below 0 is treated as open. Setting z to −7 with CDF 0
                        ' and density 0 means that end adds nothing to probRange or to the density
                        ' difference.
                        If options.Bound2 <= 0.0# Then
                            zLow = -7.0#
                            cdfLow = 0.0#
                            densLow = 0.0#
                        Else
                            ' The cut Bound4 is shifted by d·Maximum/varRatio and rescaled by
                            ' sqrtRatio; densLow is the unnormalized normal density exp(−z²/2).
                            zLow = (options.Bound4 + .ResidualStatsValue.Value7 * .ResidualStatsValue.Maximum / varRatio) * sqrtRatio
                            halfSqLow = zLow * zLow / 2.0#
                            cdfLow = DistributionFunctions.NormalCdf(zLow)
                            densLow = Math.Exp(-halfSqLow)
                        End If
                        ' An upper cut at or above 1 is treated as open in the same way,
                        ' contributing CDF 1 and density 0.
                        If options.Bound3 >= 1.0# Then
                            zHigh = 7.0#
                            cdfHigh = 1.0#
                            densHigh = 0.0#
                        Else
                            zHigh = (options.Bound5 + .ResidualStatsValue.Value7 * .ResidualStatsValue.Maximum / varRatio) * sqrtRatio
                            halfSqHigh = zHigh * zHigh / 2.0#
                            cdfHigh = DistributionFunctions.NormalCdf(zHigh)
                            densHigh = Math.Exp(-halfSqHigh)
                        End If
                        ' Standard normal mass between the two cut points, which is 1 when both
                        ' ends are open.
                        probRange = cdfHigh - cdfLow
                        ' And (not AndAlso) evaluates both tests. If either SD is zero, Tail
                        ' becomes 0 and the marker branch further down runs.
                        If .ResidualStatsValue.Sigma > 0.0# And .ResidualStatsValue.Quantile > 0.0# Then
                            ' Lower, Upper and Width are the weights that Tail, and the item
                            ' covariance later, apply to the mean-difference variance and the two
                            ' variance terms. 6.283… is 2π and 12.566… is 4π, and the squared SD
                            ' follows the same Bins choice as Value7.
                            .ResidualStatsValue.Lower = expTerm * probRange / Math.Sqrt(6.28318530717958 * varRatio * If(options.Bins = 1, .ResidualStatsValue.Sigma, .ResidualStatsValue.Quantile) ^ 2.0#)
                            .ResidualStatsValue.Upper = expTerm * (densLow - densHigh) / (12.56637061435916 * varRatio * .ResidualStatsValue.Quantile * .ResidualStatsValue.Sigma)
                            ' Upper gains a second term proportional to Value7·Maximum; when
                            ' Value7 is 0 only the density-difference term remains.
                            .ResidualStatsValue.Upper = .ResidualStatsValue.Upper - .ResidualStatsValue.Value7 * .ResidualStatsValue.Maximum * expTerm * probRange / (2.0# * .ResidualStatsValue.Quantile * .ResidualStatsValue.Sigma * Math.Sqrt(6.28318530717958) * varRatio ^ 1.5#)
                            ' Width reuses Lower and Upper, so these three assignments must stay
                            ' in this order.
                            .ResidualStatsValue.Width = -.ResidualStatsValue.Value7 / (2.0# * If(options.Bins = 1, .ResidualStatsValue.Sigma, .ResidualStatsValue.Quantile)) * .ResidualStatsValue.Lower - .ResidualStatsValue.Maximum * .ResidualStatsValue.Maximum * .ResidualStatsValue.Upper
                            ' With Bins 1, Upper pairs with varSd1 (Quantile's variance) and Width
                            ' with varSd2; the pairing swaps otherwise. Abs keeps the square root
                            ' defined.
                            .ResidualStatsValue.Tail = Math.Sqrt(Math.Abs(.ResidualStatsValue.Lower * .ResidualStatsValue.Lower * varMean + .ResidualStatsValue.Upper * .ResidualStatsValue.Upper * If(options.Bins = 1, varSd1, varSd2) + .ResidualStatsValue.Width * .ResidualStatsValue.Width * If(options.Bins = 1, varSd2, varSd1)))
                        Else
                            .ResidualStatsValue.Tail = 0.0#
                        End If
                        ' Without a positive Tail no z statistic exists, and the marker values are
                        ' written instead.
                        If .ResidualStatsValue.Tail > 0.0# Then
                            ' Raw-scale z is measured against 0.5 and the limits are Minimum ±
                            ' Noise·Tail; both are replaced below when the log transform applies.
                            .ResidualStatsValue.Total = (.ResidualStatsValue.Minimum - 0.5#) / .ResidualStatsValue.Tail
                            .ResidualStatsValue.LimitType.Lower = .ResidualStatsValue.Minimum - options.Noise * .ResidualStatsValue.Tail
                            .ResidualStatsValue.LimitType.Upper = .ResidualStatsValue.Minimum + options.Noise * .ResidualStatsValue.Tail
                            ' The log transform Step = ln(|Bound1+Minimum|/(Bound1−Minimum)) needs
                            ' Minimum below Bound1. For Bound1 1 and Minimum 0.5, Step =
                            ' ln(1.5/0.5) ≈ 1.099.
                            diff = options.Bound1 - .ResidualStatsValue.Minimum
                            If diff > 0.0# Then
                                .ResidualStatsValue.Step = Math.Log(Math.Abs(options.Bound1 + .ResidualStatsValue.Minimum) / diff)
                                diff = options.Bound1 * options.Bound1 - .ResidualStatsValue.Minimum * .ResidualStatsValue.Minimum
                                ' The first check alone still admits Minimum ≤ −Bound1, where this
                                ' squared difference is not positive and the log-scale values are
                                ' skipped.
                                If diff > 0.0# Then
                                    ' Pivot is the transform's derivative
                                    ' 2·Bound1/(Bound1²−Minimum²) times Tail, giving the log-scale
                                    ' standard error; in the example it is 2/0.75 ≈ 2.667 times
                                    ' Tail. Ratio3 keeps its square for the comparisons.
                                    .ResidualStatsValue.Pivot = 2.0# * options.Bound1 / diff * .ResidualStatsValue.Tail
                                    .ResidualStatsValue.Ratio3 = .ResidualStatsValue.Pivot * .ResidualStatsValue.Pivot
                                    If .ResidualStatsValue.Pivot > 0.0# Then
                                        ' On the log scale the z statistic is measured against
                                        ' Bound6 instead of 0.5.
                                        .ResidualStatsValue.Total = (.ResidualStatsValue.Step - options.Bound6) / .ResidualStatsValue.Pivot
                                        logLow = .ResidualStatsValue.Step - options.Noise * .ResidualStatsValue.Pivot
                                        logHigh = .ResidualStatsValue.Step + options.Noise * .ResidualStatsValue.Pivot
                                        ' Bound1·(e^x−1)/(e^x+1) is the inverse of Step, so the
                                        ' limits return to the raw scale; at x = Step it yields
                                        ' Minimum exactly.
                                        .ResidualStatsValue.LimitType.Lower = options.Bound1 * (Math.Exp(logLow) - 1.0#) / (1.0# + Math.Exp(logLow))
                                        .ResidualStatsValue.LimitType.Upper = options.Bound1 * (Math.Exp(logHigh) - 1.0#) / (1.0# + Math.Exp(logHigh))
                                    End If
                                End If
                            End If
                            ' Kurtosis holds the one-sided normal tail probability and Bias the
                            ' two-sided one; e.g. Total 1.96 gives about 0.025 and 0.05.
                            .ResidualStatsValue.Kurtosis = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(.ResidualStatsValue.Total))
                            .ResidualStatsValue.Bias = 2.0# * .ResidualStatsValue.Kurtosis
                            If .ResidualStatsValue.Bias > 1.0# Then
                                .ResidualStatsValue.Bias = .ResidualStatsValue.Kurtosis
                            End If
                        Else
                            ' -1.7E+308 is written as a marker in place of the z statistic and
                            ' both p-values when there is no standard error.
                            .ResidualStatsValue.Total = -1.7E+308
                            .ResidualStatsValue.Kurtosis = -1.7E+308
                            .ResidualStatsValue.Bias = -1.7E+308
                        End If
                    End With
                Next
            Next
        End With

        ' Only entries with distinct indices in the branch taken below are filled; every other
        ' entry keeps default values.
        ReDim results(options.ShowStat, options.ShowStat, options.ShowCov, options.ShowCov)
        With options
            ' With one item, studies are compared with each other. With several items, only the
            ' items of study 1 are compared, and other studies get no entries.
            If .ShowCov = 1 Then
                item1 = 1
                For study1 = 1 To .ShowStat
                    For study2 = 1 To .ShowStat
                        ' Both orders are filled, so results(a,b) and results(b,a) hold
                        ' differences of opposite sign.
                        If study1 <> study2 Then
                            With results(study1, study2, item1, item1)
                                .LowerLimit = summaries(study1).Groups(item1).ResidualStatsValue.Minimum
                                .UpperLimit = summaries(study2).Groups(item1).ResidualStatsValue.Minimum
                                .Correlation = summaries(study1).Groups(item1).ResidualStatsValue.Step
                                .CovarianceTerm = summaries(study2).Groups(item1).ResidualStatsValue.Step
                                .Adjustment = summaries(study1).Groups(item1).ResidualStatsValue.Tail ^ 2.0#
                                .Correction = summaries(study2).Groups(item1).ResidualStatsValue.Tail ^ 2.0#
                                .Dispersion = summaries(study1).Groups(item1).ResidualStatsValue.Ratio3
                                .Residual = summaries(study2).Groups(item1).ResidualStatsValue.Ratio3
                                ' Different studies are treated as independent: no covariance is
                                ' subtracted, and PValue keeps its default 0 in this branch.
                                .TestStatistic = 0.0#
                                ' Power is the raw difference of Minimum and Effect the difference
                                ' of the log-scale Step; Asymmetry and Scaling are the matching
                                ' variances.
                                .Power = .LowerLimit - .UpperLimit
                                .Effect = .Correlation - .CovarianceTerm
                                .Asymmetry = .Adjustment + .Correction
                                .SdLower = Math.Sqrt(Math.Abs(.Asymmetry))
                                .Scaling = .Dispersion + .Residual
                                .SdUpper = Math.Sqrt(Math.Abs(.Scaling))
                                ' The limits always use the raw-scale SdLower, but GrandTotal
                                ' switches to Effect/SdUpper whenever that SE is positive, so
                                ' GrandTotal and Rho may refer to a different scale than
                                ' LimitKind.
                                If .SdLower > 0.0# Then
                                    .GrandTotal = .Power / .SdLower
                                    .LimitKind.Lower = .Power - options.Noise * .SdLower
                                    .LimitKind.Upper = .Power + options.Noise * .SdLower
                                    If .SdUpper > 0.0# Then
                                        .GrandTotal = .Effect / .SdUpper
                                    End If
                                    ' Two-sided p-value from GrandTotal, capped at 1.
                                    .Rho = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(.GrandTotal))
                                    .Rho = 2.0# * .Rho
                                    If .Rho > 1.0# Then
                                        .Rho = 1.0#
                                    End If
                                Else
                                    .GrandTotal = -1.7E+308
                                    .Rho = -1.7E+308
                                    .LimitKind.Lower = -1.7E+308
                                    .LimitKind.Upper = -1.7E+308
                                End If
                                ' Both equivalence tests copy Z and bounds from options.TestMain
                                ' and judge the raw difference Power with SE SdLower; they run
                                ' even when SdLower is 0.
                                .TestLower.Z = options.TestMain.Z
                                .TestLower.CI.SE = .SdLower
                                .TestLower.CI.Value = .Power
                                .TestLower.LowBound = options.TestMain.LowBound
                                .TestLower.UpBound = options.TestMain.UpBound
                                ' The two-sided and one-sided evaluators each get their own
                                ' message text read from StringTable.
                                EquivalenceDecisions.EvaluateTwoSidedWithMessage(.TestLower, options.Alpha5, StringTable.ReadString(1329696))
                                .TestOverall.Z = options.TestMain.Z
                                .TestOverall.CI.SE = .SdLower
                                .TestOverall.CI.Value = .Power
                                .TestOverall.LowBound = options.TestMain.LowBound
                                .TestOverall.UpBound = options.TestMain.UpBound
                                EquivalenceDecisions.EvaluateOneSidedWithMessage(.TestOverall, options.Alpha5, StringTable.ReadString(1329731))
                            End With
                        End If
                    Next
                Next
            Else
                ' bound is Bound1, the limit of the log transform, reused to carry the covariance
                ' onto that scale.
                bound = .Bound1
                study1 = 1
                For item1 = 1 To .ShowCov
                    For item2 = 1 To .ShowCov
                        If item1 <> item2 Then
                            ' Within one study both items come from the same samples, so their
                            ' covariance is estimated and subtracted from the variance of the
                            ' difference.
                            With results(study1, study1, item1, item2)
                                .LowerLimit = summaries(study1).Groups(item1).ResidualStatsValue.Minimum
                                .UpperLimit = summaries(study1).Groups(item2).ResidualStatsValue.Minimum
                                .Correlation = summaries(study1).Groups(item1).ResidualStatsValue.Step
                                .CovarianceTerm = summaries(study1).Groups(item2).ResidualStatsValue.Step
                                .Adjustment = summaries(study1).Groups(item1).ResidualStatsValue.Tail ^ 2.0#
                                .Correction = summaries(study1).Groups(item2).ResidualStatsValue.Tail ^ 2.0#
                                .Dispersion = summaries(study1).Groups(item1).ResidualStatsValue.Ratio3
                                .Residual = summaries(study1).Groups(item2).ResidualStatsValue.Ratio3
                                .Power = .LowerLimit - .UpperLimit
                                .Effect = .Correlation - .CovarianceTerm
                                ' The off-diagonal r of each pair table links the two items within
                                ' that sample.
                                corr1 = summaries(study1).PairCorrelations(item1, item2).r
                                corr2 = summaries(study1).PairCovariances(item1, item2).r
                                sd1 = summaries(study1).Groups(item1).ResidualStatsValue.Quantile
                                sd2 = summaries(study1).Groups(item2).ResidualStatsValue.Quantile
                                sd3 = summaries(study1).Groups(item1).ResidualStatsValue.Sigma
                                sd4 = summaries(study1).Groups(item2).ResidualStatsValue.Sigma
                                count1 = summaries(study1).Groups(item1).ResidualStatsValue.Spread
                                ' count1 is item1's first-sample size and count2 is item2's
                                ' second-sample size.
                                count2 = summaries(study1).Groups(item2).ResidualStatsValue.Skew
                                ' Covariance of the two mean differences: r·s·s'/n for each
                                ' sample. E.g. r 0.5, SDs 2 and 2, and n 20 in one sample give
                                ' 0.5·4/20 = 0.1.
                                covMean = corr1 * sd1 * sd2 / count1 + corr2 * sd3 * sd4 / count2
                                If count1 > 1.0# Then
                                    ' 2·r²·s²·s'²/(n−1) is the normal-theory covariance of two
                                    ' sample variances; it is 0 when n ≤ 1.
                                    covSd1 = 2.0# * corr1 * corr1 * sd1 * sd1 * sd2 * sd2 / (count1 - 1.0#)
                                Else
                                    covSd1 = 0.0#
                                End If
                                If count2 > 1.0# Then
                                    covSd2 = 2.0# * corr2 * corr2 * sd3 * sd3 * sd4 * sd4 / (count2 - 1.0#)
                                Else
                                    covSd2 = 0.0#
                                End If
                                ' Raw-scale covariance of the two estimates: products of their
                                ' Lower, Upper and Width weights with the matching covariances,
                                ' using the same Bins swap as Tail.
                                .TestStatistic = summaries(study1).Groups(item1).ResidualStatsValue.Lower * summaries(study1).Groups(item2).ResidualStatsValue.Lower * covMean
                                .TestStatistic = .TestStatistic + summaries(study1).Groups(item1).ResidualStatsValue.Upper * summaries(study1).Groups(item2).ResidualStatsValue.Upper * If(options.Bins = 1, covSd1, covSd2)
                                .TestStatistic = .TestStatistic + summaries(study1).Groups(item1).ResidualStatsValue.Width * summaries(study1).Groups(item2).ResidualStatsValue.Width * If(options.Bins = 1, covSd2, covSd1)
                                ' The covariance moves to the log scale by multiplying the two
                                ' derivatives 2B/(B²−M²). PValue holds that log-scale covariance,
                                ' and it is 0 unless the product of denominators is positive.
                                denom = (bound * bound - .LowerLimit * .LowerLimit) * (bound * bound - .UpperLimit * .UpperLimit)
                                If denom > 0.0# Then
                                    .PValue = 4.0# * bound * bound * .TestStatistic / denom
                                Else
                                    .PValue = 0.0#
                                End If
                                ' var(a−b) = var a + var b − 2·cov. Abs before the square root
                                ' prevents a NaN when the covariance exceeds the summed variances.
                                .Asymmetry = .Adjustment + .Correction - 2.0# * .TestStatistic
                                .SdLower = Math.Sqrt(Math.Abs(.Asymmetry))
                                .Scaling = .Dispersion + .Residual - 2.0# * .PValue
                                .SdUpper = Math.Sqrt(Math.Abs(.Scaling))
                                ' Same decision logic and marker values as the study comparison
                                ' above.
                                If .SdLower > 0.0# Then
                                    .GrandTotal = .Power / .SdLower
                                    .LimitKind.Lower = .Power - options.Noise * .SdLower
                                    .LimitKind.Upper = .Power + options.Noise * .SdLower
                                    If .SdUpper > 0.0# Then
                                        .GrandTotal = .Effect / .SdUpper
                                    End If
                                    .Rho = 1.0# - DistributionFunctions.NormalCdf(Math.Abs(.GrandTotal))
                                    .Rho = 2.0# * .Rho
                                    If .Rho > 1.0# Then
                                        .Rho = 1.0#
                                    End If
                                Else
                                    .GrandTotal = -1.7E+308
                                    .Rho = -1.7E+308
                                    .LimitKind.Lower = -1.7E+308
                                    .LimitKind.Upper = -1.7E+308
                                End If
                                .TestLower.Z = options.TestMain.Z
                                .TestLower.CI.SE = .SdLower
                                .TestLower.CI.Value = .Power
                                .TestLower.LowBound = options.TestMain.LowBound
                                .TestLower.UpBound = options.TestMain.UpBound
                                EquivalenceDecisions.EvaluateTwoSidedWithMessage(.TestLower, options.Alpha5, StringTable.ReadString(1329696))
                                .TestOverall.Z = options.TestMain.Z
                                .TestOverall.CI.SE = .SdLower
                                .TestOverall.CI.Value = .Power
                                .TestOverall.LowBound = options.TestMain.LowBound
                                .TestOverall.UpBound = options.TestMain.UpBound
                                EquivalenceDecisions.EvaluateOneSidedWithMessage(.TestOverall, options.Alpha5, StringTable.ReadString(1329731))
                            End With
                        End If
                    Next
                Next
            End If
        End With
    End Sub
End Module
End Namespace
