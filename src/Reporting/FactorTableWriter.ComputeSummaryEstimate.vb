' Pools per-study estimates for one stratum into a summary value with a standard error and
' confidence bounds, then records the per-study inputs and the pooled value on the first element
' of the member data. PoolStratum is the entry point. It passes a single study straight through,
' and otherwise picks one of three pooling methods by the Id of the second element. Every method
' reads studies at indices 1 to studyCount and leaves index 0 unused. Any value that cannot be
' computed is written as -1.7E+308. Each method ends by filling Samples, Spectrum and Phase of the
' first element, then calls AccumulateTotals, UpdateEntry, CalculateConfidenceBounds and
' ApplyHeterogeneityCorrection in that order.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter
    ''' <summary>
    ''' Ratio-weighted pooling whose formulas depend on the Sequence of the first element. Sequences
    ''' 1 and 2 pool a ratio and report it on the log scale, and sequence 3 pools a difference on
    ''' its own scale. Cells whose Order is nonzero are left out. The variance comes from column
    ''' sums over the included cells, not from the per-study weights.
    ''' </summary>
    Private Sub ComputeSummaryEstimate(ByRef criticalValue As Double, ByRef studyCount As Integer, _
        ByRef cells As MetaDataModel.EffectEstimate(,), _
        ByRef limits As EstimateTypes.ConLimType(), ByRef summary As EstimateTypes.ConLimType, ByRef weights() As Double, _
        ByRef variance As Double, ByRef data As MetaDataModel.MemberData)
        Dim sumWarping, sumTorsion, sumRigidity, sumCompliance, sumFlexibility, sumHardening, sumYield, sumUltimate As Double
        Dim sumFatigue, denominator As Double
        Dim numerator, sumCreep, sumRelaxation, warpingSquare, oddsNumerator, oddsDenominator As Double
        Dim ultimateFatigue, relaxationSquare As Double
        Dim logRatios() As Double
        Dim crossProduct, torsionSquare As Double
        Dim sequenceCode As Integer

        ' sequenceCode also picks the row of cells that is read, so cells must have a row at this
        ' index.
        sequenceCode = data.Elements(0).Sequence

        ' Replaces whatever array the caller passed; entries not set below stay 0.
        ReDim weights(studyCount)
        ' Starts as the marker so that a branch unable to compute a variance fails the variance >
        ' 0 test after the loop.
        variance = -1.7E+308

        Dim weightedRatioSum, weightSum As Double
        Dim ratios() As Double
        Dim varianceTerms() As Double
        Dim shrinkageValues() As Double

        ' Entries a branch never writes stay 0, for example logRatios in sequence 3.
        ReDim shrinkageValues(studyCount)

        Dim cellIndex As Integer

        sumWarping = 0
        sumTorsion = 0
        sumRigidity = 0
        sumCompliance = 0
        sumFlexibility = 0
        sumHardening = 0
        sumYield = 0
        sumUltimate = 0
        sumFatigue = 0
        sumCreep = 0
        sumRelaxation = 0

        weightedRatioSum = 0
        weightSum = 0

        ReDim ratios(studyCount)
        ReDim logRatios(studyCount)
        ReDim varianceTerms(studyCount)

        For cellIndex = 1 To studyCount

            With cells(sequenceCode, cellIndex)

                Select Case sequenceCode

                    Case 1

                        If .Order = 1 Then

                            ' A cell already marked Order = 1 gets the marker in every per-study
                            ' array, and GoTo skips it past all sums.
                            weights(cellIndex) = -1.7E+308
                            ratios(cellIndex) = -1.7E+308
                            logRatios(cellIndex) = -1.7E+308
                            varianceTerms(cellIndex) = -1.7E+308
                            shrinkageValues(cellIndex) = -1.7E+308

                            GoTo NextCell
                        End If

                        ' These sums are taken before the ratio check, so a cell rejected at the
                        ' Else below still counts toward the variance.
                        shrinkageValues(cellIndex) = .Shrinkage
                        sumWarping = sumWarping + .Warping
                        sumTorsion = sumTorsion + .TorsionConstant
                        sumRigidity = sumRigidity + .Rigidity
                        sumCompliance = sumCompliance + .Compliance
                        sumFlexibility = sumFlexibility + .Flexibility
                        sumHardening = sumHardening + .Hardening

                        If .Eccentricity >= 1 Then
                            ' Example: WebThickness 10, FlangeWidth 20, Eccentricity 50 gives
                            ' weight 4. An Eccentricity below 1 gives weight 0 instead of a
                            ' division.
                            weights(cellIndex) = .WebThickness * .FlangeWidth / .Eccentricity
                        Else
                            weights(cellIndex) = 0
                        End If

                        ' Example: Flange 5 and Perimeter 8 give numerator 40. Against denominator
                        ' 200, the ratio is 0.2 and its log about -1.609; with weight 4 it adds
                        ' 0.8 to weightedRatioSum and 4 to weightSum.
                        numerator = .Flange * .Perimeter
                        If .Flange = 0 Or .Perimeter = 0 Then numerator = 0
                        denominator = .WebThickness * .FlangeWidth

                        If numerator > 0 And denominator > 0 Then
                            ratios(cellIndex) = numerator / denominator
                            weightedRatioSum = weightedRatioSum + ratios(cellIndex) * weights(cellIndex)
                            weightSum = weightSum + weights(cellIndex)

                            If ratios(cellIndex) > 0 Then
                                logRatios(cellIndex) = Log(ratios(cellIndex))
                            Else
                                logRatios(cellIndex) = -1.7E+308
                            End If
                        Else
                            ' A cell with no valid ratio is marked Order = 1 here, which also
                            ' stops its variance term below.
                            weights(cellIndex) = -1.7E+308
                            .Order = 1
                            ratios(cellIndex) = -1.7E+308
                            logRatios(cellIndex) = -1.7E+308
                        End If


                        ' Each count is used as a reciprocal, so all four must be positive and the
                        ' cell still included.
                        If .Flange > 0 And .WebThickness > 0 And .FlangeWidth > 0 And .Perimeter > 0 And .Order = 0 Then
                            varianceTerms(cellIndex) = 1 / .Flange + 1 / .WebThickness + 1 / .FlangeWidth + 1 / .Perimeter
                        Else
                            varianceTerms(cellIndex) = -1.7E+308
                        End If

                    Case 2

                        ' Shrinkage is kept even for excluded studies. Those studies leave
                        ' weights at the 0 that ReDim gave them and get the marker in ratios and
                        ' logRatios.
                        shrinkageValues(cellIndex) = .Shrinkage

                        ' Only included cells add to the sums and get a weight; excluded cells
                        ' keep weight 0 from the ReDim.
                        If .Order = 0 Then
                            sumYield = sumYield + .Yield
                            sumUltimate = sumUltimate + .Ultimate
                            sumFatigue = sumFatigue + .Fatigue

                            If .Eccentricity >= 1 Then
                                ' Example: Radius 12, FlangeWidth 15, Eccentricity 60 gives weight
                                ' 3.
                                weights(cellIndex) = .Radius * .FlangeWidth / .Eccentricity
                            Else
                                weights(cellIndex) = 0
                            End If

                            ' Ratio of cross products; for example Flange 6 and SecondMoment 10
                            ' over FlangeWidth 15 and Radius 12 gives 60/180 = 1/3. A cell without
                            ' a ratio has its weight reset to 0, so it adds nothing to weightSum.
                            oddsNumerator = .Flange * .SecondMoment
                            oddsDenominator = .FlangeWidth * .Radius
                            If oddsDenominator > 0 And oddsNumerator > 0 Then
                                ratios(cellIndex) = oddsNumerator / oddsDenominator
                                If ratios(cellIndex) > 0 Then
                                    weightSum = weightSum + weights(cellIndex)
                                    weightedRatioSum = weightedRatioSum + ratios(cellIndex) * weights(cellIndex)
                                    logRatios(cellIndex) = Log(ratios(cellIndex))
                                Else
                                    weights(cellIndex) = 0
                                    logRatios(cellIndex) = -1.7E+308
                                End If
                            Else
                                weights(cellIndex) = 0
                                ratios(cellIndex) = -1.7E+308
                                logRatios(cellIndex) = -1.7E+308
                            End If


                            If .Flange > 0 And .FlangeWidth > 0 And .Radius > 0 And .SecondMoment > 0 Then

                                ' All four counts must be positive because each appears as a
                                ' reciprocal.
                                varianceTerms(cellIndex) = 1 / .Flange + 1 / .FlangeWidth - 1 / .Radius - 1 / .SecondMoment
                            Else
                                varianceTerms(cellIndex) = -1.7E+308
                            End If
                        Else
                            ratios(cellIndex) = -1.7E+308
                            logRatios(cellIndex) = -1.7E+308
                        End If

                    Case 3
                        ' Shrinkage is read only for included cells; excluded cells get the marker
                        ' in shrinkage, weight and ratio.
                        If .Order = 0 Then
                            shrinkageValues(cellIndex) = .Shrinkage
                            sumCreep = sumCreep + .Creep
                            sumRelaxation = sumRelaxation + .Relaxation

                            If .Eccentricity >= 1 Then
                                weights(cellIndex) = .Radius * .SecondMoment / .Eccentricity
                            Else
                                weights(cellIndex) = 0
                            End If

                            If .Radius > 0 And .SecondMoment > 0 Then
                                ' A difference that can be zero or negative, so later checks
                                ' compare against the marker rather than testing > 0. Example:
                                ' Flange 6, Radius 30, FlangeWidth 3, SecondMoment 30 give 0.2 -
                                ' 0.1 = 0.1, and weight 30*30/60 = 15.
                                ratios(cellIndex) = .Flange / .Radius - .FlangeWidth / .SecondMoment

                            Else
                                ratios(cellIndex) = -1.7E+308
                            End If

                            ' Cells with no ratio or a nonpositive weight are left out of both
                            ' sums.
                            If ratios(cellIndex) <> -1.7E+308 And weights(cellIndex) > 0 Then
                                weightedRatioSum = weightedRatioSum + ratios(cellIndex) * weights(cellIndex)
                                weightSum = weightSum + weights(cellIndex)
                            End If
                        Else
                            weights(cellIndex) = -1.7E+308
                            shrinkageValues(cellIndex) = -1.7E+308
                            ratios(cellIndex) = -1.7E+308
                        End If

                End Select
                NextCell:
            End With

        Next

        Select Case sequenceCode

            Case 1
                warpingSquare = sumWarping * sumWarping
                crossProduct = sumWarping * sumTorsion
                torsionSquare = sumTorsion * sumTorsion
                ' If any product is zero, variance keeps its starting marker and the summary is
                ' set to markers below.
                If warpingSquare > 0 And crossProduct <> 0 And torsionSquare > 0 Then
                    ' Half the sum of three terms: sumRigidity over the squared sumWarping,
                    ' sumCompliance plus sumFlexibility over the cross product, and sumHardening
                    ' over the squared sumTorsion.
                    variance = (sumRigidity / warpingSquare + (sumCompliance + sumFlexibility) / crossProduct + sumHardening / torsionSquare) / 2
                End If

                summary.Value = -1.7E+308

                ' The weighted sum must be positive because its log is taken below.
                If weightSum > 0 And weightedRatioSum > 0 Then
                    summary.Value = weightedRatioSum / weightSum
                Else
                    summary.Value = -1.7E+308
                End If

                ' Bounds are formed on the log scale. Example: pooled ratio 0.2, variance 0.04,
                ' criticalValue 1.96 give log -1.609, SE 0.2, and bounds -2.001 and -1.217.
                If variance > 0 Then
                    summary.SE = Sqrt(variance)
                    If summary.Value > 0 Then
                        summary.Value = Log(summary.Value)
                        summary.Lower = summary.Value - criticalValue * summary.SE
                        summary.Upper = summary.Value + criticalValue * summary.SE
                    Else
                        summary.Value = -1.7E+308
                        summary.Lower = -1.7E+308
                        summary.Upper = -1.7E+308
                    End If
                Else
                    summary.Value = -1.7E+308
                    summary.Lower = -1.7E+308
                    summary.Upper = -1.7E+308
                    summary.SE = -1.7E+308
                End If

            Case 2

                ultimateFatigue = sumUltimate * sumFatigue

                ' A zero product leaves the marker, and a negative one gives a negative variance;
                ' both fail the variance > 0 test.
                If ultimateFatigue <> 0 Then
                    variance = sumYield / ultimateFatigue
                Else
                    variance = -1.7E+308
                End If

                summary.Value = -1.7E+308

                If weightSum > 0 And weightedRatioSum > 0 Then
                    summary.Value = weightedRatioSum / weightSum
                Else
                    summary.Value = -1.7E+308
                End If

                ' Same log-scale treatment as sequence 1.
                If variance > 0 Then
                    summary.SE = Sqrt(variance)
                    If summary.Value > 0 Then
                        summary.Value = Log(summary.Value)
                        summary.Lower = summary.Value - criticalValue * summary.SE
                        summary.Upper = summary.Value + criticalValue * summary.SE
                    Else
                        summary.Value = -1.7E+308
                        summary.Lower = -1.7E+308
                        summary.Upper = -1.7E+308
                    End If
                Else
                    summary.Value = -1.7E+308
                    summary.Lower = -1.7E+308
                    summary.Upper = -1.7E+308
                    summary.SE = -1.7E+308
                End If

            Case 3
                relaxationSquare = sumRelaxation * sumRelaxation
                ' Variance is sumCreep over the squared sumRelaxation.
                If relaxationSquare > 0 Then
                    variance = sumCreep / relaxationSquare
                Else
                    variance = -1.7E+308
                End If

                summary.Value = -1.7E+308

                ' Zero or negative weighted sums are allowed because differences are pooled
                ' directly. Example: ratio 0.1 at weight 15 and -0.05 at weight 10 give 1.0 / 25 =
                ' 0.04.
                If weightSum > 0 And weightedRatioSum <> -1.7E+308 Then
                    summary.Value = weightedRatioSum / weightSum
                Else
                    summary.Value = -1.7E+308
                End If

                ' No log is taken; bounds are on the difference scale. With a positive variance
                ' but no pooled value, SE is still set while Value, Lower and Upper carry the
                ' marker.
                If variance > 0 Then
                    summary.SE = Sqrt(variance)
                    If summary.Value <> -1.7E+308 Then
                        summary.Lower = summary.Value - criticalValue * summary.SE
                        summary.Upper = summary.Value + criticalValue * summary.SE
                    Else
                        summary.Lower = -1.7E+308
                        summary.Upper = -1.7E+308
                    End If
                Else
                    summary.Value = -1.7E+308
                    summary.Lower = -1.7E+308
                    summary.Upper = -1.7E+308
                    summary.SE = -1.7E+308
                End If
        End Select

        Dim pooledValue As Double

        ' Taken after the log is applied, so sequences 1 and 2 store the log-scale value in Phase.
        pooledValue = summary.Value
        With data.Elements(0)
            .Spacing = studyCount
            .Length = _options.Span
            ' Id is replaced with _options.Bays here, while the other two methods write back the
            ' element's original Id.
            .Id = _options.Bays
            ' Sized Spacing + 1 so that indices 1 to studyCount line up with the study arrays.
            .Samples = New Double(CInt(.Spacing)) {}
            .Spectrum = New Double(CInt(.Spacing)) {}


            Select Case sequenceCode
                Case 1, 2
                    .Phase = pooledValue
                    For sampleIndex As Integer = 1 To studyCount
                        ' Samples holds shrinkage and Spectrum holds log ratios, with the marker
                        ' for excluded cells.
                        .Samples(sampleIndex) = shrinkageValues(sampleIndex)
                        .Spectrum(sampleIndex) = logRatios(sampleIndex)
                    Next
                Case 3
                    .Phase = summary.Value
                    For sampleIndex As Integer = 1 To studyCount
                        .Samples(sampleIndex) = shrinkageValues(sampleIndex)
                        ' Sequence 3 stores the differences themselves, since no log was taken.
                        .Spectrum(sampleIndex) = ratios(sampleIndex)
                    Next
            End Select
        End With

        ' Runs once Elements(0) has its new Samples, Spectrum and Phase; all three methods make
        ' these four calls in this order.
        AccumulateTotals(data)
        UpdateEntry(0, data)
        CalculateConfidenceBounds(data)
        ApplyHeterogeneityCorrection(data)
    End Sub

    ''' <summary>
    ''' Inverse-variance pooling of each study's Value and SE from limits. weights is not resized
    ''' here, so it must already hold at least studyCount + 1 entries; PoolStratum resizes it before
    ''' calling. weightTotal receives the total weight.
    ''' </summary>
    Private Sub ComputeInverseVariancePool(ByRef criticalValue As Double, ByRef studyCount As Integer, ByRef _
        limits() As EstimateTypes.ConLimType, ByRef _
        summary As EstimateTypes.ConLimType, ByRef weights() As Double, ByRef _
        weightTotal As Double, ByRef data As MetaDataModel.MemberData)

        Dim elementId, sequenceCode, studyIndex, sampleIndex As Integer
        Dim values() As Double
        ' Id and Sequence are read first and written back when the element is refilled.
        elementId = data.Elements(0).Id
        sequenceCode = data.Elements(0).Sequence

        ReDim values(studyCount)

        Dim weightedSum As Double
        weightedSum = 0
        weightTotal = 0

        For studyIndex = 1 To studyCount
            With limits(studyIndex)

                ' Every study's value is kept for Spectrum, including studies that get no weight.
                values(studyIndex) = .Value

                ' A study with SE <= 0 changes no sum, and its weight stays as the caller's array
                ' had it (0 after PoolStratum's ReDim).
                If .SE > 0 Then

                    weights(studyIndex) = .SE * .SE

                    ' Catches an SE so small that its square underflows to 0.
                    If weights(studyIndex) > 0 Then

                        weights(studyIndex) = 1 / weights(studyIndex)

                    Else

                        weights(studyIndex) = 0

                    End If

                    ' Example: SE 0.5 gives weight 4 for value 0.3, and SE 0.25 gives weight 16
                    ' for value 0.1. The sum is 1.2 + 1.6 = 2.8 over a total of 20, pooling to
                    ' 0.14.
                    weightedSum = weightedSum + weights(studyIndex) * .Value
                    weightTotal = weightTotal + weights(studyIndex)

                End If

            End With

        Next

        If weightTotal > 0 Then

            ' For the example above, SE = Sqrt(1/20) ≈ 0.224, so the bounds are 0.14 ± 1.96 *
            ' 0.224 when criticalValue is 1.96.
            summary.SE = Sqrt(1 / weightTotal)
            summary.Value = weightedSum / weightTotal
            summary.Lower = summary.Value - criticalValue * summary.SE
            summary.Upper = summary.Value + criticalValue * summary.SE

        Else

            summary.Value = -1.7E+308
            summary.Lower = -1.7E+308
            summary.Upper = -1.7E+308
            summary.SE = -1.7E+308
        End If

        With data.Elements(0)
            .Spacing = studyCount
            .Id = elementId
            .Sequence = sequenceCode
            .Length = _options.Span
            .Samples = New Double(studyCount) {}
            .Spectrum = New Double(studyCount) {}


            .Phase = summary.Value
            For sampleIndex = 1 To studyCount
                ' Samples holds the inverse-variance weights and Spectrum the raw study values.
                .Samples(sampleIndex) = weights(sampleIndex)
                .Spectrum(sampleIndex) = values(sampleIndex)
            Next
        End With

        AccumulateTotals(data)
        UpdateEntry(0, data)
        CalculateConfidenceBounds(data)
        ApplyHeterogeneityCorrection(data)

    End Sub

    ''' <summary>
    ''' Pools only when Sequence is 1, using a per-cell variance built from counts and an
    ''' observed-minus-expected term. For sequences 2 and 3 it only sets variance to the marker and
    ''' leaves summary as passed in, but still rewrites Elements(0).
    ''' </summary>
    Private Sub ComputeEstimate(ByRef criticalValue As Double, ByRef studyCount As Integer, _
        ByRef cells As MetaDataModel.EffectEstimate(,), ByRef _
        limits() As EstimateTypes.ConLimType, ByRef _
        summary As EstimateTypes.ConLimType, _
         ByRef weights() As Double, ByRef variance As Double, ByRef data _
        As MetaDataModel.MemberData)

        Dim elementId As Integer
        Dim sequenceCode As Integer
        Dim sampleIndex As Integer
        Dim weightedSum As Double
        Dim weightTotal As Double
        Dim estimate As Double
        elementId = data.Elements(0).Id
        sequenceCode = data.Elements(0).Sequence

        weightTotal = 0
        weightedSum = 0
        estimate = 0
        Dim logOddsRatios() As Double
        ReDim logOddsRatios(studyCount)
        Select Case sequenceCode

            Case 1
                If studyCount > 1 Then

                    Dim cellVariances() As Double
                    ReDim cellVariances(studyCount)
                    ReDim weights(studyCount)

                    Dim expected As Double
                    Dim logOddsRatio As Double
                    Dim cellIndex As Integer

                    For cellIndex = 1 To studyCount

                        With cells(1, cellIndex)
                            ' A cell with Rank above Iterations is excluded and marked Order = 1.
                            If .Rank > .Iterations Then

                                weights(cellIndex) = 0
                                logOddsRatios(cellIndex) = -1.7E+308
                                cellVariances(cellIndex) = -1.7E+308
                                .Order = 1
                            Else

                                ' Example: Radius 10, SecondMoment 10, Flange 5, FlangeWidth 5,
                                ' WebThickness 5, Perimeter 5, Eccentricity 20 give 10*10*10*10 /
                                ' (400*19) ≈ 1.316.
                                cellVariances(cellIndex) = .Radius * .SecondMoment * (.Flange + .FlangeWidth) * (.WebThickness + .Perimeter)
                                cellVariances(cellIndex) = cellVariances(cellIndex) / (.Eccentricity * .Eccentricity * (.Eccentricity - 1))

                                weights(cellIndex) = cellVariances(cellIndex)

                                ' For the same cell, the expected value is 10 * 10 / 20 = 5.
                                expected = .Radius * (.Flange + .FlangeWidth) / .Eccentricity
                                If expected > 0 And cellVariances(cellIndex) > 0 Then
                                    ' Dividing by the variance while using that same variance as
                                    ' the weight makes each product equal Flange - expected, so
                                    ' the estimate is the sum of (observed - expected) over the
                                    ' sum of variances. Example: Flange 7 gives 2 / 1.316 ≈ 1.52,
                                    ' adding 2 to weightedSum and 1.316 to weightTotal.
                                    logOddsRatio = (.Flange - expected) / cellVariances(cellIndex)
                                    logOddsRatios(cellIndex) = logOddsRatio

                                    weightTotal = weightTotal + weights(cellIndex)
                                    weightedSum = weightedSum + weights(cellIndex) * logOddsRatio

                                Else

                                    .Order = 1
                                    logOddsRatios(cellIndex) = -1.7E+308
                                    cellVariances(cellIndex) = -1.7E+308
                                    weights(cellIndex) = 0
                                End If
                            End If
                        End With
                    Next

                    ' With no qualifying cell, variance keeps the value passed in (0 from
                    ' PoolStratum) and estimate stays 0, so the check below writes markers.
                    If weightTotal > 0 Then
                        estimate = weightedSum / weightTotal
                        variance = 1 / weightTotal
                    End If
                Else

                    variance = -1.7E+308
                    estimate = -1.7E+308
                End If

                If variance > 0 And estimate <> -1.7E+308 Then
                    summary.SE = Sqrt(variance)
                    summary.Value = estimate
                    summary.Lower = summary.Value - criticalValue * summary.SE
                    summary.Upper = summary.Value + criticalValue * summary.SE
                Else
                    summary.Value = -1.7E+308
                    summary.Lower = -1.7E+308
                    summary.Upper = -1.7E+308
                    summary.SE = -1.7E+308
                End If

            ' No pooling for these sequences; summary is not touched.
            Case 2, 3

                variance = -1.7E+308
        End Select

        Dim pooledValue As Double

        ' For sequences 2 and 3 this is whatever summary held on entry.
        pooledValue = summary.Value

        With data.Elements(0)
            .Spacing = studyCount
            .Length = _options.Span
            .Id = elementId
            .Sequence = sequenceCode
            .Samples = New Double(studyCount) {}
            .Spectrum = New Double(studyCount) {}

            .Phase = pooledValue
            For sampleIndex = 1 To studyCount
                ' Samples holds each cell's variance, used as its weight, and Spectrum holds its
                ' log odds ratio.
                .Samples(sampleIndex) = weights(sampleIndex)
                .Spectrum(sampleIndex) = logOddsRatios(sampleIndex)
            Next
        End With

        AccumulateTotals(data)
        UpdateEntry(0, data)
        CalculateConfidenceBounds(data)
        ApplyHeterogeneityCorrection(data)

    End Sub

    ''' <summary>
    ''' Picks how a stratum is pooled. One study is copied through; more than one goes to the method
    ''' chosen by data.Elements(1).Id.
    ''' </summary>
    Private Sub PoolStratum(ByRef criticalValue As Double, ByRef _
        studyCount As Integer, ByRef limits() As EstimateTypes.ConLimType, ByRef _
        summary As EstimateTypes.ConLimType, ByRef _
        cells(,) As MetaDataModel.EffectEstimate, ByRef weights() As Double, ByRef data As MetaDataModel.MemberData)
        ' Resized and zeroed before any method runs; ComputeInverseVariancePool relies on this
        ' because it does not resize weights itself.
        ReDim weights(studyCount)
        ' With zero studies summary is left unchanged. With one study its limits are copied as is,
        ' and Elements(0) is not updated.
        If studyCount <= 1 Then

            If studyCount = 1 Then
                summary.SE = limits(1).SE
                summary.Value = limits(1).Value
                summary.Lower = limits(1).Lower
                summary.Upper = limits(1).Upper
            End If

        Else
            Dim variance As Double
            ' Reads the second element, so Elements must hold at least two entries. An Id other
            ' than 0, 1 or 2 leaves summary unchanged.
            Select Case data.Elements(1).Id

                Case 0
                    ComputeSummaryEstimate(criticalValue, studyCount, cells, limits, summary, weights, variance, data)

                Case 1
                    ' The local variance is passed as weightTotal and receives the sum of weights.
                    ComputeInverseVariancePool(criticalValue, studyCount, limits, summary, weights, variance, data)

                Case 2
                    ComputeEstimate(criticalValue, studyCount, cells, limits, summary, weights, variance, data)
            End Select

        End If
    End Sub

End Class

End Namespace
