Namespace Reporting
''' <summary>
''' The one-sample and paired t-tests against a margin that the procedure window runs as
''' TTest1NI (411), TTest1Sup (412), TTest1Eq (413), TTestPairedSup (410), TTestPairedEq (312) and
''' TTestPairedNI (313). Their panels hold the same slots at the same places: 16 the variable (the
''' first one of a pair), 17 the reference mean of a one-sample test or the second variable of a
''' pair, 2 the direction list, 45 the margin, 58 and 59 the two equivalence limits, 46 the alpha
''' level, 53 the confidence level, 7 to 10 the number formats, 21 the descriptive statistics, 22
''' the t-test, 40 the normality tests with their level in 41, 63 the histogram (24, 25) and 64 the
''' probability plot (28, 29). A paired test is the one-sample test of the differences of its two
''' columns against zero. The steps and report rows are those of the two-sample member
''' TwoSampleReport (414) for the same rows.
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
        ' No string table of the program covers these procedure ids, so the notes and section
        ' names read from Messages stay empty.
        ReDim Messages(95)
        On Error GoTo XERROR
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(7).V(0), FieldWidth)
        DecimalFormat = ListSamples.BuildPatternForLevel(PanelObjects(8).V(0), FieldWidth)
        ZeroFormat = ListSamples.BuildPatternForLevel(PanelObjects(9).V(0), FieldWidth)
        ProbFormat = ListSamples.BuildPatternForLevel(PanelObjects(10).V(0), FieldWidth)
        FieldWidth = 2
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        FirstVariable.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(16).V(0))
        FirstName = VariableName(FirstVariable.VarNo)
        If IsPaired Then
            SecondVariable.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(17).V(0))
            If FirstVariable.VarNo <= 0 Or SecondVariable.VarNo <= 0 Then GoTo BAIL
            SecondName = VariableName(SecondVariable.VarNo)
            ReferenceValue = 0
            ' The differences are named as the page title names the difference of two samples.
            SampleName = StringTable.ReadString(37525) & FirstName & StringTable.ReadString(1210901) & SecondName & StringTable.ReadString(37224)
        Else
            If FirstVariable.VarNo <= 0 Then GoTo BAIL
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
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ChartHelpers.PollForCancel()
        CollectSamples()
        ChartHelpers.PollForCancel()
        plots.AllocateWmfNames(3)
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
                PlotRenderer2.ShowHistogram("", PanelObjects(24).V(0), CInt(PanelObjects(25).V(0)), PanelObjects(24).PlotSubType, .NumPlots, .WmfName, CInt(SampleDiff.N), Differences, StringTable.ReadString(943908) & SampleName, SampleName, ReportPanel, FirstVariable.VarNo)
            End With
            ChartHelpers.PollForCancel()
        End If
        If ShowProbPlot <> 0 Then
            plots.IdWmf = 2
            With plots.Wmf(2)
                PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), VariableLabelCode, .NumPlots, .WmfName, CInt(SampleDiff.N), Differences, SampleName, ReportPanel, 1, 0.0#, FirstVariable.VarNo)
            End With
            ChartHelpers.PollForCancel()
        End If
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
        If ShowNormality <> 0 And SampleDiff.N > 0 Then WriteNormality()
        ' The plot lists as TwoSampleReport lists them: histograms, then probability plots.
        With plots.Wmf(1)
            If .NumPlots > 0 Then
                ReportObject.FirstSectionTitle = 1
                AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(750657), 2, 3, 9, .WmfName, RulerCount, Messages, Rulers, Sections, ReportObject)
            End If
        End With
        With plots.Wmf(2)
            If .NumPlots > 0 Then
                ReportObject.FirstSectionTitle = 1
                AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(598701), 2, 3, 9, .WmfName, RulerCount, Messages, Rulers, Sections, ReportObject)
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

    Private Sub WriteHypothesis(ByVal tail As Integer, ByVal bound As Double)
        Select Case tail
            Case 1
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395108), 0, ReportObject, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & FirstName & StringTable.ReadString(1400836) & SecondName & StringTable.ReadString(1400896) & Format(Math.Abs(bound), ""), 0, ReportObject, 3)
            Case 2
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395031), 0, ReportObject, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & FirstName & StringTable.ReadString(1400885) & SecondName & StringTable.ReadString(1400847) & Format(Math.Abs(bound), ""), 0, ReportObject, 3)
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
            label = StringTable.ReadString(1401345) & Format(Math.Abs(result.HypoValue), "")
        Else
            MultiGroupAnalysis.ClassifyBound(result.TValue, result.TprobUpper, _valueCell, _probCell, Alpha, _decision)
            label = StringTable.ReadString(1401366) & Format(Math.Abs(result.HypoValue), "")
        End If
        AutoReportModule.AppendValues(label, 0, ListSamples.FormatNumberValue(result.Diff, NumberFormat), 0, ListSamples.FormatNumberValue(result.SE, DecimalFormat), 0, ListSamples.FormatNumberValue(_valueCell, ProbFormat), 0, ListSamples.FormatNumberValue(result.df, StringTable.ReadString(5922)), 0, ListSamples.FormatNumberValue(_probCell, ZeroFormat), 0, Choose(_decision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)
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
