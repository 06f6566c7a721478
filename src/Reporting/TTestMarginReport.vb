Namespace Reporting
''' <summary>
''' The one-sample and paired t-tests against a margin that the procedure window runs as
''' TTest1NI (411), TTest1Sup (412), TTest1Eq (413), TTestPairedSup (410), TTestPairedEq (312) and
''' TTestPairedNI (313). Their panels hold the same slots at the same places: 16 the variable (the
''' first one of a pair), 17 the reference mean of a one-sample test or the second variable of a
''' pair, 2 the direction list, 45 the margin, 58 and 59 the two equivalence limits, 46 the alpha
''' level, 53 the confidence level, 7 to 10 the number formats, 21 the descriptive statistics, 22
''' the t-test, 23 the Wilcoxon signed-rank test with its exact (30), normal (31) and corrected (32)
''' rows, 40 the normality tests with their level in 41, 63 the histogram (24, 25), 64 the
''' probability plot (28, 29), 37 the scatter plot of a pair (35, 36) and 55 the symmetry plot
''' (56, 57); the plot slots carry the labels of the paired t-test's (ReportBuilder4, procedure 21).
''' A paired test is the one-sample test of the differences of its two columns against zero. The
''' steps and report rows are those of the two-sample member TwoSampleReport (414) for the same
''' rows, and of ReportBuilder4 for the signed-rank test and the two plots TwoSampleReport lacks.
''' </summary>
Friend NotInheritable Class TTestMarginReport

    ''' <summary>The hypothesis the procedure tests: by the alpha item of its panel (1300, 1311, 1304).</summary>
    Friend Enum MarginForm
        Superiority = 0
        NonInferiority = 1
        Equivalence = 2
    End Enum

    Private IsPaired As Boolean
    Private TestForm As MarginForm
    Private PanelObjects() As Reporting2.PanelObjType
    Private ReportPanel As ZENDEZO.PanelFrm
    Private ReportObject As Reporting2.HeType
    Private Messages() As String
    Private Rulers(23) As Reporting2.RulerType
    Private RulerCount As Integer
    Private Sections() As Reporting2.SectionListType
    Private NumberFormat As String
    Private DecimalFormat As String
    Private ZeroFormat As String
    Private ProbFormat As String
    Private FieldWidth As Integer
    Private VariableLabelCode As Integer
    Private FlagValue As Integer
    Private FirstVariable As Values.ValueType
    Private SecondVariable As Values.ValueType
    Private FirstName As String
    Private SecondName As String
    Private SampleName As String
    Private ReferenceValue As Double
    Private Alpha As Double
    Private CriticalValue As Double
    Private Significance As Double
    Private ProbeValue As Double
    Private DefaultPrefix As String
    Private TailType As Integer
    Private BoundValue As Double
    Private LowerLimit As Double
    Private UpperLimit As Double
    Private ShowDescriptives As Integer
    Private ShowTTest As Integer
    Private ShowNormality As Integer
    Private ShowHistogram As Integer
    Private ShowProbPlot As Integer
    Private ShowSignedRank As Integer
    Private ShowExact As Integer
    Private ShowNormalApprox As Integer
    Private ShowCorrected As Integer
    Private ShowScatter As Integer
    Private ShowSymmetry As Integer
    Private SignedRank As Distributions.WilcoxonType
    Private ValuesOne() As Double
    Private ValuesTwo() As Double
    Private Differences() As Double
    Private SampleOne As GroupSequentialModule.MeanType
    Private SampleTwo As GroupSequentialModule.MeanType
    Private SampleDiff As GroupSequentialModule.MeanType
    Private Moments() As Double
    Private MomentMeans() As Double
    Private NormTest As NormalityTests.NormTestType
    Private SwValue As Double
    Private SwProb As Double
    Private LowerTest As GroupSequentialModule.Ttest1Type
    Private UpperTest As GroupSequentialModule.Ttest1Type
    Private OutputRow() As Object
    Private _valueCell As Object
    Private _probCell As Object
    Private _decision As Integer

    ''' <summary>
    ''' Reads the panel, collects the sample (the differences of the two columns for a paired test),
    ''' computes the statistics and the test, and writes the chosen sections and plots.
    ''' </summary>
    Friend Sub Run(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm, ByVal paired As Boolean, ByVal form As MarginForm)
        Dim plots As RegressionModule.WmfNameType
        PanelObjects = PList
        ReportPanel = PanelF1
        IsPaired = paired
        TestForm = form
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim Sections(1)
        On Error GoTo XERROR
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        StringTables2.LoadStringTable(PNum, Messages)
        NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(7).V(0), FieldWidth)
        DecimalFormat = ListSamples.BuildPatternForLevel(PanelObjects(8).V(0), FieldWidth)
        ZeroFormat = ListSamples.BuildPatternForLevel(PanelObjects(9).V(0), FieldWidth)
        ProbFormat = ListSamples.BuildPatternForLevel(PanelObjects(10).V(0), FieldWidth)
        FieldWidth = 2
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        FirstVariable.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(16).V(0))
        If FirstVariable.VarNo <= 0 Then GoTo BAIL
        FirstName = VariableName(FirstVariable.VarNo)
        If IsPaired Then
            SecondVariable.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(17).V(0))
            If SecondVariable.VarNo <= 0 Then GoTo BAIL
            SecondName = VariableName(SecondVariable.VarNo)
            ReferenceValue = 0
            ' The differences are named as the page title names the difference of two samples.
            SampleName = StringTable.ReadString(37525) & FirstName & StringTable.ReadString(1210901) & SecondName & StringTable.ReadString(37224)
        Else
            ReferenceValue = SpecialFunctions.ToDouble2(PanelObjects(17).V(0))
            SecondName = Format(ReferenceValue, "")
            SampleName = FirstName
        End If
        CriticalValue = SpecialFunctions.ToDouble2(PanelObjects(53).V(0))
        Significance = 1 - CriticalValue / 100
        DefaultPrefix = CriticalValue.ToString
        Alpha = SpecialFunctions.ToDouble2(PanelObjects(46).V(0))
        ProbeValue = SpecialFunctions.ToDouble2(PanelObjects(41).V(0))
        ReadHypothesis()
        ShowDescriptives = PanelObjects(21).V(0)
        ShowTTest = PanelObjects(22).V(0)
        ShowNormality = PanelObjects(40).V(0)
        ShowHistogram = PanelObjects(63).V(0)
        ShowProbPlot = PanelObjects(64).V(0)
        ShowSignedRank = PanelObjects(23).V(0)
        ShowExact = PanelObjects(30).V(0)
        ShowNormalApprox = PanelObjects(31).V(0)
        ShowCorrected = PanelObjects(32).V(0)
        ShowScatter = If(IsPaired, CInt(PanelObjects(37).V(0)), 0)
        ShowSymmetry = PanelObjects(55).V(0)
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ChartHelpers.PollForCancel()
        CollectSamples()
        ChartHelpers.PollForCancel()
        plots.AllocateWmfNames(4)
        ComputeStatistics(plots)
        ChartHelpers.PollForCancel()
        WriteReport(plots)
        AutoReportModule.ReadSectionList(0, RulerCount, Sections, Messages)
        ReportPanel.BuildProcSettingsReport(1, ReportObject)
BAIL:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
XERROR:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume BAIL
    End Sub

    Private Function VariableName(ByVal varNo As Integer) As String
        Dim factor As Global.Reporting.Factors.FactorType
        factor.Var.VarNo = varNo
        CellClassifier.SetFactorDefaults(factor)
        Return ProcDataHelpers.GetVarDisplayName(factor, VariableLabelCode, 0)
    End Function

    ''' <summary>
    ''' Turns the direction list and the margin into the tested bound. As in TwoSampleReport, the
    ''' first choice (higher values better) tests the upper tail (TailType 2) and the second the
    ''' lower tail (TailType 1). Superiority puts the bound the margin beyond the reference, and
    ''' non-inferiority the margin short of it, as ReportBuilder9 signs them for 416 and 415.
    ''' Equivalence tests the difference against both limits: the margin either side of zero for
    ''' the first choice, or the two limits given for the second.
    ''' </summary>
    Private Sub ReadHypothesis()
        Dim margin As Double = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(45).V(0)))
        Dim direction As Integer = CInt(PanelObjects(2).V(0))
        Select Case TestForm
            Case MarginForm.Superiority
                TailType = If(direction = 1, 1, 2)
                BoundValue = If(direction = 1, -margin, margin)
            Case MarginForm.NonInferiority
                TailType = If(direction = 1, 1, 2)
                BoundValue = If(direction = 1, margin, -margin)
            Case MarginForm.Equivalence
                If direction = 1 Then
                    Dim first As Double = SpecialFunctions.ToDouble2(PanelObjects(58).V(0))
                    Dim second As Double = SpecialFunctions.ToDouble2(PanelObjects(59).V(0))
                    LowerLimit = Math.Min(first, second)
                    UpperLimit = Math.Max(first, second)
                Else
                    LowerLimit = -margin
                    UpperLimit = margin
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reads the rows that pass the filter. A one-sample test keeps every non-missing value; a
    ''' paired test keeps the rows where both columns hold a value, and their differences.
    ''' </summary>
    Private Sub CollectSamples()
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        Dim cellOne, cellTwo As Object
        If rowCount < 1 Then rowCount = 1
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(89))
        ReDim ValuesOne(rowCount)
        ReDim ValuesTwo(rowCount)
        ReDim Differences(rowCount)
        MultiGroupAnalysis.ResetMean(SampleOne)
        MultiGroupAnalysis.ResetMean(SampleTwo)
        MultiGroupAnalysis.ResetMean(SampleDiff)
        FirstVariable.InternalType = ZENDEZO.Enums._InternalType.Numeric
        SecondVariable.InternalType = ZENDEZO.Enums._InternalType.Numeric
        For row As Integer = 1 To rowCount
            If row Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(row))
            End If
            If FilterEvaluator.CanShowRow(row, True) Then
                FirstVariable.Row = row
                cellOne = ProcDataHelpers.GetSheetValue(FirstVariable)
                If Not FirstVariable.IsMissing Then
                    If IsPaired Then
                        SecondVariable.Row = row
                        cellTwo = ProcDataHelpers.GetSheetValue(SecondVariable)
                        If Not SecondVariable.IsMissing Then
                            AddValue(SampleOne, ValuesOne, CDbl(cellOne))
                            AddValue(SampleTwo, ValuesTwo, CDbl(cellTwo))
                            AddValue(SampleDiff, Differences, CDbl(cellOne) - CDbl(cellTwo))
                        End If
                    Else
                        AddValue(SampleDiff, Differences, CDbl(cellOne))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>Mean holds the running sum until ComputeStatistics divides it.</summary>
    Private Shared Sub AddValue(ByRef sample As GroupSequentialModule.MeanType, ByRef values() As Double, ByVal value As Double)
        sample.N = sample.N + 1
        values(CInt(sample.N)) = value
        sample.Mean = sample.Mean + value
    End Sub

    ''' <summary>
    ''' Means, standard deviations and confidence limits of the samples; the t-test of the analysed
    ''' sample (the differences for a paired test, less the reference mean for a one-sample test)
    ''' against the bound or the two limits; the normality tests; the plots.
    ''' </summary>
    Private Sub ComputeStatistics(ByRef plots As RegressionModule.WmfNameType)
        Dim errorCode As Integer
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(88))
        ' MaxMoments sizes the sums of powers that FinishSample fills, so it is set first.
        CriticalValueTable.ResetOmnibusResult(NormTest)
        NormTest.MaxMoments = 4
        NormTest.SkewnessB1Z = 0.0#
        NormTest.B2prob = 1.0#
        FinishSample(SampleOne, ValuesOne)
        FinishSample(SampleTwo, ValuesTwo)
        MultiGroupAnalysis.ResetOneSampleTTest(LowerTest)
        MultiGroupAnalysis.ResetOneSampleTTest(UpperTest)
        FinishSample(SampleDiff, Differences)
        If SampleDiff.N <= 0 Then Exit Sub
        CriticalValueTable.ComputeMomentTests(SampleDiff.N, Moments, MomentMeans, NormTest)
        Dim sorted() As Double = DirectCast(Differences.Clone, Double())
        ArraySorter.SortLeadingDoubles(CInt(SampleDiff.N), sorted)
        ShapiroWilk.Compute(CInt(SampleDiff.N), sorted, SwValue, SwProb, errorCode)
        ' The plots of differences name no column, as the paired t-test draws them.
        Dim plotVariable As Integer = If(IsPaired, 0, FirstVariable.VarNo)
        If TestForm = MarginForm.Equivalence Then
            ' Two one-sided tests: above the lower limit (upper tail) and below the upper limit
            ' (lower tail).
            OneSampleTest(LowerLimit, LowerTest)
            OneSampleTest(UpperLimit, UpperTest)
        Else
            OneSampleTest(BoundValue, LowerTest)
        End If
        If ShowHistogram <> 0 Then
            plots.IdWmf = 1
            With plots.Wmf(1)
                PlotRenderer2.ShowHistogram("", PanelObjects(24).V(0), CInt(PanelObjects(25).V(0)), PanelObjects(24).PlotSubType, .NumPlots, .WmfName, CInt(SampleDiff.N), Differences, StringTable.ReadString(943908) & SampleName, SampleName, ReportPanel, plotVariable)
            End With
            ChartHelpers.PollForCancel()
        End If
        If ShowProbPlot <> 0 Then
            plots.IdWmf = 2
            With plots.Wmf(2)
                PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), VariableLabelCode, .NumPlots, .WmfName, CInt(SampleDiff.N), Differences, SampleName, ReportPanel, 1, 0.0#, plotVariable)
            End With
            ChartHelpers.PollForCancel()
        End If
        If ShowScatter <> 0 Then
            ShowPairScatter(plots)
            ChartHelpers.PollForCancel()
        End If
        If ShowSymmetry <> 0 Then
            ShowSymmetryPlot(plots, sorted)
            ChartHelpers.PollForCancel()
        End If
    End Sub

    ''' <summary>
    ''' The first column against the second, one point a pair, as the paired t-test draws it (the
    ''' second column on X).
    ''' </summary>
    Private Sub ShowPairScatter(ByRef plots As RegressionModule.WmfNameType)
        Dim maker As Reporting2.ScatPlotMakeType
        Dim n As Integer = CInt(SampleDiff.N)
        Dim xValues(n), yValues(n) As Object
        Dim groups(n) As Integer
        Dim rowLabels(n), groupNames(1) As String
        For i As Integer = 1 To n
            xValues(i) = ValuesTwo(i)
            yValues(i) = ValuesOne(i)
        Next
        maker.NumRows = n
        maker.NumGroups = 1
        maker.XVarNo = SecondVariable.VarNo
        maker.YVarNo = FirstVariable.VarNo
        plots.IdWmf = 3
        With plots.Wmf(3)
            CurveFitting.BuildScatterPlotInput(maker, .NumPlots, .WmfName, PanelObjects(35), CInt(PanelObjects(36).V(0)), xValues, yValues, Differences, groups, rowLabels, SecondName, FirstName, "", groupNames, ReportPanel)
        End With
    End Sub

    ''' <summary>
    ''' The symmetry plot of the paired t-test (ReportBuilder4.ExportWmf): the i-th smallest and
    ''' i-th largest sorted values paired, their spread on X and their midpoint on Y.
    ''' </summary>
    Private Sub ShowSymmetryPlot(ByRef plots As RegressionModule.WmfNameType, ByRef sorted() As Double)
        Dim n As Integer = CInt(SampleDiff.N)
        Dim half As Integer = n \ 2
        If n < 4 Then Exit Sub
        Dim parms As LegendStructures.SpInParmsType
        Dim points(half) As LegendStructures.PlotArrayType
        parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        parms.VariableLabels = VariableLabelCode
        parms.EditInteractive = CInt(PanelObjects(57).V(0))
        parms.NumGroups = 1
        ReDim parms.GroupName(1)
        parms.GroupName(1) = StringTable.ReadString(121486)
        parms.Labels.XVar = StringTable.ReadString(834020)
        parms.Labels.YVar = StringTable.ReadString(181901)
        parms.Labels.LabelT = StringTable.ReadString(596590)
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelY = parms.Labels.YVar
        parms.Labels.GroupLabel = StringTable.ReadString(26756)
        parms.OutMsg = parms.Labels.LabelT
        parms.Labels.LoadVariableInfo(0, 0, 0)
        parms.PlotSubType = PanelObjects(56).PlotSubType
        parms.ShowRadiusPct = PanelObjects(56).ShowRadiusPct
        parms.ShowAlpha = PanelObjects(56).ShowAlpha
        parms.ShowNoInt = PanelObjects(56).ShowNoInt
        parms.NumRows = half
        For i As Integer = 1 To half
            points(i).Text = i.ToString
            points(i).W = 1
            points(i).F = 1
            points(i).Group = 1
            points(i).X = sorted(n - i + 1) - sorted(i)
            points(i).Y = (sorted(n - i + 1) + sorted(i)) / 2
        Next
        plots.IdWmf = 4
        With plots.Wmf(4)
            PlotRenderer3.ShowScatterPlotDialog(parms, points, .NumPlots, .WmfName, PanelObjects(56).V(0), ReportPanel)
        End With
    End Sub

    ''' <summary>
    ''' Turns the running sum into the mean, trims the values to N and fills the sums of powers
    ''' (Moments(2) is the sum of squares) and the confidence limits of the mean.
    ''' </summary>
    Private Sub FinishSample(ByRef sample As GroupSequentialModule.MeanType, ByRef values() As Double)
        If sample.N <= 0 Then Exit Sub
        sample.Mean = sample.Mean / sample.N
        ReDim Preserve values(CInt(sample.N))
        MultiGroupAnalysis.ComputeSeriesSums(sample.N, values, sample.Mean, NormTest.MaxMoments, Moments, MomentMeans, ReportPanel)
        sample.SumSquares = Moments(2)
        sample.Alpha = Significance
        MultiGroupAnalysis.ComputeMeanInterval(sample)
    End Sub

    ''' <summary>
    ''' The one-sample t-test of the analysed mean less the reference against the bound, with the
    ''' one-sided limits TwoMeansTTest gives for a one-tailed test.
    ''' </summary>
    Private Sub OneSampleTest(ByVal bound As Double, ByRef result As GroupSequentialModule.Ttest1Type)
        result.HypoValue = bound
        result.Alpha = Alpha
        result.Diff = SampleDiff.Mean - ReferenceValue
        result.df = SampleDiff.N - 1
        result.StdDev = SampleDiff.StdDev
        result.SE = SampleDiff.SE
        If result.df < 1 Or result.SE <= 0 Then Exit Sub
        result.TValue = (result.Diff - result.HypoValue) / result.SE
        result.TprobBoth = DistributionFunctions.StudentTCdf(-System.Math.Abs(result.TValue), result.df) * 2
        result.TprobLower = DistributionFunctions.StudentTCdf(result.TValue, result.df)
        result.TprobUpper = 1 - result.TprobLower
        result.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(Alpha, result.df))
        result.UCL = result.Diff + result.TAlpha * result.SE
        result.LCL = result.Diff - result.TAlpha * result.SE
    End Sub

    Private Sub WriteReport(ByRef plots As RegressionModule.WmfNameType)
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(90))
        If ShowDescriptives <> 0 Then WriteDescriptives()
        If ShowTTest <> 0 And SampleDiff.N > 1 Then WriteTTest()
        If ShowSignedRank <> 0 And SampleDiff.N > 0 Then
            If TestForm = MarginForm.Equivalence Then
                WriteSignedRank(2, LowerLimit)
                WriteSignedRank(1, UpperLimit)
            Else
                WriteSignedRank(TailType, BoundValue)
            End If
        End If
        If ShowNormality <> 0 And SampleDiff.N > 0 Then WriteNormality()
        ' Histograms and probability plots are listed as TwoSampleReport lists them, the scatter
        ' and symmetry plots as the paired t-test lists them.
        ListPlots(plots, 1, 750657, 3, 9)
        ListPlots(plots, 2, 598701, 3, 9)
        ListPlots(plots, 3, 1210700, 79, 1)
        ListPlots(plots, 4, 1210743, 79, 1)
    End Sub

    Private Sub ListPlots(ByRef plots As RegressionModule.WmfNameType, ByVal index As Integer, ByVal titleId As Integer, ByVal second As Integer, ByVal third As Integer)
        With plots.Wmf(index)
            If .NumPlots > 0 Then
                ReportObject.FirstSectionTitle = 1
                AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(titleId), 2, second, third, .WmfName, RulerCount, Messages, Rulers, Sections, ReportObject)
            End If
        End With
    End Sub

    ''' <summary>The page heading: the variable, or the two variables and their difference.</summary>
    Private Sub FillPageTitle()
        ChartHelpers.PollForCancel()
        ReportObject.Ptt.Title = StringTable.ReadString(1401387)
        ReportObject.Ptt.Line1a = StringTable.ReadString(1396595)
        ReportObject.Ptt.Line1b = FirstName
        If IsPaired Then
            ReportObject.Ptt.Line2a = StringTable.ReadString(1396632)
            ReportObject.Ptt.Line2b = SecondName
            ReportObject.Ptt.Line3a = StringTable.ReadString(834020)
            ReportObject.Ptt.Line3b = SampleName
        Else
            ReportObject.Ptt.Line2a = ""
            ReportObject.Ptt.Line2b = ""
            ReportObject.Ptt.Line3a = ""
            ReportObject.Ptt.Line3b = ""
        End If
    End Sub

    Private Sub EndTable(ByVal justification As MatrixPrintHelpers.Defaults)
        AutoReportModule.ApplyKeepTogetherLayout(ReportObject, justification, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>The descriptive statistics table of TwoSampleReport: one row a sample.</summary>
    Private Sub WriteDescriptives()
        FillPageTitle()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, ReportObject)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209332), 0, StringTable.ReadString(130270), 0, "", 0, DefaultPrefix & StringTable.ReadString(29421), 0, DefaultPrefix & StringTable.ReadString(29421), 0, ReportObject)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1209377), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, ReportObject)
        If IsPaired Then
            WriteSampleRow(FirstName, SampleOne)
            WriteSampleRow(SecondName, SampleTwo)
        End If
        WriteSampleRow(SampleName, SampleDiff)
        EndTable(MatrixPrintHelpers.Defaults.Left)
    End Sub

    Private Sub WriteSampleRow(ByVal name As String, ByRef sample As GroupSequentialModule.MeanType)
        AutoReportModule.AppendValues(name, 0, sample.N, FieldWidth, ListSamples.FormatNumberValue(sample.Mean, NumberFormat), 0, ListSamples.FormatNumberValue(sample.StdDev, DecimalFormat), 0, ListSamples.FormatNumberValue(sample.SE, DecimalFormat), 0, ListSamples.FormatNumberValue(sample.TAlpha, ProbFormat), 0, ListSamples.FormatNumberValue(sample.LCL, NumberFormat), 0, ListSamples.FormatNumberValue(sample.UCL, NumberFormat), 0, ReportObject, "", 0)
    End Sub

    ''' <summary>
    ''' The t-test table of TwoSampleReport's WriteReportBody: the hypothesis lines of the tail
    ''' tested, then one row a test. Equivalence writes its two one-sided tests, each in the wording
    ''' of its tail; equivalence holds when both reject.
    ''' </summary>
    Private Sub WriteTTest()
        FillPageTitle()
        AutoReportModule.SetReportTitleOnly(Messages(63), 0, ReportObject)
        If TestForm = MarginForm.Equivalence Then
            WriteHypothesis(2, LowerLimit)
            WriteHypothesis(1, UpperLimit)
        Else
            WriteHypothesis(TailType, BoundValue)
        End If
        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993288), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & Alpha.ToString() & StringTable.ReadString(244240), 0, ReportObject)
        If TestForm = MarginForm.Equivalence Then
            WriteTestRow(2, LowerTest)
            WriteTestRow(1, UpperTest)
        Else
            WriteTestRow(TailType, LowerTest)
        End If
        AutoReportModule.SetColumnJustifications(New Integer() {4, 5, 6}, MatrixPrintHelpers.Defaults.Center, ReportObject)
        EndTable(MatrixPrintHelpers.Defaults.Left)
    End Sub

    ''' <summary>
    ''' TwoSampleReport prints its bound without sign: -margin under the lower-tail wording, +margin
    ''' under the upper-tail one. ShownBound keeps that rule for bounds of either sign.
    ''' </summary>
    Private Shared Function ShownBound(ByVal tail As Integer, ByVal bound As Double) As String
        Return Format(If(tail = 1, -bound, bound), "")
    End Function

    Private Sub WriteHypothesis(ByVal tail As Integer, ByVal bound As Double)
        Select Case tail
            Case 1
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395108), 0, ReportObject, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & FirstName & StringTable.ReadString(1400836) & SecondName & StringTable.ReadString(1400896) & ShownBound(tail, bound), 0, ReportObject, 3)
            Case 2
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395031), 0, ReportObject, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & FirstName & StringTable.ReadString(1400885) & SecondName & StringTable.ReadString(1400847) & ShownBound(tail, bound), 0, ReportObject, 3)
        End Select
    End Sub

    ''' <summary>
    ''' One test row: difference, SE, p-value of the tail tested, df, t, and the decision against
    ''' alpha (Choose 1 blank, 2 reject, 3 do not reject, as in TwoSampleReport).
    ''' </summary>
    Private Sub WriteTestRow(ByVal tail As Integer, ByRef result As GroupSequentialModule.Ttest1Type)
        Dim label As String
        If tail = 1 Then
            MultiGroupAnalysis.ClassifyBound(result.TValue, result.TprobLower, _valueCell, _probCell, Alpha, _decision)
            label = StringTable.ReadString(1401345) & ShownBound(tail, result.HypoValue)
        Else
            MultiGroupAnalysis.ClassifyBound(result.TValue, result.TprobUpper, _valueCell, _probCell, Alpha, _decision)
            label = StringTable.ReadString(1401366) & ShownBound(tail, result.HypoValue)
        End If
        AutoReportModule.AppendValues(label, 0, ListSamples.FormatNumberValue(result.Diff, NumberFormat), 0, ListSamples.FormatNumberValue(result.SE, DecimalFormat), 0, ListSamples.FormatNumberValue(_valueCell, ProbFormat), 0, ListSamples.FormatNumberValue(result.df, StringTable.ReadString(5922)), 0, ListSamples.FormatNumberValue(_probCell, ZeroFormat), 0, Choose(_decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)
    End Sub

    ''' <summary>
    ''' The Wilcoxon signed-rank test of the sample against the reference plus the bound, written as
    ''' the paired t-test writes it (ReportBuilder4): the rank summary, then the exact, normal and
    ''' corrected rows chosen, each for the tail tested (1 lower, 2 upper).
    ''' </summary>
    Private Sub WriteSignedRank(ByVal tail As Integer, ByVal bound As Double)
        Dim hypothesis As Double = ReferenceValue + bound
        Dim label As String = StringTable.ReadString(If(tail = 1, 1210526, 1210557)) & Format(hypothesis, "")
        Plots.ComputeSignedRankTest(CInt(SampleDiff.N), Differences, hypothesis, SignedRank, ReportPanel)
        FillPageTitle()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(596526), 0, ReportObject)
        AutoReportModule.SetTableSubTitle(StringTable.ReadString(1208626), ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0, StringTable.ReadString(132686), 0, StringTable.ReadString(843120), 0, StringTable.ReadString(826689), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(843864), 0, StringTable.ReadString(843881), 0, StringTable.ReadString(843851), 0, ReportObject)
        AutoReportModule.AppendValues(SignedRank.SumRanks, FieldWidth, SignedRank.MeanRanks, FieldWidth, SignedRank.StddevRanks, FieldWidth, SignedRank.NumZeros, FieldWidth, SignedRank.NumTieSets, FieldWidth, SignedRank.Multiplicity, FieldWidth, ReportObject, "", 0)
        If ShowExact + ShowNormalApprox + ShowCorrected = 0 Then
            EndTable(MatrixPrintHelpers.Defaults.Left)
            Exit Sub
        End If
        ReportObject.AutoReport.LinesOnReportAdjustment = 11 + 4 * (ShowExact + ShowNormalApprox + ShowCorrected)
        AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.KeepWithNext, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(596526), 0, ReportObject)
        AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), ReportObject)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(822485), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & ListSamples.FormatNumberValue(Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(244240), 0, ReportObject)
        ' The exact probability stands only without tie sets, as in the paired t-test.
        If ShowExact <> 0 Then WriteRankRow(999509, label, Nothing, If(SignedRank.NumTieSets = 0, TailOf(SignedRank.ExactProb, tail), Nothing))
        If ShowNormalApprox <> 0 Then WriteRankRow(761121, label, TailOf(SignedRank.Z, tail), TailOf(SignedRank.ZProb, tail))
        If ShowCorrected <> 0 Then WriteRankRow(999522, label, TailOf(SignedRank.zcc, tail), TailOf(SignedRank.ZccProb, tail))
        If ShowExact <> 0 Then AutoReportModule.AddFooterText(StringTable.ReadString(1208708), 0, ReportObject, 0)
        AutoReportModule.SetColumnJustifications(New Integer() {3, 4}, MatrixPrintHelpers.Defaults.Center, ReportObject)
        AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.EndOfGroup, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Shared Function TailOf(ByRef value As GroupSequentialModule.Hypo2Type, ByVal tail As Integer) As Object
        Return If(tail = 1, value.Lower, value.Upper)
    End Function

    ''' <summary>
    ''' A blank statistic or probability leaves its cell and the decision empty; -1.7E+308 is the
    ''' signed-rank routines' mark for no result (the exact test above its table size).
    ''' </summary>
    Private Sub WriteRankRow(ByVal labelId As Integer, ByVal hypothesis As String, ByVal statistic As Object, ByVal probability As Object)
        Dim decision As String = ""
        If probability IsNot Nothing AndAlso CDbl(probability) = -1.7E+308 Then probability = Nothing
        If probability IsNot Nothing Then decision = If(CDbl(probability) <= Alpha, StringTable.ReadString(202321), StringTable.ReadString(202328))
        AutoReportModule.AppendValues(StringTable.ReadString(labelId), 0, hypothesis, 0, If(statistic Is Nothing, "", ListSamples.FormatNumberValue(statistic, ProbFormat)), 0, If(probability Is Nothing, "", ListSamples.FormatNumberValue(probability, ZeroFormat)), 0, decision, 0, ReportObject, "", 0)
    End Sub

    ''' <summary>The normality table of TwoSampleReport for the analysed sample, judged at ProbeValue.</summary>
    Private Sub WriteNormality()
        FillPageTitle()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & SampleName, 0, ReportObject)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportObject)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, StringTable.ReadString(918874) & ListSamples.FormatNumberValue(ProbeValue, StringTable.ReadString(293613)) & StringTable.ReadString(244240), 0, ReportObject)
        WriteNormalityRow(918330, SwValue, SwProb)
        WriteNormalityRow(423334, NormTest.SkewnessB1Z, NormTest.Sb1Prob)
        WriteNormalityRow(423351, NormTest.KurtosisB2Z, NormTest.B2prob)
        WriteNormalityRow(1002449, NormTest.OmniK, NormTest.OmniProb)
        AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportObject)
        EndTable(MatrixPrintHelpers.Defaults.Center)
    End Sub

    Private Sub WriteNormalityRow(ByVal labelId As Integer, ByVal statistic As Double, ByVal probability As Double)
        MultiGroupAnalysis.ClassifyBound(statistic, probability, _valueCell, _probCell, ProbeValue, _decision, ProbFormat, ZeroFormat)
        AutoReportModule.AppendValues(StringTable.ReadString(labelId), 0, _valueCell, FieldWidth, _probCell, FieldWidth, Choose(_decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)
    End Sub

End Class
End Namespace
