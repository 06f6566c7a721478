' Builds confidence intervals and pooled summary rows for a report. ApplyConfidenceLimits turns
' each level row's StartRelease and EndRelease statistics into a difference of means with an
' interval, stores it in Restraints(1) and copies it to Constraints(1). BuildResultRows reads
' those Constraints(1) values, so they must be filled before it is called; it pools them per
' factor and over all levels into rows appended after the level rows. ComputeIntervalBounds works
' on one MemberData's first element and builds a log-scale interval around Thickness, using
' SolveRatio for its spread.
Option Strict Off
Option Explicit On
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ConfidenceLimitCalculator

    ''' <summary>
    ''' Only Elements(0) is used. sampleSize is Area + 1, so Area acts as the degrees of freedom,
    ''' the same convention SolveRatio uses.
    ''' </summary>
    Private Sub ComputeIntervalBounds(ByRef data As MetaDataModel.MemberData)
        Dim sampleSize As Double
        Dim excess, denominator, widthRatio, lowerRatio, upperRatio As Double
        Dim caption As String
        With data.Elements(0)
            sampleSize = .Area + 1
            ' Every output starts at -1.7E+308, the value the code tests for as "no value", so
            ' outputs stay marked missing when the branches below are skipped.
            .Width = -1.7E+308
            .Torsion = -1.7E+308
            .Weight = -1.7E+308
            .Angle = -1.7E+308
            .Offset = -1.7E+308
            .Ratio = -1.7E+308
            .Moment = -1.7E+308
            .Shear = -1.7E+308
            .Axial = -1.7E+308
            .Stress = -1.7E+308
            .Strain = -1.7E+308
            ' Needs Area above 0 and a Deflection that is not the missing marker.
            If sampleSize > 1 And .Deflection <> -1.7E+308 Then
                Call ComputeRatioStatistics(.Deflection, .Area, .Width, .Thickness, .Moment)
                Dim sumSquares As Double
                ' Computed once and shared by the three ComputeQuadraticStatistics calls below.
                sumSquares = .Resistance - (.Reactance / .Resistance)
                Dim adjustment As Double
                Call SolveRatio(.Deflection, .Area, adjustment)
                ' SolveRatio leaves adjustment at -1.7E+308 when it cannot solve, so this test
                ' also rejects that case. A log is only taken when Thickness is positive.
                If adjustment >= 0 And .Thickness > 0 And .Deflection > 0 Then
                    Dim logValue, criticalValue As Double
                    ' Abs keeps the multiplier positive whichever tail the quantile comes from.
                    criticalValue = Abs(DistributionFunctions.NormalQuantile(.Length / 2))
                    logValue = Log(.Thickness)
                    ' The interval is symmetric in log space and asymmetric after Exp. For
                    ' example, Thickness 4, adjustment 0.5 and criticalValue 2 give log 1.386,
                    ' Mass 0.386 and Stiffness 2.386, so Torsion is about 1.47 and Weight about
                    ' 10.87.
                    .Mass = logValue - criticalValue * adjustment
                    .Stiffness = logValue + criticalValue * adjustment
                    .Torsion = Exp(.Mass)
                    .Weight = Exp(.Stiffness)
                    ' Floors the lower bound at 1. With Torsion 1.47, Stress is 1.47 and Shear is
                    ' about 2.16. With Torsion 0.8, both are 1.
                    If .Torsion < 1 Then
                        .Stress = 1
                        .Shear = 1
                    Else
                        .Stress = .Torsion
                        .Shear = (.Torsion) ^ 2
                    End If
                    If .Weight < 1 Then
                        .Strain = 1
                        .Axial = 1
                    Else
                        .Strain = .Weight
                        .Axial = (.Strain) ^ 2
                    End If
                    ' The point estimate and both bounds go through the same statistics with the
                    ' same Area and sumSquares, so their results stay comparable.
                    Call ComputeQuadraticStatistics(.Thickness, .Area, sumSquares, .Velocity, .Viscosity, .Momentum)
                    Call ComputeQuadraticStatistics(.Torsion, .Area, sumSquares, .Acceleration, .Conductivity, .Impulse)
                    Call ComputeQuadraticStatistics(.Weight, .Area, sumSquares, .Force, .Capacity, .Density)
                    Call ComputePercentChange(.Thickness, .Ratio, .Rotation)
                    Call ComputePercentChange(.Torsion, .Angle, .Pressure)
                    Call ComputePercentChange(.Weight, .Offset, .Temperature)
                End If
            End If
        End With
        ' Runs whatever the first block did. excess is Deflection minus Area, clamped at 0:
        ' Deflection 12 and Area 8 give 4. Velocity is then excess divided by denominator, or 0
        ' when Resistance is not positive or the denominator is 0.
        With data.Elements(0)
            excess = .Deflection - .Area
            If excess < 0 Then excess = 0
            If .Resistance > 0 Then
                denominator = .Resistance - (.Reactance / .Resistance)
                If denominator <> 0 Then .Velocity = excess / denominator Else .Velocity = 0
            Else
                .Velocity = 0
                denominator = 0
            End If
            widthRatio = (.Width * .Width * .Area - .Area) / denominator
            lowerRatio = (.Torsion * .Torsion * .Area - .Area) / denominator
            upperRatio = (.Weight * .Weight * .Area - .Area) / denominator
            caption = StringTable.ReadString(859642)
        End With
    End Sub
    ''' <summary>
    ''' result stays -1.7E+308 unless value is present and non-negative and degreesOfFreedom + 1
    ''' exceeds 2. Above sampleSize it uses half the log ratio over a square-root spread: value 18
    ''' and df 8 give 0.4055 / (6 - 3.873), about 0.19. Otherwise it uses a corrected variance: df 4
    ''' gives 1/6 * (1 - 1/27), about 0.1605, so result is about 0.40.
    ''' </summary>
    Private Sub SolveRatio(ByRef value As Double, ByRef degreesOfFreedom As Double, ByRef result As Double)
        Dim sampleSize As Double
        result = -1.7E+308
        If value <> -1.7E+308 And value >= 0 Then
            sampleSize = degreesOfFreedom + 1
            If sampleSize > 2 Then
                If value > sampleSize Then
                    Dim spread, logDifference As Double
                    logDifference = (Log(value) - Log(degreesOfFreedom)) / 2
                    spread = Sqrt(Abs(2 * value)) - Sqrt(2 * sampleSize - 3)
                    If spread > 0 Then result = logDifference / spread
                ElseIf sampleSize > 2 Then
                    Dim variance, correction As Double
                    variance = 1 / (2 * (sampleSize - 2))
                    correction = 1 - (1 / ((3 * (sampleSize - 2)) * (sampleSize - 2)))
                    variance = variance * correction
                    If variance >= 0 Then result = Sqrt(variance)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Level rows are 1..Delay. Per-factor rows follow, then one overall row. With Delay 4 and
    ''' Decimals 2, rows becomes 0..7, the factor rows are 5 and 6, and the overall row is 7.
    ''' </summary>
    Private Sub BuildResultRows(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)
        Dim levelIndex As Integer
        Dim rowIndex As Integer
        Dim limitCount As Integer
        Dim factorIndex As Integer
        ReDim Preserve rows(settings.Delay + settings.Decimals + 1)
        Call InitializePlotSets(settings.Delay + 1, settings.Delay + settings.Decimals + 1, rows)
        Dim limits() As EstimateTypes.ConLimType
        Dim primaryLimit, secondaryLimit As EstimateTypes.ConLimType
        Dim primaryWeights(), secondaryWeights() As Double
        Dim rowTitle As String
        Dim rowDescription As String
        rowIndex = settings.Delay
        ' Factor rows are built only when there is more than one factor. A level belongs to factor
        ' k when its Revision equals k.
        If settings.Decimals > 1 Then
            For factorIndex = 1 To settings.Decimals
                rowIndex = rowIndex + 1
                limitCount = 0
                ' Filled from index 1 up to limitCount, so only matching levels are pooled and
                ' index 0 is not used.
                ReDim limits(settings.Delay)
                For levelIndex = 1 To settings.Delay
                    If rows(levelIndex).Revision = factorIndex Then
                        rowTitle = rows(levelIndex).Title
                        rowDescription = settings.Aliases(factorIndex)
                        limitCount = limitCount + 1
                        limits(limitCount) = CType(rows(levelIndex).Constraints(1).Clone(), EstimateTypes.ConLimType)
                    End If
                Next
                rows(rowIndex).Members(1).Elements(0).Group = settings.Group
                rows(rowIndex).Members(1).Elements(1).Group = settings.Group
                ComputeVarianceStatistics(limitCount, limits, rows(rowIndex).Members(1))
                ComputePooled(settings.Fraction, limitCount, limits, primaryLimit, secondaryLimit, primaryWeights, secondaryWeights, rows(rowIndex).Members(1))
                rows(rowIndex).Cycle = 2
                rows(rowIndex).Index = 1
                rows(rowIndex).BaseValue = settings.Minimum
                rows(rowIndex).Revision = factorIndex
                ' Takes the title of the last level that matched this factor.
                rows(rowIndex).Title = rowTitle
                rows(rowIndex).Description = rowDescription
                rows(rowIndex).Restraints(1) = primaryLimit.Clone()
                rows(rowIndex).Restraints(2) = secondaryLimit.Clone()
            Next
        End If
        ' The overall row follows the factor rows, or sits at Delay + 1 when no factor rows were
        ' built.
        rowIndex = rowIndex + 1
        ReDim limits(settings.Delay)
        For levelIndex = 1 To settings.Delay
            limits(levelIndex) = CType(rows(levelIndex).Constraints(1).Clone(), EstimateTypes.ConLimType)
        Next
        rows(rowIndex).Members(1).Elements(0).Group = settings.Group
        rows(rowIndex).Members(1).Elements(1).Group = settings.Group
        ComputeVarianceStatistics(settings.Delay, limits, rows(rowIndex).Members(1))
        ComputePooled(settings.Fraction, settings.Delay, limits, primaryLimit, secondaryLimit, primaryWeights, secondaryWeights, rows(rowIndex).Members(1))
        'set the level percentages
        Dim primaryTotal As Double
        Dim secondaryTotal As Double
        primaryTotal = 0
        secondaryTotal = 0
        ' Each level's pooled weight becomes a percentage of the total: weights 1 and 3 give 25
        ' and 75. When a total is not positive, that column of Pressures is left unchanged.
        For levelIndex = 1 To settings.Delay
            primaryTotal = primaryTotal + primaryWeights(levelIndex)
            secondaryTotal = secondaryTotal + secondaryWeights(levelIndex)
        Next
        If primaryTotal > 0 Then
            For levelIndex = 1 To settings.Delay
                rows(levelIndex).Pressures(1) = primaryWeights(levelIndex) / primaryTotal * 100
            Next
        End If
        If secondaryTotal > 0 Then
            For levelIndex = 1 To settings.Delay
                rows(levelIndex).Pressures(2) = secondaryWeights(levelIndex) / secondaryTotal * 100
            Next
        End If
        rows(rowIndex).Cycle = 3
        rows(rowIndex).Index = 1
        rows(rowIndex).BaseValue = settings.Minimum
        rows(rowIndex).Revision = factorIndex
        rows(rowIndex).Title = rowTitle
        rows(rowIndex).Description = StringTable.ReadString(622431)
        rows(rowIndex).Restraints(1) = primaryLimit.Clone()
        rows(rowIndex).Restraints(2) = secondaryLimit.Clone()
        ' Mode records where the overall row landed.
        settings.Mode = rowIndex
    End Sub
    Private Sub ApplyConfidenceLimits(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)
        Call ResetSummary(rows(0).SectionList(_objectCount))
        Dim rowIndex As Integer
        ' Each level's interval compares EndRelease minus StartRelease, and Breadth is n1 + n2 - 2
        ' degrees of freedom.
        For rowIndex = 1 To settings.Delay
            rows(rowIndex).Cycle = 1
            rows(rowIndex).Group = settings.Group
            Call ResetSummary(rows(rowIndex).SectionList(_objectCount))
            rows(rowIndex).EndData.Breadth = rows(rowIndex).EndData.StartRelease.Count + rows(rowIndex).EndData.EndRelease.Count - 2
            rows(rowIndex).EndData.Distance = rows(rowIndex).EndData.EndRelease.Mean - rows(rowIndex).EndData.StartRelease.Mean
            If rows(rowIndex).EndData.EndRelease.Count >= 1 And rows(rowIndex).EndData.StartRelease.Count >= 1 And rows(rowIndex).EndData.Breadth >= 1 Then
                ' Case 0 uses an unpooled standard error with a normal multiplier. Case 1 pools
                ' the variances and takes the quantile at Breadth degrees of freedom. With n 5 and
                ' 5 and standard deviations 2 and 4, case 0 gives sqrt(4/5 + 16/5) = 2, and case 1
                ' gives pooled 80/8 = 10 and sqrt(10 * 0.4) = 2.
                Select Case settings.Multiplier
                    Case 0
                        rows(rowIndex).EndData.Shift = Abs(DistributionFunctions.NormalQuantile(settings.Span / 2))
                        rows(rowIndex).EndData.Height = (rows(rowIndex).EndData.EndRelease.StdDev ^ 2) / rows(rowIndex).EndData.EndRelease.Count + (rows(rowIndex).EndData.StartRelease.StdDev ^ 2) / rows(rowIndex).EndData.StartRelease.Count
                        rows(rowIndex).EndData.Height = Sqrt(Abs(rows(rowIndex).EndData.Height))
                    Case 1
                        rows(rowIndex).EndData.Shift = Abs(DistributionFunctions.ComputeQuantile(settings.Span / 2, rows(rowIndex).EndData.Breadth))
                        rows(rowIndex).EndData.Pitch = (rows(rowIndex).EndData.EndRelease.Count - 1) * rows(rowIndex).EndData.EndRelease.StdDev ^ 2 + (rows(rowIndex).EndData.StartRelease.Count - 1) * rows(rowIndex).EndData.StartRelease.StdDev ^ 2
                        rows(rowIndex).EndData.Pitch = rows(rowIndex).EndData.Pitch / rows(rowIndex).EndData.Breadth
                        rows(rowIndex).EndData.Height = rows(rowIndex).EndData.Pitch * ((1 / rows(rowIndex).EndData.EndRelease.Count) + (1 / rows(rowIndex).EndData.StartRelease.Count))
                        rows(rowIndex).EndData.Height = Sqrt(Abs(rows(rowIndex).EndData.Height))
                End Select
                rows(rowIndex).Restraints(1).SE = rows(rowIndex).EndData.Height
                rows(rowIndex).Restraints(1).Value = rows(rowIndex).EndData.Distance
                rows(rowIndex).Restraints(1).Lower = rows(rowIndex).EndData.Distance - rows(rowIndex).EndData.Shift * rows(rowIndex).EndData.Height
                rows(rowIndex).Restraints(1).Upper = rows(rowIndex).EndData.Distance + rows(rowIndex).EndData.Shift * rows(rowIndex).EndData.Height
            Else
                rows(rowIndex).EndData.Breadth = 0
                rows(rowIndex).EndData.Height = -1.7E+308
                rows(rowIndex).Restraints(1).SE = -1.7E+308
                rows(rowIndex).Restraints(1).Value = rows(rowIndex).EndData.Distance
                rows(rowIndex).Restraints(1).Lower = -1.7E+308
                rows(rowIndex).Restraints(1).Upper = -1.7E+308
            End If
            ' This copy in Constraints(1) is what BuildResultRows pools.
            rows(rowIndex).Constraints(1) = CType(rows(rowIndex).Restraints(1).Clone(), EstimateTypes.ConLimType)
        Next
    End Sub
End Class
End Namespace
