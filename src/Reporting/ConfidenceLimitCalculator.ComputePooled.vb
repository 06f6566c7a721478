' Builds per-study rows from the data grid and pools each study's estimate and standard error into
' fixed-effect and random-effect intervals. LoadStudies walks the grid rows and counts filtered
' and incomplete ones. It packs the usable rows contiguously into rows() and collects distinct
' group labels in settings. ComputePooled takes one interval per study and writes both pooled
' results. For two or more studies it fills data.Elements(0) with weights, values and the fixed
' estimate, then runs ComputeHeterogeneity and the other summary steps in a fixed order on that
' shared element.
Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator

        Private Sub ResetSummary(ByRef summary As MetaDataModel.EffectEstimate)
        End Sub

        Private Sub LoadStudies(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)
            Dim matchIndex As Integer
            Dim label As String
            Dim labelIndex As Integer
            Dim missingCount As Integer
            Dim studyCount As Integer
            Dim values(GlobalSettings.FirstRowIndex) As Object
            ' Delay first holds the number of non-empty grid rows and is later overwritten with
            ' the number of usable studies, while Timeout keeps the original row count.
            settings.Delay = ProcDataHelpers.GetNonEmptyRowCount()
            settings.Timeout = settings.Delay
            ' With no rows, only a message is stored; rows, Labels and Aliases are not resized, so
            ' callers must check Delay before indexing them.
            If settings.Delay < 1 Then
                settings.Material = StringTable.ReadString(1225657)
                Exit Sub
            End If
            ' All per-row arrays are one-based and sized to the raw row count, which is an upper
            ' bound on the number of usable studies.
            ReDim rows(settings.Delay)
            Dim rowIndex As Integer
            Dim invalidCount As Integer
            Dim levelIndex As Integer
            Dim studyIndex As Integer
            InitializePlotSets(0, settings.Delay, rows)
            ReDim settings.Labels(settings.Delay)
            ReDim settings.Aliases(settings.Delay)
            ' Decimals counts distinct group labels, Limit counts rows hidden by the filter,
            ' Attempts counts rows with missing or invalid factor values, Path lists those rows'
            ' numbers, Precision sums total counts and Coefficient keeps the largest per-row
            ' total.
            settings.Decimals = 0
            studyCount = 0
            settings.Coefficient = 0
            settings.Path = ""
            settings.Attempts = 0
            settings.Limit = 0
            settings.Retries = 0
            settings.Precision = 0
            For rowIndex = 1 To settings.Delay
                If Not FilterEvaluator.CanShowRow(rowIndex, True) Then
                    settings.Limit = settings.Limit + 1
                Else
                    ProcDataHelpers.LoadFactorValues(rowIndex, settings.Interval, settings.Factors, values, missingCount)
                    invalidCount = 0
                    CountInvalidValues(missingCount, settings.Factors, values, invalidCount)
                    ' A row with any missing or invalid factor value is skipped rather than
                    ' loaded. Its number is appended to Path, for example "3", then "3" plus the
                    ' separator string plus "7" for a second bad row.
                    If missingCount <> 0 Or invalidCount <> 0 Then
                        settings.Attempts = settings.Attempts + 1
                        If settings.Attempts = 1 Then
                            settings.Path = settings.Path & rowIndex.ToString()
                        Else
                            settings.Path = settings.Path & StringTable.ReadString(193492) & rowIndex.ToString()
                        End If
                    Else
                        ' studyCount advances only for usable rows, so rows(1..studyCount) stay
                        ' contiguous even when earlier grid rows were skipped.
                        studyCount = studyCount + 1
                        If settings.Periods > 0 Then
                            label = Trim(CStr(values(settings.Factors(settings.Periods).Var.VarNo)))
                            If Len(label) > 0 Then
                                matchIndex = 0
                                ' Linear search keeps Labels free of duplicates; the first
                                ' occurrence of each non-blank label gets the next slot.
                                For labelIndex = 1 To settings.Decimals
                                    If label = settings.Labels(labelIndex) Then
                                        matchIndex = labelIndex
                                        Exit For
                                    End If
                                Next
                                If matchIndex = 0 Then
                                    settings.Decimals = settings.Decimals + 1
                                    settings.Labels(settings.Decimals) = label
                                End If
                            End If
                        Else
                            label = ""
                        End If
                        With rows(studyCount)
                            .Title = label
                            ' Factors 1 to 3 fill the end-release count, mean and SD, and factors
                            ' 4 to 6 fill the start-release ones. Factors must therefore hold at
                            ' least six entries in that order.
                            .EndData.EndRelease.Count = CDbl(values(settings.Factors(1).Var.VarNo))
                            .EndData.EndRelease.Mean = CDbl(values(settings.Factors(2).Var.VarNo))
                            .EndData.EndRelease.StdDev = CDbl(values(settings.Factors(3).Var.VarNo))
                            .EndData.StartRelease.Count = CDbl(values(settings.Factors(4).Var.VarNo))
                            .EndData.StartRelease.Mean = CDbl(values(settings.Factors(5).Var.VarNo))
                            .EndData.StartRelease.StdDev = CDbl(values(settings.Factors(6).Var.VarNo))
                            ' Per row, BaseValue is the combined count of both arms. For example,
                            ' counts 20 and 25 give 45, which is added to Precision and replaces
                            ' Coefficient if it exceeds the current maximum.
                            settings.Precision = CInt(settings.Precision + (.EndData.StartRelease.Count + .EndData.EndRelease.Count))
                            .BaseValue = .EndData.StartRelease.Count + .EndData.EndRelease.Count
                            If .BaseValue > settings.Coefficient Then
                                settings.Coefficient = .BaseValue
                            End If
                            ' The description comes from the optional Sections factor and falls
                            ' back to the grid row number when that factor is absent or formats to
                            ' an empty string.
                            If settings.Sections > 0 Then
                                .Description = ProcDataHelpers.FormatValue(values(settings.Factors(settings.Sections).Var.VarNo), settings.Factors(settings.Sections))
                                If Len(.Description) = 0 Then
                                    .Description = CStr(rowIndex)
                                End If
                            Else
                                .Description = CStr(rowIndex)
                            End If
                            ' Stage keeps the original grid row number, because the row's position
                            ' in rows() no longer matches it once rows are skipped.
                            .Stage = rowIndex
                        End With
                    End If
                End If
            Next
            settings.Retries = studyCount
            settings.Delay = studyCount
            ' At least one level is always reported, so later loops over levels run even when no
            ' grouping factor is used.
            If settings.Decimals = 0 Then
                settings.Decimals = 1
            End If
            If settings.Periods > 0 Then
                ' Labels are put into the grouping variable's order before Aliases are formatted,
                ' so both arrays share the final level order.
                CellClassifier.ReorderStrings(settings.Factors(settings.Periods).Var.VarNo, settings.Decimals, settings.Labels)
                For levelIndex = 1 To settings.Decimals
                    settings.Aliases(levelIndex) = ProcDataHelpers.FormatValue(settings.Labels(levelIndex), settings.Factors(settings.Periods))
                Next
            End If
            ' A second pass is needed because level positions are only final after reordering.
            ' Revision is the study's level position and Index is one more. A study whose title
            ' matches no level keeps the values it already had.
            For studyIndex = 1 To settings.Delay
                If settings.Periods > 0 Then
                    With rows(studyIndex)
                        For labelIndex = 1 To settings.Decimals
                            If settings.Labels(labelIndex) = .Title Then
                                .Revision = labelIndex
                                .Index = labelIndex + 1
                                Exit For
                            End If
                        Next
                    End With
                Else
                    rows(studyIndex).Revision = 1
                End If
            Next
        End Sub

        Private Sub ComputePooled(ByRef zValue As Double, ByRef count As Integer, ByRef limits() As EstimateTypes.ConLimType, ByRef fixedEffect As EstimateTypes.ConLimType, ByRef randomEffect As EstimateTypes.ConLimType, ByRef fixedWeights() As Double, ByRef randomWeights() As Double, ByRef data As MetaDataModel.MemberData)
            ReDim fixedWeights(count)
            ReDim randomWeights(count)
            ' With one study, the fixed and the random effect are both that study's own interval.
            ' With none, neither is touched. The weight arrays are resized to count + 1 in every
            ' case.
            If count <= 1 Then
                If count = 1 Then
                    fixedEffect.SE = limits(1).SE
                    fixedEffect.Value = limits(1).Value
                    fixedEffect.Lower = limits(1).Lower
                    fixedEffect.Upper = limits(1).Upper
                    randomEffect = fixedEffect
                    Exit Sub
                End If
            Else
                Dim index As Integer
                Dim q As Double
                Dim weightVariance As Double
                Dim weightedSum As Double = 0
                Dim weightSum As Double = 0
                Dim tauSquared As Double
                Dim pooledValue As Double
                Dim scale As Double
                Dim meanWeight As Double
                Dim deviation As Double
                ' Fixed-effect weights are inverse variances, 1/SE². A study with zero SE gets
                ' weight 1 instead of causing a division by zero.
                For index = 1 To count
                    With limits(index)
                        fixedWeights(index) = .SE * .SE
                        If fixedWeights(index) > 0 Then
                            fixedWeights(index) = 1 / fixedWeights(index)
                        Else
                            fixedWeights(index) = 1
                        End If
                        weightedSum += fixedWeights(index) * .Value
                        weightSum += fixedWeights(index)
                    End With
                Next
                ' The value -1.7E+308 is used throughout as a marker for a result that could not
                ' be computed.
                If weightSum > 0 Then
                    fixedEffect.SE = Math.Sqrt(1 / weightSum)
                    fixedEffect.Value = weightedSum / weightSum
                    fixedEffect.Lower = fixedEffect.Value - zValue * fixedEffect.SE
                    fixedEffect.Upper = fixedEffect.Value + zValue * fixedEffect.SE
                Else
                    fixedEffect.Value = -1.7E+308
                    fixedEffect.Lower = -1.7E+308
                    fixedEffect.Upper = -1.7E+308
                    fixedEffect.SE = -1.7E+308
                End If
                ' The random-effect pass starts from the same inverse-variance weights, held
                ' separately in randomWeights so they can be adjusted by tau² later.
                weightedSum = 0
                weightSum = 0
                For index = 1 To count
                    With limits(index)
                        randomWeights(index) = .SE * .SE
                        If randomWeights(index) > 0 Then
                            randomWeights(index) = 1 / randomWeights(index)
                        Else
                            randomWeights(index) = 1
                        End If
                        weightSum += randomWeights(index)
                        weightedSum += randomWeights(index) * .Value
                    End With
                Next
                If weightSum > 0 Then
                    meanWeight = weightSum / count
                    pooledValue = weightedSum / weightSum
                    weightVariance = 0
                    For index = 1 To count
                        deviation = randomWeights(index) - meanWeight
                        weightVariance += deviation * deviation
                    Next
                    ' Dividing by count - 1 is always valid here because this branch requires
                    ' count >= 2.
                    weightVariance /= (count - 1)
                    ' The scale equals sum(w) - sum(w²)/sum(w), written through the mean m and
                    ' sample variance s² of the weights as (k-1)(m - s²/(k m)). If it is zero,
                    ' randomEffect is left unchanged.
                    scale = (count - 1) * (meanWeight - weightVariance / (count * meanWeight))
                    If scale <> 0 Then
                        q = 0
                        For index = 1 To count
                            ' q is Cochran's Q, the weighted squared deviations of the study
                            ' values from the inverse-variance pooled value.
                            q += randomWeights(index) * (limits(index).Value - pooledValue) ^ 2
                        Next
                        ' The between-study variance is truncated at zero when Q does not exceed
                        ' its degrees of freedom. Example: values 1 and 3, both with SE 1, give a
                        ' pooled value of 2, Q = 2, k-1 = 1 and scale = 1, so tau² = 1.
                        If q <= count - 1 Then
                            tauSquared = 0
                        Else
                            tauSquared = (q - (count - 1)) / scale
                        End If
                        weightSum = 0
                        weightedSum = 0
                        For index = 1 To count
                            If randomWeights(index) > 0 Then
                                ' Each weight is turned back into a variance and widened by tau²,
                                ' then inverted again. In the example, 1/1 + 1 = 2 gives weight
                                ' 0.5 each, so the random effect is 2 with SE 1, while the fixed
                                ' effect is 2 with SE about 0.707.
                                randomWeights(index) = 1 / randomWeights(index) + tauSquared
                            Else
                                randomWeights(index) = 1 + tauSquared
                            End If
                            If randomWeights(index) <> 0 Then
                                randomWeights(index) = 1 / randomWeights(index)
                            Else
                                randomWeights(index) = 1
                            End If
                            weightedSum += randomWeights(index) * limits(index).Value
                            weightSum += randomWeights(index)
                        Next
                        If weightSum > 0 Then
                            randomEffect.SE = Math.Sqrt(1 / weightSum)
                            randomEffect.Value = weightedSum / weightSum
                            randomEffect.Lower = randomEffect.Value - zValue * randomEffect.SE
                            randomEffect.Upper = randomEffect.Value + zValue * randomEffect.SE
                        Else
                            randomEffect.Value = -1.7E+308
                            randomEffect.Lower = -1.7E+308
                            randomEffect.Upper = -1.7E+308
                            randomEffect.SE = -1.7E+308
                        End If
                    End If
                End If
                ' Only multi-study runs populate this element. Samples get the fixed weights,
                ' Spectrum the study values and Phase the fixed estimate, all one-based with
                ' Spacing entries.
                With data.Elements(0)
                    .Spacing = count
                    .Length = _options.Span
                    .Id = _options.Bays
                    ReDim .Samples(CInt(.Spacing))
                    ReDim .Spectrum(CInt(.Spacing))
                    .Phase = fixedEffect.Value
                    For index = 1 To count
                        .Samples(index) = fixedWeights(index)
                        .Spectrum(index) = limits(index).Value
                    Next
                End With
                ' ComputeHeterogeneity resets and fills the element's Q-related fields from these
                ' inputs, and it runs first in this chain.
                ComputeHeterogeneity(data)
                ComputeIntervalBounds(data)
                ComputeDerivedValues(data)
                ComputeIntervals(data)
            End If
        End Sub

        Private Sub ComputeHeterogeneity(ByRef data As MetaDataModel.MemberData)
            Dim index As Integer
            Dim denominator As Double
            Dim numerator As Double
            ' All accumulators are reset here because the element is shared and may hold results
            ' from an earlier run.
            With data.Elements(0)
                .Deflection = 0
                .Curvature = 0
                .Energy = 0
                .Area = 0
                .Depth = 0
                .Inertia = 0
                .Resistance = 0
                .Reactance = 0
                ReDim .Profile(CInt(.Spacing))
                For index = 1 To CInt(.Spacing)
                    .Profile(index) = -1.7E+308
                    ' Only studies with a positive weight contribute; others keep the marker in
                    ' Profile and are left out of every count.
                    If .Samples(index) > 0 Then
                        .Resistance = .Resistance + .Samples(index)
                        .Reactance = .Reactance + .Samples(index) * .Samples(index)
                        ' Profile(i) is study i's share of Q. In the example above, each of the
                        ' two studies contributes 1 and Deflection becomes 2.
                        .Profile(index) = .Samples(index) * (.Spectrum(index) - .Phase) ^ 2
                        .Deflection = .Deflection + .Profile(index)
                        .Curvature = .Curvature + .Samples(index) * .Spectrum(index)
                        .Energy = .Energy + .Samples(index) * .Spectrum(index) * .Spectrum(index)
                        .Area = .Area + 1
                        .Inertia = .Inertia + 1
                        .Depth = .Depth + 1
                    End If
                Next
                ' Area becomes the degrees of freedom, contributing studies minus one. Ordinate is
                ' the upper-tail chi-square probability of Q; with Q = 2 and one degree of
                ' freedom, it is 1 minus the chi-square CDF at 2.
                .Area = .Area - 1
                If .Area > 0 And .Deflection >= 0 Then
                    .Ordinate = 1 - DistributionFunctions.ChiSquareCdf(.Deflection, .Area)
                Else
                    .Deflection = -1.7E+308
                    .Ordinate = -1.7E+308
                End If
                ' Slot 0 of Profile holds the total Q, and slots 1..Spacing hold the per-study
                ' parts.
                .Profile(0) = .Deflection
                ' Inertia is capped at 1, so the following test of the squared weighted sum always
                ' uses one degree of freedom.
                If .Inertia > 1 Then
                    .Inertia = 1
                End If
                ' Curvature becomes (sum of w·y)² / sum of w. In the example, (1 + 3)² / 2 = 8.
                .Curvature = .Curvature * .Curvature
                If .Resistance > 0 Then
                    .Curvature = .Curvature / .Resistance
                End If
                If .Inertia > 0 And .Curvature >= 0 Then
                    .Abscissa = 1 - DistributionFunctions.ChiSquareCdf(.Curvature, .Inertia)
                Else
                    .Curvature = -1.7E+308
                    .Abscissa = -1.7E+308
                End If
                If .Depth > 0 And .Curvature >= 0 Then
                    ' Elevation tests the weighted sum of squares, Energy (1 + 9 = 10 in the
                    ' example), against a chi-square with one degree of freedom per contributing
                    ' study.
                    .Elevation = 1 - DistributionFunctions.ChiSquareCdf(.Energy, .Depth)
                Else
                    .Energy = -1.7E+308
                    .Elevation = -1.7E+308
                End If
                .Impedance = -1.7E+308
                .Admittance = -1.7E+308
                ' Impedance is sum(w)·df / (sum(w)² - sum(w²)), and Admittance is its square root.
                ' In the example this is 2·1 / (4 - 2) = 1, so both are 1. Both keep the marker
                ' when the denominator is not positive.
                If .Resistance > 0 And .Reactance > 0 Then
                    denominator = .Resistance * .Resistance - .Reactance
                    numerator = .Resistance * .Area
                    If denominator > 0 Then
                        .Impedance = numerator / denominator
                        .Admittance = Math.Sqrt(Math.Abs(.Impedance))
                    End If
                End If
            End With
        End Sub
    End Class
End Namespace
