' Computes a two-sample proportion z statistic for the look at _looks(Rows) from sheet rows. A
' first pass finds the largest reference value among qualifying rows. A second pass collects 0/1
' outcomes into group 1 (ColumnTotal) or group 2 (TotalCount), optionally repeating each outcome
' by an integer frequency. The sums are then turned into a 2x2 table of counts, zero cells may be
' adjusted, and pooled and unpooled standard errors and a continuity term give Z. Rows, Marks,
' both break setups, _meanType and the hypothesis settings on _looks(0) must be set before the
' call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

    Private Sub ComputeTwoProportionStats()
#Region " Global Variable Declarations "
        ' NumFreq and VarNo are Object, so sheet values are compared late-bound. TempMean1,
        ' VarSum, TempMean2 and TempN2 end up as group 1 successes, group 1 failures, group 2
        ' successes and group 2 failures.
        Dim NumFreq As Object
        Dim N1, Tot, N As Integer
        Dim VarNo As Object
        Dim TempMean1, VarSum, TempMean2, TempN2 As Double
        Dim TempMean, TempMeanDiff, TempN, TempSum1, TempSum2 As Double
        Dim Phatc As Double
        Dim Temp1, Temp2, StErrT1DWZ, DifDWZ As Double
        Dim maxMTT As Double
        Dim ZStat As Double
        '**************************************************************************************   
#End Region
#Region " Get from Database and Enter into LookType Structure "
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(306785))

        ' The reference column's value picks which rows may join either group; MainValue is read
        ' as a per-row frequency only when SubjectCount is 1.
        ReferenceValue.VarNo = ResponseFactors(1).Var.VarNo
        ReferenceValue.InternalType = Enums._InternalType.Numeric

        MinValue.VarNo = AllFactors(Anchor).Var.VarNo

        _line1Text = ProcDataHelpers.GetVarDisplayName(AllFactors(Anchor), _variableLabels, 0)
        If SubjectCount = 1 Then
            MainValue.VarNo = ExtraFactors(1).Var.VarNo
            MainValue.InternalType = Enums._InternalType.Numeric
        End If

        ' Start each array at Marks so the unweighted branch can store one entry per sheet row
        ' without growing; the weighted branch grows them as it goes.
        ReDim _looks(Rows).X1(Marks)
        ReDim _looks(Rows).X2(Marks)
        ReDim _looks(Rows).Look1(Marks)
        ReDim _looks(Rows).Look2(Marks)

        ReDim Keys(Marks)
        ReDim Values(Marks)

        ' Clear the accumulators, because M1.Mean and M2.Mean are used as running sums of outcomes
        ' before they are divided into proportions.
        MultiGroupAnalysis.ResetMean(_looks(Rows).M1)
        MultiGroupAnalysis.ResetMean(_looks(Rows).M2)
        MultiGroupAnalysis.ResetTwoMeansTTest(_looks(Rows).TT)
        '******************* Set data group  *************

        ModeText = ProcDataHelpers.GetVarDisplayName(AllFactors(Anchor), _variableLabels, 0)
        PathText = CellClassifier.FormatFactorLabel(ColumnTotal, _breakParams, Factors, Grid, _variableLabels, Version, False)
        Locale = CellClassifier.FormatFactorLabel(TotalCount, _breakParams, Factors, Grid, _variableLabels, Version, False)
        ' The two group captions join the anchor factor's name to each first-break label with a
        ' shared separator string.
        Pattern = ModeText & StringTable.ReadString(950758) & PathText
        Separator = ModeText & StringTable.ReadString(950758) & Locale

        ' First pass: the largest reference value among rows that pass the filter and fall in
        ' either group and either outcome class. The second pass keeps a row only when Rows is no
        ' greater than this value.
        Dim MaxRowUIn As Double = 0.0
        For MinCount = 1 To Marks
            ' Once every 1000 rows (1, 1001, 2001, …) check for cancellation and write the row
            ' count to the notes.
            If MinCount Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & MinCount)
            End If
            If FilterEvaluator.CanShowRow(MinCount, True) Then
                RowTotal = CellClassifier.ClassifyRowGroup(MinCount, _breakParams, Factors, Grid)
                ' Or rather than OrElse, so both sides are always evaluated; this pass accepts
                ' rows from either first-break group.
                If RowTotal = ColumnTotal Or RowTotal = TotalCount Then
                    PeriodCount = CellClassifier.ClassifyRowGroup(MinCount, SecondBreakParams, SecondFactors, SecondGrid)
                    If PeriodCount = LookIndex Or PeriodCount = DigitCount Then
                        ReferenceValue.Row = MinCount
                        VarNo = ProcDataHelpers.GetSheetValue(ReferenceValue)
                        If VarNo > MaxRowUIn Then
                            MaxRowUIn = VarNo

                        End If
                    End If
                End If
            End If
        Next

        ' Second pass: the same row filter, with group and outcome assigned per row.
        For MinCount = 1 To Marks
            If MinCount Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & MinCount)
            End If

            If FilterEvaluator.CanShowRow(MinCount, True) Then
                RowTotal = CellClassifier.ClassifyRowGroup(MinCount, _breakParams, Factors, Grid)
                PeriodCount = CellClassifier.ClassifyRowGroup(MinCount, SecondBreakParams, SecondFactors, SecondGrid)
                ' Group 1 takes rows whose first-break class is ColumnTotal; the second break sets
                ' the outcome, where LookIndex scores 0 and DigitCount scores 1.
                If RowTotal = ColumnTotal AndAlso (PeriodCount = LookIndex Or PeriodCount = DigitCount) Then
                    If PeriodCount = LookIndex Then
                        Data = 0
                    Else
                        Data = 1
                    End If
                    ReferenceValue.Row = MinCount
                    VarNo = ProcDataHelpers.GetSheetValue(ReferenceValue)
                    If SubjectCount = 1 Then
                        MainValue.Row = MinCount
                        NumFreq = ProcDataHelpers.GetSheetValue(MainValue)
                        ' A frequency below 1, or the -1.7E+308 value this code also uses to mark
                        ' a missing result, counts as 1. For example, 0.3 becomes 1 and 2.5 rounds
                        ' half away to 3.
                        If NumFreq < 1 Or NumFreq = -1.7E+308 Then
                            NumFreq = 1
                        End If
                        N1 = PowerPlotHelper.RoundHalfAway(NumFreq)

                        ' Keep only reference values from 1 to Rows, and only when Rows does not
                        ' exceed the first-pass maximum.
                        If 1 <= VarNo And VarNo <= Rows And Rows <= MaxRowUIn Then
                            N = CInt(_looks(Rows).M1.N)
                            _looks(Rows).M1.N += N1
                            ' Grow the arrays so the N1 new copies fit after the N entries already
                            ' stored, keeping the earlier data.
                            ReDim Preserve _looks(Rows).X1(CInt(_looks(Rows).M1.N))
                            ReDim Preserve _looks(Rows).Look1(CInt(_looks(Rows).M1.N))
                            ReDim Preserve Keys(CInt(_looks(Rows).M1.N))
                            ' Write N1 identical entries. With N = 4 and N1 = 3, slots 5 to 7 get
                            ' the same outcome, and Keys holds each slot's own index rather than a
                            ' sheet row.
                            For Tot = N + 1 To _looks(Rows).M1.N
                                _looks(Rows).X1(Tot) = Data
                                Keys(Tot) = Tot
                                _looks(Rows).Look1(Tot) = VarNo
                            Next Tot
                            ' Mean gathers the success count, so a weight of 3 on a 1-outcome adds
                            ' 3.
                            _looks(Rows).M1.Mean += Data * N1
                        End If
                    ElseIf 1 <= VarNo And VarNo <= Rows And Rows <= MaxRowUIn Then
                        _looks(Rows).M1.N += 1

                        _looks(Rows).X1(CInt(_looks(Rows).M1.N)) = Data
                        Keys(CInt(_looks(Rows).M1.N)) = MinCount
                        _looks(Rows).M1.Mean += Data
                        _looks(Rows).Look1(CInt(_looks(Rows).M1.N)) = VarNo

                    End If
                End If
                ' Group 2 mirrors group 1 for rows whose first-break class is TotalCount, filling
                ' X2, Look2 and Values.
                If RowTotal = TotalCount AndAlso (PeriodCount = LookIndex Or PeriodCount = DigitCount) Then
                    If PeriodCount = LookIndex Then
                        Data = 0
                    Else
                        Data = 1
                    End If
                    ReferenceValue.Row = MinCount
                    VarNo = ProcDataHelpers.GetSheetValue(ReferenceValue)
                    If SubjectCount = 1 Then
                        MainValue.Row = MinCount
                        NumFreq = ProcDataHelpers.GetSheetValue(MainValue)
                        If NumFreq < 1 Or NumFreq = -1.7E+308 Then
                            NumFreq = 1
                        End If
                        N1 = PowerPlotHelper.RoundHalfAway(NumFreq)

                        If 1 <= VarNo And Rows >= VarNo And Rows <= MaxRowUIn Then
                            N = CInt(_looks(Rows).M2.N)
                            _looks(Rows).M2.N += N1
                            ReDim Preserve _looks(Rows).X2(CInt(_looks(Rows).M2.N))
                            ReDim Preserve _looks(Rows).Look2(CInt(_looks(Rows).M2.N))
                            ReDim Preserve Values(CInt(_looks(Rows).M2.N))
                            For Tot = N + 1 To _looks(Rows).M2.N
                                _looks(Rows).X2(Tot) = Data
                                Values(Tot) = Tot
                                _looks(Rows).Look2(Tot) = VarNo
                            Next Tot
                            _looks(Rows).M2.Mean += Data * N1
                        End If
                    ElseIf 1 <= VarNo And Rows >= VarNo And Rows <= MaxRowUIn Then
                        _looks(Rows).M2.N += 1

                        _looks(Rows).X2(CInt(_looks(Rows).M2.N)) = Data
                        Values(CInt(_looks(Rows).M2.N)) = MinCount
                        _looks(Rows).M2.Mean += Data
                        _looks(Rows).Look2(CInt(_looks(Rows).M2.N)) = VarNo

                    End If
                End If
            End If
        Next

        ' Group 2 counts start from zero here. TempMean1 and VarSum are never reset and depend on
        ' the declaration default when group 1 has fewer than two entries.
        TempMean2 = 0.0
        TempN2 = 0.0

        With _looks(Rows)

            ' Record each group's size on _looks(0), indexed by this look.
            _looks(0).N1In(Rows) = .M1.N
            If .M1.N = 1 Then
                .M1.SumSquares = 0
                .M1.Var = 0

                .M1.StdDev = 0

                .M1.SE = 0
            Else
                If .M1.N >= 2 Then
                    TempMean1 = .M1.Mean
                    ' Here Mean still holds the success count, so N minus it is the failure count.
                    ' For example, N = 10 with 8 successes gives 2 failures and a proportion of
                    ' 0.8.
                    VarSum = .M1.N - TempMean1
                    ' Only after the counts are saved does Mean become a proportion.
                    .M1.Mean = .M1.Mean / (.M1.N)
                    .M1.StdDev = .M1.Mean
                Else
                    .M1.StdDev = 0
                    .M1.Var = 0
                End If

            End If

            _looks(0).N2In(Rows) = .M2.N
            If .M2.N = 1 Then
                .M2.SumSquares = 0
                .M2.Var = 0
                .M2.StdDev = 0

                .M2.SE = 0
            Else
                If .M2.N >= 2 Then
                    TempMean2 = .M2.Mean
                    TempN2 = .M2.N - TempMean2
                    .M2.Mean = .M2.Mean / (.M2.N)
                    .M2.StdDev = .M2.Mean
                Else
                    ' An empty group 2 gets the missing marker for StdDev and Var, while an empty
                    ' group 1 gets zeros.
                    .M2.StdDev = -1.7E+308
                    .M2.Var = -1.7E+308
                End If
            End If

            ' The proportion difference exists only when both groups have data; otherwise it is
            ' marked missing.
            If .M1.N >= 1 And .M2.N >= 1 Then
                .Dif.Mean = .M1.Mean - .M2.Mean

                .Diff = .M1.Mean - .M2.Mean
            Else
                .Dif.Mean = -1.7E+308

                .Diff = -1.7E+308
            End If

            .Dif.Var = 0

            ' Zero-cell handling. For counts 0, 10, 5, 5 with ZeroValue 0.5, method 1 gives 0.5,
            ' 10, 5, 5 and method 2 gives 0.5, 10.5, 5.5, 5.5; any other method leaves the counts
            ' as they are.
            Select Case _meanType.ZeroMethod
                Case 1
                    If TempMean1 = 0 Then
                        TempMean1 = _meanType.ZeroValue
                    End If
                    If VarSum = 0 Then
                        VarSum = _meanType.ZeroValue
                    End If
                    If TempMean2 = 0 Then
                        TempMean2 = _meanType.ZeroValue
                    End If
                    If TempN2 = 0 Then
                        TempN2 = _meanType.ZeroValue
                    End If
                Case 2
                    TempMean1 += _meanType.ZeroValue
                    VarSum += _meanType.ZeroValue
                    TempMean2 += _meanType.ZeroValue
                    TempN2 += _meanType.ZeroValue
            End Select

            ' TempMean and TempMeanDiff become the adjusted group sizes n1 and n2, and all later
            ' formulas use these adjusted counts.
            TempMean = TempMean1 + VarSum
            TempMeanDiff = TempMean2 + TempN2
            TempN = TempMean + TempMeanDiff
            TempSum1 = TempMean1 + TempMean2
            TempSum2 = VarSum + TempN2

            ' Pooled proportion: for successes 8 of 10 and 5 of 10, (8 + 5) / 20 = 0.65.
            Phatc = (TempMean1 + TempMean2) / (TempMean + TempMeanDiff)
            ' Pooled standard error sqrt(p(1-p)(1/n1 + 1/n2)); in the example sqrt(0.65 * 0.35 *
            ' 0.2) ≈ 0.2133.
            StErrT1DWZ = Math.Sqrt(Phatc * (1 - Phatc) / TempMean + Phatc * (1 - Phatc) / TempMeanDiff)

            Temp1 = TempMean1 / TempMean
            Temp2 = TempMean2 / TempMeanDiff

            ' Unpooled standard error from each group's own proportion; with 0.8 and 0.5 this is
            ' sqrt(0.016 + 0.025) ≈ 0.2025.
            DifDWZ = Math.Sqrt(Temp1 * (1 - Temp1) / TempMean + Temp2 * (1 - Temp2) / TempMeanDiff)

            ' Continuity term half of (1/n1 + 1/n2); with 10 and 10 it is 0.1.
            maxMTT = 0.5 * (1 / TempMean + 1 / TempMeanDiff)

            ' CCType 1 computes Z without the continuity term; VarEstType 0 selects the pooled
            ' error and any other value the unpooled error.
            If _meanType.CCType = 1 Then
                If _meanType.VarEstType = 0 Then
                    ' Fewer than 3 total observations, or a group size under 1 after adjustment,
                    ' leaves Z marked missing.
                    If (TempMean + TempMeanDiff) < 3 Or TempMean < 1 Or TempMeanDiff < 1 Then
                        ZStat = -1.7E+308
                    Else
                        ' A zero error, such as both proportions being 0 or 1, would divide by
                        ' zero, so Z is marked missing instead.
                        If StErrT1DWZ > 0 Then
                            ' AlternativeHypo 1 subtracts NIM from the difference and any other
                            ' value adds it. With 0.8 − 0.5 and NIM 0.1, the pooled Z is 0.2 /
                            ' 0.2133 ≈ 0.94 or 0.4 / 0.2133 ≈ 1.88.
                            Select Case _looks(0).AlternativeHypo
                                Case 1
                                    ZStat = (Temp1 - Temp2 - _looks(0).NIM) / StErrT1DWZ
                                Case Else
                                    ZStat = (Temp1 - Temp2 + _looks(0).NIM) / StErrT1DWZ
                            End Select
                        Else
                            ZStat = -1.7E+308
                        End If
                    End If
                Else
                    If (TempMean + TempMeanDiff) < 3 Or TempMean < 1 Or TempMeanDiff < 1 Then
                        ZStat = -1.7E+308
                    Else
                        If DifDWZ > 0 Then
                            Select Case _looks(0).AlternativeHypo
                                Case 1
                                    ZStat = (Temp1 - Temp2 - _looks(0).NIM) / DifDWZ
                                Case Else
                                    ZStat = (Temp1 - Temp2 + _looks(0).NIM) / DifDWZ
                            End Select
                        Else
                            ZStat = -1.7E+308
                        End If
                    End If
                End If
            Else
                If _meanType.VarEstType = 0 Then
                    If (TempMean + TempMeanDiff) < 3 Or TempMean < 1 Or TempMeanDiff < 1 Then
                        ZStat = -1.7E+308
                    Else
                        If StErrT1DWZ > 0 Then
                            ' With the continuity term, AltHypoBasic 2 subtracts it and 1 adds it
                            ' before the NIM shift. With 0.3, 0.1 and NIM 0.1 under case 2 and
                            ' AlternativeHypo 1, the pooled Z is 0.1 / 0.2133 ≈ 0.47.
                            Select Case _meanType.AltHypoBasic
                                Case 2
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1
                                            ZStat = (Temp1 - Temp2 - maxMTT - _looks(0).NIM) / StErrT1DWZ
                                        Case Else
                                            ZStat = (Temp1 - Temp2 - maxMTT + _looks(0).NIM) / StErrT1DWZ
                                    End Select
                                Case 1
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1
                                            ZStat = (Temp1 - Temp2 + maxMTT - _looks(0).NIM) / StErrT1DWZ
                                        Case Else
                                            ZStat = (Temp1 - Temp2 + maxMTT + _looks(0).NIM) / StErrT1DWZ
                                    End Select
                                ' Any other AltHypoBasic moves the difference toward zero by the
                                ' term and ignores NIM, so 0.3 becomes 0.2 and −0.3 becomes −0.2.
                                Case Else
                                    If Temp1 - Temp2 < 0 Then
                                        ZStat = (Temp1 - Temp2 + maxMTT) / StErrT1DWZ
                                    Else
                                        ZStat = (Temp1 - Temp2 - maxMTT) / StErrT1DWZ
                                    End If
                            End Select
                        Else
                            ZStat = -1.7E+308
                        End If
                    End If
                Else
                    ' The unpooled branch repeats the same continuity and NIM cases with DifDWZ as
                    ' the divisor.
                    If (TempMean + TempMeanDiff) < 3 Or TempMean < 1 Or TempMeanDiff < 1 Then
                        ZStat = -1.7E+308
                    Else
                        If DifDWZ > 0 Then
                            Select Case _meanType.AltHypoBasic
                                Case 2
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1
                                            ZStat = (Temp1 - Temp2 - maxMTT - _looks(0).NIM) / DifDWZ
                                        Case Else
                                            ZStat = (Temp1 - Temp2 - maxMTT + _looks(0).NIM) / DifDWZ
                                    End Select
                                Case 1
                                    Select Case _looks(0).AlternativeHypo
                                        Case 1
                                            ZStat = (Temp1 - Temp2 + maxMTT - _looks(0).NIM) / DifDWZ
                                        Case Else
                                            ZStat = (Temp1 - Temp2 + maxMTT + _looks(0).NIM) / DifDWZ
                                    End Select
                                Case Else
                                    If Temp1 - Temp2 < 0 Then
                                        ZStat = (Temp1 - Temp2 + maxMTT) / DifDWZ
                                    Else
                                        ZStat = (Temp1 - Temp2 - maxMTT) / DifDWZ
                                    End If
                            End Select
                        Else
                            ZStat = -1.7E+308
                        End If
                    End If

                End If
            End If

            ' The stored SD of the difference follows the same VarEstType choice as the error used
            ' for Z.
            If _meanType.VarEstType = 0 Then
                .SDdiff = StErrT1DWZ
            Else
                .SDdiff = DifDWZ
            End If

            ' Variance is the square of that SD; in the pooled example about 0.0455.
            .Dif.StdDev = .SDdiff
            .Dif.Var = .SDdiff * .SDdiff
            .SDdiff = .Dif.StdDev
            ' Z keeps -1.7E+308 whenever a validity check above failed.
            .Z = ZStat
        End With
#End Region
    End Sub
End Class
End Namespace
