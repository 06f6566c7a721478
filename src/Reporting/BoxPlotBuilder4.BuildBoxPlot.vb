' Finishes a two-group comparison report. It turns each group's accumulated mean into an average,
' sorts the group's values and finds a median with a confidence band, then resets and fills the
' test settings that the analysis routines share. When both groups have data, it packs them into
' one matrix for the variance and rank tests, gathers moment sums for the t-tests and normality
' checks, and can run a bootstrap. Several nonzero switch fields then decide whether histograms,
' probability plots and a box plot are drawn, each into its own wmfNames slot. All data arrays are
' 1-based with slot 0 unused.
Namespace Reporting
    Partial Friend NotInheritable Class BoxPlotBuilder4
        Private Sub BuildBoxPlot(ByRef wmfNames As RegressionModule.WmfNameType)
            Dim errCode, counter, i, j As Integer
            Call StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, NoteTexts(88))
            With GroupOneStats
                If .N > 0 Then
                    ' On entry .Mean holds a total, and this line turns it into an average. The
                    ' method must run only once per accumulation, because a second call would
                    ' divide again.
                    .Mean /= .N
                    ' Trims the array to indices 0..N, so later loops from 1 to N read exactly the
                    ' group's values.
                    ReDim Preserve GroupOneData(CInt(.N))
                    ReDim Preserve GroupOneNames(CInt(.N))
                    ' The copy is taken before sorting, so GroupOneRanks keeps the original entry
                    ' order while GroupOneData becomes sorted; the box plot later reads both.
                    GroupOneRanks = CType(GroupOneData.Clone, Double())
                    'Sort Variable One
                    Call ArraySorter.SortLeadingDoubles(CInt(.N), GroupOneData)
                    .Median = _
                    StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(.N), GroupOneData)
                    ' The extra parentheses around .N make VB pass a copy, so .N cannot be changed
                    ' through that argument. Threshold and Tolerance come back as positions into
                    ' the sorted data.
                    Call DistributionFunctions.ComputeBinomialBounds((.N), 0.5, MinValue, Threshold, Tolerance, PooledVariance)
                    ' Both positions must be positive before they are used as indices. Otherwise
                    ' both limits get the sentinel -1.7E+308, which marks the band as unavailable.
                    If Threshold > 0 And Tolerance > 0 Then
                        .LCLMedian = GroupOneData(CInt(Threshold))
                        .UCLMedian = GroupOneData(CInt(Tolerance))
                    Else
                        .LCLMedian = -1.7E+308
                        .UCLMedian = -1.7E+308
                    End If
                End If
            End With
            ' Same steps as group one, applied to the second group's arrays and statistics.
            With GroupTwoStats
                If .N > 0 Then
                    .Mean /= .N
                    ReDim Preserve GroupTwoData(CInt(.N))
                    ReDim Preserve GroupTwoNames(CInt(.N))
                    GroupTwoRanks = CType(GroupTwoData.Clone, Double())
                    'Sort Variable Two
                    Call ArraySorter.SortLeadingDoubles(CInt(.N), GroupTwoData)
                    .Median = _
                   StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(.N), GroupTwoData)
                    Call DistributionFunctions.ComputeBinomialBounds((.N), 0.5, MinValue, Threshold, Tolerance, PooledVariance)
                    If Threshold > 0 And Tolerance > 0 Then
                        .LCLMedian = GroupTwoData(CInt(Threshold))
                        .UCLMedian = GroupTwoData(CInt(Tolerance))
                    Else
                        .LCLMedian = -1.7E+308
                        .UCLMedian = -1.7E+308
                    End If
                End If
            End With

            ' These lines run even when a group is empty, so the result objects are reset before
            ' the early exit below.
            GroupOneStats.Alpha = MinValue
            GroupTwoStats.Alpha = MinValue
            With TTestSettings
                .Equal.HypoValue = ScaleFactor
                .Equal.Alpha = LowerLimit
                .Unequal.HypoValue = ScaleFactor
                .Unequal.Alpha = LowerLimit
                .Z.HypoValue = ScaleFactor
                .Z.Alpha = LowerLimit
            End With
            CriticalValueTable.ResetOmnibusResult(NormalityTestOne)
            CriticalValueTable.ResetOmnibusResult(NormalityTestTwo)
            ' Moments up to the fourth are requested. The skewness z of 0 and kurtosis probability
            ' of 1 are the starting values used when no test result has been stored.
            NormalityTestOne.MaxMoments = 4
            NormalityTestTwo.MaxMoments = 4
            NormalityTestOne.SkewnessB1Z = 0
            NormalityTestOne.B2prob = 1
            NormalityTestTwo.SkewnessB1Z = 0
            NormalityTestTwo.B2prob = 1
            MultiGroupAnalysis.InitMannWhitneyResult(MannWhitneySettings)
            MultiGroupAnalysis.ResetEqualVariance(VarianceOption)
            'End setting up objects

            If GroupOneStats.N <= 0 Or GroupTwoStats.N <= 0 Then Exit Sub

            MannWhitneySettings.VarName(1) = HeaderLineTwo
            MannWhitneySettings.VarName(2) = HeaderLineThree
            ' GroupCount is the larger sample size, which sets the matrix width. For example, N1=5
            ' and N2=8 give a matrix of 3 by 9 whose row 1 columns 6 to 8 stay 0.
            If GroupOneStats.N < GroupTwoStats.N Then
                GroupCount = CInt(GroupTwoStats.N)
            Else
                GroupCount = CInt(GroupOneStats.N)
            End If
            ' RowIndices(k) holds the number of values in matrix row k, so the tests know where
            ' each row's data ends; row 0 and column 0 are unused.
            RowIndices = New Integer() {0, CInt(GroupOneStats.N), _
                                CInt(GroupTwoStats.N)}
            ResultMatrix = New Double(2, GroupCount) {}
            ' After sorting, element 1 is each group's smallest value and element N its largest.
            ' StandardDeviation therefore gets the overall minimum and MeanDifference the overall
            ' maximum.
            If GroupOneData(1) < GroupTwoData(1) Then
                StandardDeviation = GroupOneData(1)
            Else
                StandardDeviation = GroupTwoData(1)
            End If
            If GroupOneData(RowIndices(1)) > GroupTwoData(RowIndices(2)) Then
                MeanDifference = GroupOneData(RowIndices(1))
            Else
                MeanDifference = GroupTwoData(RowIndices(2))
            End If
            For PrecisionDigits = 1 To RowIndices(1)
                ResultMatrix(1, PrecisionDigits) = GroupOneData(PrecisionDigits)
            Next PrecisionDigits
            For PrecisionDigits = 1 To RowIndices(2)
                ResultMatrix(2, PrecisionDigits) = GroupTwoData(PrecisionDigits)
            Next PrecisionDigits
            ' Runs only when MarkerSize is nonzero, using the equal-variance hypothesised
            ' difference.
            If MarkerSize <> 0 Then MultiGroupAnalysis.ComputeGroupStatistics( _
            T2Settings, GroupOneStats.N, _
            GroupTwoStats.N, _
            TTestSettings.Equal.HypoValue, _
            GroupOneData, _
            GroupTwoData, ReportPanel)
            'TestEquality
            VarianceOption.Alpha = LowerLimit

            ' Tests equality of variance across the two matrix rows, using LowerLimit as the alpha
            ' set just above.
            Call MultiGroupAnalysis.RunLeveneTest(2, ResultMatrix, RowIndices, _
                 VarianceOption)
            'TestInequality
            If LabelFontSize <> 0 Or TitleFontSize <> 0 Then
                MannWhitneySettings.Diff0 = ScaleFactor
                Call MultiGroupAnalysis.MannWhitneyKolmogorovTest(1, 2, ResultMatrix, RowIndices, MannWhitneySettings)
            End If
            'GET SUMMARY STATISTICS
            MultiGroupAnalysis.ComputeSeriesSums(GroupOneStats.N, GroupOneData, _
            GroupOneStats.Mean, _
            NormalityTestOne.MaxMoments, ScatterX, _
            GroupOneValues, ReportPanel)
            ChartHelpers.PollForCancel()
            MultiGroupAnalysis.ComputeSeriesSums(GroupTwoStats.N, GroupTwoData, _
            GroupTwoStats.Mean, _
            NormalityTestTwo.MaxMoments, ScatterY, _
            GroupTwoValues, ReportPanel)
            ChartHelpers.PollForCancel()
            ' Element 2 of each sums array filled by ComputeSeriesSums becomes the group's
            ' SumSquares, which the t-test below reads.
            GroupOneStats.SumSquares = ScatterX(2)
            GroupTwoStats.SumSquares = ScatterY(2)
            Call MultiGroupAnalysis.TwoMeansTTest(GroupOneStats, _
            GroupTwoStats, _
            TTestSettings, _
            StartRow, _
            MinValue, ScatterXMin, ScatterYMin)
            CriticalValueTable.ComputeMomentTests(GroupOneStats.N, ScatterX, GroupOneValues, NormalityTestOne)
            CriticalValueTable.ComputeMomentTests(GroupTwoStats.N, ScatterY, GroupTwoValues, NormalityTestTwo)
            ' The W statistic and its companion value for group one go into Correlation and
            ' Intercept; group two's go into Slope and RSquared. errCode is reused by both calls.
            ShapiroWilk.ComputeW(RowIndices(1), GroupOneData, Correlation, Intercept, errCode)
            ShapiroWilk.ComputeW(RowIndices(2), GroupTwoData, Slope, RSquared, errCode)

            ' When bootstrapping is active, both groups' statistics and sorted values are copied
            ' into SeriesItems(0), keeping the same 1-based layout, before limits are computed.
            If SeriesItems(0).Boot.Active <> 0 Then
                SeriesItems(0).FirstGroupStats = GroupOneStats
                With SeriesItems(0)
                    ReDim .Data(CInt(GroupOneStats.N))
                    For DecimalPlaces = 1 To CInt(GroupOneStats.N) : .Data(DecimalPlaces) = GroupOneData(DecimalPlaces) : Next DecimalPlaces
                End With
                SeriesItems(0).ComparisonStatistics = GroupTwoStats
                With SeriesItems(0)
                    ReDim .Data2(CInt(GroupTwoStats.N))
                    For DecimalPlaces = 1 To CInt(GroupTwoStats.N) : .Data2(DecimalPlaces) = GroupTwoData(DecimalPlaces) : Next DecimalPlaces

                End With
                Call MultiGroupAnalysis.ComputeBootstrapLimitsLocal( _
                      SeriesItems(0), ReportPanel)
            End If


            ' Both histograms share Wmf(1), so its NumPlots and WmfName collect the two plots
            ' together.
            If LegendY <> 0 Then
                wmfNames.IdWmf = 1
                With wmfNames.Wmf(1)
                    Call PlotRenderer2.ShowHistogram("", _
                    PanelObjects(24).V(0), _
                    CInt(PanelObjects(25).V(0)), _
                    PanelObjects(24).PlotSubType, _
                    .NumPlots, .WmfName, _
                    RowIndices(1), GroupOneData, _
                        StringTable.ReadString(943908) & ResultLineOne, _
                    ResultLineOne, _
                    ReportPanel, _
                    CellValue.VarNo)
                    ChartHelpers.PollForCancel()
                    ' For the second group, the variable number is CellValue.VarNo when
                    ' BreakParams.NumVars is nonzero and HeaderValue.VarNo otherwise.
                    Call PlotRenderer2.ShowHistogram( _
                    "", _
                    PanelObjects(24).V(0), _
                    CInt(PanelObjects(25).V(0)), _
                    PanelObjects(24).PlotSubType, _
                    .NumPlots, .WmfName, _
                    RowIndices(2), GroupTwoData, _
                        StringTable.ReadString(943908) & ResultLineTwo, _
                    ResultLineTwo, _
                    ReportPanel, _
                    If(BreakParams.NumVars <> 0, CellValue.VarNo, HeaderValue.VarNo))
                    ChartHelpers.PollForCancel()
                End With
            End If
            If BarGap <> 0 Then
                ' The probability plots go into Wmf(2), after InitProbabilityPlots has prepared
                ' them. Group two's variable number follows the same BreakParams rule as the
                ' histogram.
                Call InitProbabilityPlots()
                ChartHelpers.PollForCancel()
                CellLabel = CellValue
                wmfNames.IdWmf = 2
                With wmfNames.Wmf(2)
                    Call PlotRenderer2.ShowProbPlot(PanelObjects(28), _
                    PanelObjects(29), ColumnOffset, .NumPlots, .WmfName, _
                    RowIndices(1), GroupOneData, ResultLineOne, ReportPanel, 1, 0, CellValue.VarNo)
                    ChartHelpers.PollForCancel()
                    If HeaderValue.VarNo > 0 Then
                        FooterValue = HeaderValue
                        PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), ColumnOffset, .NumPlots, .WmfName, _
                        RowIndices(2), GroupTwoData, ResultLineTwo, ReportPanel, 1, 0, If(BreakParams.NumVars = 0, HeaderValue.VarNo, CellValue.VarNo))
                    Else
                        FooterValue = HeaderValue
                        PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), ColumnOffset, .NumPlots, .WmfName, _
                        RowIndices(2), GroupTwoData, ResultLineTwo, ReportPanel, 1, 0, If(BreakParams.NumVars = 0, HeaderValue.VarNo, CellValue.VarNo))

                    End If
                    ChartHelpers.PollForCancel()


                End With
            End If
            ' Builds the box plot input: two groups along one grouping factor, with one row per
            ' value from both groups.
            If MarginRight <> 0 And GroupOneStats.N > 0 And GroupTwoStats.N > 0 Then
                With BoxPlotInput.SPL
                    .GraphicsInitType = 2
                    .NumRows = CInt(GroupOneStats.N + GroupTwoStats.N)
                    .Formtype = ZENDEZO.Enums._FormType.BoxPlotFrm1
                    .EditInteractive = CInt(PanelObjects(36).V(0))
                    .VariableLabels = ColumnOffset
                    .NumGroups = 2
                    .NumGrp1s = 2
                    .NumGrp2s = 1
                    ReDim .GroupName(2), .Grp1Name(2), .Grp2Name(2)
                    ' Without break variables the groups are named by the result lines. With break
                    ' variables they are named by the header lines, and the Y label comes from the
                    ' current primary factor.
                    If BreakParams.NumVars = 0 Then
                        .Labels.LabelY = StringTable.ReadString(834332)
                        .Labels.LabelX = StringTable.ReadString(145225)
                        .GroupName(1) = ResultLineOne
                        .GroupName(2) = ResultLineTwo
                        .Grp1Name(1) = ResultLineOne
                        .Grp1Name(2) = ResultLineTwo

                    Else
                        .Labels.LabelY = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(CurrentFactorIndex), ColumnOffset, 0)

                        .Labels.LabelX = StringTable.ReadString(26756)
                        .Labels.LoadVariableInfo(0, PrimaryFactors(CurrentFactorIndex).Var.VarNo, 0)
                        .GroupName(1) = HeaderLineTwo
                        .GroupName(2) = HeaderLineThree
                        .Grp1Name(1) = HeaderLineTwo
                        .Grp1Name(2) = HeaderLineThree

                    End If
                    .Labels.YVar = .Labels.LabelY
                    .Labels.XVar = .Labels.LabelX
                    ' The title is the Y label, a stored joining text, then the X label.
                    .Labels.LabelT = .Labels.LabelY & _
                        StringTable.ReadString(536181) & .Labels.LabelX
                    .OutMsg = StringTable.ReadString(919485)
                    ReDim BoxPlotInput.XYData(.NumRows)
                    ' counter runs across both loops. For example, N1=3 and N2=4 fill rows 1 to 3
                    ' with group one and rows 4 to 7 with group two, matching NumRows=7.
                    counter = 0
                    For i = 1 To CInt(GroupOneStats.N)
                        counter += 1
                        With BoxPlotInput.XYData(counter)
                            .Group = 1
                            .Grp1 = 1
                            .Grp2 = 1
                            .F = 1
                            .W = 1
                            .Text = GroupOneNames(i)
                            ' Y comes from the copy taken before sorting, and X from the sorted
                            ' array at the same index.
                            .Y = GroupOneRanks(i)
                            .X = GroupOneData(i)

                        End With
                    Next i
                    For j = 1 To CInt(GroupTwoStats.N)
                        counter += 1

                        With BoxPlotInput.XYData(counter)
                            .Group = 2
                            .Grp1 = 2
                            .Grp2 = 1
                            .F = 1
                            .W = 1
                            .Text = GroupTwoNames(j)
                            .Y = GroupTwoRanks(j)
                            .X = GroupTwoData(j)

                        End With
                    Next j

                    ' The box plot is drawn into slot 3, and IdWmf records it as the last slot
                    ' used.
                    wmfNames.IdWmf = 3
                    Call LegendDrawing.RunBoxPlot(PanelObjects(35), _
                     BoxPlotInput, _
                    wmfNames.Wmf(3).NumPlots, wmfNames.Wmf(3).WmfName, ReportPanel)

                    ChartHelpers.PollForCancel()
                End With
            End If
        End Sub
    End Class
End Namespace
