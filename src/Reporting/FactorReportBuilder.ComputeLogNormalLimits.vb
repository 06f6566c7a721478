Imports Reporting.MetaDataModel
Imports Reporting.EstimateTypes

Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

    ''' <summary>
    ''' Resets eleven outputs of element 0 to the -1.7E+308 sentinel. When Area is positive and
    ''' Deflection is present, it builds an interval on the log scale, log(Thickness) plus or minus
    ''' z times t. Here z is the absolute NormalQuantile of Length/2 and t comes from
    ''' SolveThreshold. The point value and both back-transformed bounds then go through
    ''' ComputeRatioStatistic and ComputePercentChange, and Velocity is set last.
    ''' </summary>
    Private Sub ComputeLogNormalLimits(ByRef c As MemberData)
        Dim a As Double
        Dim b As Double
        Dim c1 As Double
        Dim c2 As Double
        Dim c3 As Double
        Dim e As String
        With c.Elements(0)
            ' Count is Area plus one, so the test Count > 1 below means Area > 0.
            Dim Count As Double = .Area + 1

            ' Every output starts at the sentinel so that, when the guards below fail, the element
            ' reports missing values rather than whatever it held before.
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

            If Count > 1 And .Deflection <> -1.7E+308 Then
                ComputeRatioRoots(.Deflection, .Area, .Width, .Thickness, .Moment)

                b = .Resistance - .Reactance / .Resistance

                Dim t As Double
                ' SolveThreshold leaves t at the negative sentinel whenever it cannot compute a
                ' value, so the t >= 0 test also rejects that case.
                SolveThreshold(.Deflection, .Area, t)

                If t >= 0 And .Thickness > 0 And .Deflection > 0 Then

                    'Compute interval for log SD
                    Dim margin_of_error As Double = .Length / 2
                    Dim t2 As Double = System.Math.Abs(DistributionFunctions.NormalQuantile(margin_of_error))
                    Dim y9 As Double = System.Math.Log(.Thickness)
                    ' Example: Thickness = e, t = 0.1 and t2 = 2 give Mass = 1 - 0.2 = 0.8 and
                    ' Stiffness = 1.2, a symmetric interval on the log scale.
                    .Mass = y9 - t2 * t
                    .Stiffness = y9 + t2 * t

                    'Transform back to get interval for SD
                    .Torsion = System.Math.Exp(.Mass)
                    ' Exp is increasing, so Torsion <= Thickness <= Weight holds whenever the
                    ' interval was built.
                    .Weight = System.Math.Exp(.Stiffness)

                    'Transform back to get interval for first variance
                    If .Torsion < 1 Then
                        ' Bounds below 1 are floored at 1 for both fields; otherwise Stress takes
                        ' the bound and Shear its square. For example, Torsion 0.8 gives 1 and 1,
                        ' while Torsion 1.5 gives 1.5 and 2.25.
                        .Stress = 1
                        .Shear = 1
                    Else
                        .Stress = .Torsion
                        .Shear = (.Torsion) ^ 2
                    End If

                    'Transform back to get interval for second variance
                    If .Weight < 1 Then
                        .Strain = 1
                        .Axial = 1
                    Else
                        .Strain = .Weight
                        .Axial = (.Weight) ^ 2
                    End If
                    ' The same routine runs for the point value and for each bound, sharing b but
                    ' writing into separate field triples.
                    ComputeRatioStatistic(.Thickness, .Area, b, .Velocity, .Viscosity, .Momentum)
                    ComputeRatioStatistic(.Torsion, .Area, b, .Acceleration, .Conductivity, .Impulse)
                    ComputeRatioStatistic(.Weight, .Area, b, .Force, .Capacity, .Density)

                    ComputePercentChange(.Thickness, .Ratio, .Rotation)
                    ComputePercentChange(.Torsion, .Angle, .Pressure)
                    ComputePercentChange(.Weight, .Offset, .Temperature)
                End If
            End If

            ' This runs whether or not the interval was built, and a is clamped at zero. Example:
            ' Deflection 10 and Area 4 give a = 6; Resistance 2 and Reactance 4 give b = 2 - 2 =
            ' 0, so Velocity becomes 0.
            a = .Deflection - .Area
            If a < 0 Then a = 0
            If .Resistance > 0 Then
                b = .Resistance - .Reactance / .Resistance

                If b <> 0 Then
                    ' Velocity is assigned after the block above, so this value is the one left in
                    ' Velocity.
                    .Velocity = a / b
                Else
                    .Velocity = 0
                End If
            Else
                .Velocity = 0
                b = 0
            End If

            c1 = (.Width * .Width * .Area - .Area) / b
            c2 = (.Torsion * .Torsion * .Area - .Area) / b
            c3 = (.Weight * .Weight * .Area - .Area) / b
            e = StringTable.ReadString(859642)
        End With
    End Sub

    ''' <summary>
    ''' Sets the output to the sentinel first, so every early exit returns it. With n = dfz + 1,
    ''' when SSz &gt; n the result is (ln SSz - ln dfz)/2 divided by sqrt(2 SSz) - sqrt(2n - 3).
    ''' Otherwise it is sqrt(1/(2(n-2)) * (1 - 1/(3(n-2)^2))).
    ''' </summary>
    Private Sub SolveThreshold(ByRef SSz As Double, ByRef dfz As Double, ByRef Std_Error_of_points_from_line As Double)

        Std_Error_of_points_from_line = -1.7E+308
        If SSz = -1.7E+308 Then Exit Sub
        ' Not (SSz >= 0) also rejects NaN, since any comparison with NaN is false.
        If Not (SSz >= 0) Then Exit Sub

        Dim n_param As Double = dfz + 1

        If n_param <= 2 Then Exit Sub

        If SSz > n_param Then

            ' Example: SSz = 16 and dfz = 4 give n = 5, y11 = ln 2 ≈ 0.693 and t_1 = sqrt(32) -
            ' sqrt(7) ≈ 3.011, so the result is ≈ 0.230.
            Dim y11 As Double = (System.Math.Log(SSz) - System.Math.Log(dfz)) / 2

            Dim t_1 As Double = System.Math.Sqrt(System.Math.Abs(2 * SSz)) - System.Math.Sqrt(2 * n_param - 3)
            If t_1 > 0 Then
                Std_Error_of_points_from_line = y11 / t_1
            End If
            Exit Sub
        End If

        If n_param <= 2 Then Exit Sub

        ' Example: n = 5 gives t4 = 1/6 and t5 = 26/27, so the result is sqrt(0.1605) ≈ 0.401.
        Dim t4 As Double = 1 / (2 * (n_param - 2))
        Dim t5 As Double = 1 - 1 / (3 * (n_param - 2) * (n_param - 2))

        t4 = t4 * t5
        ' t5 turns negative when n - 2 is below about 0.577, and this check keeps Sqrt from
        ' receiving a negative argument.
        If t4 < 0 Then Exit Sub
        Std_Error_of_points_from_line = System.Math.Sqrt(t4)

    End Sub

    ''' <summary>
    ''' Grows the array to indices 0 through Delay + Decimals + 1 while keeping the existing rows.
    ''' Input rows 1 to Delay are pooled per group into rows Delay + 1 onward when Decimals &gt; 1,
    ''' and pooled all together into one overall row.
    ''' </summary>
    Private Sub ExpandGroups(ByRef d As MetaDataModel.AnalysisInput, ByRef a As RowItem())

        ReDim Preserve a(d.Delay + d.Decimals + 1)

        Dim intercept As ConLimType
        Dim slope As ConLimType
        Dim beta0 As Double()
        Dim beta1 As Double()
        Dim label As String
        Dim key As String
        Dim k1 As Integer
        Dim FIXED_EFFECT_INDICATOR As Integer

        Dim ii1 As Integer
        Dim ii2 As Integer

        ii1 = d.Delay + 1
        ii2 = d.Delay + d.Decimals + 1
        AllocatePlotGroups(ii1, ii2, a)

        Dim m As Integer = d.Delay

        If d.Decimals > 1 Then
            For k1 = 1 To d.Decimals
                m += 1
                Dim l As Integer
                l = 0
                ' Index 0 is unused; l counts the matching rows and fills positions 1 to l, which
                ' are the only entries passed on as meaningful.
                Dim Sig_Error(d.Delay) As ConLimType
                For FIXED_EFFECT_INDICATOR = 1 To d.Delay

                    If a(FIXED_EFFECT_INDICATOR).Revision = k1 Then
                        ' label is overwritten on each match, so a group row takes the Title of
                        ' its last matching input row.
                        label = a(FIXED_EFFECT_INDICATOR).Title
                        key = d.Aliases(k1)
                        l += 1
                        Sig_Error(l) = CType(a(FIXED_EFFECT_INDICATOR).Constraints(1).Clone, ConLimType)
                    End If
                Next

                a(m).Members(1).Elements(0).Group = d.Group
                a(m).Members(1).Elements(1).Group = d.Group

                ComputeSampleStatistics(l, Sig_Error, a(m).Members(1))

                PoolEffects(d.Fraction, l, Sig_Error, intercept, slope, beta0, beta1, a(m).Members(1))

                ' Cycle 2 marks group rows, 3 marks the overall row, and ComputeStatistics marks
                ' input rows with 1.
                a(m).Cycle = 2
                a(m).Index = 1
                a(m).BaseValue = d.Minimum
                a(m).Revision = k1
                a(m).Title = label
                a(m).Description = key
                a(m).Restraints(1) = CType(intercept.Clone, ConLimType)
                a(m).Restraints(2) = CType(slope.Clone, ConLimType)

            Next k1
        End If

        ' The overall row is Delay + Decimals + 1 when groups were built, otherwise Delay + 1.
        m += 1
        Dim Sigma_Error(d.Delay) As ConLimType
        For FIXED_EFFECT_INDICATOR = 1 To d.Delay
            Sigma_Error(FIXED_EFFECT_INDICATOR) = CType(a(FIXED_EFFECT_INDICATOR).Constraints(1).Clone, ConLimType)
        Next
        a(m).Members(1).Elements(0).Group = d.Group
        a(m).Members(1).Elements(1).Group = d.Group

        ComputeSampleStatistics(d.Delay, Sigma_Error, a(m).Members(1))
        PoolEffects(d.Fraction, d.Delay, Sigma_Error, intercept, slope, beta0, beta1, a(m).Members(1))

        ' k and dd1 total the per-row beta0 and beta1, and each row's Pressures entry becomes its
        ' percent share. For example, beta0 values 1 and 3 give 25 and 75. When a total is not
        ' positive, Pressures is left unchanged.
        Dim k As Double = 0
        Dim dd1 As Double = 0
        For FIXED_EFFECT_INDICATOR = 1 To d.Delay
            k += beta0(FIXED_EFFECT_INDICATOR)
            dd1 += beta1(FIXED_EFFECT_INDICATOR)
        Next

        If k > 0 Then
            For FIXED_EFFECT_INDICATOR = 1 To d.Delay
                a(FIXED_EFFECT_INDICATOR).Pressures(1) = beta0(FIXED_EFFECT_INDICATOR) / k * 100
            Next
        End If

        If dd1 > 0 Then
            For FIXED_EFFECT_INDICATOR = 1 To d.Delay
                a(FIXED_EFFECT_INDICATOR).Pressures(2) = beta1(FIXED_EFFECT_INDICATOR) / dd1 * 100
            Next
        End If

        a(m).Cycle = 3
        a(m).Index = 1
        a(m).BaseValue = d.Minimum
        ' k1 here is Decimals + 1 if the group loop ran, otherwise 0.
        a(m).Revision = k1
        a(m).Title = label
        a(m).Description = StringTable.ReadString(622431)
        a(m).Restraints(1) = CType(intercept.Clone, ConLimType)
        a(m).Restraints(2) = CType(slope.Clone, ConLimType)
        ' d is ByRef, so the caller receives the index of the overall row.
        d.Mode = m

    End Sub

    ''' <summary>
    ''' For each input row, computes a standardized difference between the EndRelease and
    ''' StartRelease means using a pooled SD, a correction chosen by BeamCount, and the interval
    ''' Tension plus or minus Shift times Height. ExpandGroups later reads the resulting
    ''' Constraints(1).
    ''' </summary>
    Private Sub ComputeStatistics(ByRef d As MetaDataModel.AnalysisInput, ByRef a As RowItem())

        Reset(a(0).SectionList(_panelCount))

        For i As Integer = 1 To d.Delay

            a(i).Cycle = 1
            a(i).Group = d.Group

            Reset(a(i).SectionList(_panelCount))

            With a(i).EndData
                .Tension = -1.7E+308
                ' Breadth is n1 + n2 - 2, and the guard below needs it to be at least 2.
                .Breadth = .StartRelease.Count + .EndRelease.Count - 2
                .Distance = .EndRelease.Mean - .StartRelease.Mean
                .Shift = System.Math.Abs(DistributionFunctions.NormalQuantile(d.Span / 2))
                Dim ww As Double
                If .EndRelease.Count >= 1 And
                    .StartRelease.Count >= 1 And
                    .Breadth >= 2 Then

                    ' Example: two groups of 5 with SDs 2 and 4 give ww = 16 + 64 = 80 and Breadth
                    ' = 8, so Pitch = sqrt(10) ≈ 3.162.
                    ww = (.EndRelease.Count - 1) * (.EndRelease.StdDev) ^ 2 + (.StartRelease.Count - 1) * (.StartRelease.StdDev) ^ 2
                    .Pitch = System.Math.Sqrt(System.Math.Abs(ww / .Breadth))
                    Dim yy As Double = .StartRelease.Count + .EndRelease.Count
                    Dim xx As Double = 1 / .StartRelease.Count + 1 / .EndRelease.Count
                    Dim zz As Double
                    Dim vv As Double

                    Select Case d.BeamCount

                        Case 0
                            ' With yy = 10, zz = 1 - 3/31 ≈ 0.903 and vv = 1/12.12 ≈ 0.0825. Any
                            ' other BeamCount leaves zz and vv at zero.
                            zz = 1 - 3 / (4 * yy - 9)
                            vv = 1 / (2 * (.Breadth - 1.94))

                        Case 1
                            Dim t1, t2 As Double
                            ww = (.Breadth) / 2
                            t1 = SpecialFunctions.LogGamma(ww)
                            ww = (.Breadth - 1) / 2
                            t2 = SpecialFunctions.LogGamma(ww)
                            ' The Gamma ratio is taken through a LogGamma difference so that large
                            ' Breadth values do not overflow.
                            zz = System.Math.Exp(t1 - t2) / System.Math.Sqrt(.Breadth / 2)
                            vv = 1 - (.Breadth - 2) / (.Breadth * zz * zz)
                    End Select

                    ' Continuing the example: Distance 2 gives Tension ≈ 0.571, and xx = 0.4 gives
                    ' Height = sqrt(0.4 + 0.326 × 0.0825) ≈ 0.653.
                    .Tension = .Distance / .Pitch * zz
                    .Height = xx + .Tension * .Tension * vv
                    .Height = System.Math.Sqrt(System.Math.Abs(.Height))


                    a(i).Restraints(1).SE = .Height
                    a(i).Restraints(1).Value = .Tension
                    a(i).Restraints(1).Lower = .Tension - .Shift * .Height
                    a(i).Restraints(1).Upper = .Tension + .Shift * .Height
                Else
                    ' When either count is too small, every output is the sentinel and Breadth is
                    ' zeroed.
                    .Breadth = 0
                    .Height = -1.7E+308
                    a(i).Restraints(1).SE = -1.7E+308
                    a(i).Restraints(1).Value = -1.7E+308
                    a(i).Restraints(1).Lower = -1.7E+308
                    a(i).Restraints(1).Upper = -1.7E+308

                End If
            End With
            ' Constraints(1) receives the Clone of Restraints(1), and ExpandGroups pools from it.
            a(i).Constraints(1) = CType(a(i).Restraints(1).Clone, ConLimType)
        Next


    End Sub

End Class
End Namespace
