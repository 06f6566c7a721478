' Runs a two-group analysis over the data rows. A first pass keeps each row whose third variable
' is 1 or 2, stores its first two values with their half-difference and sum, and adds these into
' per-group totals and counts in Curves(1) or Curves(2). Once each group has enough rows, the
' totals become means. A second pass feeds each row's values against those means to the
' DescriptiveStatistics accumulators, and per-group statistics and two-sample tests follow.
' Optional normality checks run on per-row differences, and Matrix then gets each row's doubled
' half-difference, with group 1 on odd rows and group 2 on even rows.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder9

        Private Sub RunAnalysis()

            Dim ZSwFlag As Integer
            Dim ZLa As Double, ZLs As Double
            Dim ZLX1() As Double, ZLX2() As Double, ZMM1() As Double, ZMM2() As Double

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1015444))

            PlotBuilders(1).GrandMin = 1.0E+308
            PlotBuilders(1).GrandMax = -1.0E+308
            ' Three variables are read per row: positions 1 and 2 hold the two measured values and
            ' position 3 the group code.
            PageCount = 3
            SampleCountA = 0

            ' ColumnNames is used from index 1 to PageCount, so slot 0 stays unused.
            ReDim ColumnNames(PageCount)

            For SelectedTest = 1 To PageCount
                ColumnNames(SelectedTest) = Trim(ProcDataHelpers.FormatValueLabel(0, 0, 0, ReadingValues(SelectedTest).VarNo))
                If SampleCountA < ReadingValues(SelectedTest).VarNo Then SampleCountA = ReadingValues(SelectedTest).VarNo
            Next

            DisplayName = StringTable.ReadString(1015479) & ProcDataHelpers.GetVarDisplayName(_factors(1), VariableIndex, 0) & StringTable.ReadString(1015486)
            DisplayName = DisplayName & ProcDataHelpers.GetVarDisplayName(_factors(2), VariableIndex, 0)

            ' SampleCountA now holds the largest of the three VarNo values, so LookupKeys can be
            ' indexed by each of them.
            ReDim LookupKeys(SampleCountA)
            ' Rows gets one slot per source row, so the count of kept rows can never pass its
            ' bounds.
            ReDim Rows(RankSumCount)

            ' Both normality results start from 4 moments, a skewness z of 0 and a B2prob of 1.
            ' They keep these values when Cycle is 0, because the block that fills them is then
            ' skipped.
            CriticalValueTable.ResetOmnibusResult(NormalityResult)
            CriticalValueTable.ResetOmnibusResult(NormalityShapiro)
            NormalityResult.MaxMoments = 4
            NormalityShapiro.MaxMoments = 4
            NormalityResult.SkewnessB1Z = 0
            NormalityResult.B2prob = 1
            NormalityShapiro.SkewnessB1Z = 0
            NormalityShapiro.B2prob = 1

            _rowCount = 0
            ' The loop variable acts as the source row index here and in the later passes; every
            ' tenth row polls for cancel and logs progress.
            For DecimalPlaces = 1 To RankSumCount

                If DecimalPlaces Mod 10 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & DecimalPlaces)
                End If

                ' Rows rejected by the filter, rows whose load reports a nonzero ConvergenceCount,
                ' and rows with any non-numeric value all jump to 97600 and are skipped without
                ' being counted.
                If Not FilterEvaluator.CanShowRow(DecimalPlaces, True) Then GoTo 97600

                ProcDataHelpers.LoadRowValuesOrBlank(DecimalPlaces, PageCount, ReadingValues, LookupKeys, ConvergenceCount)

                If ConvergenceCount <> 0 Then GoTo 97600

                If Not IsNumeric(LookupKeys(ReadingValues(3).VarNo)) Then GoTo 97600
                If Not IsNumeric(LookupKeys(ReadingValues(1).VarNo)) Then GoTo 97600
                If Not IsNumeric(LookupKeys(ReadingValues(2).VarNo)) Then GoTo 97600

                ' Only group codes of exactly 1 or 2 are kept, so a code such as 3 or 1.5 drops
                ' the row.
                Offset = CDbl(LookupKeys(ReadingValues(3).VarNo))
                If (Offset = 1) Or (Offset = 2) Then
                    _rowCount = _rowCount + 1
                    With Rows(_rowCount)
                        .Kind = CInt(Offset)
                        .MinimumValue = CDbl(LookupKeys(ReadingValues(1).VarNo))
                        .MaximumValue = CDbl(LookupKeys(ReadingValues(2).VarNo))
                        ' Count keeps the source row number, not a tally.
                        .Count = DecimalPlaces
                        If Offset = 1 Then
                            ' For example, values 8 and 12 give LowerBound3 = 2 and UpperBound3 =
                            ' 20. Each of the four quantities adds its value into Value03 and 1
                            ' into Value02, so the four counts of a group stay equal.
                            .LowerBound3 = (.MaximumValue - .MinimumValue) / 2
                            .UpperBound3 = .MinimumValue + .MaximumValue
                            Curves(1).Points(1).Value03 = Curves(1).Points(1).Value03 + .MinimumValue
                            Curves(1).Points(2).Value03 = Curves(1).Points(2).Value03 + .MaximumValue
                            Curves(1).Minimum.Value03 = Curves(1).Minimum.Value03 + .LowerBound3
                            Curves(1).Minimum.Value02 = Curves(1).Minimum.Value02 + 1
                            Curves(1).Maximum.Value03 = Curves(1).Maximum.Value03 + .UpperBound3
                            Curves(1).Maximum.Value02 = Curves(1).Maximum.Value02 + 1
                            Curves(1).Points(1).Value02 = Curves(1).Points(1).Value02 + 1
                            Curves(1).Points(2).Value02 = Curves(1).Points(2).Value02 + 1
                        Else
                            ' Same arithmetic as group 1, accumulated into Curves(2).
                            .LowerBound3 = (.MaximumValue - .MinimumValue) / 2
                            .UpperBound3 = .MinimumValue + .MaximumValue
                            Curves(2).Points(1).Value03 = Curves(2).Points(1).Value03 + .MinimumValue
                            Curves(2).Points(2).Value03 = Curves(2).Points(2).Value03 + .MaximumValue
                            Curves(2).Minimum.Value03 = Curves(2).Minimum.Value03 + .LowerBound3
                            Curves(2).Minimum.Value02 = Curves(2).Minimum.Value02 + 1
                            Curves(2).Maximum.Value03 = Curves(2).Maximum.Value03 + .UpperBound3
                            Curves(2).Maximum.Value02 = Curves(2).Maximum.Value02 + 1
                            Curves(2).Points(1).Value02 = Curves(2).Points(1).Value02 + 1
                            Curves(2).Points(2).Value02 = Curves(2).Points(2).Value02 + 1
                        End If
                    End With
                End If
97600:      Next

            ' Each failed check sets NoteText and returns before any statistic or Matrix is built.
            If _rowCount < 4 Then
                NoteText = StringTable.ReadString(1015497)
                Exit Sub
            End If

            ' Minimum.Value02 is the group's row count, so each group needs at least two rows.
            If Curves(1).Minimum.Value02 < 2 Then
                NoteText = StringTable.ReadString(1015584)
                Exit Sub
            End If

            If Curves(2).Minimum.Value02 < 2 Then
                NoteText = StringTable.ReadString(1015683)
                Exit Sub
            End If

            ' Odd slots hold the group 1 count and even slots the group 2 count, matching the
            ' Matrix rows filled below. SampleCountB becomes the larger group size and sizes the
            ' Matrix columns.
            ReDim ClusterAssignments(6)
            With Curves(1)
                ' Sums turn into means here; the earlier checks guarantee counts of at least 2, so
                ' there is no division by zero.
                .Points(1).Value03 = .Points(1).Value03 / .Points(1).Value02
                .Points(2).Value03 = .Points(2).Value03 / .Points(2).Value02
                .Minimum.Value03 = .Minimum.Value03 / .Minimum.Value02
                .Maximum.Value03 = .Maximum.Value03 / .Maximum.Value02
                SampleCountB = CInt(.Maximum.Value02)
                ClusterAssignments(1) = CInt(.Maximum.Value02)
                ClusterAssignments(3) = CInt(.Maximum.Value02)
                ClusterAssignments(5) = CInt(.Maximum.Value02)
            End With
            With Curves(2)
                .Points(1).Value03 = .Points(1).Value03 / .Points(1).Value02
                .Points(2).Value03 = .Points(2).Value03 / .Points(2).Value02
                .Minimum.Value03 = .Minimum.Value03 / .Minimum.Value02
                .Maximum.Value03 = .Maximum.Value03 / .Maximum.Value02
                If .Maximum.Value02 > SampleCountB Then SampleCountB = CInt(.Maximum.Value02)
                ClusterAssignments(2) = CInt(.Maximum.Value02)
                ClusterAssignments(4) = CInt(.Maximum.Value02)
                ClusterAssignments(6) = CInt(.Maximum.Value02)
            End With

            ' This pass compares each row with the group means, so it must come after the
            ' divisions above.
            For DecimalPlaces = 1 To _rowCount
                If DecimalPlaces Mod 10 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & DecimalPlaces)
                End If
                If Rows(DecimalPlaces).Kind = 1 Then
                    With Curves(1)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).LowerBound3, .Minimum.Value03, .Minimum.Value04)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).UpperBound3, .Maximum.Value03, .Maximum.Value04)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).MinimumValue, .Points(1).Value03, .Points(1).Value04)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).MaximumValue, .Points(2).Value03, .Points(2).Value04)
                        ' Passes both raw values with both group means; the outputs land in
                        ' Points(1).Value05 to Value07.
                        DescriptiveStatistics.AccumulateCrossProducts(Rows(DecimalPlaces).MinimumValue, Rows(DecimalPlaces).MaximumValue, .Points(1).Value03, .Points(2).Value03, .Points(1).Value05, .Points(1).Value07, .Points(1).Value06)
                    End With
                Else
                    With Curves(2)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).LowerBound3, .Minimum.Value03, .Minimum.Value04)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).UpperBound3, .Maximum.Value03, .Maximum.Value04)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).MinimumValue, .Points(1).Value03, .Points(1).Value04)
                        DescriptiveStatistics.AccumulateSumOfSquares(Rows(DecimalPlaces).MaximumValue, .Points(2).Value03, .Points(2).Value04)
                        DescriptiveStatistics.AccumulateCrossProducts(Rows(DecimalPlaces).MinimumValue, Rows(DecimalPlaces).MaximumValue, .Points(1).Value03, .Points(2).Value03, .Points(1).Value05, .Points(1).Value07, .Points(1).Value06)
                    End With
                End If
            Next

            ' Finalises all eight accumulators, two groups by four quantities, after the second
            ' pass has filled them.
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(1).Points(1))
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(1).Points(2))
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(2).Points(1))
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(2).Points(2))
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(1).Minimum)
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(2).Minimum)
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(1).Maximum)
            DescriptiveStatistics.ComputeSampleStatistics(MeanValue, Curves(2).Maximum)

            ' The first three tests compare the groups on Minimum, then again on Minimum, then on
            ' Maximum. Only the first uses the caller's TailProbability and AlternativeHypothesis;
            ' the others use 0 and NotEqual.
            DescriptiveStatistics.ComputeTwoSampleTest(1, MeanValue, StartSample, Curves(1).Minimum, Curves(2).Minimum, TailProbability, AlternativeHypothesis)
            DescriptiveStatistics.ComputeTwoSampleTest(2, MeanValue, CurrentSample, Curves(1).Minimum, Curves(2).Minimum, 0, ZENDEZO.Enums._AlternativeHypo.NotEqual)
            DescriptiveStatistics.ComputeTwoSampleTest(3, MeanValue, SelectedSample, Curves(1).Maximum, Curves(2).Maximum, 0, ZENDEZO.Enums._AlternativeHypo.NotEqual)
            ' Config takes StartSample before the fourth test, whose second argument is 1 - 2 *
            ' ResidualValue; for example, 0.05 gives 0.9.
            Config = StartSample
            DescriptiveStatistics.ComputeTwoSampleTest(1, 1 - ResidualValue * 2, Config, Curves(1).Minimum, Curves(2).Minimum, 0, ZENDEZO.Enums._AlternativeHypo.NotEqual)

            ' The two averages pair variable 1 of group 1 with variable 2 of group 2, and the
            ' reverse. They equal MidPoint and Lambda computed below.
            DescriptiveStatistics.SolveForNoncentrality(Statistic, CriticalValue, Deviation, ResidualValue, StartSample.Value09, StartSample.Value01, (Curves(1).Points(1).Value03 + Curves(2).Points(2).Value03) / 2, (Curves(1).Points(2).Value03 + Curves(2).Points(1).Value03) / 2)

            If Cycle <> 0 Then
                ReDim ZMM1(0)
                ReDim ZMM2(0)
                ReDim ZLX1(0)
                ReDim ZLX2(0)
                IterationCount = 0
                MaxIterations = 0
                ZLa = 0
                ZLs = 0
                ' Both arrays are sized _rowCount so either group fits. Only the first
                ' IterationCount or MaxIterations slots are filled, and slot 0 is unused.
                ReDim XValues(_rowCount)
                ReDim YValues(_rowCount)
                For DecimalPlaces = 1 To _rowCount
                    If Rows(DecimalPlaces).Kind = 1 Then
                        IterationCount = IterationCount + 1
                        ' For values 8 and 12 the difference is -4, which is -2 times LowerBound3.
                        XValues(IterationCount) = Rows(DecimalPlaces).MinimumValue - Rows(DecimalPlaces).MaximumValue
                        ZLa = ZLa + XValues(IterationCount)
                    Else
                        MaxIterations = MaxIterations + 1
                        YValues(MaxIterations) = Rows(DecimalPlaces).MinimumValue - Rows(DecimalPlaces).MaximumValue
                        ZLs = ZLs + YValues(MaxIterations)
                    End If
                Next
                ' Both divisors are at least 2 because of the group-size checks.
                ZLa = ZLa / IterationCount
                ZLs = ZLs / MaxIterations
                ' Cancellation is polled after each long series computation.
                MultiGroupAnalysis.ComputeSeriesSums(IterationCount, XValues, ZLa, NormalityResult.MaxMoments, ZMM1, ZLX1, _panelForm)
                ChartHelpers.PollForCancel()
                MultiGroupAnalysis.ComputeSeriesSums(MaxIterations, YValues, ZLs, NormalityShapiro.MaxMoments, ZMM2, ZLX2, _panelForm)
                ChartHelpers.PollForCancel()
                CriticalValueTable.ComputeMomentTests(IterationCount, ZMM1, ZLX1, NormalityResult)
                CriticalValueTable.ComputeMomentTests(MaxIterations, ZMM2, ZLX2, NormalityShapiro)
                ' Both Shapiro-Wilk runs share ZSwFlag, so after this line it holds whatever the
                ' second run leaves.
                ShapiroWilk.Compute(IterationCount, XValues, Moment, Coefficient, ZSwFlag)
                ShapiroWilk.Compute(MaxIterations, YValues, Residual, Sensitivity, ZSwFlag)
            End If

            MidPoint = (Curves(1).Points(1).Value03 + Curves(2).Points(2).Value03) / 2
            Lambda = (Curves(1).Points(2).Value03 + Curves(2).Points(1).Value03) / 2
            ' When DegreesOfFreedom is nonzero, the percentages scale MidPoint: MidPoint 11 and
            ' OuterPercent 20 give Epsilon 2.2. Otherwise the two values are used as absolute
            ' margins.
            If DegreesOfFreedom <> 0 Then
                Epsilon = MidPoint * (OuterPercent / 100)
                InnerValue = MidPoint * (BottomPercent / 100)
            Else
                Epsilon = OuterPercent
                InnerValue = BottomPercent
            End If

            ' Matrix has rows 1 to 6 and up to SampleCountB columns, so the larger group fits.
            ' Each group fills columns only up to its own count.
            ReDim Matrix(6, SampleCountB)
            ObservationCount = 0
            ParameterCount = 0
            For DecimalPlaces = 1 To _rowCount
                If DecimalPlaces Mod 10 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & DecimalPlaces)
                End If
                If Rows(DecimalPlaces).Kind = 1 Then
                    With Curves(1)
                        ObservationCount = ObservationCount + 1
                        ' Group 1 subtracts each margin before doubling: LowerBound3 2 with
                        ' Epsilon 0.5 gives 3.
                        Matrix(1, ObservationCount) = (Rows(DecimalPlaces).LowerBound3 - Epsilon) * 2
                        Matrix(3, ObservationCount) = (Rows(DecimalPlaces).LowerBound3 - InnerValue) * 2
                        Matrix(5, ObservationCount) = (Rows(DecimalPlaces).LowerBound3 - TailProbability) * 2
                    End With
                Else
                    With Curves(2)
                        ParameterCount = ParameterCount + 1
                        ' Group 2 rows are only doubled, which equals the second value minus the
                        ' first, on all three of its rows.
                        Matrix(2, ParameterCount) = Rows(DecimalPlaces).LowerBound3 * 2
                        Matrix(4, ParameterCount) = Rows(DecimalPlaces).LowerBound3 * 2
                        Matrix(6, ParameterCount) = Rows(DecimalPlaces).LowerBound3 * 2
                    End With
                End If
            Next
        End Sub

    End Class
End Namespace
