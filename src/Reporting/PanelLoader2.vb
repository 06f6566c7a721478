Namespace Reporting
''' <summary>
''' Procedure 24 of the procedure window: the descriptive statistics. Its panel
''' (ControlLayoutBuilder.BuildDialogPage, case 24) is the one the normality tests (331) cut down,
''' and its message table (MessageTable, set 24) is theirs but for the title: 1 the variables with
''' the transformation 2 and its value 3, 4 to 8 the break variables (read as NormalityTestsType
''' reads them), 15 the width of the number formats, 74, 76 and 75 the formats of the mean, of the
''' values and of the statistics (the labels the reference intervals, 399, read as their formats
''' of the mean and of the values, and that NormalityTestsType reads as its statistics), 16 the
''' table of descriptive statistics (section 91 of the table, as ReferenceIntervals names its
''' descriptive statistics), 45 the normality tests, 48 the histogram (28, 29) and 49 the
''' probability plot (24, 25). The other report boxes (17 to 20, 42 to 44, 46) name their
''' sections only by hidden labels, so they stay unread.
''' </summary>
Friend NotInheritable Class PanelLoader2

    Private PanelObjects() As Reporting2.PanelObjType
    Private ReportPanel As ZENDEZO.PanelFrm
    Private ReportObject As Reporting2.HeType
    Private Messages() As String
    Private Rulers(3) As Reporting2.RulerType
    Private RulerCount As Integer
    Private Sections() As Reporting2.SectionListType
    Private MeanFormat As String
    Private DataFormat As String
    Private StatFormat As String
    Private ProbFormat As String
    Private VariableLabelCode As Integer
    Private FlagValue As Integer
    Private Factors() As Factors.FactorType
    Private NumFactors As Integer
    Private BreakParms As Reporting2.BreakParmType
    Private BreakFactors(5) As Factors.FactorType
    Private BreakTable(,) As Object
    Private SampleNames As New List(Of String)
    Private SampleValues As New List(Of Double())
    Private SampleVars As New List(Of Integer)

    Friend Sub LoadPanelData(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        RunDescriptives(PNum, PList, PanelF1, 1, 3, 2, New Integer() {4, 5, 6, 7, 8}, 15, 74, 76, 75, 0, 16, 45, 48, 49)
    End Sub

    ''' <summary>
    ''' Reads the panel at the slots given, collects each variable in each break cell, and writes
    ''' the sections the panel asks for: the descriptive statistics table, the normality tests of
    ''' NormalityTestsType, and its histograms and probability plots.
    ''' </summary>
    Friend Sub RunDescriptives(ByVal PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm, ByVal varSlot As Integer, ByVal valueSlot As Integer, ByVal transformSlot As Integer, ByVal breakSlots() As Integer, ByVal widthSlot As Integer, ByVal meanFormatSlot As Integer, ByVal dataFormatSlot As Integer, ByVal statFormatSlot As Integer, ByVal probFormatSlot As Integer, ByVal descriptivesSlot As Integer, ByVal normalitySlot As Integer, ByVal histogramSlot As Integer, ByVal probPlotSlot As Integer)
        Dim plots As RegressionModule.WmfNameType
        PanelObjects = PList
        ReportPanel = PanelF1
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim Sections(1)
        On Error GoTo XERROR
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        StringTables2.LoadStringTable(PNum, Messages)
        Dim width As Integer = If(CInt(PanelObjects(widthSlot).V(0)) = 1, 0, 2)
        StatFormat = ListSamples.BuildZeroPattern(CInt(PanelObjects(statFormatSlot).V(0)), width)
        ' A panel without a format of the probabilities gives them the format of the statistics.
        ProbFormat = If(probFormatSlot > 0, ListSamples.BuildZeroPattern(CInt(PanelObjects(probFormatSlot).V(0)), width), StatFormat)
        If descriptivesSlot > 0 Then
            MeanFormat = ListSamples.BuildZeroPattern(CInt(PanelObjects(meanFormatSlot).V(0)), width)
            DataFormat = ListSamples.BuildZeroPattern(CInt(PanelObjects(dataFormatSlot).V(0)), width)
        End If
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        ProcDataHelpers.InitializeFactors(PanelObjects(varSlot).V(0), PanelObjects(valueSlot).V(0), PanelObjects(transformSlot).V(0), NumFactors, Factors)
        If NumFactors <= 0 Then GoTo BAIL
        If ProcDataHelpers.GetNonEmptyRowCount() <= 0 Then GoTo BAIL
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        AutoReportModule.ResetPageTitle(ReportObject.Ptt)
        BreakParms.MaxBreaks = 5
        For j As Integer = 1 To breakSlots.Length
            BreakFactors(j).Varin = SpecParser.ParseSingleIndex(0, PanelObjects(breakSlots(j - 1)).V(0))
        Next
        CellClassifier.MLBreaks(BreakParms, BreakFactors, BreakTable, False, False, 0, True)
        For f As Integer = 1 To NumFactors
            For cell As Integer = 1 To Math.Max(1, If(BreakParms.NumVars = 0, 1, BreakParms.NumBreaks))
                ChartHelpers.PollForCancel()
                Dim column As Values.ValueType = Factors(f).Var
                Dim sample() As Double = NormalityTestsType.CellValues(column, cell, BreakParms, BreakFactors, BreakTable)
                If sample.Length > 1 Then
                    SampleNames.Add(NormalityTestsType.CellName(Factors(f), VariableLabelCode, BreakParms, BreakFactors, BreakTable, cell))
                    SampleValues.Add(sample)
                    SampleVars.Add(column.VarNo)
                End If
            Next
        Next
        If descriptivesSlot > 0 AndAlso PanelObjects(descriptivesSlot).V(0) <> 0 Then WriteDescriptives()
        plots.AllocateWmfNames(2)
        For i As Integer = 0 To SampleNames.Count - 1
            ChartHelpers.PollForCancel()
            Dim name As String = SampleNames(i)
            Dim sample() As Double = SampleValues(i)
            Dim n As Integer = sample.Length - 1
            If PanelObjects(normalitySlot).V(0) <> 0 Then
                ' Declared inside the loop, each sample starts from fresh results.
                Dim normTest As NormalityTests.NormTestType = Nothing
                Dim sw As Double = 0
                Dim swProb As Double = 0
                NormalityTestsType.ComputeNormality(n, sample, normTest, sw, swProb, ReportPanel)
                NormalityTestsType.WriteNormality(name, normTest, sw, swProb, StatFormat, ProbFormat, ReportObject)
            End If
            NormalityTestsType.DrawPlots(PanelObjects, PanelObjects(histogramSlot).V(0), PanelObjects(probPlotSlot).V(0), n, sample, name, SampleVars(i), VariableLabelCode, ReportPanel, plots)
        Next
        ' Histograms and probability plots are listed as TwoSampleReport lists them.
        NormalityTestsType.ListPlotSection(plots.Wmf(1), StringTable.ReadString(750657), 3, 9, RulerCount, Messages, Rulers, Sections, ReportObject)
        NormalityTestsType.ListPlotSection(plots.Wmf(2), StringTable.ReadString(598701), 3, 9, RulerCount, Messages, Rulers, Sections, ReportObject)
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

    ''' <summary>
    ''' The descriptive statistics table of the reference intervals (ReferenceIntervals.BuildPageOne):
    ''' a row a variable and break cell with the count, mean, median, standard deviation,
    ''' interquartile range, minimum and maximum, each computed as the data window's descriptive
    ''' statistics compute it (ProcDataHelpers.RunAnalysisWorker).
    ''' </summary>
    Private Sub WriteDescriptives()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, ReportObject)
        AutoReportModule.WriteSectionList(111, 91, RulerCount, Sections)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(529474), 0, StringTable.ReadString(919226), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(200780), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(145225), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(423122), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, ReportObject)
        For i As Integer = 0 To SampleNames.Count - 1
            Dim sorted() As Double = DirectCast(SampleValues(i).Clone, Double())
            Dim n As Integer = sorted.Length - 1
            ArraySorter.SortLeadingDoubles(n, sorted)
            Dim mean, deviation As Double
            OutlierTests.MeanAndDeviation(n, sorted, mean, deviation)
            ' The standard deviation needs two values, as the data window computes it.
            Dim stdDev As String = If(n > 1, ListSamples.FormatNumberValue(deviation, StatFormat), "")
            Dim median As Double = StatisticsCalc.InterpolatedPercentile(1, 0.5, n, sorted)
            Dim iqr As Double = StatisticsCalc.InterpolatedPercentile(1, 0.75, n, sorted) - StatisticsCalc.InterpolatedPercentile(1, 0.25, n, sorted)
            AutoReportModule.AppendValues(SampleNames(i), 0, n, 0, ListSamples.FormatNumberValue(mean, MeanFormat), 0, ListSamples.FormatNumberValue(median, DataFormat), 0, stdDev, 0, ListSamples.FormatNumberValue(iqr, DataFormat), 0, ListSamples.FormatNumberValue(sorted(1), DataFormat), 0, ListSamples.FormatNumberValue(sorted(n), DataFormat), 0, ReportObject, "", 0)
        Next
        AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
