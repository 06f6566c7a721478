' Turns the four counts held in a MatchState (Offset, Skewness, Estimate, ScaleFactor) into
' proportions, weighted ratios, confidence limits and combined scores, and writes every result
' back into the structure passed by reference. ComputeRates calls ComputeRatioLimits, which
' divides one count by a total and gets lower and upper limits from
' IntervalCalculator.ComputeSingleProportionLimits at the level in Filter. Order matters: the
' ComputeRatioLimits calls overwrite Tail, Step, Margin and Remainder before the later blocks read
' them. Each zero total yields 0, 1 or -1.7E+308, and later steps check for -1.7E+308.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module EffectSizeCalculator

        ' Pure count based method
    Public Sub ComputeRates(ByRef data As TslsDefinitions.MatchState)
        

        ' The two pair sums are the totals for the row proportions. A non-positive total sets both
        ' proportions to zero instead of dividing.
        Dim TotalExposedSamples As Double = data.Offset + data.Skewness
        Dim TotalUnexposedSamples As Double = data.Estimate + data.ScaleFactor

        If TotalExposedSamples > 0.0# Then
            data.CeilingValue = data.Skewness / TotalExposedSamples
            data.Weight = data.Offset / TotalExposedSamples
        Else
            data.CeilingValue = 0.0#
            data.Weight = 0.0#
        End If

        If TotalUnexposedSamples > 0.0# Then
            data.Counter = data.Estimate / TotalUnexposedSamples
            data.Center = data.ScaleFactor / TotalUnexposedSamples
        Else
            data.Counter = 0.0#
            data.Center = 0.0#
        End If

        ' Copies taken before the limit calls. For example, Offset=20, Skewness=80, Estimate=90,
        ' ScaleFactor=10 gives CeilingValue 0.8, Weight 0.2, Counter 0.9 and Center 0.1.
        data.Tail = data.Counter
        data.Remainder = 1 - data.Tail
        data.Step = data.CeilingValue
        data.Margin = 1 - data.Step

        data.Sigma = data.Tail * data.Lower
        data.Pivot = data.Step * (1 - data.Lower)
        data.Ratio5 = data.Margin * (1 - data.Lower)
        data.Coverage = data.Remainder * data.Lower


        ' The guard avoids division by zero. With the example counts, Kurtosis is 0.9 / (1 - 0.8)
        ' = 4.5.
        If data.CeilingValue < 1 Then
            data.Kurtosis = data.Counter / (1 - data.CeilingValue)
        Else
            data.Kurtosis = -1.7E+308
        End If


        If data.Estimate + data.Offset > 0.0# Then
            data.FloorValue = data.Estimate / (data.Estimate + data.Offset)
        Else
            data.FloorValue = 0.0#
        End If
        ' sensitivity
        If data.ScaleFactor + data.Skewness > 0.0# Then
            data.Variance = data.Skewness / (data.ScaleFactor + data.Skewness)
        Else
            data.Variance = 1.0#
        End If
        ' The four counts are summed here, and an all-zero table leaves Spread at zero.
        If data.Estimate + data.ScaleFactor + data.Offset + data.Skewness > 0.0# Then
            data.Spread = (data.Estimate + data.ScaleFactor) / (data.Estimate + data.ScaleFactor + data.Offset + data.Skewness)
        Else
            data.Spread = 0.0#
        End If

        ' The proportions are weighted by Lower. With the example counts and Lower=0.1, the
        ' denominator is 0.09 + 0.18 = 0.27, so MinEstimate is 0.09 / 0.27 ≈ 0.333. Upper gives
        ' MaxEstimate the same way. Mean6 and Total fall back to 1 rather than 0.
        Dim denominator As Double = data.Counter * data.Lower + (1 - data.CeilingValue) * (1 - data.Lower)
        If denominator > 0.0# Then
            data.MinEstimate = data.Counter * data.Lower / denominator
        Else
            data.MinEstimate = 0.0#
        End If
        denominator = data.Counter * data.Upper + (1 - data.CeilingValue) * (1 - data.Upper)
        If denominator > 0.0# Then
            data.MaxEstimate = data.Counter * data.Upper / denominator
        Else
            data.MaxEstimate = 0.0#
        End If
        denominator = data.CeilingValue * (1 - data.Lower) + (1 - data.Counter) * data.Lower
        If denominator > 0.0# Then
            data.Mean6 = data.CeilingValue * (1 - data.Lower) / denominator
        Else
            data.Mean6 = 1.0#
        End If
        denominator = data.CeilingValue * (1 - data.Upper) + (1 - data.Counter) * data.Upper
        If denominator > 0.0# Then
            data.Total = data.CeilingValue * (1 - data.Upper) / denominator
        Else
            data.Total = 1.0#
        End If

        ' Each call recomputes its first argument from the counts, so Tail and Step keep the
        ' values above when the totals are positive. When a total is zero they become -1.7E+308
        ' instead of 0, which is what the guards below test for.
        Call ComputeRatioLimits(data.Tail, data.Estimate, data.Estimate + data.ScaleFactor, data.Filter, data.Residual, data.Fitted)
        Call ComputeRatioLimits(data.Step, data.Skewness, data.Offset + data.Skewness, data.Filter, data.Deviation, data.Median)
        Call ComputeRatioLimits(data.Margin, data.Offset, data.Offset + data.Skewness, data.Filter, data.LowerQuartile, data.UpperQuartile)
        Call ComputeRatioLimits(data.Remainder, data.ScaleFactor, data.Estimate + data.ScaleFactor, data.Filter, data.Range, data.Leverage)
        Call ComputeRatioLimits(data.Influence, data.Estimate, data.Estimate + data.Offset, data.Filter, data.CooksDistance, data.HatValue)


        ' Partial is written only when Lag equals 1. Otherwise it keeps whatever value it had on
        ' entry. Cumulative follows the same rule.
        If data.Lag = 1 And data.Tail <> -1.7E+308 And data.Step <> -1.7E+308 Then

            denominator = data.Tail * data.Kernel + (1 - data.Step) * (1 - data.Kernel)
            If denominator > 0.0# Then
                data.[Partial] = data.Tail * data.Kernel / denominator
            Else
                data.[Partial] = -1.7E+308
            End If
        End If


        Call ComputeRatioLimits(data.Marginal, data.Skewness, data.ScaleFactor + data.Skewness, data.Filter, data.Conditional, data.Joint)

        If data.Lag = 1 And data.Tail <> -1.7E+308 And data.Step <> -1.7E+308 Then

            denominator = (1 - data.Tail) * data.Kernel + data.Step * (1 - data.Kernel)
            If denominator > 0.0# Then
                data.Cumulative = data.Step * (1 - data.Kernel) / denominator
            Else
                data.Cumulative = -1.7E+308
            End If
        End If


        Call ComputeRatioLimits(data.Density, data.ScaleFactor, data.ScaleFactor + data.Skewness, data.Filter, data.Hazard, data.Survival)
        Call ComputeRatioLimits(data.FailureRate, data.Offset, data.Estimate + data.Offset, data.Filter, data.Censoring, data.Exposure)


        ' The last three calls divide by the sum of all four counts, so they give 0.5, 0.85 and
        ' 0.15 for the example counts.
        Call ComputeRatioLimits(data.Reference, data.Estimate + data.ScaleFactor, data.Estimate + data.Offset + data.ScaleFactor + data.Skewness, data.Filter, data.Expected, data.Observed)

        Call ComputeRatioLimits(data.Surplus, data.Estimate + data.Skewness, data.Estimate + data.Offset + data.ScaleFactor + data.Skewness, data.Filter, data.Deficit, data.Gap)


        Call ComputeRatioLimits(data.Shortfall, data.Offset + data.ScaleFactor, data.Estimate + data.Offset + data.ScaleFactor + data.Skewness, data.Filter, data.Overshoot, data.Undershoot)

        ' With Tail 0.9 and Step 0.8, Drift is 0.7 and Trend is 1.7.
        If data.Tail <> -1.7E+308 And data.Step <> -1.7E+308 Then
            data.Drift = data.Tail + data.Step - 1
        Else
            data.Drift = -1.7E+308
        End If


        If data.Tail <> -1.7E+308 And data.Step <> -1.7E+308 Then
            data.Trend = data.Tail + data.Step
        Else
            data.Trend = -1.7E+308
        End If

        ' distance from PPV and NPV to perfect (1,1)
        If data.Tail <> -1.7E+308 And data.Step <> -1.7E+308 Then
            ' The Euclidean distance of (Tail, Step) from (1, 1) lies between 0 and √2. For the
            ' example it is √(0.01 + 0.04) ≈ 0.224.
            data.Season = System.Math.Sqrt(System.Math.Pow(1 - data.Tail, 2) + System.Math.Pow(1 - data.Step, 2))

        Else
            data.Season = -1.7E+308
        End If


        ' false positivity ratio
        If data.Tail <> -1.7E+308 And data.Margin <> -1.7E+308 And data.Margin > 0.0# Then
            data.Cycle = data.Tail / data.Margin
        Else
            data.Cycle = -1.7E+308
        End If

        ' false negativity ratio
        If data.Remainder <> -1.7E+308 And data.Step <> -1.7E+308 And data.Step > 0.0# Then
            data.Jitter = data.Remainder / data.Step
        Else
            data.Jitter = -1.7E+308
        End If

        ' Smoothing depends on Cycle and Jitter computed just above, so these three blocks must
        ' stay in order. The example gives 4.5 / 0.125 = 36, which equals (0.9 × 0.8) / (0.2 ×
        ' 0.1).
        If data.Cycle <> -1.7E+308 And data.Jitter <> -1.7E+308 And data.Jitter > 0.0# Then
            data.Smoothing = data.Cycle / data.Jitter
        Else
            data.Smoothing = -1.7E+308
        End If

    End Sub

        ''' <summary>
        ''' Every parameter is ByRef. The procedure writes ratio, lowerLimit and upperLimit, and
        ''' passes numerator, denominator and level on unchanged. With a positive denominator,
        ''' method 0 is passed to the interval routine. Otherwise all three outputs are set to
        ''' -1.7E+308 and the interval routine is not called.
        ''' </summary>
        Public Sub ComputeRatioLimits(ByRef ratio As Double, ByRef numerator As Double, ByRef denominator As Double, ByRef level As Double, ByRef lowerLimit As Double, ByRef upperLimit As Double)
            Dim method As Integer
            Dim limits As EstimateTypes.ConLimType
            Dim work As Double


            If denominator > 0.0# Then
                ratio = numerator / denominator
                method = 0
                Call IntervalCalculator.ComputeSingleProportionLimits(method, numerator, denominator, level, work, limits)

                lowerLimit = limits.Lower
                upperLimit = limits.Upper
            Else


                ratio = -1.7E+308
                lowerLimit = -1.7E+308
                upperLimit = -1.7E+308
            End If


        End Sub


End Module
End Namespace
