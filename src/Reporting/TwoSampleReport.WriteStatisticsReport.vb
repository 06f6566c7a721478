' Finishes the statistics for a two-sample comparison and then draws the optional charts. Each
' sample's running total becomes a mean, its values are trimmed to N, kept in original order,
' sorted, and given a median with binomial confidence limits. All test results are then reset, so
' a routine that returns early on an empty sample leaves neutral values. When both samples have
' data, the routine runs a Levene test, an optional Mann-Whitney/Kolmogorov test, series sums
' feeding the t-tests and moment tests, and Shapiro-Wilk. Histograms, probability plots and a box
' plot then go into registry slots 1, 2 and 3, with cancel checks between the drawing steps.
Namespace Reporting
    Friend NotInheritable Partial Class TwoSampleReport

        Private Sub WriteStatisticsReport(ByRef WmfRegistry As RegressionModule.WmfNameType)

            Dim errorCode, i, j, k As Integer

            StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(88))

            '_______________________________________________________________Calc median confidence limits

            If SampleOne.N > 0.0# Then
                ' Mean holds a sum of the values on entry and becomes the average here, so running
                ' this routine twice would divide it again.
                SampleOne.Mean = SampleOne.Mean / SampleOne.N
                ' The arrays are 1-based and now hold exactly N values, so the clone below copies
                ' only the real data.
                ReDim Preserve ValuesOne(CInt(SampleOne.N))
                ReDim Preserve _categoryLabels(CInt(SampleOne.N))
                ' The copy is taken before sorting, so _sampleB keeps the original order that
                ' matches _categoryLabels; the box plot uses this pairing later.
                _sampleB = DirectCast(ValuesOne.Clone, Double())
                ArraySorter.SortLeadingDoubles(CInt(SampleOne.N), ValuesOne)
                ' The fraction 0.5 asks for the 50th percentile of the sorted values, which is the
                ' median.
                SampleOne.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(SampleOne.N), ValuesOne)

                '------Calculate Median confidence limits

                DistributionFunctions.ComputeBinomialBounds((SampleOne.N), 0.5, Significance, LowerCutoff, UpperCutoff, CutoffCritical)

                ' Both cutoffs are used as 1-based ranks into the sorted values. For example, if
                ' N=10 and the bounds are 2 and 9, LCL is the 2nd smallest value and UCL is the
                ' 9th. If either cutoff is zero or less, both limits get the -1.7E+308 marker
                ' instead.
                If LowerCutoff > 0.0# And UpperCutoff > 0.0# Then
                    SampleOne.LCLMedian = ValuesOne(CInt(LowerCutoff))
                    SampleOne.UCLMedian = ValuesOne(CInt(UpperCutoff))
                Else
                    SampleOne.LCLMedian = -1.7E+308
                    SampleOne.UCLMedian = -1.7E+308
                End If
            End If

            ' This block does the same steps as sample one. Here _weights keeps the unsorted copy
            ' that lines up with _groupTwoLabels.
            If SampleTwo.N > 0.0# Then
                SampleTwo.Mean = SampleTwo.Mean / SampleTwo.N
                ReDim Preserve ValuesTwo(CInt(SampleTwo.N))
                ReDim Preserve _groupTwoLabels(CInt(SampleTwo.N))
                _weights = DirectCast(ValuesTwo.Clone, Double())
                ArraySorter.SortLeadingDoubles(CInt(SampleTwo.N), ValuesTwo)
                SampleTwo.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(SampleTwo.N), ValuesTwo)

                '------Calculate Median confidence limits

                DistributionFunctions.ComputeBinomialBounds((SampleTwo.N), 0.5, Significance, LowerCutoff, UpperCutoff, CutoffCritical)

                If LowerCutoff > 0.0# And UpperCutoff > 0.0# Then
                    SampleTwo.LCLMedian = ValuesTwo(CInt(LowerCutoff))
                    SampleTwo.UCLMedian = ValuesTwo(CInt(UpperCutoff))
                Else
                    SampleTwo.LCLMedian = -1.7E+308
                    SampleTwo.UCLMedian = -1.7E+308
                End If
            End If

            ' The samples take Significance, while the t-test results below take Alpha; these are
            ' two separate fields.
            SampleOne.Alpha = Significance
            SampleTwo.Alpha = Significance

            TTestResult.Equal.HypoValue = HypothesisValue
            TTestResult.Equal.Alpha = Alpha
            TTestResult.Unequal.HypoValue = HypothesisValue
            TTestResult.Unequal.Alpha = Alpha
            TTestResult.Z.HypoValue = HypothesisValue
            TTestResult.Z.Alpha = Alpha

            ' The normality results are reset before the empty-sample exit, so a missing sample
            ' still leaves neutral values behind: a z of 0 and a probability of 1.
            CriticalValueTable.ResetOmnibusResult(NormTestOne)
            CriticalValueTable.ResetOmnibusResult(NormTestTwo)
            NormTestOne.MaxMoments = 4
            NormTestTwo.MaxMoments = 4

            NormTestOne.SkewnessB1Z = 0.0#
            NormTestOne.B2prob = 1.0#
            NormTestTwo.SkewnessB1Z = 0.0#
            NormTestTwo.B2prob = 1.0#

            MultiGroupAnalysis.InitMannWhitneyResult(MannWhitneyResult)
            MultiGroupAnalysis.ResetEqualVariance(EqualVarianceResult)

            ' If either sample is empty, the routine stops here, after every result has been
            ' reset, and draws no plots.
            If (SampleOne.N <= 0.0# Or SampleTwo.N <= 0.0#) Then Exit Sub

            MannWhitneyResult.VarName(1) = GroupTwoName
            MannWhitneyResult.VarName(2) = GroupThreeName

            ' MaxRows is the larger sample size and sets the width of CompareMatrix.
            If SampleOne.N < SampleTwo.N Then
                MaxRows = CInt(SampleTwo.N)
            Else
                MaxRows = CInt(SampleOne.N)
            End If

            ReDim GroupSizes(2)
            GroupSizes(1) = CInt(SampleOne.N)
            GroupSizes(2) = CInt(SampleTwo.N)
            ReDim CompareMatrix(2, MaxRows)

            ' This relies on both arrays being sorted: the first elements give the minimum and the
            ' last give the maximum. For example, {2,5,9} and {4,7} give MinValue 2 and MaxValue
            ' 9.
            If ValuesOne(1) < ValuesTwo(1) Then
                MinValue = ValuesOne(1)
            Else
                MinValue = ValuesTwo(1)
            End If

            If ValuesOne(GroupSizes(1)) > ValuesTwo(GroupSizes(2)) Then
                MaxValue = ValuesOne(GroupSizes(1))
            Else
                MaxValue = ValuesTwo(GroupSizes(2))
            End If

            ' Row 1 holds sample one and row 2 holds sample two. The shorter row keeps zeros past
            ' its size, and GroupSizes tells the tests where each row ends.
            For LoopIndex = 1 To GroupSizes(1)
                CompareMatrix(1, LoopIndex) = ValuesOne(LoopIndex)
            Next LoopIndex

            For LoopIndex = 1 To GroupSizes(2)
                CompareMatrix(2, LoopIndex) = ValuesTwo(LoopIndex)
            Next LoopIndex
            EqualVarianceResult.Alpha = Alpha

            MultiGroupAnalysis.RunLeveneTest(2, CompareMatrix, GroupSizes, EqualVarianceResult)

            ' The rank test runs only when requested, and it is given the hypothesized difference
            ' first.
            If ShowMannWhitney <> 0 Then
                MannWhitneyResult.Diff0 = HypothesisValue
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(1, 2, CompareMatrix, GroupSizes, MannWhitneyResult)
            End If

            ' The sums are built up to MaxMoments (4) around the mean computed above. Element 2 of
            ' each result array becomes SumSquares, which the t-test needs, so these calls must
            ' come before TwoMeansTTest.
            MultiGroupAnalysis.ComputeSeriesSums(SampleOne.N, ValuesOne, SampleOne.Mean, NormTestOne.MaxMoments, RanksOne, SampleOneRanks, ReportPanel)
            ChartHelpers.PollForCancel()
            MultiGroupAnalysis.ComputeSeriesSums(SampleTwo.N, ValuesTwo, SampleTwo.Mean, NormTestTwo.MaxMoments, RanksTwo, SampleTwoRanks, ReportPanel)
            ChartHelpers.PollForCancel()

            SampleOne.SumSquares = RanksOne(2)
            SampleTwo.SumSquares = RanksTwo(2)

            MultiGroupAnalysis.TwoMeansTTest(SampleOne, SampleTwo, TTestResult, PooledFlag, Significance, SumOne, SumTwo)

            ' The moment-based normality tests reuse the same sums arrays, so they must run after
            ' ComputeSeriesSums.
            CriticalValueTable.ComputeMomentTests(SampleOne.N, RanksOne, SampleOneRanks, NormTestOne)
            CriticalValueTable.ComputeMomentTests(SampleTwo.N, RanksTwo, SampleTwoRanks, NormTestTwo)

            ' Shapiro-Wilk receives the sorted arrays. Both calls write to the same errorCode.
            ShapiroWilk.Compute(GroupSizes(1), ValuesOne, ValueOne, ProbOne, errorCode)
            ShapiroWilk.Compute(GroupSizes(2), ValuesTwo, ValueTwo, ProbTwo, errorCode)

            ShowCount = 0

            '_________________________________________________________________________________________________________________________

            If ShowNormCheck <> 0 Then
                ' Each plot block first sets IdWmf to its slot and then hands that slot's NumPlots
                ' and WmfName to the renderer.
                WmfRegistry.IdWmf = 1
                With WmfRegistry.Wmf(1)
                    PlotRenderer2.ShowHistogram("", PanelObjects(24).V(0), CInt(PanelObjects(25).V(0)), PanelObjects(24).PlotSubType, .NumPlots, .WmfName, GroupSizes(1), ValuesOne, StringTable.ReadString(943908) & GroupLabelOne, GroupLabelOne, ReportPanel, ActiveVariable.VarNo)
                    ChartHelpers.PollForCancel()
                    ' For the second histogram, the active variable is used when break variables
                    ' exist; otherwise the reference variable is used.
                    PlotRenderer2.ShowHistogram("", PanelObjects(24).V(0), CInt(PanelObjects(25).V(0)), PanelObjects(24).PlotSubType, .NumPlots, .WmfName, GroupSizes(2), ValuesTwo, StringTable.ReadString(943908) & GroupLabelTwo, GroupLabelTwo, ReportPanel, If(BreakParams.NumVars <> 0, ActiveVariable.VarNo, ReferenceVariable.VarNo))
                    ChartHelpers.PollForCancel()
                End With
            End If

            If ShowWmf2 <> 0 Then
                ChartHelpers.PollForCancel()
                SavedVariable = ActiveVariable
                WmfRegistry.IdWmf = 2
                With WmfRegistry.Wmf(2)
                    PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), VariableLabelCode, .NumPlots, .WmfName, GroupSizes(1), ValuesOne, GroupLabelOne, ReportPanel, 1, 0.0#, ActiveVariable.VarNo)
                    ChartHelpers.PollForCancel()
                    If ReferenceVariable.VarNo > 0 Then
                        ChosenVariable = ReferenceVariable
                        ' This uses the same variable choice as the second histogram: the
                        ' reference variable when there are no break variables, otherwise the
                        ' active one.
                        PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), VariableLabelCode, .NumPlots, .WmfName, GroupSizes(2), ValuesTwo, GroupLabelTwo, ReportPanel, 1, 0.0#, If(BreakParams.NumVars = 0, ReferenceVariable.VarNo, ActiveVariable.VarNo))
                    Else
                        ChosenVariable = ReferenceVariable
                        PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), VariableLabelCode, .NumPlots, .WmfName, GroupSizes(2), ValuesTwo, GroupLabelTwo, ReportPanel, 1, 0.0#, If(BreakParams.NumVars = 0, ReferenceVariable.VarNo, ActiveVariable.VarNo))
                    End If
                    ChartHelpers.PollForCancel()
                End With
            End If

            If ShowBoxPlot <> 0 And SampleOne.N > 0.0# And SampleTwo.N > 0.0# Then
                'SPL Plots
                BoxPlotData.SPL.GraphicsInitType = 2
                ' The plot has one row per value across both samples. For example, N of 3 and 2
                ' gives 5 rows.
                BoxPlotData.SPL.NumRows = CInt(SampleOne.N + SampleTwo.N)
                BoxPlotData.SPL.Formtype = ZENDEZO.Enums._FormType.BoxPlotFrm1
                BoxPlotData.SPL.EditInteractive = CInt(PanelObjects(36).V(0))
                BoxPlotData.SPL.VariableLabels = VariableLabelCode
                BoxPlotData.SPL.NumGroups = 2
                BoxPlotData.SPL.NumGrp1s = 2
                BoxPlotData.SPL.NumGrp2s = 1
                ReDim BoxPlotData.SPL.GroupName(2)
                ReDim BoxPlotData.SPL.Grp1Name(2)
                ReDim BoxPlotData.SPL.Grp2Name(2)
                ' With no break variables, the axes come from the string table and the groups use
                ' the sample labels. Otherwise the Y axis takes the current factor's display name
                ' and the groups use GroupTwoName and GroupThreeName.
                If BreakParams.NumVars = 0 Then
                    BoxPlotData.SPL.Labels.LabelY = StringTable.ReadString(834332)
                    BoxPlotData.SPL.Labels.LabelX = StringTable.ReadString(145225)
                    BoxPlotData.SPL.GroupName(1) = GroupLabelOne
                    BoxPlotData.SPL.GroupName(2) = GroupLabelTwo
                    BoxPlotData.SPL.Grp1Name(1) = GroupLabelOne
                    BoxPlotData.SPL.Grp1Name(2) = GroupLabelTwo
                Else
                    BoxPlotData.SPL.Labels.LabelY = ProcDataHelpers.GetVarDisplayName(FactorsBackup(CurrentVarIndex), VariableLabelCode, 0)
                    BoxPlotData.SPL.Labels.LabelX = StringTable.ReadString(26756)
                    BoxPlotData.SPL.Labels.LoadVariableInfo(0, FactorsBackup(CurrentVarIndex).Var.VarNo, 0)
                    BoxPlotData.SPL.GroupName(1) = GroupTwoName
                    BoxPlotData.SPL.GroupName(2) = GroupThreeName
                    BoxPlotData.SPL.Grp1Name(1) = GroupTwoName
                    BoxPlotData.SPL.Grp1Name(2) = GroupThreeName
                End If
                BoxPlotData.SPL.Labels.YVar = BoxPlotData.SPL.Labels.LabelY
                BoxPlotData.SPL.Labels.XVar = BoxPlotData.SPL.Labels.LabelX
                ' The title is the Y label, a separator string, then the X label.
                BoxPlotData.SPL.Labels.LabelT = BoxPlotData.SPL.Labels.LabelY & StringTable.ReadString(536181) & BoxPlotData.SPL.Labels.LabelX
                BoxPlotData.SPL.OutMsg = StringTable.ReadString(919485)
                ' XYData is filled from index 1 through k, which runs across both loops. With
                ' sizes 3 and 2, sample one fills rows 1 to 3 and sample two fills rows 4 to 5.
                ReDim BoxPlotData.XYData(BoxPlotData.SPL.NumRows)
                k = 0
                For i = 1 To CInt(SampleOne.N)
                    k = k + 1
                    With BoxPlotData.XYData(k)
                        .Group = 1
                        .Grp1 = 1
                        .Grp2 = 1
                        .F = 1.0#
                        .W = 1.0#
                        ' Text and Y come from the unsorted copies, so row i pairs a label with
                        ' its original value. X takes the i-th value of the sorted array.
                        .Text = _categoryLabels(i)
                        .Y = _sampleB(i)
                        .X = ValuesOne(i)
                    End With
                Next i
                For j = 1 To CInt(SampleTwo.N)
                    k = k + 1
                    With BoxPlotData.XYData(k)
                        .Group = 2
                        .Grp1 = 2
                        .Grp2 = 1
                        .F = 1.0#
                        .W = 1.0#
                        .Text = _groupTwoLabels(j)
                        .Y = _weights(j)
                        .X = ValuesTwo(j)
                    End With
                Next j

                ' The box plot goes into slot 3, after slot 1 for histograms and slot 2 for
                ' probability plots.
                WmfRegistry.IdWmf = 3
                With WmfRegistry.Wmf(3)
                    LegendDrawing.RunBoxPlot(PanelObjects(35), BoxPlotData, .NumPlots, .WmfName, ReportPanel)
                End With
                ChartHelpers.PollForCancel()
            End If

            'End boxplot
        End Sub

    End Class
End Namespace
