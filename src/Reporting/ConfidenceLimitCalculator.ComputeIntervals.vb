' Pools the per-entry values of the first element into a weighted mean held in the second element,
' using weights 1/(1/w + between-variance), then derives the mean's variance, a test statistic
' with its two-sided p-value, and upper and lower limits, using the normal distribution when Group
' is 1 and Student's t when Group is 0.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator
        Private Sub ComputeIntervals(ByRef data As MetaDataModel.MemberData)

            Dim betweenVariance As Double
            ' Dimension values other than 0 and 1 leave betweenVariance at zero, so the weights
            ' are used unchanged.
            Select Case _options.Dimension
                Case 0
                    betweenVariance = data.Elements(2).Velocity
                Case 1
                    betweenVariance = data.Elements(0).Velocity
            End Select
            Dim sumSquares As Double
            Dim weightedSum As Double
            Dim totalWeight As Double
            Dim p As Integer
            Dim r As Integer
            Dim zValue As Double
            Dim x As Integer
            Dim tValue As Double
            With data.Elements(1)
                .Spacing = data.Elements(0).Spacing
                .Length = data.Elements(0).Length
                .Sequence = data.Elements(0).Sequence
                ' Arrays are 1-based up to Spacing, and index 0 of Samples is kept for the total
                ' weight.
                ReDim .Spectrum(.Spacing)
                For p = 1 To .Spacing
                    .Spectrum(p) = data.Elements(0).Spectrum(p)
                Next p
                ReDim .Samples(.Spacing)
                .Samples(0) = 0
                For r = 1 To .Spacing
                    If data.Elements(0).Samples(r) > 0 Then
                        ' Precedence gives (1/w) + betweenVariance, not 1/(w + betweenVariance);
                        ' for example w=4 and betweenVariance=0.25 give 0.5, and the next step
                        ' turns this into a weight of 2.
                        .Samples(r) = 1 / _
                            data.Elements(0).Samples(r) + _
                            betweenVariance
                        If .Samples(r) > 0 Then
                            .Samples(r) = 1 / _
                                .Samples(r)
                        Else
                            ' -1.7E+308 marks a missing value, and later loops skip any entry
                            ' carrying it.
                            .Samples(r) = -1.7E+308
                        End If
                    Else
                        .Samples(r) = -1.7E+308
                    End If
                Next r

                weightedSum = 0
                totalWeight = 0
                sumSquares = 0
                .Area = 0
                For p = 1 To .Spacing
                    ' Only entries with a positive weight and a present value take part; And
                    ' evaluates both sides.
                    If .Samples(p) > 0 And .Spectrum(p) <> -1.7E+308 Then
                        totalWeight = totalWeight + .Samples(p)
                        weightedSum = weightedSum + .Samples(p) * .Spectrum(p)
                        .Area = .Area + 1
                    End If
                Next p
                ' Area becomes the degrees of freedom, for example 3 usable entries give 2; with
                ' none it is -1.
                .Area = .Area - 1
                .Samples(0) = totalWeight
                If totalWeight > 0 Then
                    .Phase = weightedSum / totalWeight
                    ' The reciprocal of the total weight is the variance of the weighted mean.
                    .Bias = 1 / totalWeight
                    'Sum of squared deviations
                    For x = 1 To .Spacing
                        If .Samples(x) > 0 And .Spectrum(x) <> -1.7E+308 Then sumSquares = sumSquares + .Samples(x) * ((.Spectrum(x) - .Phase) ^ 2)
                    Next x
                Else
                    .Phase = -1.7E+308
                    .Bias = -1.7E+308
                End If

                Dim alpha As Double
                alpha = .Length / 2
                ' Half of Length is passed as the tail probability, so the limits are two-sided.
                zValue = Math.Abs(DistributionFunctions.NormalQuantile(alpha))
                Select Case data.Elements(0).Group
                    ' Group values other than 0 and 1 leave Clearance, Margin, Frequency, Loss and
                    ' Efficiency untouched.
                    Case 1
                        .Clearance = -1.7E+308
                        .Margin = -1.7E+308
                        If Not (.Phase = -1.7E+308) And .Bias > 0 Then
                            .Frequency = Math.Sqrt(.Bias)
                            ' The statistic and p-value need at least one degree of freedom, but
                            ' the limits below are set whenever the variance is positive.
                            If .Frequency > 0 And .Area > 0 Then
                                .Clearance = .Phase / _
                                    .Frequency
                                .Margin = 2 * DistributionFunctions.NormalCdf(-Math.Abs(.Clearance))
                            End If
                            .Loss = .Phase + zValue * .Frequency
                            .Efficiency = .Phase - zValue * .Frequency
                        Else
                            .Frequency = -1.7E+308
                            .Loss = -1.7E+308
                            .Efficiency = -1.7E+308
                        End If
                    Case 0
                        .Clearance = -1.7E+308
                        .Margin = -1.7E+308
                        If Not (.Bias = -1.7E+308) Then
                            If .Area > 0 Then
                                ' The variance is scaled by the residual mean square, for example
                                ' 0.1 × 6 / 2 = 0.3.
                                .Bias = .Bias * _
                                    sumSquares / .Area
                            Else
                                .Bias = -1.7E+308
                            End If
                        Else
                            .Bias = -1.7E+308
                        End If
                        If Not (.Phase = -1.7E+308) And .Bias > 0 Then
                            .Frequency = Math.Sqrt(.Bias)
                            If .Frequency > 0 Then
                                .Clearance = .Phase / _
                                    .Frequency
                                ' The t distribution uses Area as its degrees of freedom, matching
                                ' the quantile used for the limits.
                                .Margin = 2 * DistributionFunctions.StudentTCdf(-Math.Abs(.Clearance), _
                                                                 .Area)
                            End If
                            alpha = .Length / 2
                            tValue = Math.Abs(DistributionFunctions.ComputeQuantile(alpha, .Area))
                            ' Loss and Efficiency are the upper and lower limits, mean ± t ×
                            ' standard error.
                            .Loss = .Phase + tValue * .Frequency
                            .Efficiency = .Phase - tValue * .Frequency
                        Else
                            .Frequency = -1.7E+308
                            .Loss = -1.7E+308
                            .Efficiency = -1.7E+308
                        End If
                End Select
            End With
        End Sub
    End Class
End Namespace
