' Pools the per-index values of element 0 into element 1 as a weighted mean, widening each index's
' variance by a term taken from element 2 or element 0. It then builds a test statistic, a
' two-sided p-value and confidence limits, in normal form for group 1 or Student t form for group
' 0. The value -1.7E+308 marks missing or undefined results, and later steps skip entries carrying
' it.
Option Strict Off
Option Explicit On

Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class FactorReportBuilder

        ''' <summary>
        ''' TmpData is updated in place, and element 0 must already hold Spectrum and Samples for
        ''' indices 1 to Spacing.
        ''' </summary>
        Private Sub ComputeStatistics(ByRef TmpData As MetaDataModel.MemberData)
            Dim ptt As Double

            ' For any other dimension ptt stays 0, so the weights pass through unchanged.
            Select Case _analysis.Dimension

                Case 0
                    ptt = TmpData.Elements(2).Velocity

                Case 1
                    ptt = TmpData.Elements(0).Velocity

            End Select

            Dim s As Double
            Dim ps As Double
            Dim i2 As Double
            Dim t2 As Double
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim m As Integer
            Dim z1 As Double

            With TmpData.Elements(1)

                .Spacing = TmpData.Elements(0).Spacing
                .Length = TmpData.Elements(0).Length
                .Sequence = TmpData.Elements(0).Sequence

                ' Index 0 is not copied, and the arrays are used from 1 to Spacing.
                ReDim .Spectrum(.Spacing)
                For i = 1 To .Spacing
                    .Spectrum(i) = TmpData.Elements(0).Spectrum(i)
                Next

                ReDim .Samples(.Spacing)
                .Samples(0) = 0.0#
                ' Each weight is taken as an inverse variance, and ptt is added to that variance:
                ' a weight of 4 with ptt 0.25 gives 1/(0.25+0.25) = 2. Non-positive inputs, or a
                ' sum at or below zero, become the sentinel.
                For j = 1 To .Spacing
                    If TmpData.Elements(0).Samples(j) > 0 Then
                        .Samples(j) = 1.0# / TmpData.Elements(0).Samples(j) + ptt
                        If .Samples(j) > 0 Then
                            .Samples(j) = 1.0# / .Samples(j)
                        Else
                            .Samples(j) = -1.7E+308
                        End If
                    Else
                        .Samples(j) = -1.7E+308
                    End If
                Next

                s = 0.0#
                ps = 0.0#
                i2 = 0.0#
                .Area = 0.0#
                ' An entry counts only when its weight is positive and its spectrum value is not
                ' the sentinel.
                For k = 1 To .Spacing
                    If .Samples(k) > 0 And Not .Spectrum(k) = -1.7E+308 Then
                        ps = ps + .Samples(k)
                        s = s + .Samples(k) * .Spectrum(k)
                        .Area = .Area + 1.0#
                    End If
                Next
                ' Area becomes the valid count minus one and serves as degrees of freedom: three
                ' valid entries give 2, and none gives -1.
                .Area = .Area - 1.0#

                .Samples(0) = ps
                If ps > 0 Then
                    ' Phase is the weighted mean and Bias its variance, 1/ps; with no valid weight
                    ' both become the sentinel.
                    .Phase = s / ps
                    .Bias = 1.0# / ps
                    For m = 1 To .Spacing
                        If .Samples(m) > 0 And Not .Spectrum(m) = -1.7E+308 Then
                            ' i2 is the weighted sum of squared deviations from the mean, which
                            ' only group 0 uses.
                            i2 = i2 + .Samples(m) * (.Spectrum(m) - .Phase) ^ 2.0#
                        End If
                    Next
                Else
                    .Phase = -1.7E+308
                    .Bias = -1.7E+308
                End If

                ' Length acts as a two-sided tail probability, halved per side, and Abs makes the
                ' multiplier positive.
                z1 = Abs(DistributionFunctions.NormalQuantile(.Length / 2.0#))

                ' Get limits
                Select Case TmpData.Elements(0).Group
                    ' A group other than 0 or 1 leaves all the limit fields of element 1 as they
                    ' were.
                    Case 1

                        ' Z-interval
                        .Clearance = -1.7E+308
                        .Margin = -1.7E+308
                        If Not (.Phase = -1.7E+308) And .Bias > 0 Then

                            .Frequency = Sqrt(.Bias)
                            ' The z statistic needs no degrees of freedom, so one valid group
                            ' still gets a p-value and limits.
                            If .Frequency > 0 Then
                                ' Clearance is the mean over its standard error, and Margin is its
                                ' two-sided p-value; Loss and Efficiency become the upper and
                                ' lower limits.
                                .Clearance = .Phase / .Frequency
                                .Margin = 2.0# * DistributionFunctions.NormalCdf(-Abs(.Clearance))
                            End If

                            .Loss = .Phase + z1 * .Frequency
                            .Efficiency = .Phase - z1 * .Frequency

                        Else
                            .Frequency = -1.7E+308
                            .Loss = -1.7E+308
                            .Efficiency = -1.7E+308
                        End If

                    Case 0

                        .Clearance = -1.7E+308
                        .Margin = -1.7E+308
                        If Not .Bias = -1.7E+308 Then
                            If .Area > 0 Then
                                ' Scaling by i2/Area widens the variance when the scatter exceeds
                                ' what the weights imply; with fewer than two valid entries, no
                                ' limits result.
                                .Bias = (.Bias * i2) / .Area
                            Else
                                .Bias = -1.7E+308
                            End If
                        Else
                            .Bias = -1.7E+308
                        End If
                        If Not (.Phase = -1.7E+308) And .Bias > 0 Then

                            .Frequency = Sqrt(.Bias)

                            If .Frequency > 0 Then
                                .Clearance = .Phase / .Frequency
                                .Margin = 2.0# * DistributionFunctions.StudentTCdf(-Abs(.Clearance), .Area)
                            End If

                            ' t-interval
                            Dim t As Double

                            ' The t quantile uses Area degrees of freedom in place of z1.
                            t = Abs(DistributionFunctions.ComputeQuantile(.Length / 2.0#, .Area))
                            .Loss = .Phase + t * .Frequency
                            .Efficiency = .Phase - t * .Frequency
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
