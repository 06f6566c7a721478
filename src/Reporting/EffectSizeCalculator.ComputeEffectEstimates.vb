' Derives, for each statistic and covariate pair, a standardized mean difference between two
' groups, then an estimate built from it with a delta-method standard error, confidence limits and
' normal p-values. A first pass copies sample counts, means and standard deviations from the two
' pair tables into each group's ResidualStatsValue and forms the effect size and SD ratio. A
' second pass reads those values back, so the passes must run in this order. options.Bins picks
' which group supplies the standardizing SD, and the gradient and variance terms repeat that same
' choice. Results are written in place into summaries.
Imports System.Math

Namespace Reporting
    Partial Module EffectSizeCalculator
        Public Sub ComputeEffectEstimates(ByRef options As TslsDefinitions.AnalysisOptions, ByRef summaries As TslsDefinitions.GroupSummary(), ByRef comparisons(,,,) As TslsDefinitions.ComparisonResult)
            Dim i, k As Integer
            Dim ratioTerm, ratioRoot, varianceTerm, sd1Variance, sd2Variance, expTerm As Double
            Dim lowerZ, lowerHalfSquare, lowerCdf, lowerDensity As Double
            Dim upperZ, upperHalfSquare, upperCdf, upperDensity As Double
            Dim cdfDifference, boundGap, lowerTransformed, upperTransformed As Double

            ' Both loops are 1-based up to ShowStat and ShowCov, so summaries and each Groups and
            ' pair table must accept those indices.
            For i = 1 To options.ShowStat
                For k = 1 To options.ShowCov
                    With summaries(i).Groups(k)
                        ' CovarianceMatrix and CorrelationMatrix receive the sample counts N of
                        ' the first and second group; the second pass divides by them.
                        .ResidualStatsValue.CovarianceMatrix = summaries(i).PairCorrelations(k, k).N
                        .ResidualStatsValue.CorrelationMatrix = summaries(i).PairCovariances(k, k).N
                        .ResidualStatsValue.Mean1 = summaries(i).PairCorrelations(k, k).MeanX
                        .ResidualStatsValue.Mean2 = summaries(i).PairCovariances(k, k).MeanX
                        .ResidualStatsValue.StdDev1 = summaries(i).PairCorrelations(k, k).SDX
                        .ResidualStatsValue.StdDev2 = summaries(i).PairCovariances(k, k).SDX

                        ' With Bins = 1 the difference is Mean2 - Mean1 over SD2, otherwise Mean1
                        ' - Mean2 over SD1. If that SD is not positive, EffectSize and StdDevRatio
                        ' are not assigned and keep whatever they held. Example with Bins = 1:
                        ' Mean1 = 10, Mean2 = 12, SD1 = 3, SD2 = 4 gives effect 0.5 and ratio
                        ' 0.75.
                        If options.Bins = 1 Then
                            '   Mean difference is standardized by dividing by control standard deviation
                            If .ResidualStatsValue.StdDev2 > 0 Then
                                .ResidualStatsValue.EffectSize = (.ResidualStatsValue.Mean2 - .ResidualStatsValue.Mean1) / .ResidualStatsValue.StdDev2
                                .ResidualStatsValue.StdDevRatio = .ResidualStatsValue.StdDev1 / .ResidualStatsValue.StdDev2
                            End If
                        Else
                            If .ResidualStatsValue.StdDev1 > 0 Then
                                .ResidualStatsValue.EffectSize = (.ResidualStatsValue.Mean1 - .ResidualStatsValue.Mean2) / .ResidualStatsValue.StdDev1
                                .ResidualStatsValue.StdDevRatio = .ResidualStatsValue.StdDev2 / .ResidualStatsValue.StdDev1
                            End If
                        End If
                    End With
                Next
            Next

            For i = 1 To options.ShowStat
                For k = 1 To options.ShowCov
                    With summaries(i).Groups(k)
                        ' Totals is the estimate that every later test statistic and limit is
                        ' centred on.
                        .ResidualStatsValue.Totals = HeterogeneityEstimator.EstimateTauSquared(.ResidualStatsValue.EffectSize, .ResidualStatsValue.StdDevRatio, options.Bound2, options.Bound3)

                        ' With ratio 0.75, ratioTerm = 1.5625 and ratioRoot = 1.25.
                        ratioTerm = .ResidualStatsValue.StdDevRatio * .ResidualStatsValue.StdDevRatio + 1
                        ratioRoot = Sqrt(ratioTerm)

                        ' Each SD squared over its group count is the sampling variance of that
                        ' group's mean; a zero count yields an infinite or NaN term.
                        varianceTerm = Math.Pow(.ResidualStatsValue.StdDev1, 2) / .ResidualStatsValue.CovarianceMatrix + Math.Pow(.ResidualStatsValue.StdDev2, 2) / .ResidualStatsValue.CorrelationMatrix
                        ' 2·SD^4/(n - 1) is the normal-theory variance of a sample variance;
                        ' counts of one or less give zero instead of dividing by zero.
                        If .ResidualStatsValue.CovarianceMatrix > 1 Then
                            sd1Variance = 2 * Math.Pow(.ResidualStatsValue.StdDev1, 4) / (.ResidualStatsValue.CovarianceMatrix - 1)
                        Else
                            sd1Variance = 0
                        End If
                        If .ResidualStatsValue.CorrelationMatrix > 1 Then
                            sd2Variance = 2 * Math.Pow(.ResidualStatsValue.StdDev2, 4) / (.ResidualStatsValue.CorrelationMatrix - 1)
                        Else
                            sd2Variance = 0
                        End If

                        ' With effect 0.5 and ratioTerm 1.5625 this is exp(-0.08), about 0.923.
                        expTerm = Exp(-.ResidualStatsValue.EffectSize * .ResidualStatsValue.EffectSize / (ratioTerm + ratioTerm))

                        ' Bound2 <= 0 treats the lower end as open: z = -7 with CDF 0 and density
                        ' 0, so it adds nothing. Otherwise z is Bound4 shifted by
                        ' effect·ratio/ratioTerm and scaled by ratioRoot.
                        If options.Bound2 <= 0 Then
                            lowerZ = -7
                            lowerCdf = 0
                            lowerDensity = 0
                        Else
                            lowerZ = (options.Bound4 + .ResidualStatsValue.EffectSize * .ResidualStatsValue.StdDevRatio / ratioTerm) * ratioRoot
                            lowerHalfSquare = lowerZ * lowerZ / 2
                            lowerCdf = DistributionFunctions.NormalCdf(lowerZ)
                            lowerDensity = Exp(-lowerHalfSquare)
                        End If

                        ' Mirrors the lower end: Bound3 >= 1 makes the upper end open with CDF 1
                        ' and density 0.
                        If options.Bound3 >= 1 Then
                            upperZ = 7
                            upperCdf = 1
                            upperDensity = 0
                        Else
                            upperZ = (options.Bound5 + .ResidualStatsValue.EffectSize * .ResidualStatsValue.StdDevRatio / ratioTerm) * ratioRoot
                            upperHalfSquare = upperZ * upperZ / 2
                            upperCdf = DistributionFunctions.NormalCdf(upperZ)
                            upperDensity = Exp(-upperHalfSquare)
                        End If

                        cdfDifference = upperCdf - lowerCdf
                        ' Both SDs must be positive; otherwise the standard error is 0, which
                        ' routes this group to the sentinel branch below.
                        If .ResidualStatsValue.StdDev2 > 0 And .ResidualStatsValue.StdDev1 > 0 Then
                            ' 6.28318530717958 is 2π and 12.56637061435916 is 4π; Gradient1 to
                            ' Gradient3 are the partial derivatives the delta method combines
                            ' below.
                            .ResidualStatsValue.Gradient1 = expTerm * cdfDifference / Sqrt(6.28318530717958 * ratioTerm * If(options.Bins = 1, .ResidualStatsValue.StdDev2, .ResidualStatsValue.StdDev1) ^ 2)
                            .ResidualStatsValue.Gradient2 = expTerm * (lowerDensity - upperDensity) / (12.56637061435916 * ratioTerm * .ResidualStatsValue.StdDev1 * .ResidualStatsValue.StdDev2)
                            .ResidualStatsValue.Gradient2 = .ResidualStatsValue.Gradient2 - .ResidualStatsValue.EffectSize * .ResidualStatsValue.StdDevRatio * expTerm * cdfDifference / (2 * .ResidualStatsValue.StdDev1 * .ResidualStatsValue.StdDev2 * Sqrt(6.28318530717958) * Math.Pow(ratioTerm, 1.5))
                            .ResidualStatsValue.Gradient3 = -.ResidualStatsValue.EffectSize / (2 * If(options.Bins = 1, .ResidualStatsValue.StdDev2, .ResidualStatsValue.StdDev1)) * .ResidualStatsValue.Gradient1 - .ResidualStatsValue.StdDevRatio * .ResidualStatsValue.StdDevRatio * .ResidualStatsValue.Gradient2
                            ' Each squared gradient is weighted by its input's variance: the means
                            ' through varianceTerm, the non-standardizing SD's variance with
                            ' Gradient2 and the standardizing SD's with Gradient3. Abs keeps the
                            ' square-root argument non-negative.
                            .ResidualStatsValue.StandardError = Sqrt(Math.Abs(.ResidualStatsValue.Gradient1 * .ResidualStatsValue.Gradient1 * varianceTerm + .ResidualStatsValue.Gradient2 * .ResidualStatsValue.Gradient2 * If(options.Bins = 1, sd1Variance, sd2Variance) + .ResidualStatsValue.Gradient3 * .ResidualStatsValue.Gradient3 * If(options.Bins = 1, sd2Variance, sd1Variance)))
                        Else
                            .ResidualStatsValue.StandardError = 0
                        End If

                        If .ResidualStatsValue.StandardError > 0 Then
                            ' GrandTotal is the z statistic of Totals against options.Budget, and
                            ' the limits start as symmetric Wald limits Noise standard errors
                            ' wide.
                            .ResidualStatsValue.GrandTotal = (.ResidualStatsValue.Totals - options.Budget) / .ResidualStatsValue.StandardError
                            .ResidualStatsValue.LimitKind.Lower = .ResidualStatsValue.Totals - options.Noise * .ResidualStatsValue.StandardError
                            .ResidualStatsValue.LimitKind.Upper = .ResidualStatsValue.Totals + options.Noise * .ResidualStatsValue.StandardError
                            ' When Totals is below Bound1, it is mapped through log((B + T)/(B -
                            ' T)), whose derivative 2B/(B² - T²) scales the standard error. The
                            ' back-transform B(e^x - 1)/(e^x + 1) inverts that map, so these
                            ' limits stay inside (-B, B) and replace the Wald ones.
                            boundGap = options.Bound1 - .ResidualStatsValue.Totals
                            If boundGap > 0 Then
                                .ResidualStatsValue.TransformedEstimate = Log(Math.Abs(options.Bound1 + .ResidualStatsValue.Totals) / boundGap)
                                boundGap = options.Bound1 * options.Bound1 - .ResidualStatsValue.Totals * .ResidualStatsValue.Totals
                                ' When Totals is at or below -Bound1 this gap is not positive; the
                                ' transformed estimate is set but the Wald limits remain.
                                If boundGap > 0 Then
                                    .ResidualStatsValue.TransformedStdError = 2 * options.Bound1 / boundGap * .ResidualStatsValue.StandardError
                                    .ResidualStatsValue.TransformedVariance = .ResidualStatsValue.TransformedStdError * .ResidualStatsValue.TransformedStdError
                                    If .ResidualStatsValue.TransformedStdError > 0 Then
                                        ' Example: B = 1, T = 0.5, SE = 0.1, Noise = 1.96 gives x
                                        ' = ln 3 ≈ 1.099 and a transformed SE ≈ 0.267, so the
                                        ' limits are ≈ 0.280 and 0.670 instead of the Wald 0.304
                                        ' and 0.696.
                                        lowerTransformed = .ResidualStatsValue.TransformedEstimate - options.Noise * .ResidualStatsValue.TransformedStdError
                                        upperTransformed = .ResidualStatsValue.TransformedEstimate + options.Noise * .ResidualStatsValue.TransformedStdError
                                        .ResidualStatsValue.LimitKind.Lower = options.Bound1 * (Exp(lowerTransformed) - 1) / (1 + Exp(lowerTransformed))
                                        .ResidualStatsValue.LimitKind.Upper = options.Bound1 * (Exp(upperTransformed) - 1) / (1 + Exp(upperTransformed))
                                    End If
                                End If
                            End If
                            ' These are the one-sided tail probabilities of GrandTotal; the
                            ' two-sided value doubles the smaller one.
                            .ResidualStatsValue.UpperPValue = 1 - DistributionFunctions.NormalCdf(.ResidualStatsValue.GrandTotal)
                            .ResidualStatsValue.LowerPValue = DistributionFunctions.NormalCdf(.ResidualStatsValue.GrandTotal)
                            If .ResidualStatsValue.UpperPValue < .ResidualStatsValue.LowerPValue Then
                                .ResidualStatsValue.TwoSidedPValue = 2 * .ResidualStatsValue.UpperPValue
                            Else
                                .ResidualStatsValue.TwoSidedPValue = 2 * .ResidualStatsValue.LowerPValue
                            End If
                            If .ResidualStatsValue.TwoSidedPValue > 1 Then
                                .ResidualStatsValue.TwoSidedPValue = .ResidualStatsValue.UpperPValue
                            End If
                        Else
                            ' -1.7E+308 marks the statistic and p-values as not computable;
                            ' LowerPValue and the limits are not assigned here and keep their
                            ' earlier values.
                            .ResidualStatsValue.GrandTotal = -1.7E+308
                            .ResidualStatsValue.UpperPValue = -1.7E+308
                            .ResidualStatsValue.TwoSidedPValue = -1.7E+308
                        End If
                    End With
                Next
            Next
        End Sub
    End Module
End Namespace
