' Turns filtered sheet rows into two groups of 0/1 outcomes and computes a two-sample z statistic
' for the difference of their proportions, storing the result in `_looks(WidthPixels)`. A first
' pass over all rows finds `pMin`, the largest `BetaValue` reading among qualifying rows of either
' group. A second pass gathers each group's outcomes, optionally repeating a row by a weight read
' from `AlphaValue`. Counts of ones and zeros then go through an optional zero adjustment, pooled
' or unpooled standard errors and an optional continuity correction before `Z`, `SDdiff` and the
' `Dif` moments are written back.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

#Region "One and Two Sample Hypothesis Tests on Proportions"

    Private Sub RunTwoProportionTest()

        Dim p1 As Double
        Dim q1 As Double
        Dim Xtemp As Object
        Dim FloorWeight As Integer
        Dim I As Integer
        Dim X As Object
        Dim pMin As Double
        Dim OldN As Integer
        Dim p2 As Double
        Dim q2 As Double
        Dim Discrim As Double
        Dim pSum As Double
        Dim qSum As Double
        Dim Nsum As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim PooledP As Double
        Dim Proportion1a As Double
        Dim Proportion2a As Double
        Dim PooledSD As Double
        Dim UnpooledSD As Double
        Dim Zstat As Double

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(306785))
        ' `BetaValue` reads a numeric column for each row; its value decides which `_looks` entry
        ' a row can count toward and feeds `pMin`.
        BetaValue.VarNo = TertiaryFactors(1).Var.VarNo
        BetaValue.InternalType = Enums._InternalType.Numeric

        GammaValue.VarNo = ExtraFactors(Attempts).Var.VarNo
        _line1bText = ProcDataHelpers.GetVarDisplayName(ExtraFactors(Attempts), VariableLabels, 0)

        ' The per-row weight column is only set up when `SubjectIndex` is 1; the second pass uses
        ' the same test to pick the weighted or unweighted path.
        If SubjectIndex = 1 Then
            AlphaValue.VarNo = SecondaryFactors(1).Var.VarNo
            AlphaValue.InternalType = Enums._InternalType.Numeric
        End If

        'Initialize look arrays
        ReDim _looks(WidthPixels).X1(GridLines)
        ' Sizing to `GridLines` lets the unweighted path index without resizing, since it adds at
        ' most one slot per row; the weighted path grows these arrays itself with `ReDim
        ' Preserve`.
        ReDim _looks(WidthPixels).X2(GridLines)
        ReDim _looks(WidthPixels).Look1(GridLines)
        ReDim _looks(WidthPixels).Look2(GridLines)

        ReDim NamesA(GridLines)
        ReDim NamesB(GridLines)

        ' The loops below add into `M1`/`M2` `N` and `Mean`, so these resets have to come before
        ' them.
        Call MultiGroupAnalysis.ResetMean(_looks(WidthPixels).M1)
        Call MultiGroupAnalysis.ResetMean(_looks(WidthPixels).M2)
        Call MultiGroupAnalysis.ResetTwoMeansTTest(_looks(WidthPixels).TT)

        TextA = ProcDataHelpers.GetVarDisplayName(ExtraFactors(Attempts), VariableLabels, 0)
        TextB = CellClassifier.FormatFactorLabel(ColumnIndex, _breakParams, Factors, ResultGrid, VariableLabels, CounterA, False)
        TextC = CellClassifier.FormatFactorLabel(SelectedStage, _breakParams, Factors, ResultGrid, VariableLabels, CounterA, False)

        ProtocolName = TextA & StringTable.ReadString(950758) & TextB
        SponsorName = TextA & StringTable.ReadString(950758) & TextC

        ' `pMin` starts at 0, so if no row qualifies, the `WidthPixels <= pMin` tests below fail
        ' for any positive `WidthPixels` and both groups stay empty.
        pMin = 0.0
        For RoundingDigits = 1 To GridLines
            ' Rows 1, 1001, 2001 and so on poll for cancellation and log the current row number as
            ' progress.
            If (RoundingDigits Mod 1000 = 1) Then
                Call ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) _
                                        & CStr(RoundingDigits))
            End If


            If FilterEvaluator.CanShowRow(RoundingDigits, True) Then

                RowIndex = CellClassifier.ClassifyRowGroup(RoundingDigits, _breakParams, Factors, ResultGrid)

                ' `ColumnIndex` marks group 1 and `SelectedStage` group 2; this pass only needs
                ' rows from either.
                If RowIndex = ColumnIndex Or RowIndex = SelectedStage Then

                    TotalSampleSize = CellClassifier.ClassifyRowGroup(RoundingDigits, PendingBreakParameters, PendingFactors, PendingResultGrid)

                    ' Only rows whose second classification equals `EnrollmentCount` or
                    ' `DropoutCount` carry an outcome; all others are ignored in both passes.
                    If TotalSampleSize = EnrollmentCount Or TotalSampleSize = DropoutCount Then

                        BetaValue.Row = RoundingDigits
                        X = ProcDataHelpers.GetSheetValue(BetaValue)
                        If X > pMin Then
                            pMin = X
                        End If

                    End If

                End If

            End If
        Next RoundingDigits

        For RoundingDigits = 1 To GridLines
            If (RoundingDigits Mod 1000 = 1) Then
                Call ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) _
                                        & CStr(RoundingDigits))
            End If


            If FilterEvaluator.CanShowRow(RoundingDigits, True) Then

                RowIndex = CellClassifier.ClassifyRowGroup(RoundingDigits, _breakParams, Factors, ResultGrid)
                ' Both classifications are computed for every shown row here, because the group 1
                ' and group 2 tests below are independent. A row can therefore enter both groups
                ' when `ColumnIndex` equals `SelectedStage`.
                TotalSampleSize = CellClassifier.ClassifyRowGroup(RoundingDigits, PendingBreakParameters, PendingFactors, PendingResultGrid)

                If RowIndex = ColumnIndex AndAlso (TotalSampleSize = EnrollmentCount Or TotalSampleSize = DropoutCount) Then

                    ' `EnrollmentCount` becomes outcome 0 and `DropoutCount` outcome 1, so
                    ' `M1.Mean` sums the number of ones until it is divided later.
                    If TotalSampleSize = EnrollmentCount Then
                        ExtraObject = 0
                    Else
                        ExtraObject = 1
                    End If

                    BetaValue.Row = RoundingDigits
                    X = ProcDataHelpers.GetSheetValue(BetaValue)

                    If SubjectIndex = 1 Then
                        AlphaValue.Row = RoundingDigits
                        Xtemp = ProcDataHelpers.GetSheetValue(AlphaValue)
                        ' Weights below 1, or equal to -1.7E+308, become 1, so every qualifying
                        ' row contributes at least one slot.
                        If Xtemp < 1 Or Xtemp = -1.7E+308 Then
                            Xtemp = 1
                        End If

                        ' The weight is rounded by `RoundHalfAway` and converted to an integer
                        ' count of copies.
                        FloorWeight = CInt(PowerPlotHelper.RoundHalfAway(Xtemp))

                        ' A row counts only if its `BetaValue` lies in 1..`WidthPixels`, and only
                        ' when `WidthPixels` does not exceed `pMin`. So `_looks(WidthPixels)`
                        ' gathers every row up to that value, and a value beyond all observed data
                        ' leaves the group empty.
                        If 1 <= X And X <= WidthPixels And WidthPixels <= pMin Then
                            ' With `N` = 4 and weight 3, `OldN` is 4, `N` becomes 7 and slots 5 to
                            ' 7 are filled with the same outcome and `X`.
                            OldN = CInt(_looks(WidthPixels).M1.N)
                            _looks(WidthPixels).M1.N += FloorWeight
                            ReDim Preserve _looks(WidthPixels).X1(_looks(WidthPixels).M1.N)
                            ReDim Preserve _looks(WidthPixels).Look1(_looks(WidthPixels).M1.N)
                            ReDim Preserve NamesA(_looks(WidthPixels).M1.N)
                            For I = OldN + 1 To _looks(WidthPixels).M1.N
                                _looks(WidthPixels).X1(I) = ExtraObject
                                ' On this path the name is the slot number, not the sheet row as
                                ' on the unweighted path.
                                NamesA(I) = CStr(I)
                                _looks(WidthPixels).Look1(I) = X
                            Next I
                            ' The sum of ones grows by outcome times weight, matching the number
                            ' of slots just added.
                            _looks(WidthPixels).M1.Mean += ExtraObject * FloorWeight
                        End If
                    ElseIf 1 <= X And X <= WidthPixels And WidthPixels <= pMin Then
                        ' Unweighted rows take one slot each and are named by their row number;
                        ' the arrays sized to `GridLines` hold them without resizing.
                        _looks(WidthPixels).M1.N += 1
                        _looks(WidthPixels).X1(_looks(WidthPixels).M1.N) = ExtraObject
                        NamesA(_looks(WidthPixels).M1.N) = CStr(RoundingDigits)
                        _looks(WidthPixels).M1.Mean += ExtraObject
                        _looks(WidthPixels).Look1(_looks(WidthPixels).M1.N) = X
                    End If

                End If

                ' Group 2 mirrors group 1, filling `M2`, `X2`, `Look2` and `NamesB` under the same
                ' outcome and range rules.
                If RowIndex = SelectedStage AndAlso (TotalSampleSize = EnrollmentCount Or TotalSampleSize = DropoutCount) Then

                    If TotalSampleSize = EnrollmentCount Then
                        ExtraObject = 0
                    Else
                        ExtraObject = 1
                    End If

                    BetaValue.Row = RoundingDigits
                    X = ProcDataHelpers.GetSheetValue(BetaValue)

                    If SubjectIndex = 1 Then
                        AlphaValue.Row = RoundingDigits
                        Xtemp = ProcDataHelpers.GetSheetValue(AlphaValue)
                        If Xtemp < 1 Or Xtemp = -1.7E+308 Then
                            Xtemp = 1
                        End If

                        FloorWeight = CInt(PowerPlotHelper.RoundHalfAway(Xtemp))

                        If 1 <= X And WidthPixels >= X And WidthPixels <= pMin Then
                            OldN = CInt(_looks(WidthPixels).M2.N)
                            _looks(WidthPixels).M2.N += FloorWeight
                            ReDim Preserve _looks(WidthPixels).X2(_looks(WidthPixels).M2.N)
                            ReDim Preserve _looks(WidthPixels).Look2(_looks(WidthPixels).M2.N)
                            ReDim Preserve NamesB(_looks(WidthPixels).M2.N)
                            For I = OldN + 1 To _looks(WidthPixels).M2.N
                                _looks(WidthPixels).X2(I) = ExtraObject
                                NamesB(I) = CStr(I)
                                _looks(WidthPixels).Look2(I) = X
                            Next I
                            _looks(WidthPixels).M2.Mean += ExtraObject * FloorWeight
                        End If
                    ElseIf 1 <= X And WidthPixels >= X And WidthPixels <= pMin Then
                        _looks(WidthPixels).M2.N += 1
                        _looks(WidthPixels).X2(_looks(WidthPixels).M2.N) = ExtraObject
                        NamesB(_looks(WidthPixels).M2.N) = CStr(RoundingDigits)
                        _looks(WidthPixels).M2.Mean += ExtraObject
                        _looks(WidthPixels).Look2(_looks(WidthPixels).M2.N) = X
                    End If

                End If

            End If
        Next RoundingDigits

        'Calculate N values

        p2 = 0.0
        q2 = 0.0

        With _looks(WidthPixels)

            ' Index 0 of `_looks` keeps the per-entry sample sizes, recorded here before any zero
            ' adjustment.
            _looks(0).N1In(WidthPixels) = .M1.N
            ' With one entry, `p1` and `q1` stay at their initial 0, and `Mean` is still the
            ' single 0/1 outcome, which is already its proportion.
            If .M1.N = 1 Then
                .M1.SumSquares = 0
                .M1.Var = 0
                .M1.StdDev = 0
                .M1.SE = 0
            ' With `N` = 10 and three ones, `p1` = 3, `q1` = 7 and `Mean` becomes 0.3; `StdDev` is
            ' given the same proportion.
            ElseIf .M1.N >= 2 Then
                p1 = .M1.Mean
                q1 = .M1.N - p1
                .M1.Mean = .M1.Mean / .M1.N
                .M1.StdDev = .M1.Mean
            Else
                .M1.StdDev = 0
                .M1.Var = 0
            End If

            ' Group 2 follows group 1. An empty group 2, however, gets -1.7E+308 in `StdDev` and
            ' `Var`, where an empty group 1 gets 0.
            _looks(0).N2In(WidthPixels) = .M2.N
            If .M2.N = 1 Then
                .M2.SumSquares = 0
                .M2.Var = 0
                .M2.StdDev = 0
                .M2.SE = 0
            ElseIf .M2.N >= 2 Then
                p2 = .M2.Mean
                q2 = .M2.N - p2
                .M2.Mean = .M2.Mean / .M2.N
                .M2.StdDev = .M2.Mean
            Else
                .M2.StdDev = -1.7E+308
                .M2.Var = -1.7E+308
            End If

            ' The raw difference of proportions is only formed when both groups have data;
            ' otherwise it is set to -1.7E+308.
            If .M1.N >= 1 And .M2.N >= 1 Then
                .Dif.Mean = .M1.Mean - .M2.Mean
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Dif.Mean = -1.7E+308
                .Diff = -1.7E+308
            End If
            .Dif.Var = 0.0

            ' `ZeroMethod` 1 replaces only zero counts with `ZeroValue`; 2 adds `ZeroValue` to all
            ' four; any other value leaves the counts as they are. With `p1` = 0, `q1` = 10 and
            ' `ZeroValue` 0.5, method 1 gives 0.5 and 10, while method 2 gives 0.5 and 10.5.
            Select Case _meanType.ZeroMethod
                Case 1
                    If p1 = 0 Then p1 = _meanType.ZeroValue
                    If q1 = 0 Then q1 = _meanType.ZeroValue
                    If p2 = 0 Then p2 = _meanType.ZeroValue
                    If q2 = 0 Then q2 = _meanType.ZeroValue
                Case 2
                    p1 = p1 + _meanType.ZeroValue
                    q1 = q1 + _meanType.ZeroValue
                    p2 = p2 + _meanType.ZeroValue
                    q2 = q2 + _meanType.ZeroValue
            End Select

            ' Sample sizes are rebuilt from the adjusted counts, so a zero adjustment also changes
            ' `N1`, `N2` and every ratio below.
            N1 = p1 + q1
            N2 = p2 + q2
            Nsum = N1 + N2
            pSum = p1 + p2
            qSum = q1 + q2

            ' These are computed before the size guards. Double division by zero yields Infinity
            ' or NaN rather than an exception, and the guards below keep such values out of
            ' `Zstat`. Example: `p1` = 3, `N1` = 10, `p2` = 6, `N2` = 12 gives `PooledP` = 9/22 ≈
            ' 0.409 and `PooledSD` ≈ 0.2105.
            PooledP = (p1 + p2) / (N1 + N2)
            PooledSD = Math.Sqrt(PooledP * (1 - PooledP) / N1 + PooledP * (1 - PooledP) / N2)
            Proportion1a = p1 / N1
            Proportion2a = p2 / N2
            ' Same example: 0.3·0.7/10 + 0.5·0.5/12 ≈ 0.04183, so `UnpooledSD` ≈ 0.2045.
            UnpooledSD = Math.Sqrt(Proportion1a * (1 - Proportion1a) / N1 + Proportion2a * (1 - Proportion2a) / N2)

            ' Half the sum of reciprocal sizes is the continuity term; for 10 and 12 it is
            ' 0.5·(0.1 + 0.0833) ≈ 0.0917.
            Discrim = 0.5 * (1 / N1 + 1 / N2)

            'Calculate statistics

            If _meanType.CCType = 1 Then
                If _meanType.VarEstType = 0 Then
                    ' A z value needs at least 3 combined observations and at least one in each
                    ' group after adjustment; otherwise `Zstat` is set to -1.7E+308.
                    If N1 + N2 < 3 Or N1 < 1 Or N2 < 1 Then
                        Zstat = -1.7E+308
                    Else
                        If PooledSD > 0 Then
                            ' `AlternativeHypo` 1 adds the shift `SM` to the observed difference
                            ' and any other value subtracts it. With `SM` = 0 the example gives
                            ' (0.3 − 0.5)/0.2105 ≈ −0.950.
                            Select Case _looks(0).AlternativeHypo
                                Case 1
                                    Zstat = (Proportion1a - Proportion2a + _looks(0).SM) / PooledSD
                                Case Else
                                    Zstat = (Proportion1a - Proportion2a - _looks(0).SM) / PooledSD
                            End Select
                        Else
                            Zstat = -1.7E+308
                        End If
                    End If
                Else
                    If N1 + N2 < 3 Or N1 < 1 Or N2 < 1 Then
                        Zstat = -1.7E+308
                    Else
                        If UnpooledSD > 0 Then
                            Select Case _looks(0).AlternativeHypo
                                Case 1
                                    Zstat = (Proportion1a - Proportion2a + _looks(0).SM) / UnpooledSD
                                Case Else
                                    Zstat = (Proportion1a - Proportion2a - _looks(0).SM) / UnpooledSD
                            End Select
                        Else
                            Zstat = -1.7E+308
                        End If
                    End If
                End If
            Else
                If _meanType.VarEstType = 0 Then
                    If N1 + N2 < 3 Or N1 < 1 Or N2 < 1 Then
                        Zstat = -1.7E+308
                    Else
                        If PooledSD > 0 Then
                            ' `AltHypoBasic` 2 always subtracts the continuity term and 1 always
                            ' adds it, with `SM` then applied by `AlternativeHypo` as in the
                            ' uncorrected branch.
                            Select Case _meanType.AltHypoBasic
                                Case 2
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1 : Zstat = (Proportion1a - Proportion2a - Discrim + _looks(0).SM) / PooledSD
                                        Case Else : Zstat = (Proportion1a - Proportion2a - Discrim - _looks(0).SM) / PooledSD
                                    End Select
                                Case 1
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1 : Zstat = (Proportion1a - Proportion2a + Discrim + _looks(0).SM) / PooledSD
                                        Case Else : Zstat = (Proportion1a - Proportion2a + Discrim - _looks(0).SM) / PooledSD
                                    End Select
                                Case Else
                                    ' Otherwise the term moves the difference toward zero and `SM`
                                    ' is not applied: −0.2 becomes −0.2 + 0.0917 = −0.1083, giving
                                    ' about −0.515 with the pooled example.
                                    If Proportion1a - Proportion2a < 0 Then
                                        Zstat = (Proportion1a - Proportion2a + Discrim) / PooledSD
                                    Else
                                        Zstat = (Proportion1a - Proportion2a - Discrim) / PooledSD
                                    End If
                            End Select
                        Else
                            Zstat = -1.7E+308
                        End If
                    End If
                Else
                    If N1 + N2 < 3 Or N1 < 1 Or N2 < 1 Then
                        Zstat = -1.7E+308
                    Else
                        If UnpooledSD > 0 Then
                            ' These cases match the pooled branch above term for term, dividing by
                            ' `UnpooledSD` instead.
                            Select Case _meanType.AltHypoBasic
                                Case 2
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1 : Zstat = (Proportion1a - Proportion2a - Discrim + _looks(0).SM) / UnpooledSD
                                        Case Else : Zstat = (Proportion1a - Proportion2a - Discrim - _looks(0).SM) / UnpooledSD
                                    End Select
                                Case 1
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1 : Zstat = (Proportion1a - Proportion2a + Discrim + _looks(0).SM) / UnpooledSD
                                        Case Else : Zstat = (Proportion1a - Proportion2a + Discrim - _looks(0).SM) / UnpooledSD
                                    End Select
                                Case Else
                                    If Proportion1a - Proportion2a < 0 Then
                                        Zstat = (Proportion1a - Proportion2a + Discrim) / UnpooledSD
                                    Else
                                        Zstat = (Proportion1a - Proportion2a - Discrim) / UnpooledSD
                                    End If
                            End Select
                        Else
                            Zstat = -1.7E+308
                        End If
                    End If
                End If
            End If

            ' `SDdiff` is chosen by `VarEstType` alone, so it is always the same standard error
            ' the z value was divided by, whatever `CCType` is.
            If _meanType.VarEstType = 0 Then
                .SDdiff = PooledSD
            Else
                .SDdiff = UnpooledSD
            End If
            .Dif.StdDev = .SDdiff
            ' The `Dif` variance is the square of that standard error; the earlier 0 in `Dif.Var`
            ' is only a placeholder until this point.
            .Dif.Var = .SDdiff * .SDdiff

            'Save Zstat

            .SDdiff = .Dif.StdDev
            ' `Z` ends up as the computed statistic, or -1.7E+308 whenever a size or standard
            ' error guard above failed.
            .Z = Zstat

        End With

    End Sub

#End Region

End Class
End Namespace
