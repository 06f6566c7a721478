' Computes heterogeneity figures for a set of weighted estimates held in data.Elements, using
' -1.7E+308 throughout to mark a value that is missing or could not be formed. AccumulateTotals
' makes one pass over the items of Elements(0), building weight sums, a weighted sum of squared
' deviations from Phase, and chi-square tail probabilities. InitializeEntry fills another slot
' from Elements(0) after adding a shift to each weight's reciprocal, and SolveForThreshold drives
' it to find the shift whose slot-2 statistic matches a target. UpdateEntry turns one slot's
' Deflection and Area into ratio, interval, variance and percentage figures through the small
' helper routines above it.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class FactorTableWriter

#Region "Methods"
        ''' <summary>
        ''' Sets root to sqrt(value/divisor), but only when value is present and non-negative and
        ''' divisor is positive; otherwise all three outputs become the missing marker. root keeps
        ''' the raw figure, boundedRoot is raised to at least 1, and boundedSquare is boundedRoot
        ''' squared. For example, value 12 and divisor 3 give 2, 2 and 4, while value 2 and divisor
        ''' 4 give root 0.707 and both bounded outputs 1.
        ''' </summary>
        Private Sub ComputeSqrtRatio(ByRef value As Double, ByRef divisor As Double, ByRef boundedRoot As Double, ByRef root As Double, ByRef boundedSquare As Double)
            root = -1.7E+308
            If value <> -1.7E+308 And value >= 0 And divisor > 0 Then root = Sqrt(value / divisor)
            If root = -1.7E+308 Then boundedRoot = -1.7E+308 : boundedSquare = -1.7E+308 : Exit Sub
            If root >= 1 Then
                boundedRoot = root : boundedSquare = root ^ 2
            Else
                boundedRoot = 1 : boundedSquare = 1
            End If
            Exit Sub
        End Sub

        ''' <summary>
        ''' Computes raw = (factor² − 1) · degrees / scale when factor is present, degrees is
        ''' positive and scale is present and non-zero. A negative raw is clamped to 0 in bounded,
        ''' and boundedRoot is its square root. For example, factor 2, degrees 3 and scale 6 give
        ''' 1.5, 1.5 and 1.2247, while factor 0.5 gives raw −0.375 and zeros for both bounded
        ''' outputs.
        ''' </summary>
        Private Sub ComputeVarianceRatio(ByRef factor As Double, ByRef degrees As Double, ByRef scale As Double, ByRef bounded As Double, ByRef raw As Double, ByRef boundedRoot As Double)
            raw = -1.7E+308 : boundedRoot = -1.7E+308
            If factor <> -1.7E+308 And degrees > 0 Then
                If scale <> -1.7E+308 And scale <> 0 Then raw = (factor * factor - 1) * degrees / scale
            End If
            If raw = -1.7E+308 Then bounded = -1.7E+308 : boundedRoot = -1.7E+308 : Exit Sub
            If raw < 0 Then
                bounded = 0 : boundedRoot = 0
            Else
                bounded = raw : boundedRoot = Sqrt(bounded)
            End If
            Exit Sub
        End Sub

        ''' <summary>
        ''' Computes percent = 100 · (f² − 1) / f², and bounded is that value clamped below at 0. A
        ''' missing or zero factor leaves both outputs missing. For example, factor 2 gives 75,
        ''' while factor 0.8 gives −56.25 and a bounded value of 0.
        ''' </summary>
        Private Sub ComputePercentChange(ByRef factor As Double, ByRef bounded As Double, ByRef percent As Double)
            percent = -1.7E+308
            If factor <> -1.7E+308 Then
                Dim squared As Double = factor * factor
                If squared > 0 Then percent = 100 * (squared - 1) / squared
            End If
            If percent = -1.7E+308 Then bounded = -1.7E+308 : Exit Sub
            If percent < 0 Then
                bounded = 0
            Else
                bounded = percent
            End If
            Exit Sub
        End Sub

        ''' <summary>
        ''' Produces a log-scale spread for a statistic value with the given degrees, where count is
        ''' degrees + 1. The result stays missing unless value is present and non-negative and count
        ''' exceeds 2. When value exceeds count, the result is (ln value − ln degrees)/2 divided by
        ''' (√(2·value) − √(2·count − 3)); value 10 with degrees 4 gives 0.458145 / 1.826385 ≈
        ''' 0.2508. Otherwise it uses √(1/(2(count−2)) · (1 − 1/(3(count−2)²))); degrees 4 gives
        ''' √(0.166667 · 0.962963) ≈ 0.4006.
        ''' </summary>
        Private Sub ComputeLogShape(ByRef value As Double, ByRef degrees As Double, ByRef result As Double)
            result = -1.7E+308
            If value <> -1.7E+308 And value >= 0 Then
                Dim count As Double = degrees + 1
                If count > 2 Then
                    If value > count Then
                        Dim logDiff As Double = (Log(value) - Log(degrees)) / 2
                        Dim denominator As Double = Sqrt(Abs(2 * value)) - Sqrt(2 * count - 3)
                        If denominator > 0 Then result = logDiff / denominator
                    ElseIf count > 2 Then
                        Dim term As Double = 1 / (2 * (count - 2))
                        Dim correction As Double = 1 - 1 / (3 * (count - 2) * (count - 2))
                        term *= correction
                        If term >= 0 Then result = Sqrt(term)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Expects the slot's Deflection (weighted squared deviations), Area (item count minus
        ''' one), Resistance (weight sum), Reactance (sum of squared weights) and Length to be
        ''' filled in already, as AccumulateTotals does for slot 0.
        ''' </summary>
        Private Sub UpdateEntry(ByRef index As Integer, ByRef data As MetaDataModel.MemberData)
            Dim divisor As Double
            Dim count As Double
            Dim excess As Double
            Dim statWidth As Double
            Dim statLower As Double
            Dim statUpper As Double
            Dim label As String
            Dim correction As Double
            Dim spread As Double
            Dim logValue As Double
            Dim zValue As Double
            '  *****************
            '  * HETEROGENEITY *
            '  *****************
            count = data.Elements(index).Area + 1
            ' These outputs are reset to missing first, so they stay missing whenever the guards
            ' below reject the input.
            data.Elements(index).Width = -1.7E+308
            data.Elements(index).Torsion = -1.7E+308
            data.Elements(index).Weight = -1.7E+308
            data.Elements(index).Angle = -1.7E+308
            data.Elements(index).Offset = -1.7E+308
            data.Elements(index).Ratio = -1.7E+308
            data.Elements(index).Moment = -1.7E+308
            data.Elements(index).Shear = -1.7E+308
            data.Elements(index).Axial = -1.7E+308
            data.Elements(index).Stress = -1.7E+308
            data.Elements(index).Strain = -1.7E+308
            ' Requires Area > 0, that is, at least two usable items, and a present Deflection.
            If count > 1 And data.Elements(index).Deflection <> -1.7E+308 Then
                ' Thickness receives the unbounded ratio root, Width receives it raised to at
                ' least 1, and Moment receives Width squared.
                ComputeSqrtRatio(data.Elements(index).Deflection, data.Elements(index).Area, data.Elements(index).Width, data.Elements(index).Thickness, data.Elements(index).Moment)
                ' Weight sum minus the sum of squared weights over the weight sum; for weights 1,
                ' 2 and 3 this is 6 − 14/6 ≈ 3.6667. It serves as the scale for every
                ' ComputeVarianceRatio call below.
                correction = data.Elements(index).Resistance - data.Elements(index).Reactance / data.Elements(index).Resistance
                ' A missing spread is the large negative marker, so it fails the spread >= 0 test
                ' and no interval is built.
                ComputeLogShape(data.Elements(index).Deflection, data.Elements(index).Area, spread)
                'CI for H
                If spread >= 0 And data.Elements(index).Thickness > 0 And data.Elements(index).Deflection > 0 Then
                    ' Abs keeps z positive whichever tail NormalQuantile returns for half of
                    ' Length.
                    Dim halfLevel As Double = data.Elements(index).Length / 2
                    zValue = Abs(DistributionFunctions.NormalQuantile(halfLevel))
                    logValue = Log(data.Elements(index).Thickness)
                    ' The interval is built on the log of Thickness and then exponentiated into
                    ' Torsion and Weight. For example, Thickness 2, spread 0.25 and z 2 give log
                    ' bounds 0.1931 and 1.1931, which become 1.213 and 3.297.
                    data.Elements(index).Mass = logValue - zValue * spread
                    data.Elements(index).Stiffness = logValue + zValue * spread
                    data.Elements(index).Torsion = Exp(data.Elements(index).Mass)
                    data.Elements(index).Weight = Exp(data.Elements(index).Stiffness)
                    ' Each interval end is raised to at least 1 before squaring, which matches the
                    ' bounding done in ComputeSqrtRatio for the point value.
                    If data.Elements(index).Torsion < 1 Then
                        data.Elements(index).Stress = 1
                        data.Elements(index).Shear = 1
                    Else
                        data.Elements(index).Stress = data.Elements(index).Torsion
                        data.Elements(index).Shear = data.Elements(index).Torsion ^ 2
                    End If
                    If data.Elements(index).Weight < 1 Then
                        data.Elements(index).Strain = 1
                        data.Elements(index).Axial = 1
                    Else
                        data.Elements(index).Strain = data.Elements(index).Weight
                        data.Elements(index).Axial = data.Elements(index).Strain ^ 2
                    End If
                    ' Applies the same variance-ratio formula to the point value and to both
                    ' interval ends, each with Area as degrees and the same correction as scale.
                    ComputeVarianceRatio(data.Elements(index).Thickness, data.Elements(index).Area, correction, data.Elements(index).Velocity, data.Elements(index).Viscosity, data.Elements(index).Momentum)
                    ComputeVarianceRatio(data.Elements(index).Torsion, data.Elements(index).Area, correction, data.Elements(index).Acceleration, data.Elements(index).Conductivity, data.Elements(index).Impulse)
                    ComputeVarianceRatio(data.Elements(index).Weight, data.Elements(index).Area, correction, data.Elements(index).Force, data.Elements(index).Capacity, data.Elements(index).Density)
                    'I-squared
                    ComputePercentChange(data.Elements(index).Thickness, data.Elements(index).Ratio, data.Elements(index).Rotation)
                    ' Each percentage is clamped below at 0: Ratio and Rotation come from the
                    ' point value, Angle and Pressure from the lower end, and Offset and
                    ' Temperature from the upper end.
                    ComputePercentChange(data.Elements(index).Torsion, data.Elements(index).Angle, data.Elements(index).Pressure)
                    ComputePercentChange(data.Elements(index).Weight, data.Elements(index).Offset, data.Elements(index).Temperature)
                End If
            End If
            'T-squared
            excess = data.Elements(index).Deflection - data.Elements(index).Area
            ' A missing Deflection makes this difference hugely negative, so it is clamped to 0
            ' and Velocity ends as 0. For example, Deflection 10, Area 4 and weights 1, 2 and 3
            ' give 6 / 3.6667 ≈ 1.636.
            If excess < 0 Then excess = 0
            If data.Elements(index).Resistance > 0 Then
                divisor = data.Elements(index).Resistance - data.Elements(index).Reactance / data.Elements(index).Resistance
                If divisor <> 0 Then
                    ' This replaces any Velocity value that ComputeVarianceRatio stored above.
                    data.Elements(index).Velocity = excess / divisor
                Else
                    data.Elements(index).Velocity = 0
                End If
            Else
                data.Elements(index).Velocity = 0
                divisor = 0
            End If
            ' Equivalent to Area·(Width² − 1)/divisor, the same form as ComputeVarianceRatio but
            ' written inline without its clamping or missing-value checks.
            statWidth = ((data.Elements(index).Width * data.Elements(index).Width) * data.Elements(index).Area - data.Elements(index).Area) / divisor
            statLower = ((data.Elements(index).Torsion * data.Elements(index).Torsion) * data.Elements(index).Area - data.Elements(index).Area) / divisor
            statUpper = ((data.Elements(index).Weight * data.Elements(index).Weight) * data.Elements(index).Area - data.Elements(index).Area) / divisor
            label = ""
            ' Only Id values 0, 1 and 2 pick a string; any other Id leaves label empty.
            Select Case data.Elements(index).Id
                Case 0
                    label = StringTable.ReadString(1226765)
                Case 1
                    label = StringTable.ReadString(1226784)
                Case 2
                    label = StringTable.ReadString(1226803)
            End Select
        End Sub

        ''' <summary>
        ''' Uses only items with a positive weight in Samples and a present value in Spectrum, and
        ''' needs Phase set beforehand as the centre for the squared deviations. Resistance collects
        ''' the weight sum, Reactance the sum of squared weights, Curvature Σw·y and Energy Σw·y²,
        ''' while Area, Inertia and Depth each count the included items.
        ''' </summary>
        Private Sub AccumulateTotals(ByRef data As MetaDataModel.MemberData)
            Dim item As Integer
            Dim denominator As Double
            Dim numerator As Double
            data.Elements(0).Deflection = 0
            data.Elements(0).Curvature = 0
            data.Elements(0).Energy = 0
            data.Elements(0).Area = 0
            data.Elements(0).Depth = 0
            data.Elements(0).Inertia = 0
            data.Elements(0).Resistance = 0
            data.Elements(0).Reactance = 0
            ' ReDim discards the old contents of Profile; slots 1 to Spacing receive per-item
            ' terms and slot 0 receives the total.
            ReDim data.Elements(0).Profile(data.Elements(0).Spacing)
            For item = 1 To data.Elements(0).Spacing
                ' An item that is skipped keeps the missing marker in Profile.
                data.Elements(0).Profile(item) = -1.7E+308
                If data.Elements(0).Samples(item) > 0 And data.Elements(0).Spectrum(item) <> -1.7E+308 Then
                    data.Elements(0).Resistance = data.Elements(0).Resistance + data.Elements(0).Samples(item)
                    data.Elements(0).Reactance = data.Elements(0).Reactance + data.Elements(0).Samples(item) * data.Elements(0).Samples(item)
                    data.Elements(0).Profile(item) = data.Elements(0).Samples(item) * (data.Elements(0).Spectrum(item) - data.Elements(0).Phase) ^ 2
                    data.Elements(0).Deflection = data.Elements(0).Deflection + data.Elements(0).Profile(item)
                    data.Elements(0).Curvature = data.Elements(0).Curvature + data.Elements(0).Samples(item) * data.Elements(0).Spectrum(item)
                    data.Elements(0).Energy = data.Elements(0).Energy + data.Elements(0).Samples(item) * data.Elements(0).Spectrum(item) * data.Elements(0).Spectrum(item)
                    data.Elements(0).Area = data.Elements(0).Area + 1
                    data.Elements(0).Inertia = data.Elements(0).Inertia + 1
                    data.Elements(0).Depth = data.Elements(0).Depth + 1
                End If
            Next item
            ' Turns the item count into degrees of freedom. With no usable items this is −1, so
            ' the test below marks Deflection and Ordinate missing.
            data.Elements(0).Area = data.Elements(0).Area - 1
            If data.Elements(0).Area > 0 And data.Elements(0).Deflection >= 0 Then
                data.Elements(0).Ordinate = 1 - DistributionFunctions.ChiSquareCdf(data.Elements(0).Deflection, data.Elements(0).Area)
            Else
                data.Elements(0).Deflection = -1.7E+308
                data.Elements(0).Ordinate = -1.7E+308
            End If
            data.Elements(0).Profile(0) = data.Elements(0).Deflection
            ' Caps Inertia at 1, giving one degree of freedom for the squared-sum test below.
            If data.Elements(0).Inertia > 1 Then data.Elements(0).Inertia = 1
            ' Squaring and dividing by the weight sum gives (Σw·y)²/Σw; for weights 1 and 1 with
            ' values 2 and 4 that is 36/2 = 18.
            data.Elements(0).Curvature = data.Elements(0).Curvature * data.Elements(0).Curvature
            If data.Elements(0).Resistance > 0 Then data.Elements(0).Curvature = data.Elements(0).Curvature / data.Elements(0).Resistance
            If data.Elements(0).Inertia > 0 And data.Elements(0).Curvature >= 0 Then
                data.Elements(0).Abscissa = 1 - DistributionFunctions.ChiSquareCdf(data.Elements(0).Curvature, data.Elements(0).Inertia)
            Else
                data.Elements(0).Curvature = -1.7E+308
                data.Elements(0).Abscissa = -1.7E+308
            End If
            If data.Elements(0).Depth > 0 And data.Elements(0).Curvature >= 0 Then
                data.Elements(0).Elevation = 1 - DistributionFunctions.ChiSquareCdf(data.Elements(0).Energy, data.Elements(0).Depth)
            Else
                data.Elements(0).Energy = -1.7E+308
                data.Elements(0).Elevation = -1.7E+308
            End If
            data.Elements(0).Impedance = -1.7E+308
            data.Elements(0).Admittance = -1.7E+308
            If data.Elements(0).Resistance > 0 And data.Elements(0).Reactance > 0 Then
                ' The result is Σw·Area / ((Σw)² − Σw²); weights 1, 2 and 3 with Area 2 give 12/22
                ' ≈ 0.5455 and an Admittance of ≈ 0.7385.
                denominator = data.Elements(0).Resistance * data.Elements(0).Resistance - data.Elements(0).Reactance
                numerator = data.Elements(0).Resistance * data.Elements(0).Area
                If denominator > 0 Then
                    data.Elements(0).Impedance = numerator / denominator
                    data.Elements(0).Admittance = Sqrt(Abs(data.Elements(0).Impedance))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Searches for the shift at which slot 2's Deflection, rebuilt by InitializeEntry, lies
        ''' within _options.Ratio of target. The bisection directions assume that Deflection falls
        ''' as shift grows. When the method returns, slot 2 holds the entry for the final shift.
        ''' </summary>
        Private Sub SolveForThreshold(ByRef target As Double, ByRef data As MetaDataModel.MemberData, ByRef shift As Double)
            Dim current As Double
            Dim upper As Double
            Dim lower As Double
            Dim iteration As Integer
            Dim doubling As Integer
            upper = 0.1
            lower = 0
            shift = -1.7E+308
            ' Doubles the upper bound from 0.1 while the statistic still exceeds target, at most
            ' 16 times, so the bound ends no higher than 0.1·2^16 = 6553.6.
            For doubling = 1 To 16
                InitializeEntry(2, upper, data)
                If data.Elements(2).Deflection > target Then
                    upper = upper * 2
                Else
                    current = data.Elements(2).Deflection
                    Exit For
                End If
            Next doubling
            ' Bisects between 0 and the upper bound for at most 50 steps. If the tolerance is
            ' never met, shift keeps the last midpoint tried.
            For iteration = 1 To 50
                shift = (lower + upper) / 2
                InitializeEntry(2, shift, data)
                If Abs(data.Elements(2).Deflection - target) < _options.Ratio Then
                    Exit For
                ElseIf data.Elements(2).Deflection < target Then
                    upper = shift
                ElseIf data.Elements(2).Deflection > target Then
                    lower = shift
                End If
            Next iteration
            Exit Sub
        End Sub

        ''' <summary>
        ''' Copies Spacing, Length, Sequence and Spectrum from Elements(0) into the slot, then
        ''' rebuilds each weight as 1/(1/w + shift). For example, w 4 with shift 0.25 gives 1/0.5 =
        ''' 2, and a shift of 0 reproduces the original weights.
        ''' </summary>
        Private Sub InitializeEntry(ByRef index As Integer, ByRef shift As Double, ByRef data As MetaDataModel.MemberData)
            Dim weightedSum As Double
            Dim totalWeight As Double
            Dim copyItem As Integer
            Dim weightItem As Integer
            Dim sumItem As Integer
            Dim residualItem As Integer
            data.Elements(index).Spacing = data.Elements(0).Spacing
            data.Elements(index).Length = data.Elements(0).Length
            data.Elements(index).Sequence = data.Elements(0).Sequence
            ReDim data.Elements(index).Spectrum(data.Elements(index).Spacing)
            For copyItem = 1 To data.Elements(index).Spacing
                data.Elements(index).Spectrum(copyItem) = data.Elements(0).Spectrum(copyItem)
            Next copyItem
            ReDim data.Elements(index).Samples(data.Elements(index).Spacing)
            ' Slot 0 of Samples is given the total weight further down.
            data.Elements(index).Samples(0) = 0
            For weightItem = 1 To data.Elements(index).Spacing
                If data.Elements(0).Samples(weightItem) > 0 Then
                    ' An original weight that is not positive, or a reciprocal-plus-shift that is
                    ' not positive (possible with a negative shift), marks the weight missing so
                    ' that the sums skip it.
                    data.Elements(index).Samples(weightItem) = 1 / data.Elements(0).Samples(weightItem) + shift
                    If data.Elements(index).Samples(weightItem) > 0 Then
                        data.Elements(index).Samples(weightItem) = 1 / data.Elements(index).Samples(weightItem)
                    Else
                        data.Elements(index).Samples(weightItem) = -1.7E+308
                    End If
                Else
                    data.Elements(index).Samples(weightItem) = -1.7E+308
                End If
            Next weightItem
            '  ***********************************************
            '  * WEIGHTED MEAN, TOTAL WEIGHT, AND TOTAL ARM N *
            '  ***********************************************
            weightedSum = 0
            totalWeight = 0
            data.Elements(index).Deflection = 0
            data.Elements(index).Area = 0
            For sumItem = 1 To data.Elements(index).Spacing
                If data.Elements(index).Samples(sumItem) > 0 And data.Elements(index).Spectrum(sumItem) <> -1.7E+308 Then
                    totalWeight = totalWeight + data.Elements(index).Samples(sumItem)
                    weightedSum = weightedSum + data.Elements(index).Samples(sumItem) * data.Elements(index).Spectrum(sumItem)
                    data.Elements(index).Area = data.Elements(index).Area + 1
                End If
            Next sumItem
            ' Like AccumulateTotals, this leaves Area as the item count minus one, which is −1
            ' when no item qualifies.
            data.Elements(index).Area = data.Elements(index).Area - 1
            data.Elements(index).Samples(0) = totalWeight
            If totalWeight > 0 Then
                ' Phase is the weighted mean and Bias is the reciprocal of the total weight.
                ' Deflection then accumulates weighted squared deviations from that mean.
                data.Elements(index).Phase = weightedSum / totalWeight
                data.Elements(index).Bias = 1 / totalWeight
                '  *****************
                '  * HETEROGENEITY *
                '  *****************
                For residualItem = 1 To data.Elements(index).Spacing
                    If data.Elements(index).Samples(residualItem) > 0 And data.Elements(index).Spectrum(residualItem) <> -1.7E+308 Then
                        data.Elements(index).Deflection = data.Elements(index).Deflection + data.Elements(index).Samples(residualItem) * (data.Elements(index).Spectrum(residualItem) - data.Elements(index).Phase) ^ 2
                    End If
                Next residualItem
            Else
                ' With no positive total weight, Deflection, Phase and Bias are all marked
                ' missing.
                data.Elements(index).Deflection = -1.7E+308
                data.Elements(index).Phase = -1.7E+308
                data.Elements(index).Bias = -1.7E+308
            End If
            Exit Sub
        End Sub

        ''' <summary>
        ''' Passes a missing value through to root unchanged. A negative value sets root to 0 and
        ''' also sets the caller's own variable to 0, since value is passed ByRef.
        ''' </summary>
        Private Sub ComputeSafeRoot(ByRef value As Double, ByRef root As Double)
            If value = -1.7E+308 Then
                root = -1.7E+308
            Else
                If value < 0 Then
                    value = 0
                    root = 0
                Else
                    root = Sqrt(value)
                End If
            End If
            Exit Sub
        End Sub
#End Region
    End Class
End Namespace
