' Finishes the two-group comparison section of the box plot report. It turns each group's
' accumulated total into a mean, sorts the values, and derives a median with binomial confidence
' limits. It then resets and fills the equal-variance, rank, t-test, moment and Shapiro-Wilk
' results from a shared two-row matrix and per-group sums, returning right after the resets when
' either group is empty. Depending on the display switches, it then draws histograms, probability
' plots and a box plot, storing each in its own slot of wmfNames and polling for cancellation
' between drawings.
Namespace Reporting
    Partial Friend NotInheritable Class BoxPlotReport

        Private Sub BuildSectionReport(ByRef wmfNames As RegressionModule.WmfNameType)
            Dim swError As Integer
            Dim ItemNum As Integer
            Dim i, j As Integer
            Dim DummyN, PP As Double

            StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(88))

            ' Mean arrives holding the running total, so dividing by N gives the average. ReDim
            ' Preserve then trims the value and name arrays to N, so indices 1 to N hold the data.
            If Group1Stats.N > 0.0 Then
                Group1Stats.Mean = Group1Stats.Mean / Group1Stats.N
                ReDim Preserve Values1(CInt(Group1Stats.N))
                ReDim Preserve Names1(CInt(Group1Stats.N))
                ' The copy is taken before sorting, so it keeps the original order that lines up
                ' with Names1. The box plot below relies on that pairing.
                SortedValues1 = Values1.Clone
                ArraySorter.SortLeadingDoubles(CInt(Group1Stats.N), Values1)
                Group1Stats.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(Group1Stats.N), Values1)
                DummyN = Group1Stats.N : PP = 0.5
                ' The binomial bounds come back as ranks into the sorted values. When both ranks
                ' are positive they index the median's confidence limits; otherwise both limits
                ' get the -1.7E+308 sentinel.
                DistributionFunctions.ComputeBinomialBounds(DummyN, PP, SignificanceAlpha, LowerCutoff, UpperCutoff, MedianCutoff)
                If LowerCutoff > 0 And UpperCutoff > 0 Then Group1Stats.LCLMedian = Values1(CInt(LowerCutoff)) : Group1Stats.UCLMedian = Values1(CInt(UpperCutoff)) Else Group1Stats.LCLMedian = -1.7E+308 : Group1Stats.UCLMedian = -1.7E+308
            End If
            If Group2Stats.N > 0.0 Then
                Group2Stats.Mean = Group2Stats.Mean / Group2Stats.N
                ReDim Preserve Values2(CInt(Group2Stats.N))
                ReDim Preserve Names2(CInt(Group2Stats.N))
                SortedValues2 = Values2.Clone
                ArraySorter.SortLeadingDoubles(CInt(Group2Stats.N), Values2)
                Group2Stats.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(Group2Stats.N), Values2)
                ' The two variables swap roles here, but N is still passed first and 0.5 second,
                ' as in the group 1 call.
                PP = Group2Stats.N : DummyN = 0.5
                DistributionFunctions.ComputeBinomialBounds(PP, DummyN, SignificanceAlpha, LowerCutoff, UpperCutoff, MedianCutoff)
                If LowerCutoff > 0 And UpperCutoff > 0 Then Group2Stats.LCLMedian = Values2(CInt(LowerCutoff)) : Group2Stats.UCLMedian = Values2(CInt(UpperCutoff)) Else Group2Stats.LCLMedian = -1.7E+308 : Group2Stats.UCLMedian = -1.7E+308
            End If
            Group1Stats.Alpha = SignificanceAlpha : Group2Stats.Alpha = SignificanceAlpha
            TTestResult.Equal.HypoValue = HypoValueDiff
            TTestResult.Equal.Alpha = Alpha
            TTestResult.Unequal.HypoValue = HypoValueDiff
            TTestResult.Unequal.Alpha = Alpha
            TTestResult.Z.HypoValue = HypoValueDiff
            TTestResult.Z.Alpha = Alpha
            ' These results are reset before the empty-group check, so a skipped comparison leaves
            ' them cleared.
            CriticalValueTable.ResetOmnibusResult(NormTest1)
            CriticalValueTable.ResetOmnibusResult(NormTest2)
            NormTest1.MaxMoments = 4 : NormTest2.MaxMoments = 4
            NormTest1.SkewnessB1Z = 0.0 : NormTest1.B2prob = 1.0
            NormTest2.SkewnessB1Z = 0.0 : NormTest2.B2prob = 1.0
            MultiGroupAnalysis.InitMannWhitneyResult(MannWhitneyResult)
            MultiGroupAnalysis.ResetEqualVariance(EqualVarianceResult)

            ' Everything below needs data in both groups.
            If Group1Stats.N <= 0.0 Or Group2Stats.N <= 0.0 Then Return

            MannWhitneyResult.VarName(1) = Header2 : MannWhitneyResult.VarName(2) = Header3

            ' TieCount is the larger sample size and sets the matrix width. For example, N1 = 5
            ' and N2 = 8 give MatrixData(2, 8): row 1 fills columns 1 to 5, and columns 6 to 8
            ' stay zero.
            If Group1Stats.N < Group2Stats.N Then TieCount = CInt(Group2Stats.N) Else TieCount = CInt(Group1Stats.N)

            SampleSizes = New Integer(2) {}
            SampleSizes(1) = CInt(Group1Stats.N)
            SampleSizes(2) = CInt(Group2Stats.N)

            MatrixData = New Double(2, TieCount) {}
            ' Both arrays are sorted ascending, so element 1 is each group's minimum and element N
            ' its maximum. MinCutoff and MaxCutoff therefore span the combined range.
            If Values1(1) < Values2(1) Then MinCutoff = Values1(1) Else MinCutoff = Values2(1)
            If Values1(SampleSizes(1)) > Values2(SampleSizes(2)) Then MaxCutoff = Values1(SampleSizes(1)) Else MaxCutoff = Values2(SampleSizes(2))
            For LoopIndex = 1 To SampleSizes(1)
                MatrixData(1, LoopIndex) = Values1(LoopIndex)
            Next LoopIndex
            For LoopIndex = 1 To SampleSizes(2)
                MatrixData(2, LoopIndex) = Values2(LoopIndex)
            Next LoopIndex

            EqualVarianceResult.Alpha = Alpha
            MultiGroupAnalysis.RunLeveneTest(2, MatrixData, SampleSizes, EqualVarianceResult)

            ' The rank test runs only when ShowRank is set, and it takes HypoValueDiff as the
            ' hypothesized shift.
            If ShowRank <> 0 Then
                MannWhitneyResult.Diff0 = HypoValueDiff
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(1, 2, MatrixData, SampleSizes, MannWhitneyResult)
            End If
            ' ComputeSeriesSums fills the Ranks and GroupRanks arrays that the t-test and moment
            ' tests read. Element 2 of each Ranks array becomes that group's sum of squares, so
            ' these calls must come before TwoMeansTTest and ComputeMomentTests.
            MultiGroupAnalysis.ComputeSeriesSums(Group1Stats.N, Values1, Group1Stats.Mean, NormTest1.MaxMoments, Ranks1, Group1Ranks, ReportPanel)
            ChartHelpers.PollForCancel()
            MultiGroupAnalysis.ComputeSeriesSums(Group2Stats.N, Values2, Group2Stats.Mean, NormTest2.MaxMoments, Ranks2, Group2Ranks, ReportPanel)
            ChartHelpers.PollForCancel()
            Group1Stats.SumSquares = Ranks1(2) : Group2Stats.SumSquares = Ranks2(2)
            MultiGroupAnalysis.TwoMeansTTest(Group1Stats, Group2Stats, TTestResult, MomentCount, SignificanceAlpha, Sum1, Sum2)
            CriticalValueTable.ComputeMomentTests(Group1Stats.N, Ranks1, Group1Ranks, NormTest1)
            CriticalValueTable.ComputeMomentTests(Group2Stats.N, Ranks2, Group2Ranks, NormTest2)
            ' Shapiro-Wilk receives the sorted values.
            ShapiroWilk.Compute(SampleSizes(1), Values1, Stat1, Prob1, swError)
            ShapiroWilk.Compute(SampleSizes(2), Values2, Stat2, Prob2, swError)
            ResultCount = 0

            '-----Start Display Screen-----
            If ShowWmf1 <> 0 Then
                ' The histograms go in plot slot 1. For group 2, the variable number stays
                ' VarValue when BreakParms has variables, and is VarSecond otherwise.
                wmfNames.IdWmf = 1
                With wmfNames.Wmf(1)
                    PlotRenderer2.ShowHistogram("", PanelObjects(24).V(0), CInt(PanelObjects(25).V(0)), PanelObjects(24).PlotSubType, .NumPlots, .WmfName, SampleSizes(1), Values1, StringTable.ReadString(943908) & Group1Label, Group1Label, ReportPanel, VarValue.VarNo)
                    ChartHelpers.PollForCancel()
                    PlotRenderer2.ShowHistogram("", PanelObjects(24).V(0), CInt(PanelObjects(25).V(0)), PanelObjects(24).PlotSubType, .NumPlots, .WmfName, SampleSizes(2), Values2, StringTable.ReadString(943908) & Group2Label, Group2Label, ReportPanel, If(BreakParms.NumVars <> 0, VarValue.VarNo, VarSecond.VarNo))
                    ChartHelpers.PollForCancel()
                End With
            End If

            If ShowWmf2 <> 0 Then
                ChartHelpers.PollForCancel()
                ' VarValue is copied to SavedVar before the probability plots, which go in slot 2.
                SavedVar = VarValue
                wmfNames.IdWmf = 2
                With wmfNames.Wmf(2)
                    PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), Counter2, .NumPlots, .WmfName, SampleSizes(1), Values1, Group1Label, ReportPanel, 1, 0.0, VarValue.VarNo)
                    ChartHelpers.PollForCancel()
                    If VarSecond.VarNo > 0 Then
                        VarThird = VarSecond
                        PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), Counter2, .NumPlots, .WmfName, SampleSizes(2), Values2, Group2Label, ReportPanel, 1, 0.0, If(BreakParms.NumVars = 0, VarSecond.VarNo, VarValue.VarNo))
                    Else
                        VarThird = VarSecond
                        PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), Counter2, .NumPlots, .WmfName, SampleSizes(2), Values2, Group2Label, ReportPanel, 1, 0.0, If(BreakParms.NumVars = 0, VarSecond.VarNo, VarValue.VarNo))
                    End If
                    ChartHelpers.PollForCancel()
                End With
            End If

            ' The box plot rows hold both groups end to end. For example, N1 = 3 and N2 = 2 give
            ' five XYData rows: items 1 to 3 for group 1 and items 4 to 5 for group 2.
            If ShowBoxPlot <> 0 And Group1Stats.N > 0.0 And Group2Stats.N > 0.0 Then
                BoxPlotData.SPL.GraphicsInitType = 2
                BoxPlotData.SPL.NumRows = CInt(Group1Stats.N + Group2Stats.N)
                BoxPlotData.SPL.Formtype = ZENDEZO.Enums._FormType.BoxPlotFrm1
                BoxPlotData.SPL.EditInteractive = CInt(PanelObjects(36).V(0))
                BoxPlotData.SPL.VariableLabels = Counter2
                BoxPlotData.SPL.NumGroups = 2 : BoxPlotData.SPL.NumGrp1s = 2 : BoxPlotData.SPL.NumGrp2s = 1
                ReDim BoxPlotData.SPL.GroupName(2)
                ReDim BoxPlotData.SPL.Grp1Name(2)
                ReDim BoxPlotData.SPL.Grp2Name(2)
                ' Without a break variable, the axes use fixed strings and the groups are named by
                ' their labels. With one, the Y axis is named after the selected factor variable
                ' and the groups by Header2 and Header3.
                If BreakParms.NumVars = 0 Then
                    BoxPlotData.SPL.Labels.LabelY = StringTable.ReadString(834332)
                    BoxPlotData.SPL.Labels.LabelX = StringTable.ReadString(145225)
                    BoxPlotData.SPL.GroupName(1) = Group1Label : BoxPlotData.SPL.GroupName(2) = Group2Label
                    BoxPlotData.SPL.Grp1Name(1) = Group1Label : BoxPlotData.SPL.Grp1Name(2) = Group2Label
                Else
                    BoxPlotData.SPL.Labels.LabelY = ProcDataHelpers.GetVarDisplayName(FactorList(FactorIndex), Counter2, 0)
                    BoxPlotData.SPL.Labels.LabelX = StringTable.ReadString(26756)
                    BoxPlotData.SPL.Labels.LoadVariableInfo(0, FactorList(FactorIndex).Var.VarNo, 0)
                    BoxPlotData.SPL.GroupName(1) = Header2 : BoxPlotData.SPL.GroupName(2) = Header3
                    BoxPlotData.SPL.Grp1Name(1) = Header2 : BoxPlotData.SPL.Grp1Name(2) = Header3
                End If
                BoxPlotData.SPL.Labels.YVar = BoxPlotData.SPL.Labels.LabelY
                BoxPlotData.SPL.Labels.XVar = BoxPlotData.SPL.Labels.LabelX
                ' The title is the Y label, a separator string, then the X label.
                BoxPlotData.SPL.Labels.LabelT = BoxPlotData.SPL.Labels.LabelY & StringTable.ReadString(536181) & BoxPlotData.SPL.Labels.LabelX
                BoxPlotData.SPL.OutMsg = StringTable.ReadString(919485)
                ReDim BoxPlotData.XYData(BoxPlotData.SPL.NumRows)

                ' ItemNum is not reset between the two loops, so group 2 rows follow directly
                ' after group 1.
                ItemNum = 0
                For i = 1 To CInt(Group1Stats.N)
                    ItemNum += 1
                    With BoxPlotData.XYData(ItemNum)
                        .Group = 1
                        .Grp1 = 1
                        .Grp2 = 1
                        .F = 1.0
                        .W = 1.0
                        ' Text and Y come from the pre-sort copy, so each value keeps its own
                        ' name. X takes the sorted value at the same position.
                        .Text = Names1(i)
                        .Y = SortedValues1(i)
                        .X = Values1(i)
                    End With
                Next i

                For j = 1 To CInt(Group2Stats.N)
                    ItemNum += 1
                    With BoxPlotData.XYData(ItemNum)
                        ' Group and Grp1 both carry the group index, and Grp2 is 1 because
                        ' NumGrp2s is 1.
                        .Group = 2
                        .Grp1 = 2
                        .Grp2 = 1
                        .F = 1.0
                        .W = 1.0
                        .Text = Names2(j)
                        .Y = SortedValues2(j)
                        .X = Values2(j)
                    End With
                Next j

                ' The box plot is recorded in slot 3.
                wmfNames.IdWmf = 3
                With wmfNames.Wmf(3)
                    LegendDrawing.RunBoxPlot(PanelObjects(35), BoxPlotData, .NumPlots, .WmfName, ReportPanel)
                    ChartHelpers.PollForCancel()
                End With
            End If
        End Sub

    End Class
End Namespace
