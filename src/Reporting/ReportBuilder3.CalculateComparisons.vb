' Fills a ResultHolder.Outcome with pairwise comparisons of success proportions, taking one
' reference group against every other group of a two-column table. It first works out critical
' values from Alpha, Config._threshold and the group count. It then sizes all result arrays and
' reads labels, totals and success counts from Cells and counts, using one of two orientations
' picked by result.Layout. A reference group is chosen from Config, and four adjusted-proportion
' differences are computed, each with its own statistic, p-value and clamped interval. When
' options(25) is set, a ratio statistic and ratio limits are added. Config.ReferenceGroup and
' Config.CriticalValue are written here and shared with the rest of the class.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder3

        Private Sub CalculateComparisons(ByVal groupCount As Integer, ByVal alpha As Double, ByVal options() As Integer, ByVal counts(,) As Double, ByRef successMode As Integer, ByRef result As ResultHolder.Outcome)
            ' TableCount and Alpha are stored before anything else because every later step reads
            ' them from result, not from the parameters.
            result.TableCount = groupCount
            result.Alpha = alpha
            Dim halfSquare, criticalSquared, bonferroniValue, quantileValue, criticalValue, coefficient As Double
            Dim sampleCounts() As Integer
            Dim index, labelCol, groupRow, labelCol2, groupRow2, refIndex, refGroup, otherGroup As Integer
            Dim diff1, diff2, diff3, diff4 As Double
            Dim totalA1, totalB1, totalA2, totalB2, totalA3, totalB3, totalA4, totalB4, totalB5, totalA5 As Double
            Dim propA1, propB1, propA2, propB2, propA3, propB3, propA4, propB4, propB5, propA5 As Double
            Dim stdErr1, stdErr2, stdErr3, stdErr4 As Double
            Dim successA1, successB1, successA2, successB2, successA3, successB3, successA4, successB4, successB5, successA5 As Double
            Dim deviationCounts() As Integer
            Dim index2 As Integer

            ' halfSquare is the square of this value halved; it is only used as an input to
            ' ResolveBoundaryCase at the end.
            halfSquare = DistributionFunctions.RegressionTableProbability(1 - result.Alpha, result.TableCount, 10000) ^ 2 / 2
            ' The array gets TableCount+1 slots and index 0 is never filled, so groups are
            ' numbered from 1 like every other array here; each group gets the same value 10000.
            ReDim sampleCounts(result.TableCount)
            For index = 1 To result.TableCount
                sampleCounts(index) = 10000
            Next index
            ' coefficient is only assigned through this call; both criticalValue (for the first
            ' set of limits) and its square (for ResolveBoundaryCase) come from it.
            StatTestReporter.InitializeCoefficients(3, result.TableCount, 1 - result.Alpha, sampleCounts, coefficient)
            criticalSquared = coefficient * coefficient
            criticalValue = coefficient
            ' The second call works at 1 - Config._threshold and leaves its value in
            ' Config.CriticalValue, which is then copied to quantileValue and used for the third
            ' and fourth sets of limits.
            StatTestReporter.InitializeCoefficients(2, result.TableCount, 1 - Config._threshold, sampleCounts, Config.CriticalValue)
            quantileValue = Config.CriticalValue
            ' With one group or fewer this stays 0, so the second set of limits collapses onto
            ' diff2. Otherwise the threshold is divided by TableCount-1 before the square root is
            ' taken; for example 4 groups and threshold 0.05 give 1 - 0.05/3.
            bonferroniValue = 0
            If result.TableCount > 1 Then
                bonferroniValue = Math.Sqrt(DistributionFunctions.TruncatedMean(1 - Config._threshold / (result.TableCount - 1), 1))
            End If

            ' ReDim without Preserve clears every array to default values, so entries never
            ' written below, such as rows of the matrices other than the reference row, stay at 0.
            ReDim result.VarianceValues(result.TableCount)
            ReDim result.LowerValues(result.TableCount)
            ReDim result.UpperValues(result.TableCount)
            ReDim result.MeanValues(result.TableCount)
            ReDim result.OddsRatios(result.TableCount, result.TableCount)
            ReDim result.Differences(result.TableCount, result.TableCount)
            ReDim result.Ratios(result.TableCount, result.TableCount)
            ReDim result.Estimates(result.TableCount, result.TableCount)
            ReDim result.ZValues1(result.TableCount, result.TableCount)
            ReDim result.ZValues2(result.TableCount, result.TableCount)
            ReDim result.ZValues3(result.TableCount, result.TableCount)
            ReDim result.ZValues4(result.TableCount, result.TableCount)
            ReDim result.DeviationValues(result.TableCount, result.TableCount)
            ReDim result.DeviationEstimates(result.TableCount, result.TableCount)
            ReDim result.PValues1(result.TableCount, result.TableCount)
            ReDim result.PValues2(result.TableCount, result.TableCount)
            ReDim result.PValues3(result.TableCount, result.TableCount)
            ReDim result.PValues4(result.TableCount, result.TableCount)
            ReDim result.DeviationPValues(result.TableCount, result.TableCount)
            ReDim result.LowerLimits1(result.TableCount, result.TableCount)
            ReDim result.UpperLimits1(result.TableCount, result.TableCount)
            ReDim result.LowerLimits2(result.TableCount, result.TableCount)
            ReDim result.UpperLimits2(result.TableCount, result.TableCount)
            ReDim result.LowerLimits3(result.TableCount, result.TableCount)
            ReDim result.UpperLimits3(result.TableCount, result.TableCount)
            ReDim result.LowerLimits4(result.TableCount, result.TableCount)
            ReDim result.UpperLimits4(result.TableCount, result.TableCount)
            ReDim result.RatioLowerLimits(result.TableCount, result.TableCount)
            ReDim result.RatioUpperLimits(result.TableCount, result.TableCount)
            ReDim result.RowLabels(result.TableCount)
            ' ColumnLabels has slot 0 for the header and slots 1 and 2 for the two outcome
            ' columns.
            ReDim result.ColumnLabels(2)

            ' Layout picks the orientation: 2 reads label parts from Cells rows 0 and 1, and 1
            ' reads them from Cells columns. For any other Layout no labels or per-group values
            ' are filled, so they all keep their defaults.
            Select Case result.Layout
                Case 2
                    For labelCol = 1 To 2
                        ' A non-empty first label part is joined to the second with the separator
                        ' from StringTable; otherwise the second part is used alone.
                        If Cells(0, labelCol) > "" Then
                            result.ColumnLabels(labelCol) = CStr(Cells(0, labelCol) & StringTable.ReadString(50523) & Cells(1, labelCol))
                        Else
                            result.ColumnLabels(labelCol) = CStr(Cells(1, labelCol))
                        End If
                    Next labelCol
                    For groupRow = 1 To result.TableCount
                        ' counts row 0 holds each group's total and row 2 the count used for
                        ' successes. successMode 1 takes row 2 as is, and 0 takes total minus row
                        ' 2. Any other mode leaves MeanValues at 0.
                        result.UpperValues(groupRow) = counts(0, groupRow)
                        result.RowLabels(groupRow) = CStr(Cells(groupRow + 1, 0))
                        If result.UpperValues(groupRow) > 0 Then
                            Select Case successMode
                                Case 1
                                    result.MeanValues(groupRow) = counts(2, groupRow)
                                Case 0
                                    result.MeanValues(groupRow) = result.UpperValues(groupRow) - counts(2, groupRow)
                            End Select
                            ' VarianceValues holds the observed success proportion and LowerValues
                            ' its complement. For example, total 50 and count 20 give 0.4 and 0.6
                            ' with mode 1, or 0.6 and 0.4 with mode 0.
                            result.VarianceValues(groupRow) = result.MeanValues(groupRow) / result.UpperValues(groupRow)
                            result.LowerValues(groupRow) = 1 - result.VarianceValues(groupRow)
                        Else
                            ' -1.7E+308 marks a group with no data; the pair loop skips any pair
                            ' where either group carries this marker.
                            result.VarianceValues(groupRow) = -1.7E+308
                            result.LowerValues(groupRow) = -1.7E+308
                        End If
                    Next groupRow
                    result.RowLabels(0) = CaptionSuffix
                    result.ColumnLabels(0) = Heading
                Case 1
                    For labelCol2 = 1 To 2
                        result.ColumnLabels(labelCol2) = CStr(Cells(labelCol2 + 1, 0))
                    Next labelCol2
                    For groupRow2 = 1 To result.TableCount
                        result.UpperValues(groupRow2) = counts(0, groupRow2)
                        If Cells(0, groupRow2) > "" Then
                            result.RowLabels(groupRow2) = CStr(Cells(0, groupRow2) & StringTable.ReadString(50523) & Cells(1, groupRow2))
                        Else
                            result.RowLabels(groupRow2) = CStr(Cells(1, groupRow2))
                        End If
                        ' Unlike Layout 2, which needs a total above 0, this orientation needs a
                        ' total above 1; a group of size exactly 1 is marked as having no data.
                        If result.UpperValues(groupRow2) > 1 Then
                            Select Case successMode
                                Case 1
                                    result.MeanValues(groupRow2) = counts(2, groupRow2)
                                Case 0
                                    result.MeanValues(groupRow2) = result.UpperValues(groupRow2) - counts(2, groupRow2)
                            End Select
                            result.VarianceValues(groupRow2) = result.MeanValues(groupRow2) / result.UpperValues(groupRow2)
                            result.LowerValues(groupRow2) = 1 - result.VarianceValues(groupRow2)
                        Else
                            result.VarianceValues(groupRow2) = -1.7E+308
                            result.LowerValues(groupRow2) = -1.7E+308
                        End If
                    Next groupRow2
                    result.RowLabels(0) = Heading
                    result.ColumnLabels(0) = CaptionSuffix
            End Select

            ' ReferenceOption 0 picks the first group and 1 the last. Option 2 looks the group up
            ' by label, and any other option leaves group 1.
            Config.ReferenceGroup = 1
            Select Case Config.ReferenceOption
                Case 0
                    Config.ReferenceGroup = 1
                Case 1
                    Config.ReferenceGroup = result.TableCount
                Case 2
                    Config.ReferenceGroup = 1
                    For refIndex = 1 To result.TableCount
                        ' Only the row label is upper-cased, so a ReferenceName with lower-case
                        ' letters never matches; when nothing matches, ReferenceGroup stays 1.
                        If Config.ReferenceName = UCase(result.RowLabels(refIndex)) Then
                            Config.ReferenceGroup = refIndex
                            Exit For
                        End If
                    Next refIndex
            End Select

            ' This loop runs exactly once, for the reference group, so only that row of each
            ' matrix is filled.
            For refGroup = Config.ReferenceGroup To Config.ReferenceGroup
                For otherGroup = 1 To result.TableCount
                    ' Every output cell of the reference row starts as the no-data marker, so the
                    ' diagonal and pairs with missing groups keep it. The interval and ratio-limit
                    ' matrices are not reset here and stay at 0 in those cells.
                    result.OddsRatios(refGroup, otherGroup) = -1.7E+308
                    result.Differences(refGroup, otherGroup) = -1.7E+308
                    result.Estimates(refGroup, otherGroup) = -1.7E+308
                    result.ZValues1(refGroup, otherGroup) = -1.7E+308
                    result.ZValues3(refGroup, otherGroup) = -1.7E+308
                    result.ZValues2(refGroup, otherGroup) = -1.7E+308
                    result.ZValues4(refGroup, otherGroup) = -1.7E+308
                    result.DeviationValues(refGroup, otherGroup) = -1.7E+308
                    result.DeviationEstimates(refGroup, otherGroup) = -1.7E+308
                    result.DeviationPValues(refGroup, otherGroup) = -1.7E+308
                    result.PValues4(refGroup, otherGroup) = -1.7E+308
                    result.PValues3(refGroup, otherGroup) = -1.7E+308
                    result.PValues2(refGroup, otherGroup) = -1.7E+308
                    result.PValues1(refGroup, otherGroup) = -1.7E+308
                    ' Comparisons are only made between distinct groups that both have a real
                    ' proportion.
                    If refGroup <> otherGroup AndAlso result.VarianceValues(refGroup) <> -1.7E+308 AndAlso result.VarianceValues(otherGroup) <> -1.7E+308 Then
                        ' Differences always runs other minus reference on the unadjusted
                        ' proportions, matching the sign of diff1 to diff4.
                        result.Differences(refGroup, otherGroup) = result.VarianceValues(otherGroup) - result.VarianceValues(refGroup)
                        ' Each of the four blocks adds its own Config adjustment to both success
                        ' counts and twice that adjustment to both totals before the Wald-style
                        ' standard error is formed. For example, adjustment 2 with 20/50 against
                        ' 30/50 gives 22/54 ≈ 0.407 and 32/54 ≈ 0.593, a diff of ≈ 0.185, a stdErr
                        ' of ≈ 0.0946 and a z of ≈ 1.96.
                        successA1 = result.MeanValues(refGroup) + Config.Adjustment1
                        successB1 = result.MeanValues(otherGroup) + Config.Adjustment1
                        totalA1 = result.UpperValues(refGroup) + Config.Adjustment1 * 2
                        totalB1 = result.UpperValues(otherGroup) + Config.Adjustment1 * 2
                        propA1 = successA1 / totalA1
                        propB1 = successB1 / totalB1
                        stdErr1 = propA1 * (1 - propA1) / totalA1 + propB1 * (1 - propB1) / totalB1
                        ' Abs guards the square root against a slightly negative sum, which
                        ' adjusted proportions outside 0 to 1 could produce.
                        stdErr1 = Math.Sqrt(Math.Abs(stdErr1))
                        diff1 = propB1 - propA1
                        successA2 = result.MeanValues(refGroup) + Config.Adjustment2
                        successB2 = result.MeanValues(otherGroup) + Config.Adjustment2
                        totalA2 = result.UpperValues(refGroup) + Config.Adjustment2 * 2
                        totalB2 = result.UpperValues(otherGroup) + Config.Adjustment2 * 2
                        propA2 = successA2 / totalA2
                        propB2 = successB2 / totalB2
                        stdErr2 = propA2 * (1 - propA2) / totalA2 + propB2 * (1 - propB2) / totalB2
                        stdErr2 = Math.Sqrt(Math.Abs(stdErr2))
                        diff2 = propB2 - propA2
                        successA3 = result.MeanValues(refGroup) + Config.Adjustment3
                        successB3 = result.MeanValues(otherGroup) + Config.Adjustment3
                        totalA3 = result.UpperValues(refGroup) + Config.Adjustment3 * 2
                        totalB3 = result.UpperValues(otherGroup) + Config.Adjustment3 * 2
                        propA3 = successA3 / totalA3
                        propB3 = successB3 / totalB3
                        stdErr3 = propA3 * (1 - propA3) / totalA3 + propB3 * (1 - propB3) / totalB3
                        stdErr3 = Math.Sqrt(Math.Abs(stdErr3))
                        diff3 = propB3 - propA3
                        successA4 = result.MeanValues(refGroup) + Config.Adjustment4
                        successB4 = result.MeanValues(otherGroup) + Config.Adjustment4
                        totalA4 = result.UpperValues(refGroup) + Config.Adjustment4 * 2
                        totalB4 = result.UpperValues(otherGroup) + Config.Adjustment4 * 2
                        propA4 = successA4 / totalA4
                        propB4 = successB4 / totalB4
                        stdErr4 = propA4 * (1 - propA4) / totalA4 + propB4 * (1 - propB4) / totalB4
                        stdErr4 = Math.Sqrt(Math.Abs(stdErr4))
                        diff4 = propB4 - propA4
                        ' A statistic and p-value are only written when the standard error is
                        ' positive; otherwise the cells keep the no-data marker set above. Each z
                        ' is an absolute value, so it carries no sign.
                        If stdErr1 > 0 Then
                            result.ZValues1(refGroup, otherGroup) = Math.Abs(diff1) / stdErr1
                            result.PValues1(refGroup, otherGroup) = DistributionFunctions.SolveForSampleCount(1, result.ZValues1(refGroup, otherGroup), result.TableCount, sampleCounts)
                        End If
                        If stdErr2 > 0 Then
                            result.ZValues2(refGroup, otherGroup) = Math.Abs(diff2) / stdErr2
                            ' The second p-value is one minus ChiSquareCdf of z squared with
                            ' parameter 1. It is then multiplied by TableCount-1 and capped at 1;
                            ' for example 0.02 with 4 groups becomes 0.06.
                            result.PValues2(refGroup, otherGroup) = 1 - DistributionFunctions.ChiSquareCdf(result.ZValues2(refGroup, otherGroup) ^ 2, 1)
                            result.PValues2(refGroup, otherGroup) = result.PValues2(refGroup, otherGroup) * (result.TableCount - 1)
                            If result.PValues2(refGroup, otherGroup) > 1 Then
                                result.PValues2(refGroup, otherGroup) = 1
                            End If
                        End If
                        If stdErr3 > 0 Then
                            result.ZValues3(refGroup, otherGroup) = Math.Abs(diff3) / stdErr3
                            result.PValues3(refGroup, otherGroup) = DistributionFunctions.SolveForSampleCount(1, result.ZValues3(refGroup, otherGroup), result.TableCount, sampleCounts)
                        End If
                        If stdErr4 > 0 Then
                            result.ZValues4(refGroup, otherGroup) = Math.Abs(diff4) / stdErr4
                            result.PValues4(refGroup, otherGroup) = DistributionFunctions.SolveForSampleCount(1, result.ZValues4(refGroup, otherGroup), result.TableCount, sampleCounts)
                        End If
                        ' Only the first interval checks for a zero standard error and marks its
                        ' limits as missing. The other three are always computed, so a zero stdErr
                        ' gives both limits equal to the clamped difference.
                        If stdErr1 = 0 Then
                            result.LowerLimits1(refGroup, otherGroup) = -1.7E+308
                            result.UpperLimits1(refGroup, otherGroup) = -1.7E+308
                        Else
                            result.LowerLimits1(refGroup, otherGroup) = diff1 - stdErr1 * criticalValue
                            result.UpperLimits1(refGroup, otherGroup) = diff1 + stdErr1 * criticalValue
                            ' Each limit is clamped into [-1, 1], the possible range of a
                            ' difference of two proportions. For example, diff 0.9, stdErr 0.1 and
                            ' critical value 2.5 give an upper limit of 1.15, which is cut to 1.
                            If result.LowerLimits1(refGroup, otherGroup) < -1 Then
                                result.LowerLimits1(refGroup, otherGroup) = -1
                            End If
                            If result.UpperLimits1(refGroup, otherGroup) < -1 Then
                                result.UpperLimits1(refGroup, otherGroup) = -1
                            End If
                            If result.LowerLimits1(refGroup, otherGroup) > 1 Then
                                result.LowerLimits1(refGroup, otherGroup) = 1
                            End If
                            If result.UpperLimits1(refGroup, otherGroup) > 1 Then
                                result.UpperLimits1(refGroup, otherGroup) = 1
                            End If
                        End If
                        ' The second interval uses bonferroniValue as its multiplier, while the
                        ' third and fourth both use quantileValue.
                        result.LowerLimits2(refGroup, otherGroup) = diff2 - stdErr2 * bonferroniValue
                        result.UpperLimits2(refGroup, otherGroup) = diff2 + stdErr2 * bonferroniValue
                        If result.LowerLimits2(refGroup, otherGroup) < -1 Then
                            result.LowerLimits2(refGroup, otherGroup) = -1
                        End If
                        If result.UpperLimits2(refGroup, otherGroup) < -1 Then
                            result.UpperLimits2(refGroup, otherGroup) = -1
                        End If
                        If result.LowerLimits2(refGroup, otherGroup) > 1 Then
                            result.LowerLimits2(refGroup, otherGroup) = 1
                        End If
                        If result.UpperLimits2(refGroup, otherGroup) > 1 Then
                            result.UpperLimits2(refGroup, otherGroup) = 1
                        End If
                        result.LowerLimits3(refGroup, otherGroup) = diff3 - stdErr3 * quantileValue
                        result.UpperLimits3(refGroup, otherGroup) = diff3 + stdErr3 * quantileValue
                        If result.LowerLimits3(refGroup, otherGroup) < -1 Then
                            result.LowerLimits3(refGroup, otherGroup) = -1
                        End If
                        If result.UpperLimits3(refGroup, otherGroup) < -1 Then
                            result.UpperLimits3(refGroup, otherGroup) = -1
                        End If
                        If result.LowerLimits3(refGroup, otherGroup) > 1 Then
                            result.LowerLimits3(refGroup, otherGroup) = 1
                        End If
                        If result.UpperLimits3(refGroup, otherGroup) > 1 Then
                            result.UpperLimits3(refGroup, otherGroup) = 1
                        End If
                        result.LowerLimits4(refGroup, otherGroup) = diff4 - stdErr4 * quantileValue
                        result.UpperLimits4(refGroup, otherGroup) = diff4 + stdErr4 * quantileValue
                        If result.LowerLimits4(refGroup, otherGroup) < -1 Then
                            result.LowerLimits4(refGroup, otherGroup) = -1
                        End If
                        If result.UpperLimits4(refGroup, otherGroup) < -1 Then
                            result.UpperLimits4(refGroup, otherGroup) = -1
                        End If
                        If result.LowerLimits4(refGroup, otherGroup) > 1 Then
                            result.LowerLimits4(refGroup, otherGroup) = 1
                        End If
                        If result.UpperLimits4(refGroup, otherGroup) > 1 Then
                            result.UpperLimits4(refGroup, otherGroup) = 1
                        End If
                        ' ComputeOddsRatio gets the other group's proportion first and the
                        ' reference's second, the same order as the differences, and its output
                        ' goes into the OddsRatios cell.
                        ComputeOddsRatio(result.VarianceValues(otherGroup), result.VarianceValues(refGroup), result.OddsRatios(refGroup, otherGroup))
                        ' The ratio inputs use their own adjustment, Config.RatioAdjustment, in
                        ' the same way as the four difference blocks.
                        successB5 = result.MeanValues(otherGroup) + Config.RatioAdjustment
                        successA5 = result.MeanValues(refGroup) + Config.RatioAdjustment
                        totalB5 = result.UpperValues(otherGroup) + Config.RatioAdjustment * 2
                        totalA5 = result.UpperValues(refGroup) + Config.RatioAdjustment * 2
                        propB5 = successB5 / totalB5
                        propA5 = successA5 / totalA5
                        ' The ratio statistic and its limits are only produced when option 25 is
                        ' non-zero. Otherwise RatioLowerLimits and RatioUpperLimits keep 0 and
                        ' DeviationValues keeps the no-data marker.
                        If options(25) <> 0 Then
                            ' The statistic and its p-value need both adjusted totals to be
                            ' positive; when they are not, the deviation cells keep the no-data
                            ' marker but the ratio limits below are still computed.
                            If totalB5 > 0 And totalA5 > 0 Then
                                result.DeviationValues(refGroup, otherGroup) = ComputeDeviation(1, successB5, totalB5, successA5, totalA5)
                                ' deviationCounts is rebuilt for every pair with the same contents
                                ' as sampleCounts: 10000 for each group from 1 up.
                                ReDim deviationCounts(result.TableCount)
                                For index2 = 1 To result.TableCount
                                    deviationCounts(index2) = 10000
                                Next index2
                                result.DeviationPValues(refGroup, otherGroup) = DistributionFunctions.SolveForSampleCount(2, result.DeviationValues(refGroup, otherGroup), result.TableCount, deviationCounts)
                            End If
                            ' halfSquare and criticalSquared from the start of the method are
                            ' passed in here together with Config.BoundaryValue, and the two ratio
                            ' limit cells for this pair are handed over for output.
                            ResolveBoundaryCase(1, successB5, totalB5, successA5, totalA5, Config.BoundaryValue, halfSquare, criticalSquared, result.TableCount, result.RatioLowerLimits(refGroup, otherGroup), result.RatioUpperLimits(refGroup, otherGroup))
                        End If
                    End If
                Next otherGroup
            Next refGroup
        End Sub

    End Class
End Namespace
