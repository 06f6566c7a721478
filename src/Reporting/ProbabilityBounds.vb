' Computes interval limits and test results for a comparison of two groups whose counts form a 2×2
' table: ParamValue20 and ParamValue21 make row 1, ParamValue22 and ParamValue23 make row 2.
' FillHypothesisTable is the entry point. It refreshes the shared parameter record, resets the
' result slots, and calls FillHypothesisResults once for each selected code, and each code fills
' its own group of slots. Exact branches enumerate every table with the observed row totals
' (ComputeChiSquareGrid, EvaluateBoundaryScore, ComputeExactPValues), and ScanProfileMaxima with
' BrentMinimize maximises EvaluateBoundaryScore over a nuisance probability. Whenever cells
' change, the code clears ParamCount and calls Evaluator.UpdateAggregateTotals before reading
' derived totals. ComputeBounds and ComputeConfidenceLimits are separate interval routines that
' nothing else here calls.
Namespace Reporting
    Module ProbabilityBounds

        ''' <summary>
        ''' Returns Estimate = Σ Coef(K)·Comp(K) and the limits Lower and Upper at two-sided level
        ''' Alpha. NComp selects the formula: 1 for a single term, 2 to 4 for a plain sum, −2 and −3
        ''' for sums with cross terms built from two-argument F quantiles, and −4 for a ratio built
        ''' from four components. The arrays are read from index 1 up to |NComp|, so each must reach
        ''' at least that index. Any other NComp value leaves both limits at 0 and Estimate as the
        ''' plain sum.
        ''' </summary>
        Public Sub ComputeBounds(ByRef NComp As Integer, ByRef Coef As Double(), ByRef Comp As Double(), ByRef DF As Double(), ByRef Alpha As Double, ByRef Estimate As Double, ByRef Lower As Double, ByRef Upper As Double)
            Dim Prob As Double
            Dim ALow, AHigh, BLow, BHigh, CLow, CHigh, QLow, QHigh As Double
            Dim L12, L13, L14, L23 As Double
            Dim U12, U13, U14, U23 As Double
            Dim DiscLow, DiscHigh As Double
            Dim K As Integer
            Dim NAbs As Integer = Math.Abs(NComp)
            Dim LowFactor(NAbs) As Double
            Dim HighFactor(NAbs) As Double
            ' Prob is the upper quantile level. Alpha = 0.05 gives 0.975, and the opposite limit
            ' uses 1 − Prob = 0.025.
            Prob = 1 - Alpha / 2
            ' All three outputs are reset first, so the early exit below returns zero limits.
            Lower = 0
            Upper = 0
            Estimate = 0
            ' Estimate is accumulated before each DF check. A non-positive DF(K) therefore exits
            ' with Estimate holding only the terms up to K and both limits at 0.
            For K = 1 To NAbs
                Estimate = Estimate + Coef(K) * Comp(K)
                If DF(K) <= 0 Then
                    Exit Sub
                End If
            Next K
            ' Each branch reads DF, Coef and Comp only up to |NComp|. NComp = 0 matches no branch,
            ' and because the loop above does not run, it returns all zeros.
            Select Case NComp
                Case 1
                    ' The single-term limits divide Estimate by TruncatedMean(level, DF)/DF, taken
                    ' at Prob for Lower and at 1 − Prob for Upper. A quotient that is zero or
                    ' negative leaves that limit at 0 instead of dividing.
                    QLow = DistributionFunctions.TruncatedMean(Prob, DF(1)) / DF(1)
                    QHigh = DistributionFunctions.TruncatedMean(1 - Prob, DF(1)) / DF(1)
                    If QLow > 0 Then
                        Lower = Estimate / QLow
                    Else
                        Lower = 0
                    End If
                    If QHigh > 0 Then
                        Upper = Estimate / QHigh
                    Else
                        Upper = 0
                    End If
                Case 2, 3, 4
                    For K = 1 To NAbs
                        ' LowFactor(K) becomes 1 − 1/F, where F is FQuantile at Prob. For example,
                        ' F = 2 gives 0.5. A non-positive F sets the factor to 0, which removes
                        ' that term from the sum of squares.
                        LowFactor(K) = DistributionFunctions.FQuantile(Prob, DF(K), 10000.0)
                        If LowFactor(K) > 0 Then
                            LowFactor(K) = 1 - 1 / LowFactor(K)
                        Else
                            LowFactor(K) = 0
                        End If
                        ' HighFactor(K) is 1/F − 1 with F taken at 1 − Prob. For example, F = 0.5
                        ' gives 1.
                        HighFactor(K) = DistributionFunctions.FQuantile(1 - Prob, DF(K), 10000.0)
                        If HighFactor(K) > 0 Then
                            HighFactor(K) = 1 / HighFactor(K) - 1
                        Else
                            HighFactor(K) = 0
                        End If
                        ' Lower and Upper briefly hold sums of squared scaled terms. The square
                        ' roots below turn those sums into half-widths around Estimate.
                        Lower = Lower + (LowFactor(K) * Coef(K) * Comp(K)) ^ 2
                        Upper = Upper + (HighFactor(K) * Coef(K) * Comp(K)) ^ 2
                    Next K
                    ' Worked case: Coef = (1, 1), Comp = (4, 3) and both LowFactors 0.5. Estimate
                    ' is 7, the squares are 4 + 2.25 = 6.25, the root is 2.5, and Lower is 4.5.
                    ' Only Lower is clamped at zero in this branch.
                    Lower = Estimate - Math.Sqrt(Lower)
                    If Lower < 0 Then
                        Lower = 0
                    End If
                    Upper = Estimate + Math.Sqrt(Upper)
                Case -2
                    ' The per-component factors are the same as in the plain-sum branch. Here they
                    ' are kept for the cross-term formulas instead of being summed directly.
                    For K = 1 To NAbs
                        LowFactor(K) = DistributionFunctions.FQuantile(Prob, DF(K), 10000.0)
                        If LowFactor(K) > 0 Then
                            LowFactor(K) = 1 - 1 / LowFactor(K)
                        Else
                            LowFactor(K) = 0
                        End If
                        HighFactor(K) = DistributionFunctions.FQuantile(1 - Prob, DF(K), 10000.0)
                        If HighFactor(K) > 0 Then
                            HighFactor(K) = 1 / HighFactor(K) - 1
                        Else
                            HighFactor(K) = 0
                        End If
                    Next K
                    ' L12 adjusts the product of the first two terms using FQuantile at Prob with
                    ' DF(1) and DF(2) as its degrees of freedom, pairing LowFactor(1) with
                    ' HighFactor(2). U12 does the same at 1 − Prob with the opposite factors.
                    L12 = DistributionFunctions.FQuantile(Prob, DF(1), DF(2))
                    L12 = ((L12 - 1) ^ 2 - (LowFactor(1) * L12) ^ 2 - HighFactor(2) * HighFactor(2)) / L12
                    U12 = DistributionFunctions.FQuantile(1 - Prob, DF(1), DF(2))
                    U12 = ((1 - U12) ^ 2 - (HighFactor(1) * U12) ^ 2 - LowFactor(2) * LowFactor(2)) / U12
                    ' The cross term uses |Coef(2)|, and the squared term ignores its sign anyway.
                    ' The sign of Coef(2) therefore reaches the limits only through Estimate.
                    Lower = (LowFactor(1) * Coef(1) * Comp(1)) ^ 2 + (HighFactor(2) * Coef(2) * Comp(2)) ^ 2 + L12 * Coef(1) * Math.Abs(Coef(2)) * Comp(1) * Comp(2)
                    Upper = (HighFactor(1) * Coef(1) * Comp(1)) ^ 2 + (LowFactor(2) * Coef(2) * Comp(2)) ^ 2 + U12 * Coef(1) * Math.Abs(Coef(2)) * Comp(1) * Comp(2)
                    ' Cross terms can make the sum negative, so the half-width is the root of its
                    ' magnitude rather than of the signed value.
                    Lower = Estimate - Math.Sqrt(Math.Abs(Lower))
                    Upper = Estimate + Math.Sqrt(Math.Abs(Upper))
                    ' Estimate is clamped only after both limits were computed from the unclamped
                    ' value. A negative estimate still shifts both limits before they are clamped
                    ' at zero.
                    If Estimate < 0 Then
                        Estimate = 0
                    End If
                    If Lower < 0 Then
                        Lower = 0
                    End If
                    If Upper < 0 Then
                        Upper = 0
                    End If
                Case -3
                    For K = 1 To NAbs
                        LowFactor(K) = DistributionFunctions.FQuantile(Prob, DF(K), 10000.0)
                        If LowFactor(K) > 0 Then
                            LowFactor(K) = 1 - 1 / LowFactor(K)
                        Else
                            LowFactor(K) = 0
                        End If
                        HighFactor(K) = DistributionFunctions.FQuantile(1 - Prob, DF(K), 10000.0)
                        If HighFactor(K) > 0 Then
                            HighFactor(K) = 1 / HighFactor(K) - 1
                        Else
                            HighFactor(K) = 0
                        End If
                    Next K
                    ' This case needs three cross terms: L13 and L23 pair each of the first two
                    ' components with the third, and L12 pairs the first two.
                    L13 = DistributionFunctions.FQuantile(Prob, DF(1), DF(3))
                    L13 = ((L13 - 1) ^ 2 - (LowFactor(1) * L13) ^ 2 - HighFactor(3) * HighFactor(3)) / L13
                    L23 = DistributionFunctions.FQuantile(Prob, DF(2), DF(3))
                    L23 = ((L23 - 1) ^ 2 - (LowFactor(2) * L23) ^ 2 - HighFactor(3) * HighFactor(3)) / L23
                    ' L12 here uses the quantile at DF(1) + DF(2) instead of a two-argument F,
                    ' then has the two single-term parts removed. With DF(1) = DF(2) = 10, (1 −
                    ' 1/F)² is scaled by 20²/100 = 4 before the subtraction.
                    L12 = DistributionFunctions.FQuantile(Prob, DF(1) + DF(2), 10000.0)
                    L12 = (1 - 1 / L12) ^ 2 * (DF(1) + DF(2)) ^ 2 / DF(1) / DF(2)
                    L12 = L12 - LowFactor(1) * LowFactor(1) * DF(1) / DF(2) - LowFactor(2) * LowFactor(2) * DF(2) / DF(1)
                    ' U13 and U23 are built like L13 and L23 but at 1 − Prob, with the high and
                    ' low factors swapped.
                    U13 = DistributionFunctions.FQuantile(1 - Prob, DF(1), DF(3))
                    U13 = ((1 - U13) ^ 2 - (HighFactor(1) * U13) ^ 2 - LowFactor(3) * LowFactor(3)) / U13
                    U23 = DistributionFunctions.FQuantile(1 - Prob, DF(2), DF(3))
                    U23 = ((1 - U23) ^ 2 - (HighFactor(2) * U23) ^ 2 - LowFactor(3) * LowFactor(3)) / U23
                    Lower = (LowFactor(1) * Coef(1) * Comp(1)) ^ 2 + (LowFactor(2) * Coef(2) * Comp(2)) ^ 2
                    Lower = Lower + (HighFactor(3) * Coef(3) * Comp(3)) ^ 2
                    Lower = Lower + L13 * Coef(1) * Math.Abs(Coef(3)) * Comp(1) * Comp(3)
                    Lower = Lower + L23 * Coef(2) * Math.Abs(Coef(3)) * Comp(2) * Comp(3)
                    ' This term keeps the signs of both Coef(1) and Coef(2), whereas the two terms
                    ' involving the third component use |Coef(3)|.
                    Lower = Lower + L12 * Coef(1) * Coef(2) * Comp(1) * Comp(2)
                    Upper = (HighFactor(1) * Coef(1) * Comp(1)) ^ 2 + (HighFactor(2) * Coef(2) * Comp(2)) ^ 2
                    Upper = Upper + (LowFactor(3) * Coef(3) * Comp(3)) ^ 2
                    Upper = Upper + U13 * Coef(1) * Math.Abs(Coef(3)) * Comp(1) * Comp(3)
                    Upper = Upper + U23 * Coef(2) * Math.Abs(Coef(3)) * Comp(2) * Comp(3)
                    Lower = Estimate - Math.Sqrt(Math.Abs(Lower))
                    Upper = Estimate + Math.Sqrt(Math.Abs(Upper))
                    If Estimate < 0 Then
                        Estimate = 0
                    End If
                    If Lower < 0 Then
                        Lower = 0
                    End If
                    If Upper < 0 Then
                        Upper = 0
                    End If
                ' This case overwrites the summed Estimate with a ratio. Each limit is a root of
                ' A·x² − B·x + C, where A, B and C combine Coef(1), Coef(3), the components and
                ' the squared factors.
                Case -4
                    For K = 1 To NAbs
                        LowFactor(K) = DistributionFunctions.FQuantile(Prob, DF(K), 10000.0)
                        If LowFactor(K) > 0 Then
                            LowFactor(K) = 1 - 1 / LowFactor(K)
                        Else
                            LowFactor(K) = 0
                        End If
                        HighFactor(K) = DistributionFunctions.FQuantile(1 - Prob, DF(K), 10000.0)
                        If HighFactor(K) > 0 Then
                            HighFactor(K) = 1 / HighFactor(K) - 1
                        Else
                            HighFactor(K) = 0
                        End If
                    Next K
                    ' The pairwise L and U terms couple the first component with each of the other
                    ' three. Only U12, U13, U14 and L12, L13, L14 are needed for the B
                    ' coefficients below.
                    L12 = DistributionFunctions.FQuantile(Prob, DF(1), DF(2))
                    L12 = ((L12 - 1) ^ 2 - (LowFactor(1) * L12) ^ 2 - HighFactor(2) * HighFactor(2)) / L12
                    L13 = DistributionFunctions.FQuantile(Prob, DF(1), DF(3))
                    L13 = ((L13 - 1) ^ 2 - (LowFactor(1) * L13) ^ 2 - HighFactor(3) * HighFactor(3)) / L13
                    L14 = DistributionFunctions.FQuantile(Prob, DF(1), DF(4))
                    L14 = ((L14 - 1) ^ 2 - (LowFactor(1) * L14) ^ 2 - HighFactor(4) * HighFactor(4)) / L14
                    U12 = DistributionFunctions.FQuantile(1 - Prob, DF(1), DF(2))
                    U12 = ((1 - U12) ^ 2 - (HighFactor(1) * U12) ^ 2 - LowFactor(2) * LowFactor(2)) / U12
                    U13 = DistributionFunctions.FQuantile(1 - Prob, DF(1), DF(3))
                    U13 = ((1 - U13) ^ 2 - (HighFactor(1) * U13) ^ 2 - LowFactor(3) * LowFactor(3)) / U13
                    U14 = DistributionFunctions.FQuantile(1 - Prob, DF(1), DF(4))
                    U14 = ((1 - U14) ^ 2 - (HighFactor(1) * U14) ^ 2 - LowFactor(4) * LowFactor(4)) / U14
                    ' AHigh and ALow have the same shape and differ only in using LowFactor or
                    ' HighFactor for components 2 to 4.
                    AHigh = (1 - LowFactor(2) * LowFactor(2)) * Comp(2) * Comp(2) + (Coef(1) - 1) ^ 2 * (1 - LowFactor(3) * LowFactor(3)) * Comp(3) * Comp(3)
                    AHigh += Coef(1) * Coef(1) * (Coef(3) - 1) * (Coef(3) - 1) * (1 - LowFactor(4) * LowFactor(4)) * Comp(4) * Comp(4)
                    AHigh = AHigh + 2 * (Coef(1) - 1) * Comp(2) * Comp(3) + 2 * Coef(1) * (Coef(3) - 1) * Comp(2) * Comp(4)
                    AHigh += 2 * Coef(1) * (Coef(1) - 1) * (Coef(3) - 1) * Comp(3) * Comp(4)
                    ALow = (1 - HighFactor(2) * HighFactor(2)) * Comp(2) * Comp(2) + (Coef(1) - 1) ^ 2 * (1 - HighFactor(3) * HighFactor(3)) * Comp(3) * Comp(3)
                    ALow += Coef(1) * Coef(1) * (Coef(3) - 1) * (Coef(3) - 1) * (1 - HighFactor(4) * HighFactor(4)) * Comp(4) * Comp(4)
                    ALow = ALow + 2 * (Coef(1) - 1) * Comp(2) * Comp(3) + 2 * Coef(1) * (Coef(3) - 1) * Comp(2) * Comp(4)
                    ALow += 2 * Coef(1) * (Coef(1) - 1) * (Coef(3) - 1) * Comp(3) * Comp(4)
                    ' BHigh draws on the U terms and LowFactor(3), and BLow on the L terms and
                    ' HighFactor(3). This keeps each quadratic built entirely from one side's
                    ' quantiles.
                    BHigh = -2 * (Coef(1) - 1) * (1 - LowFactor(3) * LowFactor(3)) * Comp(3) * Comp(3) + (2 + U12) * Comp(1) * Comp(2)
                    BHigh += (2 + U13) * (Coef(1) - 1) * Comp(1) * Comp(3)
                    BHigh += (2 + U14) * Coef(1) * (Coef(3) - 1) * Comp(1) * Comp(4)
                    BHigh = BHigh - 2 * Comp(2) * Comp(3) - 2 * Coef(1) * (Coef(3) - 1) * Comp(3) * Comp(4)
                    BLow = -2 * (Coef(1) - 1) * (1 - HighFactor(3) * HighFactor(3)) * Comp(3) * Comp(3) + (2 + L12) * Comp(1) * Comp(2)
                    BLow += (2 + L13) * (Coef(1) - 1) * Comp(1) * Comp(3)
                    BLow += (2 + L14) * Coef(1) * (Coef(3) - 1) * Comp(1) * Comp(4)
                    BLow = BLow - 2 * Comp(2) * Comp(3) - 2 * Coef(1) * (Coef(3) - 1) * Comp(3) * Comp(4)
                    ' CLow uses LowFactor(1), HighFactor(3) and L13, while CHigh uses the mirrored
                    ' factors with U13.
                    CLow = (1 - LowFactor(1) * LowFactor(1)) * Comp(1) * Comp(1) + (1 - HighFactor(3) * HighFactor(3)) * Comp(3) * Comp(3) - (2 + L13) * Comp(1) * Comp(3)
                    CHigh = (1 - HighFactor(1) * HighFactor(1)) * Comp(1) * Comp(1) + (1 - LowFactor(3) * LowFactor(3)) * Comp(3) * Comp(3) - (2 + U13) * Comp(1) * Comp(3)
                    ' A negative discriminant is set to 0. The limit then falls to the single root
                    ' B/(2A), scaled by Coef(1)/Coef(2), instead of taking the root of a negative
                    ' number.
                    DiscLow = BLow * BLow - 4 * ALow * CLow
                    If DiscLow < 0 Then
                        DiscLow = 0
                    End If
                    DiscHigh = BHigh * BHigh - 4 * AHigh * CHigh
                    If DiscHigh < 0 Then
                        DiscHigh = 0
                    End If
                    ' Upper and Lower serve as scratch here for the ratio's numerator and
                    ' denominator, and Estimate is their quotient. For example, a numerator of 6
                    ' over a denominator of 3 gives 2. Both are overwritten on the next two lines.
                    Upper = (Comp(1) - Comp(3)) / Coef(2) / Coef(3)
                    Lower = (Comp(2) + (Coef(1) - 1) * Comp(3) + Coef(1) * (Coef(3) - 1) * Comp(4)) / Coef(1) / Coef(3)
                    Estimate = Upper / Lower
                    ' Upper takes the + root of its quadratic and Lower takes the − root of its
                    ' own, each multiplied by Coef(1)/Coef(2)/(2A).
                    Upper = Coef(1) / Coef(2) / 2 / AHigh * (BHigh + Math.Sqrt(Math.Abs(DiscHigh)))
                    Lower = Coef(1) / Coef(2) / 2 / ALow * (BLow - Math.Sqrt(Math.Abs(DiscLow)))
            End Select
        End Sub

        ''' <summary>
        ''' Sets Z = (ParamValue17 − ParamValue18)/se, where se = √(ParamValue19·(1 −
        ''' ParamValue19)·(1/ParamValue14 + 1/ParamValue15)). For example, values 0.6, 0.4 and 0.5
        ''' with totals 50 and 50 give se = √(0.25·0.04) = 0.1 and Z = 2. Z stays 0 unless both
        ''' column totals are non-zero and se is positive.
        ''' </summary>
        Public Sub ComputeWaldZ(ByRef T As Reporting2.SimulationParams, ByRef Z As Double)
            ' ParamCount = 0 makes this routine refresh the derived fields before reading them.
            ' Callers clear it after changing cells.
            If T.ParamCount = 0 Then
                Evaluator.UpdateAggregateTotals(T)
            End If
            Z = 0
            ' The two sums are the column totals (cells 20 + 22 and 21 + 23), truncated by Int. A
            ' total below 1 therefore counts as empty, and both sides of And are always evaluated.
            If Int(T.ParamValue20) + Int(T.ParamValue22) <> 0 And Int(T.ParamValue21) + Int(T.ParamValue23) <> 0 Then
                ' Math.Abs keeps the square root defined if the product comes out slightly
                ' negative.
                Dim se1 As Double = Math.Sqrt(Math.Abs(T.ParamValue19 * (1 - T.ParamValue19) * (1 / T.ParamValue14 + 1 / T.ParamValue15)))
                If se1 > 0 Then
                    Z = (T.ParamValue17 - T.ParamValue18) / se1
                Else
                    Z = 0
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sums the double-binomial probability of every table with the observed row totals whose
        ''' Wald Z is at least as extreme as the observed Z0, in the direction T.ParamFlag selects.
        ''' Both groups use success probability P1. Z0 comes from the observed table and does not
        ''' depend on P1. PValue is the function of P1 that ScanProfileMaxima and BrentMinimize
        ''' maximise.
        ''' </summary>
        Public Sub EvaluateBoundaryScore(ByRef P1 As Double, ByRef T As Reporting2.SimulationParams, ByRef PValue As Double, ByRef Z0 As Double)
            Dim i As Integer
            Dim J As Integer
            Dim ZStat As Double
            Dim NP1 As Integer
            Dim NP2 As Integer
            Dim X As Reporting2.SimulationParams
            X = T
            PValue = 0
            ' Clearing ParamCount makes ComputeWaldZ refresh T's totals before it computes Z0.
            T.ParamCount = 0
            ' NP1 and NP2 are the row totals rounded to Integer by CInt. They bound the
            ' enumeration and fix each row's second cell.
            NP1 = CInt(T.ParamValue14)
            NP2 = CInt(T.ParamValue15)
            ComputeWaldZ(T, Z0)
            ' The loops visit (NP1 + 1)·(NP2 + 1) tables, for example 21·21 = 441 when both rows
            ' total 20. i and J are the first-column counts of rows 1 and 2.
            For i = 0 To NP1
                For J = 0 To NP2
                    ' Tables whose first column is empty (i + J = 0) or full (i + J = NP1 + NP2)
                    ' are skipped. One of their column totals is zero, so ComputeWaldZ would
                    ' return 0 for them.
                    If i + J = 0 Or i + J = NP1 + NP2 Then
                        Continue For
                    End If
                    X = T
                    ' Row 1 becomes i and NP1 − i, and row 2 becomes J and NP2 − J, so both row
                    ' totals stay fixed while the first column varies.
                    X.ParamValue20 = i
                    X.ParamValue22 = J
                    X.ParamValue21 = NP1 - i
                    X.ParamValue23 = NP2 - J
                    X.ParamCount = 0
                    ' The totals are refreshed explicitly after the cells change, before
                    ' ComputeWaldZ reads them.
                    Evaluator.UpdateAggregateTotals(X)
                    ComputeWaldZ(X, ZStat)
                    ' FillHypothesisResults sets ParamFlag 0 for a two-sided request, 2 for the
                    ' lower tail and 1 for the upper tail. Flag 0 compares magnitudes, and the
                    ' other two compare signed values in opposite directions.
                    Select Case X.ParamFlag
                        Case 0
                            If SpecialFunctions.CompareValues(Math.Abs(Z0), -Math.Abs(ZStat)) <= 0 Then
                                ' The likelihood uses P1 for both groups, so each accepted table
                                ' adds its probability under equal proportions at that value of
                                ' P1.
                                PValue = PValue + DistributionFunctions.DoubleBinomialLikelihood(X.ParamValue20, X.ParamValue22, X.ParamValue14, X.ParamValue15, P1, P1)
                            End If
                        Case 1
                            If SpecialFunctions.CompareValues(Z0, -ZStat) <= 0 Then
                                PValue = PValue + DistributionFunctions.DoubleBinomialLikelihood(X.ParamValue20, X.ParamValue22, X.ParamValue14, X.ParamValue15, P1, P1)
                            End If
                        Case Else
                            If SpecialFunctions.CompareValues(Z0, -ZStat) >= 0 Then
                                PValue = PValue + DistributionFunctions.DoubleBinomialLikelihood(X.ParamValue20, X.ParamValue22, X.ParamValue14, X.ParamValue15, P1, P1)
                            End If
                    End Select
                Next J
            Next i
        End Sub

        ''' <summary>
        ''' Finds the largest EvaluateBoundaryScore over P1 in [1e-10, 1 − 1e-10]. It first scans
        ''' Grid.GridCount evenly spaced points, then refines with BrentMinimize around each
        ''' interior point that beats both neighbours. The maximum is returned in P(1) and the
        ''' observed Z in R(1), while Grid keeps the points, their scores, MaxScore and MaxPoint.
        ''' C.ParamFlag must be set by the caller beforehand.
        ''' </summary>
        Public Sub ScanProfileMaxima(ByRef Grid As LogLinearModels.GridSearchState, ByRef C As Reporting2.SimulationParams, ByRef P As Double(), ByRef R As Double(), ByVal Frame As ZENDEZO.PanelFrm)
            ' Resizing without Preserve discards the old contents of P and R. Only index 1 is used
            ' afterwards.
            ReDim R(1)
            ReDim P(1)
            ReDim Grid.GridPoints(Grid.GridCount)
            ReDim Grid.GridScores(Grid.GridCount)
            ' The scan stays 1e-10 inside the interval (0, 1), so P1 never reaches either
            ' endpoint.
            Grid.GridLow = 0.0000000001
            Grid.GridHigh = 0.9999999999
            Evaluator.UpdateAggregateTotals(C)
            Dim Notes As String
            Dim BestZ As Double
            Dim J As Integer
            ' PAD is the grid step. With GridCount 100 it is about 0.01, and the points run up to
            ' GridLow + 99·PAD, one step below GridHigh.
            Dim PAD As Double = Math.Abs(Grid.GridHigh - Grid.GridLow) / Grid.GridCount
            ' MaxScore starts at 0. If every score is 0, MaxPoint stays 0 and the returned Z is
            ' BestZ's default 0 rather than the observed Z.
            Grid.MaxScore = 0
            Grid.MaxPoint = 0
            ' Notes is built once from the current text plus a header string, and each progress
            ' message below starts from it.
            Notes = Frame.RichTextBox_Notes.Text & StringTable.ReadString(1292398)
            Dim XLow, XHigh As Double
            Dim XBest As Double
            Dim FBest As Double
            For J = 1 To Grid.GridCount
                ' Progress is posted and cancellation is polled on every fifth grid point.
                If J Mod 5 = 0 Then
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, Notes & StringTable.ReadString(1292405) & CStr(J))
                    ChartHelpers.PollForCancel()
                End If
                ' Point J lies at GridLow + (J − 1)·PAD, so point 1 is GridLow itself.
                Grid.GridPoints(J) = Grid.GridLow + (J - 1) * PAD
                ' Every call overwrites R(1) with the observed Z. BestZ keeps the value from the
                ' call that set the running maximum.
                EvaluateBoundaryScore(Grid.GridPoints(J), C, Grid.GridScores(J), R(1))
                If Grid.GridScores(J) > Grid.MaxScore Then
                    Grid.MaxScore = Grid.GridScores(J)
                    Grid.MaxPoint = Grid.GridPoints(J)
                    BestZ = R(1)
                End If
            Next J
            ' The refinement pass visits only the interior points 2 to GridCount − 1, each of
            ' which has two neighbours to compare with.
            For J = 2 To Grid.GridCount - 1
                If J = 1 Then
                    If Grid.GridScores(J + 1) < Grid.GridScores(J) Then
                        XLow = Grid.GridPoints(J)
                        XHigh = Grid.GridPoints(J + 1)
                        StyleMapper.AppendLine(Frame.RichTextBox_Notes, Notes & StringTable.ReadString(1292418) & CStr(J))
                        ChartHelpers.PollForCancel()
                        BrentMinimize(C, XLow, XHigh, XBest, FBest, R(1))
                        If FBest > Grid.MaxScore Then
                            Grid.MaxScore = FBest
                            Grid.MaxPoint = XBest
                            BestZ = R(1)
                        End If
                    End If
                ElseIf J = Grid.GridCount Then
                    If Grid.GridScores(J - 1) < Grid.GridScores(J) Then
                        XLow = Grid.GridPoints(J - 1)
                        XHigh = Grid.GridPoints(J)
                        StyleMapper.AppendLine(Frame.RichTextBox_Notes, Notes & StringTable.ReadString(1292418) & CStr(J))
                        ChartHelpers.PollForCancel()
                        BrentMinimize(C, XLow, XHigh, XBest, FBest, R(1))
                        If FBest > Grid.MaxScore Then
                            Grid.MaxScore = FBest
                            Grid.MaxPoint = XBest
                            BestZ = R(1)
                        End If
                    End If
                ElseIf Grid.GridScores(J - 1) < Grid.GridScores(J) And Grid.GridScores(J + 1) < Grid.GridScores(J) Then
                    XLow = Grid.GridPoints(J - 1)
                    XHigh = Grid.GridPoints(J + 1)
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, Notes & StringTable.ReadString(1292418) & CStr(J))
                    ChartHelpers.PollForCancel()
                    BrentMinimize(C, XLow, XHigh, XBest, FBest, R(1))
                    If FBest > Grid.MaxScore Then
                        Grid.MaxScore = FBest
                        Grid.MaxPoint = XBest
                        BestZ = R(1)
                    End If
                End If
            Next J
            ' The outputs are written last because each evaluation overwrote R(1). R(1) ends as
            ' the Z paired with the maximum.
            R(1) = BestZ
            P(1) = Grid.MaxScore
        End Sub

        ''' <summary>
        ''' Maximises EvaluateBoundaryScore over P1 between LowX and HighX by minimising its
        ''' negative with Brent's method, mixing parabolic steps through the three best points X, W
        ''' and V with golden-section steps. It stops when X is within tolerance of the bracket
        ''' midpoint, or after 100 iterations. The point is returned in XBest and the positive score
        ''' in FBest, and Z holds the observed statistic from the last evaluation.
        ''' </summary>
        Public Sub BrentMinimize(ByRef C As Reporting2.SimulationParams, ByRef LowX As Double, ByRef HighX As Double, ByRef XBest As Double, ByRef FBest As Double, ByRef Z As Double)
            Dim FX As Double
            Dim FU As Double
            Dim D As Double
            Dim Golden, Q, R, P, FV, FW As Double
            Dim Iter As Integer
            Dim MaxIter As Integer = 100
            ' Golden is the fraction of the larger bracket part that a golden-section step covers
            ' when the parabolic step is not used.
            Golden = 0.381966
            Dim ETemp, E, Eps, Tol1, Tol2, XM, Lo, Hi, V, W, X, U, XStart As Double
            Dim UseGolden As Boolean
            Dim Tol As Double = 0.0000000001
            Eps = 0.0000000000001
            ' The search starts at the midpoint of the two ends. Lo and Hi are formed from LowX
            ' and HighX by SpecialFunctions helpers and narrow as the search proceeds.
            XStart = (LowX + HighX) / 2
            Lo = SpecialFunctions.CountCombinations(LowX, HighX)
            Hi = SpecialFunctions.Add(LowX, HighX)
            V = XStart
            W = V
            X = V
            E = 0
            EvaluateBoundaryScore(X, C, FX, Z)
            ' The score is negated so that its maximum becomes a minimum here. FBest negates it
            ' back at the end.
            FX = -FX
            FV = FX
            FW = FX
            For Iter = 1 To MaxIter
                XM = 0.5 * (Lo + Hi)
                ' Tol1 has a relative and an absolute part. At X = 0.5 it is 0.5·1e-13 + 1e-10 ≈
                ' 1.0005e-10, and Tol2 doubles it.
                Tol1 = Eps * Math.Abs(X) + Tol
                Tol2 = 2 * Tol1
                ' The search has converged when the distance from X to the midpoint XM, plus half
                ' the bracket width, is within Tol2, meaning the bracket has closed in around X.
                If Math.Abs(X - XM) <= Tol2 - 0.5 * (Hi - Lo) Then
                    Exit For
                End If
                UseGolden = True
                ' A parabolic step is tried only when the step before last, E, was larger than
                ' Tol1. Otherwise the golden-section step is used.
                If Math.Abs(E) > Tol1 Then
                    ' R, Q and P fit a parabola through (X, FX), (W, FW) and (V, FV). Its vertex
                    ' is at X + P/Q once the sign of Q has been folded into P.
                    R = (X - W) * (FX - FV)
                    Q = (X - V) * (FX - FW)
                    P = (X - V) * Q - (X - W) * R
                    Q = 2 * (Q - R)
                    If Q > 0 Then
                        P = -P
                    End If
                    Q = Math.Abs(Q)
                    ETemp = E
                    E = D
                    ' The parabolic step is rejected if it is not smaller than half the step
                    ' before last, or if it would land outside [Lo, Hi]. UseGolden then stays
                    ' True.
                    If Not (Math.Abs(P) >= Math.Abs(0.5 * Q * ETemp) Or P <= Q * (Lo - X) Or P >= Q * (Hi - X)) Then
                        D = P / Q
                        U = X + D
                        ' A trial point within Tol2 of either end is replaced by a step of Tol1
                        ' toward the midpoint, so the score is not evaluated right at a bracket
                        ' end.
                        If U - Lo < Tol2 Or Hi - U < Tol2 Then
                            If XM - X < 0 Then
                                D = -Math.Abs(Tol1)
                            Else
                                D = Math.Abs(Tol1)
                            End If
                        End If
                        UseGolden = False
                    End If
                End If
                If UseGolden Then
                    ' The golden-section step goes into the larger part of the bracket: toward Lo
                    ' when X is at or past the midpoint, otherwise toward Hi.
                    If X >= XM Then
                        E = Lo - X
                    Else
                        E = Hi - X
                    End If
                    D = Golden * E
                End If
                ' Steps smaller than Tol1 are widened to Tol1 in the same direction, so every new
                ' evaluation point differs from X by at least the tolerance.
                If Math.Abs(D) >= Tol1 Then
                    U = X + D
                ElseIf D < 0 Then
                    U = X - Math.Abs(Tol1)
                Else
                    U = X + Math.Abs(Tol1)
                End If
                EvaluateBoundaryScore(U, C, FU, Z)
                FU = -FU
                ' If U is no worse than X, the bracket shrinks to the side of X that holds U, and
                ' the history shifts: V takes W, W takes X, and X takes U.
                If FU <= FX Then
                    If U >= X Then
                        Lo = X
                    Else
                        Hi = X
                    End If
                    V = W
                    FV = FW
                    W = X
                    FW = FX
                    X = U
                    FX = FU
                Else
                    ' Otherwise U becomes the new bracket end on its side. It replaces W or V when
                    ' it beats them or when they coincide with X or with each other, which keeps
                    ' three distinct points for the next parabola.
                    If U < X Then
                        Lo = U
                    Else
                        Hi = U
                    End If
                    If FU <= FW Or W = X Then
                        V = W
                        FV = FW
                        W = U
                        FW = FU
                    ElseIf FU <= FV Or V = X Or V = W Then
                        V = U
                        FV = FU
                    End If
                End If
            Next Iter
            ' FBest is negated back, so the caller compares it directly with grid scores.
            XBest = X
            FBest = -FX
        End Sub

        ''' <summary>
        ''' Computes exact tail sums for the five statistics of ComputeScoreStatistics. It
        ''' enumerates every table with the observed row totals, keeps those whose ParamValue11 and
        ''' ParamValue12 equal the observed values, and adds each kept table's weight exp(LogP) to
        ''' P(K) when it is at least as extreme as the observed table. R returns the observed
        ''' statistics and P the five sums, both indexed 1 to 5.
        ''' </summary>
        Public Sub ComputeChiSquareGrid(ByRef C As Reporting2.SimulationParams, ByRef P As Double(), ByRef R As Double())
            Dim I, J As Integer
            Dim TS() As Double
            Dim Weight As Double
            Dim K As Integer
            Dim LogP0 As Double
            Dim LogP As Double
            Dim N1, N2 As Integer
            Dim X As Reporting2.SimulationParams
            ' ReDim zero-fills P, so every sum starts at 0.
            ReDim R(5)
            ReDim TS(5)
            ReDim P(5)
            X = C
            ' N1 and N2 are the row totals from ParamValue14 and ParamValue15, rounded by CInt.
            ' They fix the second cell of each row in the loop.
            N1 = CInt(C.ParamValue14)
            N2 = CInt(C.ParamValue15)
            ' ComputeScoreStatistics re-dimensions R itself and fills it with the observed table's
            ' five values before any comparison.
            ComputeScoreStatistics(C, R, LogP0)
            ' When ParamValue16 exceeds ParamValue13 the enumeration is skipped and every P stays
            ' 0. The loop work grows as (N1 + 1)·(N2 + 1).
            If C.ParamValue16 <= C.ParamValue13 Then
                For I = 0 To N1
                    For J = 0 To N2
                        X = C
                        X.ParamValue20 = I
                        X.ParamValue22 = J
                        X.ParamValue21 = N1 - I
                        X.ParamValue23 = N2 - J
                        X.ParamCount = 0
                        Evaluator.UpdateAggregateTotals(X)
                        ' Only tables whose refreshed ParamValue11 and ParamValue12 match the
                        ' observed ones contribute. The sum therefore runs over tables that share
                        ' these totals as well as the row totals.
                        If X.ParamValue11 = C.ParamValue11 And X.ParamValue12 = C.ParamValue12 Then
                            ComputeScoreStatistics(X, TS, LogP)
                            ' Exponentiating LogP turns each table's log value from
                            ' ComputeScoreStatistics into its additive weight.
                            Weight = Math.Exp(LogP)
                            ' Statistics 1 to 4 accumulate under one comparison direction and
                            ' statistic 5 under the reverse. Since statistics 4 and 5 both hold
                            ' the first cell's count, P(4) and P(5) are its two opposite tails.
                            For K = 1 To 3
                                If SpecialFunctions.CompareValues(R(K), -TS(K)) <= 0 Then
                                    P(K) = P(K) + Weight
                                End If
                            Next K
                            If SpecialFunctions.CompareValues(R(4), -TS(4)) <= 0 Then
                                P(4) = P(4) + Weight
                            End If
                            If SpecialFunctions.CompareValues(R(5), -TS(5)) >= 0 Then
                                P(5) = P(5) + Weight
                            End If
                        End If
                    Next J
                Next I
            End If
        End Sub

        ''' <summary>
        ''' Sums the double-binomial probability of every table with the observed row totals whose
        ''' score is at least as extreme as the observed DY, in the direction C.T.ParamFlag selects.
        ''' The first group uses probability xp11 and the second uses P1. TType selects the score
        ''' routine and how xp11 follows from P1: 1 adds Delta, 2 multiplies by Ratio, 3 applies the
        ''' odds ratio. DY returns the observed score.
        ''' </summary>
        Public Sub ComputeExactPValues(ByRef P1 As Double, ByRef C As TslsDefinitions.P2ScoreType, ByRef PValue As Double, ByRef DY As Double)
            Dim I, J As Integer
            Dim p2 As Double
            Dim N1, N2 As Integer
            Dim xp11 As Double
            Dim Work As TslsDefinitions.P2ScoreType
            Work = CType(C.Clone(), TslsDefinitions.P2ScoreType)
            PValue = 0
            C.T.ParamCount = 0
            N1 = CInt(Work.T.ParamValue14)
            N2 = CInt(Work.T.ParamValue15)
            ' For a TType other than 1 to 3, no score routine runs here, xp11 stays 0, and DY is
            ' read from the unscored clone.
            Select Case C.TType
                Case 1
                    xp11 = P1 + C.Delta
                    ' The observed table is scored on Work before the loop starts taking new
                    ' clones.
                    IntervalCalculator.ComputeDifferenceScore(Work)
                Case 2
                    xp11 = P1 * C.Ratio
                    IntervalCalculator.ComputeRatioScore(Work)
                Case 3
                    ' In the odds case, xp11 = OR·P1/(1 + P1·(OR − 1)). For example, P1 = 0.2 and
                    ' OR = 2 give 0.4/1.2 ≈ 0.333. A zero denominator sets xp11 to 0.9999999999
                    ' instead of dividing.
                    xp11 = 1 + P1 * (C.OddsRatio - 1)
                    If xp11 <> 0 Then
                        xp11 = C.OddsRatio * P1 / xp11
                    Else
                        xp11 = 0.9999999999
                    End If
                    IntervalCalculator.ComputeOddsRatioScore(Work)
            End Select
            DY = Work.DY
            For I = 0 To N1
                For J = 0 To N2
                    Work = CType(C.Clone(), TslsDefinitions.P2ScoreType)
                    Work.T.ParamValue20 = I
                    Work.T.ParamValue22 = J
                    Work.T.ParamValue21 = N1 - I
                    Work.T.ParamValue23 = N2 - J
                    Work.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(Work.T)
                    Select Case Work.TType
                        Case 1
                            IntervalCalculator.ComputeDifferenceScore(Work)
                        Case 2
                            IntervalCalculator.ComputeRatioScore(Work)
                        Case 3
                            IntervalCalculator.ComputeOddsRatioScore(Work)
                    End Select
                    ' p2 is the candidate table's score, compared below with the observed DY.
                    p2 = Work.DY
                    ' ParamFlag 0 compares magnitudes. Flag 1 and any other flag compare the signed
                    ' observed score against −p2, in opposite directions.
                    Select Case Work.T.ParamFlag
                        Case 0
                            If SpecialFunctions.CompareValues(Math.Abs(DY), -Math.Abs(p2)) <= 0 Then
                                PValue = PValue + DistributionFunctions.DoubleBinomialLikelihood(Work.T.ParamValue20, Work.T.ParamValue22, Work.T.ParamValue14, Work.T.ParamValue15, xp11, P1)
                            End If
                        Case 1
                            If SpecialFunctions.CompareValues(DY, -p2) >= 0 Then
                                PValue = PValue + DistributionFunctions.DoubleBinomialLikelihood(Work.T.ParamValue20, Work.T.ParamValue22, Work.T.ParamValue14, Work.T.ParamValue15, xp11, P1)
                            End If
                        Case Else
                            If SpecialFunctions.CompareValues(DY, -p2) <= 0 Then
                                PValue = PValue + DistributionFunctions.DoubleBinomialLikelihood(Work.T.ParamValue20, Work.T.ParamValue22, Work.T.ParamValue14, Work.T.ParamValue15, xp11, P1)
                            End If
                    End Select
                Next J
            Next I
        End Sub

        ''' <summary>
        ''' Fills Stats(1..5) for the table in ParamValue20 to ParamValue23. It returns LogProb =
        ''' LogBinomialTerm(ParamValue14, x20) + LogBinomialTerm(ParamValue15, x22) −
        ''' LogBinomialTerm(ParamValue16, ParamValue11), which ComputeChiSquareGrid exponentiates as
        ''' the table's weight. Stats(1) is Σ(O − E)²/E, Stats(2) is 2·Σ O·ln(O/E), Stats(3) is
        ''' built from LogProb and the totals, and Stats(4) and Stats(5) both hold the first cell.
        ''' </summary>
        Public Sub ComputeScoreStatistics(ByRef C As Reporting2.SimulationParams, ByRef Stats As Double(), ByRef LogProb As Double)
            Dim I, J As Integer
            Dim ColSum, RowSum, Expected As Double
            Dim Cells(2, 2) As Double
            ReDim Stats(5)
            LogProb = Evaluator.LogBinomialTerm(C.ParamValue14, C.ParamValue20) + Evaluator.LogBinomialTerm(C.ParamValue15, C.ParamValue22) - Evaluator.LogBinomialTerm(C.ParamValue16, C.ParamValue11)
            ' Cells is indexed as (row, column), with row 1 from ParamValue20 and 21 and row 2
            ' from ParamValue22 and 23.
            Cells(1, 1) = C.ParamValue20
            Cells(1, 2) = C.ParamValue21
            Cells(2, 1) = C.ParamValue22
            Cells(2, 2) = C.ParamValue23
            Stats(1) = 0
            Stats(2) = 0
            Stats(3) = 0
            Stats(4) = C.ParamValue20
            Stats(5) = C.ParamValue20
            ' Expected counts are column total × row total / ParamValue16. With ParamValue16 = 10
            ' and cells 3, 2 / 1, 4, the rows total 5 and 5, the columns 4 and 6, the expected
            ' counts are 2, 3, 2, 3, and Stats(1) = 0.5 + 0.333 + 0.5 + 0.333 ≈ 1.667.
            For I = 1 To 2
                For J = 1 To 2
                    RowSum = Cells(I, 1) + Cells(I, 2)
                    ColSum = Cells(1, J) + Cells(2, J)
                    Expected = ColSum / C.ParamValue16 * RowSum
                    ' A cell with zero expected count adds nothing to the chi-square instead of
                    ' causing a division by zero.
                    If Expected > 0 Then
                        Stats(1) = Stats(1) + (Cells(I, J) - Expected) ^ 2 / Expected
                    End If
                    ' Empty cells are skipped because they contribute 0 to the sum. A positive
                    ' cell implies positive row and column totals, so Expected is positive there
                    ' whenever ParamValue16 is.
                    If Cells(I, J) > 0 Then
                        Stats(2) = Stats(2) + Cells(I, J) * Math.Log(Cells(I, J) / Expected)
                    End If
                Next J
            Next I
            ' Doubling the sum gives 2·Σ O·ln(O/E).
            Stats(2) = Stats(2) + Stats(2)
            ' Stats(3) is computed only when all four totals are positive, so the square roots and
            ' the log are defined. Otherwise it stays 0.
            If C.ParamValue11 > 0 And C.ParamValue12 > 0 And C.ParamValue14 > 0 And C.ParamValue15 > 0 Then
                Stats(3) = -2 * LogProb - Math.Log(2.51 * C.ParamValue16 ^ (-1.5) * Math.Sqrt(C.ParamValue11 * C.ParamValue12) * Math.Sqrt(C.ParamValue14 * C.ParamValue15))
            End If
        End Sub

        ''' <summary>
        ''' Runs one analysis. It refreshes C.Params, copies the nine option values ParamValue1 to
        ''' ParamValue9 into it, resets every result slot, then calls FillHypothesisResults for each
        ''' code the option flags select. Codes 1, 5, 9, 10 and 13 always run, and the rest depend
        ''' on the exact, profile, inequality, equivalence, tail, measure and score flags. All calls
        ''' share C.Params and C.GridState, and the profile branch changes C.Params.ParamFlag.
        ''' </summary>
        Public Sub FillHypothesisTable(ByRef C As LogLinearModels.AnalysisOptions, ByVal Frame As ZENDEZO.PanelFrm)
            Evaluator.UpdateAggregateTotals(C.Params)
            C.Params.ParamValue7 = C.ParamValue7
            C.Params.ParamValue9 = C.ParamValue9
            C.Params.ParamValue8 = C.ParamValue8
            C.Params.ParamValue1 = C.ParamValue1
            C.Params.ParamValue3 = C.ParamValue3
            C.Params.ParamValue2 = C.ParamValue2
            C.Params.ParamValue4 = C.ParamValue4
            C.Params.ParamValue6 = C.ParamValue6
            C.Params.ParamValue5 = C.ParamValue5

            ' Each slot gets the analysis Alpha and a large negative value in Prob, Ts and Value.
            ' A branch that skips a slot, for example after a zero standard error, leaves these
            ' values in place.
            For I As Integer = 1 To C.MaxType
                With C.HTypes(I)
                    .Alpha = C.Alpha
                    .Prob = -1.7E+308
                    .Ts = -1.7E+308
                    .Value = -1.7E+308
                End With
            Next

            ' These five codes fill slots 1 to 15: code 1 fills 1–4, 5 fills 5–8, 9 fills 9, 10
            ' fills 10–12, and 13 fills 13–15.
            FillHypothesisResults(1, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            FillHypothesisResults(5, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            FillHypothesisResults(9, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            FillHypothesisResults(10, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            FillHypothesisResults(13, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)

            ' Code 16 fills slots 16 to 20. It runs only when the exact flag is set and
            ' ParamValue16 is at most C.Limits.MaxN.
            If C.ExactProbabilities <> 0 AndAlso C.Params.ParamValue16 <= C.Limits.MaxN Then
                FillHypothesisResults(16, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            End If

            ' The flags are combined with bitwise And, so both must share a set bit: 1 And 1 = 1
            ' runs code 21, but 1 And 2 = 0 does not. With Or, only one of Difference and Ratio
            ' needs to be non-zero.
            If (C.ExactProbabilities And C.ProfileTest) <> 0 AndAlso (C.Difference Or C.Ratio) <> 0 Then
                FillHypothesisResults(21, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            End If

            ' Code 24 fills slots 24 to 32 when the odds-ratio flag and at least one tail choice
            ' are set.
            If C.OddsRatio <> 0 AndAlso (C.LowerTail Or C.UpperTail Or C.TwoSided) <> 0 Then
                FillHypothesisResults(24, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
            End If

            ' For each requested tail, difference and ratio each run three asymptotic codes, plus
            ' up to three exact codes gated by the per-score flags. The odds ratio has two
            ' asymptotic codes, which also need the Asymptotic flag, and up to two exact codes.
            If C.Inequality <> 0 Then
                ' Two-sided codes: 41, 49, 55 and 42, 52, 58 are asymptotic for difference and
                ' ratio. 43, 69, 70 and 71, 44, 72 are the exact ones. 81, 82 and 91, 92 are the
                ' odds-ratio pairs.
                If C.TwoSided <> 0 Then
                    If C.Difference <> 0 Then
                        FillHypothesisResults(41, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(49, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(55, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        If C.ExactProbabilities <> 0 Then
                            If C.DiffScore0 <> 0 Then
                                FillHypothesisResults(43, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.DiffScore1 <> 0 Then
                                FillHypothesisResults(69, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.DiffScore2 <> 0 Then
                                FillHypothesisResults(70, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                    If C.Ratio <> 0 Then
                        FillHypothesisResults(42, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(52, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(58, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        If C.ExactProbabilities <> 0 Then
                            If C.RatioScore0 <> 0 Then
                                FillHypothesisResults(71, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.RatioScore1 <> 0 Then
                                FillHypothesisResults(44, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.RatioScore2 <> 0 Then
                                FillHypothesisResults(72, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                    If C.OddsRatio <> 0 Then
                        If C.Asymptotic <> 0 Then
                            FillHypothesisResults(81, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            FillHypothesisResults(82, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.ExactProbabilities <> 0 Then
                            If C.OddsScore0 <> 0 Then
                                FillHypothesisResults(91, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.OddsScore1 <> 0 Then
                                FillHypothesisResults(92, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                End If

                ' Lower-tail codes mirror the two-sided block: 37, 50, 56 and 38, 53, 59 are
                ' asymptotic, 39, 65, 66 and 67, 40, 68 are exact, and 83, 84 and 93, 94 cover the
                ' odds ratio.
                If C.LowerTail <> 0 Then
                    If C.Difference <> 0 Then
                        FillHypothesisResults(37, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(50, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(56, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        If C.ExactProbabilities <> 0 Then
                            If C.DiffScore0 <> 0 Then
                                FillHypothesisResults(39, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.DiffScore1 <> 0 Then
                                FillHypothesisResults(65, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.DiffScore2 <> 0 Then
                                FillHypothesisResults(66, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                    If C.Ratio <> 0 Then
                        FillHypothesisResults(38, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(53, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(59, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        If C.ExactProbabilities <> 0 Then
                            If C.RatioScore0 <> 0 Then
                                FillHypothesisResults(67, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.RatioScore1 <> 0 Then
                                FillHypothesisResults(40, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.RatioScore2 <> 0 Then
                                FillHypothesisResults(68, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                    If C.OddsRatio <> 0 Then
                        If C.Asymptotic <> 0 Then
                            FillHypothesisResults(83, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            FillHypothesisResults(84, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.ExactProbabilities <> 0 Then
                            If C.OddsScore0 <> 0 Then
                                FillHypothesisResults(93, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.OddsScore1 <> 0 Then
                                FillHypothesisResults(94, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                End If

                ' Upper-tail codes: 33, 51, 57 and 34, 54, 60 are asymptotic, 35, 61, 62 and 63,
                ' 36, 64 are exact, and 85, 86 and 95, 96 cover the odds ratio.
                If C.UpperTail <> 0 Then
                    If C.Difference <> 0 Then
                        FillHypothesisResults(33, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(51, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(57, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        If C.ExactProbabilities <> 0 Then
                            If C.DiffScore0 <> 0 Then
                                FillHypothesisResults(35, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.DiffScore1 <> 0 Then
                                FillHypothesisResults(61, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.DiffScore2 <> 0 Then
                                FillHypothesisResults(62, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                    If C.Ratio <> 0 Then
                        FillHypothesisResults(34, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(54, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(60, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        If C.ExactProbabilities <> 0 Then
                            If C.RatioScore0 <> 0 Then
                                FillHypothesisResults(63, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.RatioScore1 <> 0 Then
                                FillHypothesisResults(36, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.RatioScore2 <> 0 Then
                                FillHypothesisResults(64, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                    If C.OddsRatio <> 0 Then
                        If C.Asymptotic <> 0 Then
                            FillHypothesisResults(85, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            FillHypothesisResults(86, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.ExactProbabilities <> 0 Then
                            If C.OddsScore0 <> 0 Then
                                FillHypothesisResults(95, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                            If C.OddsScore1 <> 0 Then
                                FillHypothesisResults(96, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                            End If
                        End If
                    End If
                End If
            End If

            ' Each equivalence code combines two one-sided results into one slot. Unlike the
            ' inequality blocks, the difference and ratio asymptotic codes here also require the
            ' Asymptotic flag.
            If C.Equivalence <> 0 Then
                If C.Difference <> 0 Then
                    If C.Asymptotic <> 0 Then
                        FillHypothesisResults(45, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(73, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(74, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                    End If
                    If C.ExactProbabilities <> 0 Then
                        If C.DiffScore0 <> 0 Then
                            FillHypothesisResults(47, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.DiffScore1 <> 0 Then
                            FillHypothesisResults(75, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.DiffScore2 <> 0 Then
                            FillHypothesisResults(76, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                    End If
                End If
                If C.Ratio <> 0 Then
                    If C.Asymptotic <> 0 Then
                        FillHypothesisResults(77, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(46, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(78, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                    End If
                    If C.ExactProbabilities <> 0 Then
                        If C.RatioScore0 <> 0 Then
                            FillHypothesisResults(79, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.RatioScore1 <> 0 Then
                            FillHypothesisResults(48, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.RatioScore2 <> 0 Then
                            FillHypothesisResults(80, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                    End If
                End If
                If C.OddsRatio <> 0 Then
                    If C.Asymptotic <> 0 Then
                        FillHypothesisResults(87, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        FillHypothesisResults(88, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                    End If
                    If C.ExactProbabilities <> 0 Then
                        If C.OddsScore0 <> 0 Then
                            FillHypothesisResults(89, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                        If C.OddsScore1 <> 0 Then
                            FillHypothesisResults(90, C.LowerTail, C.UpperTail, C.TwoSided, C.GridState, C.Params, C.HTypes, Frame)
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sets C.CI.Lower and C.CI.Upper by root searches with Evaluator.SolveRootBrent, passing
        ''' the four cells, ZeroMethod, ZeroValue and Alpha in X(1..7). N = 0 uses function index 17
        ''' on (−0.9999999999, 0.9999999999), split at C.CI.Value. Any other N uses index 18, with
        ''' special handling when a first-column cell is zero. For N ≠ 0 the caller must have set
        ''' C.CI.Lower, C.CI.Value and C.CI.Upper, because they bound the searches.
        ''' </summary>
        Public Sub ComputeConfidenceLimits(ByRef N As Integer, ByRef C As TslsDefinitions.P2ScoreType)
            Dim X As Double()
            Dim Sig As Double
            Dim R As Double
            Dim N_D1 As Integer
            ' Eta and the 500 in N_D1 are passed unchanged to every SolveRootBrent call below.
            Dim Eta As Double = 0.000000000001
            N_D1 = 500
            ReDim X(7)

            Evaluator.UpdateAggregateTotals(C.T)

            ' X holds the first column (ParamValue20, then 22) before the second (21, then 23), so
            ' the solver receives the cells in column order rather than row order.
            X(1) = C.T.ParamValue20
            X(2) = C.T.ParamValue22
            X(3) = C.T.ParamValue21
            X(4) = C.T.ParamValue23
            X(5) = C.ZeroMethod
            X(6) = C.ZeroValue
            X(7) = C.Alpha
            ' Each limit is searched on one side of the point estimate, offset by 1e-10 so that
            ' the estimate itself is never a bracket end.
            If N = 0 Then
                R = -0.9999999999
                Sig = C.CI.Value - 0.0000000001
                C.CI.Lower = Evaluator.SolveRootBrent(17, 0, R, Sig, Eta, X, N_D1)

                R = C.CI.Value + 0.0000000001
                Sig = 0.9999999999
                C.CI.Upper = Evaluator.SolveRootBrent(17, 0, R, Sig, Eta, X, N_D1)
            ElseIf C.T.ParamValue20 = 0 Then
                If C.T.ParamValue22 = 0 Then
                    C.CI.Lower = 0
                    C.CI.Upper = 9.876E+300
                    C.CI.Value = 9.8888E+300
                Else
                    C.CI.Lower = 0
                    C.CI.Value = 0
                    R = C.CI.Value + 0.0000000001
                    Sig = C.CI.Upper
                    C.CI.Upper = Evaluator.SolveRootBrent(18, 0, R, Sig, Eta, X, N_D1)
                End If
            ElseIf C.T.ParamValue22 = 0 Then
                R = C.CI.Lower
                Sig = C.CI.Value - 0.0000000001
                C.CI.Lower = Evaluator.SolveRootBrent(18, 0, R, Sig, Eta, X, N_D1)
                C.CI.Value = 9.876E+300
                C.CI.Upper = 9.876E+300
            Else
                R = C.CI.Lower
                Sig = C.CI.Value - 0.0000000001
                C.CI.Lower = Evaluator.SolveRootBrent(18, 0, R, Sig, Eta, X, N_D1)
                R = C.CI.Value + 0.0000000001
                Sig = C.CI.Upper
                C.CI.Upper = Evaluator.SolveRootBrent(18, 0, R, Sig, Eta, X, N_D1)
            End If
        End Sub

        ''' <summary>
        ''' Computes the result group that NFlag selects and writes it into T, posting a progress
        ''' line and polling for cancellation first. Asymptotic branches take a score from
        ''' IntervalCalculator and convert it with NormalCdf. Exact branches call HypothesisReport
        ''' or the enumerators here and copy P(1) and R(1). Branches for one measure share their
        ''' steps and differ only in the CD.NFlag they pass. Slots a branch does not reach keep
        ''' their earlier contents.
        ''' </summary>
        Public Sub FillHypothesisResults(ByRef NFlag As Integer, ByRef LowerTail As Integer, ByRef UpperTail As Integer, ByRef TwoSided As Integer, ByRef Grid As LogLinearModels.GridSearchState, ByRef C As Reporting2.SimulationParams, ByRef T As AnalysisModels.HypoType(), ByVal Frame As ZENDEZO.PanelFrm)
            Dim R() As Double
            Dim M As Double
            Dim P() As Double
            Dim CD As TslsDefinitions.P2ScoreType
            Dim S As Double
            Dim V As Double
            Dim K As Integer

            Select Case NFlag
                Case 1, 2, 3, 4
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292433))
                    ChartHelpers.PollForCancel()
                    ' Wald test: SE uses ParamValue19 and both row totals, and Ts = Value/SE. Slot
                    ' 1 gets 2·NormalCdf(−|Ts|), slot 2 NormalCdf(Ts), slot 3 its complement, and
                    ' slot 4 Ts². For example, Ts = 2 gives about 0.0455, 0.977, 0.023 and 4.
                    T(1).SE = Math.Sqrt(Math.Abs(C.ParamValue19 * (1 - C.ParamValue19) * (1 / C.ParamValue14 + 1 / C.ParamValue15)))
                    T(1).Value = C.ParamValue17 - C.ParamValue18
                    If T(1).SE > 0 Then
                        T(1).Ts = T(1).Value / T(1).SE
                    Else
                        ' With a zero SE, slot 1 gets the large negative Ts, slots 2 and 3 are
                        ' cloned without probabilities, and slot 4 is left untouched.
                        T(1).Ts = -1.7E+308
                    End If
                    ' Slots 2 and 3 start as clones of slot 1, so they carry its Value, SE, Ts and
                    ' Alpha and differ only in Prob.
                    T(2) = CType(T(1).Clone(), AnalysisModels.HypoType)
                    T(3) = CType(T(1).Clone(), AnalysisModels.HypoType)
                    If T(1).SE > 0 Then
                        T(1).Prob = 2 * DistributionFunctions.NormalCdf(-Math.Abs(T(1).Ts))
                        T(2).Prob = DistributionFunctions.NormalCdf(T(2).Ts)
                        T(3).Prob = 1 - T(2).Prob
                        T(4) = CType(T(1).Clone(), AnalysisModels.HypoType)
                        T(4).Ts = T(1).Ts ^ 2
                    End If

                Case 5, 6, 7, 8
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292480))
                    ChartHelpers.PollForCancel()
                    T(5).Value = C.ParamValue17 - C.ParamValue18
                    If C.ParamValue11 > 0 And C.ParamValue12 > 0 And C.ParamValue14 > 0 And C.ParamValue15 > 0 Then
                        ' Ts = (|x20·x23 − x21·x22| −
                        ' N/2)²·N/(ParamValue14·ParamValue15·ParamValue11·ParamValue12), with N =
                        ' ParamValue16. For example, cells 3, 2 / 1, 4 with totals 5, 5, 4, 6 give
                        ' (10 − 5)²·10/600 ≈ 0.417.
                        T(5).Ts = (Math.Abs(C.ParamValue20 * C.ParamValue23 - C.ParamValue21 * C.ParamValue22) - C.ParamValue16 / 2) ^ 2 / C.ParamValue14 / C.ParamValue15 / C.ParamValue11 / C.ParamValue12 * C.ParamValue16
                        ' The chi-square becomes a two-sided normal p through its square root.
                        ' Slot 6 holds the root signed by Value, slot 7 the complementary tail,
                        ' and slot 8 that signed Ts with slot 5's two-sided probability.
                        T(5).Prob = 2 * DistributionFunctions.NormalCdf(-Math.Sqrt(Math.Abs(T(5).Ts)))
                        T(6) = CType(T(5).Clone(), AnalysisModels.HypoType)
                        T(6).Ts = Math.Sqrt(T(5).Ts) * Math.Sign(T(5).Value)
                        T(6).Prob = DistributionFunctions.NormalCdf(T(6).Ts)
                        T(7) = CType(T(6).Clone(), AnalysisModels.HypoType)
                        T(7).Prob = 1 - T(6).Prob
                        T(8) = CType(T(5).Clone(), AnalysisModels.HypoType)
                        T(8).Ts = T(6).Ts
                    End If

                Case 9
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292537))
                    ChartHelpers.PollForCancel()
                    ' G² = 2·(Σ x·ln x + N·ln N − Σ total·ln total) is computed only when all four
                    ' cells are positive, so every log is defined. Its p-value is the chi-square
                    ' upper tail with 1 degree of freedom.
                    If C.ParamValue20 > 0 And C.ParamValue21 > 0 And C.ParamValue22 > 0 And C.ParamValue23 > 0 Then
                        T(9).Value = C.ParamValue17 - C.ParamValue18
                        T(9).Ts = C.ParamValue20 * Math.Log(C.ParamValue20) + C.ParamValue21 * Math.Log(C.ParamValue21) + C.ParamValue22 * Math.Log(C.ParamValue22) + C.ParamValue23 * Math.Log(C.ParamValue23)
                        T(9).Ts = T(9).Ts + C.ParamValue16 * Math.Log(C.ParamValue16) - C.ParamValue11 * Math.Log(C.ParamValue11) - C.ParamValue12 * Math.Log(C.ParamValue12) - C.ParamValue14 * Math.Log(C.ParamValue14) - C.ParamValue15 * Math.Log(C.ParamValue15)
                        T(9).Ts = T(9).Ts * 2
                        T(9).Prob = 1 - DistributionFunctions.ChiSquareCdf(T(9).Ts, 1.0)
                    End If

                Case 10
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(301191))
                    ChartHelpers.PollForCancel()
                    T(10).Value = C.ParamValue17 - C.ParamValue18
                    ' Ts = √((N − 2)/(N·(ParamValue15·x20·x21 + ParamValue14·x22·x23)))·(x20·x23 −
                    ' x21·x22) is referred to Student's t with N − 2 degrees of freedom. Slot 10
                    ' is two-sided, 11 takes the CDF and 12 its complement.
                    T(10).Ts = C.ParamValue16 * (C.ParamValue15 * C.ParamValue20 * C.ParamValue21 + C.ParamValue14 * C.ParamValue22 * C.ParamValue23)
                    ' A non-positive denominator leaves slots 10 to 12 with only Value set; Ts and
                    ' the probabilities keep their initial values.
                    If T(10).Ts > 0 Then
                        T(10).Ts = Math.Sqrt((C.ParamValue16 - 2) / T(10).Ts) * (C.ParamValue20 * C.ParamValue23 - C.ParamValue21 * C.ParamValue22)
                        T(10).Prob = 2 * DistributionFunctions.StudentTCdf(-Math.Abs(T(10).Ts), C.ParamValue16 - 2)
                        T(11) = CType(T(10).Clone(), AnalysisModels.HypoType)
                        T(12) = CType(T(10).Clone(), AnalysisModels.HypoType)
                        T(11).Prob = DistributionFunctions.StudentTCdf(T(10).Ts, C.ParamValue16 - 2)
                        T(12).Prob = 1 - T(11).Prob
                    End If

                Case 13
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292596))
                    ChartHelpers.PollForCancel()
                    T(13).Value = C.ParamValue20
                    ' Slot 13 compares the first cell with M = ParamValue14·ParamValue11/N. For
                    ' example, 3 observed with 5, 4 and N = 10 gives M = 2.
                    M = C.ParamValue14 * C.ParamValue11 / C.ParamValue16
                    If C.ParamValue16 > 1 Then
                        ' The variance is 4·5·6·5/(100·9) ≈ 0.667, so S ≈ 0.816 and Ts ≈ 1.22 for
                        ' that table. N = 1 or a zero variance leaves slots 13 to 15 without Ts
                        ' and Prob.
                        V = C.ParamValue11 * C.ParamValue14 / C.ParamValue16 * C.ParamValue12 * C.ParamValue15 / C.ParamValue16 / (C.ParamValue16 - 1)
                        S = Math.Sqrt(Math.Abs(V))
                        If S > 0 Then
                            T(13).Ts = (C.ParamValue20 - M) / S
                            T(13).Prob = 2 * DistributionFunctions.NormalCdf(-Math.Abs(T(13).Ts))
                            T(14) = CType(T(13).Clone(), AnalysisModels.HypoType)
                            T(15) = CType(T(14).Clone(), AnalysisModels.HypoType)
                            T(14).Prob = DistributionFunctions.NormalCdf(T(14).Ts)
                            T(15).Prob = 1 - T(14).Prob
                        End If
                    End If

                Case 16, 17, 18, 19, 20
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292637))
                    ChartHelpers.PollForCancel()
                    T(16).Value = C.ParamValue17 - C.ParamValue18
                    T(17).Value = C.ParamValue17 - C.ParamValue18
                    T(18).Value = C.ParamValue17 - C.ParamValue18
                    ' The exact enumeration runs only while the four cells sum to at most
                    ' ParamValue13. Otherwise 50 slots of P and R are set to the large negative
                    ' value, which then land in slots 16 to 20.
                    If C.ParamValue20 + C.ParamValue21 + C.ParamValue22 + C.ParamValue23 <= C.ParamValue13 Then
                        ComputeChiSquareGrid(C, P, R)
                    Else
                        ReDim P(50)
                        ReDim R(50)
                        For K = 1 To 50
                            P(K) = -1.7E+308
                            R(K) = -1.7E+308
                        Next K
                    End If
                    ' Slots 16 to 18 take the three table statistics and their exact sums. Slots
                    ' 19 and 20 both take the first cell, with sums accumulated in opposite
                    ' comparison directions.
                    T(16).Prob = P(1)
                    T(17).Prob = P(2)
                    T(18).Prob = P(3)
                    T(16).Ts = R(1)
                    T(17).Ts = R(2)
                    T(18).Ts = R(3)
                    T(19).Ts = R(4)
                    T(19).Prob = P(4)
                    T(20).Ts = R(5)
                    T(20).Prob = P(5)

                Case 21, 22, 23
                    ' Each requested direction reruns the full scan with C.ParamFlag set to 0
                    ' (two-sided), 2 (lower tail) or 1 (upper tail). C is ByRef, so ParamFlag
                    ' keeps the last value set, and each scan overwrites Grid.
                    If TwoSided <> 0 Then
                        StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292684))
                        C.ParamFlag = 0
                        ScanProfileMaxima(Grid, C, P, R, Frame)
                        T(21).Ts = R(1)
                        T(21).Prob = P(1)
                    End If
                    If LowerTail <> 0 Then
                        StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292729))
                        C.ParamFlag = 2
                        ScanProfileMaxima(Grid, C, P, R, Frame)
                        T(22).Ts = R(1)
                        T(22).Prob = P(1)
                    End If
                    If UpperTail <> 0 Then
                        StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292729))
                        C.ParamFlag = 1
                        ScanProfileMaxima(Grid, C, P, R, Frame)
                        T(23).Ts = R(1)
                        T(23).Prob = P(1)
                    End If

                Case 24, 25, 26, 27, 28, 29, 30, 31, 32
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292774))
                    ChartHelpers.PollForCancel()
                    ' HypothesisReport.ComputeStatistics supplies nine statistic and probability
                    ' pairs, which are copied in order to slots 24 to 32.
                    HypothesisReport.ComputeStatistics(C, R, P)
                    T(24).Ts = R(1)
                    T(25).Ts = R(2)
                    T(26).Ts = R(3)
                    T(24).Prob = P(1)
                    T(25).Prob = P(2)
                    T(26).Prob = P(3)
                    T(27).Ts = R(4)
                    T(28).Ts = R(5)
                    T(29).Ts = R(6)
                    T(27).Prob = P(4)
                    T(28).Prob = P(5)
                    T(29).Prob = P(6)
                    T(30).Ts = R(7)
                    T(30).Prob = P(7)
                    T(31).Ts = R(8)
                    T(31).Prob = P(8)
                    T(32).Ts = R(9)
                    T(32).Prob = P(9)

                Case 33, 51, 57
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292833))
                    ChartHelpers.PollForCancel()
                    ' Every branch from here on starts the same way: CD.T is taken from C.Clone(),
                    ' its count is cleared and its totals are refreshed, and only then is the
                    ' measure's margin read from those fields.
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    ' The score variant comes from the code: 33, 51 and 57 map to CD.NFlag 0, 1
                    ' and 2.
                    If NFlag = 33 Then CD.NFlag = 0
                    If NFlag = 51 Then CD.NFlag = 1
                    If NFlag = 57 Then CD.NFlag = 2
                    IntervalCalculator.ComputeDifferenceScore(CD)
                    T(NFlag).Ts = CD.DY
                    ' Upper-tail p = 1 − NormalCdf(score). For example, a score of 1.645 gives
                    ' about 0.05.
                    T(NFlag).Prob = 1 - DistributionFunctions.NormalCdf(CD.DY)

                ' Same steps as codes 33, 51 and 57, with 133, 151 and 157 mapped to 0, 1 and 2.
                Case 133, 151, 157
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292833))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    If NFlag = 133 Then CD.NFlag = 0
                    If NFlag = 151 Then CD.NFlag = 1
                    If NFlag = 157 Then CD.NFlag = 2
                    IntervalCalculator.ComputeDifferenceScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 1 - DistributionFunctions.NormalCdf(CD.DY)

                ' Ratio version of the upper-tail score, with the margin from ParamValue9. The
                ' variant map is 54 → 0, 34 → 1, 60 → 2.
                Case 34, 54, 60
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292888))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    If NFlag = 54 Then CD.NFlag = 0
                    If NFlag = 34 Then CD.NFlag = 1
                    If NFlag = 60 Then CD.NFlag = 2
                    IntervalCalculator.ComputeRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 1 - DistributionFunctions.NormalCdf(CD.DY)

                ' Same steps as codes 34, 54 and 60, with 154 → 0, 134 → 1, 160 → 2.
                Case 134, 154, 160
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292888))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    If NFlag = 154 Then CD.NFlag = 0
                    If NFlag = 134 Then CD.NFlag = 1
                    If NFlag = 160 Then CD.NFlag = 2
                    IntervalCalculator.ComputeRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 1 - DistributionFunctions.NormalCdf(CD.DY)

                ' Exact upper-tail difference: BuildProfileGrid runs with ParamFlag 2 and TType 1,
                ' and its P(1) and R(1) become the slot's probability and statistic.
                Case 35, 61, 62
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292947))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    CD.T.ParamFlag = 2
                    CD.TType = 1
                    If NFlag = 35 Then CD.NFlag = 0
                    If NFlag = 61 Then CD.NFlag = 1
                    If NFlag = 62 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Same steps as codes 35, 61 and 62, with 135, 161 and 162 mapped to 0, 1 and 2.
                Case 135, 161, 162
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1292947))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    CD.T.ParamFlag = 2
                    CD.TType = 1
                    If NFlag = 135 Then CD.NFlag = 0
                    If NFlag = 161 Then CD.NFlag = 1
                    If NFlag = 162 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Exact upper-tail ratio with TType 2. The variant map is 63 → 0, 36 → 1, 64 → 2.
                Case 36, 63, 64
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293014))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    CD.T.ParamFlag = 2
                    CD.TType = 2
                    If NFlag = 63 Then CD.NFlag = 0
                    If NFlag = 36 Then CD.NFlag = 1
                    If NFlag = 64 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Same steps as codes 36, 63 and 64, with 163 → 0, 136 → 1, 164 → 2.
                Case 136, 163, 164
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293014))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    CD.T.ParamFlag = 2
                    CD.TType = 2
                    If NFlag = 163 Then CD.NFlag = 0
                    If NFlag = 136 Then CD.NFlag = 1
                    If NFlag = 164 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Lower-tail difference: p = NormalCdf(score). For example, a score of −1.645
                ' gives about 0.05.
                Case 37, 50, 56
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293083))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    If NFlag = 37 Then CD.NFlag = 0
                    If NFlag = 50 Then CD.NFlag = 1
                    If NFlag = 56 Then CD.NFlag = 2
                    IntervalCalculator.ComputeDifferenceScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = DistributionFunctions.NormalCdf(CD.DY)

                ' Same steps as codes 37, 50 and 56, with 137, 150 and 156 mapped to 0, 1 and 2.
                Case 137, 150, 156
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293083))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    If NFlag = 137 Then CD.NFlag = 0
                    If NFlag = 150 Then CD.NFlag = 1
                    If NFlag = 156 Then CD.NFlag = 2
                    IntervalCalculator.ComputeDifferenceScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = DistributionFunctions.NormalCdf(CD.DY)

                ' Lower-tail ratio with the margin from ParamValue9. The variant map is 53 → 0, 38
                ' → 1, 59 → 2.
                Case 38, 53, 59
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293138))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    If NFlag = 53 Then CD.NFlag = 0
                    If NFlag = 38 Then CD.NFlag = 1
                    If NFlag = 59 Then CD.NFlag = 2
                    IntervalCalculator.ComputeRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = DistributionFunctions.NormalCdf(CD.DY)

                ' Same steps as codes 38, 53 and 59, with 153 → 0, 138 → 1, 159 → 2.
                Case 138, 153, 159
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293138))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    If NFlag = 153 Then CD.NFlag = 0
                    If NFlag = 138 Then CD.NFlag = 1
                    If NFlag = 159 Then CD.NFlag = 2
                    IntervalCalculator.ComputeRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = DistributionFunctions.NormalCdf(CD.DY)

                ' The exact lower-tail branches pass ParamFlag 1 to BuildProfileGrid, where the
                ' exact upper-tail branches pass 2.
                Case 39, 65, 66
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293197))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    CD.T.ParamFlag = 1
                    CD.TType = 1
                    If NFlag = 39 Then CD.NFlag = 0
                    If NFlag = 65 Then CD.NFlag = 1
                    If NFlag = 66 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Same steps as codes 39, 65 and 66, with 139, 165 and 166 mapped to 0, 1 and 2.
                Case 139, 165, 166
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293197))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    CD.T.ParamFlag = 1
                    CD.TType = 1
                    If NFlag = 139 Then CD.NFlag = 0
                    If NFlag = 165 Then CD.NFlag = 1
                    If NFlag = 166 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Exact lower-tail ratio with TType 2 and ParamFlag 1. The variant map is 67 → 0,
                ' 40 → 1, 68 → 2.
                Case 40, 67, 68
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293264))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    CD.T.ParamFlag = 1
                    CD.TType = 2
                    If NFlag = 67 Then CD.NFlag = 0
                    If NFlag = 40 Then CD.NFlag = 1
                    If NFlag = 68 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Same steps as codes 40, 67 and 68, with 167 → 0, 140 → 1, 168 → 2.
                Case 140, 167, 168
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293264))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    CD.T.ParamFlag = 1
                    CD.TType = 2
                    If NFlag = 167 Then CD.NFlag = 0
                    If NFlag = 140 Then CD.NFlag = 1
                    If NFlag = 168 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Two-sided difference: p = 2·NormalCdf(−|score|). For example, a score of ±1.96
                ' gives about 0.05.
                Case 41, 49, 55
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293333))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    If NFlag = 41 Then CD.NFlag = 0
                    If NFlag = 49 Then CD.NFlag = 1
                    If NFlag = 55 Then CD.NFlag = 2
                    IntervalCalculator.ComputeDifferenceScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 2 * DistributionFunctions.NormalCdf(-Math.Abs(CD.DY))

                ' Two-sided ratio with the margin from ParamValue9. The variant map is 52 → 0, 42
                ' → 1, 58 → 2.
                Case 42, 52, 58
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293374))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    If NFlag = 52 Then CD.NFlag = 0
                    If NFlag = 42 Then CD.NFlag = 1
                    If NFlag = 58 Then CD.NFlag = 2
                    IntervalCalculator.ComputeRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 2 * DistributionFunctions.NormalCdf(-Math.Abs(CD.DY))

                ' Exact two-sided difference, passing ParamFlag 0 and TType 1 to BuildProfileGrid.
                Case 43, 69, 70
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293419))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue7
                    CD.T.ParamFlag = 0
                    CD.TType = 1
                    If NFlag = 43 Then CD.NFlag = 0
                    If NFlag = 69 Then CD.NFlag = 1
                    If NFlag = 70 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Exact two-sided ratio with ParamFlag 0 and TType 2. The variant map is 71 → 0,
                ' 44 → 1, 72 → 2.
                Case 44, 71, 72
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293472))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue9
                    CD.T.ParamFlag = 0
                    CD.TType = 2
                    If NFlag = 71 Then CD.NFlag = 0
                    If NFlag = 44 Then CD.NFlag = 1
                    If NFlag = 72 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Equivalence difference, scored at two margins. ParamValue1 gives TS2 and Prob2 =
                ' NormalCdf(score), and ParamValue4 gives TS1 and Prob1 = 1 − NormalCdf(score). Ts
                ' and Prob combine each pair with SpecialFunctions.Add, and WFlag is set to 1.
                Case 45, 73, 74
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293527))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue1
                    If NFlag = 45 Then CD.NFlag = 0
                    If NFlag = 73 Then CD.NFlag = 1
                    If NFlag = 74 Then CD.NFlag = 2
                    IntervalCalculator.ComputeDifferenceScore(CD)
                    With T(NFlag)
                        .TS2 = CD.DY
                        .Prob2 = DistributionFunctions.NormalCdf(CD.DY)
                        ' CD is rescored in place with the second margin, so TS2 and Prob2 must be
                        ' stored before this call.
                        CD.Delta = CD.T.ParamValue4
                        IntervalCalculator.ComputeDifferenceScore(CD)
                        .TS1 = CD.DY
                        .Prob1 = 1 - DistributionFunctions.NormalCdf(CD.DY)
                        .Ts = SpecialFunctions.Add(.TS1, .TS2)
                        .Prob = SpecialFunctions.Add(.Prob1, .Prob2)
                        .WFlag = 1
                    End With

                ' Equivalence ratio: ParamValue3 gives TS2 and Prob2 = NormalCdf(score), and
                ' ParamValue6 gives TS1 and Prob1 = 1 − NormalCdf(score). The variant map is 77 →
                ' 0, 46 → 1, 78 → 2.
                Case 46, 77, 78
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293564))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue3
                    If NFlag = 77 Then CD.NFlag = 0
                    If NFlag = 46 Then CD.NFlag = 1
                    If NFlag = 78 Then CD.NFlag = 2
                    IntervalCalculator.ComputeRatioScore(CD)
                    With T(NFlag)
                        .TS2 = CD.DY
                        .Prob2 = DistributionFunctions.NormalCdf(CD.DY)
                        CD.Ratio = CD.T.ParamValue6
                        IntervalCalculator.ComputeRatioScore(CD)
                        .Prob1 = 1 - DistributionFunctions.NormalCdf(CD.DY)
                        .TS1 = CD.DY
                        .Ts = SpecialFunctions.Add(.TS1, .TS2)
                        .Prob = SpecialFunctions.Add(.Prob1, .Prob2)
                        .WFlag = 1
                    End With

                ' Exact equivalence difference: the first grid, at margin ParamValue4 with
                ' ParamFlag 2, fills TS1 and Prob1. The second, at ParamValue1 with ParamFlag 1,
                ' fills TS2 and Prob2.
                Case 47, 75, 76
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293603))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Delta = CD.T.ParamValue4
                    CD.T.ParamFlag = 2
                    CD.TType = 1
                    If NFlag = 47 Then CD.NFlag = 0
                    If NFlag = 75 Then CD.NFlag = 1
                    If NFlag = 76 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    With T(NFlag)
                        .TS1 = R(1)
                        .Prob1 = P(1)
                        ' CD.T is rebuilt from C and refreshed between the two grids before the
                        ' second margin is read.
                        CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                        CD.T.ParamCount = 0
                        Evaluator.UpdateAggregateTotals(CD.T)
                        CD.Delta = CD.T.ParamValue1
                        CD.T.ParamFlag = 1
                        CD.TType = 1
                        HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                        .Prob2 = P(1)
                        .TS2 = R(1)
                        .Ts = SpecialFunctions.Add(.TS1, .TS2)
                        .Prob = SpecialFunctions.Add(.Prob1, .Prob2)
                        .WFlag = 1
                    End With

                ' Exact equivalence ratio: margin ParamValue6 with ParamFlag 2 fills TS1 and
                ' Prob1, then ParamValue3 with ParamFlag 1 fills Prob2 from P(1) and TS2 from
                ' CD.DY. The variant map is 79 → 0, 48 → 1, 80 → 2.
                Case 48, 79, 80
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293652))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.Ratio = CD.T.ParamValue6
                    CD.T.ParamFlag = 2
                    CD.TType = 2
                    If NFlag = 79 Then CD.NFlag = 0
                    If NFlag = 48 Then CD.NFlag = 1
                    If NFlag = 80 Then CD.NFlag = 2
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    With T(NFlag)
                        .TS1 = R(1)
                        .Prob1 = P(1)
                        CD.Ratio = CD.T.ParamValue3
                        CD.T.ParamFlag = 1
                        CD.TType = 2
                        HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                        .Prob2 = P(1)
                        .TS2 = CD.DY
                        .Ts = SpecialFunctions.Add(.TS1, .TS2)
                        .Prob = SpecialFunctions.Add(.Prob1, .Prob2)
                        .WFlag = 1
                    End With

                ' Two-sided odds-ratio score at ParamValue8, with 81 → 0 and 82 → 1, converted to
                ' 2·NormalCdf(−|score|).
                Case 81, 82
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293703))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    If NFlag = 81 Then CD.NFlag = 0
                    If NFlag = 82 Then CD.NFlag = 1
                    IntervalCalculator.ComputeOddsRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 2 * DistributionFunctions.NormalCdf(-Math.Abs(CD.DY))

                ' Lower-tail odds-ratio score at ParamValue8 with p = NormalCdf(score); 83 → 0 and
                ' 84 → 1.
                Case 83, 84
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293744))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    If NFlag = 83 Then CD.NFlag = 0
                    If NFlag = 84 Then CD.NFlag = 1
                    IntervalCalculator.ComputeOddsRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = DistributionFunctions.NormalCdf(CD.DY)

                ' Same steps as codes 83 and 84, with 183 and 184 mapped to 0 and 1.
                Case 183, 184
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293744))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    If NFlag = 183 Then CD.NFlag = 0
                    If NFlag = 184 Then CD.NFlag = 1
                    IntervalCalculator.ComputeOddsRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = DistributionFunctions.NormalCdf(CD.DY)

                ' Upper-tail odds-ratio score at ParamValue8 with p = 1 − NormalCdf(score); 85 → 0
                ' and 86 → 1.
                Case 85, 86
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293799))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    If NFlag = 85 Then CD.NFlag = 0
                    If NFlag = 86 Then CD.NFlag = 1
                    IntervalCalculator.ComputeOddsRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 1 - DistributionFunctions.NormalCdf(CD.DY)

                ' Same steps as codes 85 and 86, with 185 and 186 mapped to 0 and 1.
                Case 185, 186
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293799))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    If NFlag = 185 Then CD.NFlag = 0
                    If NFlag = 186 Then CD.NFlag = 1
                    IntervalCalculator.ComputeOddsRatioScore(CD)
                    T(NFlag).Ts = CD.DY
                    T(NFlag).Prob = 1 - DistributionFunctions.NormalCdf(CD.DY)

                ' Equivalence odds ratio: ParamValue2 gives TS2 and Prob2 = NormalCdf(score), and
                ' ParamValue5 gives TS1 and Prob1 = 1 − NormalCdf(score). The pairs are combined
                ' as in the other equivalence branches.
                Case 87, 88
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293854))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue2
                    If NFlag = 87 Then CD.NFlag = 0
                    If NFlag = 88 Then CD.NFlag = 1
                    IntervalCalculator.ComputeOddsRatioScore(CD)
                    With T(NFlag)
                        .TS2 = CD.DY
                        .Prob2 = DistributionFunctions.NormalCdf(CD.DY)
                        ' CD is rescored in place, so the first pair is stored before the margin
                        ' changes.
                        CD.OddsRatio = CD.T.ParamValue5
                        IntervalCalculator.ComputeOddsRatioScore(CD)
                        .TS1 = CD.DY
                        .Prob1 = 1 - DistributionFunctions.NormalCdf(CD.DY)
                        .Ts = SpecialFunctions.Add(.TS1, .TS2)
                        .Prob = SpecialFunctions.Add(.Prob1, .Prob2)
                        .WFlag = 1
                    End With

                ' Exact equivalence odds ratio: ParamValue5 with ParamFlag 2 fills TS1 and Prob1.
                ' Then ParamValue2 with ParamFlag 1 fills Prob2 from P(1) and TS2 from CD.DY.
                Case 89, 90
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293891))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue5
                    CD.T.ParamFlag = 2
                    CD.TType = 3
                    If NFlag = 89 Then CD.NFlag = 0
                    If NFlag = 90 Then CD.NFlag = 1
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    With T(NFlag)
                        .TS1 = R(1)
                        .Prob1 = P(1)
                        CD.OddsRatio = CD.T.ParamValue2
                        CD.T.ParamFlag = 1
                        CD.TType = 3
                        HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                        .Prob2 = P(1)
                        .TS2 = CD.DY
                        .Ts = SpecialFunctions.Add(.TS1, .TS2)
                        .Prob = SpecialFunctions.Add(.Prob1, .Prob2)
                        .WFlag = 1
                    End With

                ' Exact two-sided odds ratio, passing ParamFlag 0 and TType 3, with 91 → 0 and 92
                ' → 1.
                Case 91, 92
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1293952))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    CD.T.ParamFlag = 0
                    CD.TType = 3
                    If NFlag = 91 Then CD.NFlag = 0
                    If NFlag = 92 Then CD.NFlag = 1
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Exact lower-tail odds ratio with ParamFlag 1, with 93 → 0 and 94 → 1.
                Case 93, 94
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1294017))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    CD.T.ParamFlag = 1
                    CD.TType = 3
                    If NFlag = 93 Then CD.NFlag = 0
                    If NFlag = 94 Then CD.NFlag = 1
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Same steps as codes 93 and 94, with 193 and 194 mapped to 0 and 1.
                Case 193, 194
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1294017))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    CD.T.ParamFlag = 1
                    CD.TType = 3
                    If NFlag = 193 Then CD.NFlag = 0
                    If NFlag = 194 Then CD.NFlag = 1
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Exact upper-tail odds ratio with ParamFlag 2, with 95 → 0 and 96 → 1.
                Case 95, 96
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1294096))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    CD.T.ParamFlag = 2
                    CD.TType = 3
                    If NFlag = 95 Then CD.NFlag = 0
                    If NFlag = 96 Then CD.NFlag = 1
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

                ' Same steps as codes 95 and 96, with 195 and 196 mapped to 0 and 1.
                Case 195, 196
                    StyleMapper.AppendLine(Frame.RichTextBox_Notes, StringTable.ReadString(1294096))
                    ChartHelpers.PollForCancel()
                    CD.T = CType(C.Clone(), Reporting2.SimulationParams)
                    CD.T.ParamCount = 0
                    Evaluator.UpdateAggregateTotals(CD.T)
                    CD.OddsRatio = CD.T.ParamValue8
                    CD.T.ParamFlag = 2
                    CD.TType = 3
                    If NFlag = 195 Then CD.NFlag = 0
                    If NFlag = 196 Then CD.NFlag = 1
                    HypothesisReport.BuildProfileGrid(CD, Grid, P, R, Frame)
                    T(NFlag).Ts = R(1)
                    T(NFlag).Prob = P(1)

            End Select
        End Sub

    End Module
End Namespace
