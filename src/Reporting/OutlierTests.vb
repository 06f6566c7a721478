Namespace Reporting
''' <summary>
''' Procedure 311 of the procedure window: Grubbs' outlier test (the menu items P_311_GrubbsTest1).
''' Its panel (PageBuilder2, case 311) holds: 1 the input-type row (the data-input row of the box
''' plot, procedure 12), then, in the order the inputs are built, 5 one column, 7 a response column
''' with 4 its group column, and 3 or 2 several columns; 15 the largest share of outliers in percent
''' and 16 their largest number (the two caps the descriptive statistics put on the Grubbs steps),
''' 18 the alternative (the test type GrubbsCalc takes: 0 two-sided, 1 lower, 2 upper), 40 the
''' alpha level, 35, 32, 34 and 33 the number formats, 37 the descriptive statistics, 22 the test
''' and 48 the probability plot (28, 29). Each sample is tested as the descriptive statistics test
''' a column (ProcDataHelpers.RunAnalysisWorker): the most extreme value is tested and removed,
''' step after step, and every value removed up to the last significant step is an outlier.
''' </summary>
Friend NotInheritable Class OutlierTests

    Private PanelObjects() As Reporting2.PanelObjType
    Private ReportPanel As ZENDEZO.PanelFrm
    Private ReportObject As Reporting2.HeType
    Private Messages() As String
    Private Rulers(3) As Reporting2.RulerType
    Private RulerCount As Integer
    Private Sections() As Reporting2.SectionListType
    Private NumberFormat As String
    Private DecimalFormat As String
    Private StatFormat As String
    Private ProbFormat As String
    Private FieldWidth As Integer
    Private VariableLabelCode As Integer
    Private FlagValue As Integer
    Private Outlier As Factors.OutlierType
    Private MaxPercent As Double
    Private MaxCount As Integer
    Private ShowDescriptives As Integer
    Private ShowTest As Integer
    Private ShowProbPlot As Integer
    Private SampleNames() As String
    Private SampleValues()() As Double
    Private SampleRows()() As Double
    Private SampleCount As Integer

    Friend Sub RunOutlierAnalysis(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Dim plots As RegressionModule.WmfNameType
        PanelObjects = PList
        ReportPanel = PanelF1
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim Sections(1)
        ' No string table of the program covers procedure 311, so the section names stay empty.
        ReDim Messages(95)
        On Error GoTo XERROR
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(35).V(0), FieldWidth)
        DecimalFormat = ListSamples.BuildPatternForLevel(PanelObjects(32).V(0), FieldWidth)
        StatFormat = ListSamples.BuildPatternForLevel(PanelObjects(34).V(0), FieldWidth)
        ProbFormat = ListSamples.BuildPatternForLevel(PanelObjects(33).V(0), FieldWidth)
        FieldWidth = 2
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        Outlier.HypoType = CInt(PanelObjects(18).V(0))
        Outlier.Alpha = SpecialFunctions.ToDouble2(PanelObjects(40).V(0))
        MaxPercent = SpecialFunctions.ToDouble2(PanelObjects(15).V(0))
        MaxCount = CInt(SpecialFunctions.ToDouble2(PanelObjects(16).V(0)))
        ShowDescriptives = PanelObjects(37).V(0)
        ShowTest = PanelObjects(22).V(0)
        ShowProbPlot = PanelObjects(48).V(0)
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        AutoReportModule.ResetPageTitle(ReportObject.Ptt)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ChartHelpers.PollForCancel()
        If Not CollectSamples() Then GoTo BAIL
        plots.AllocateWmfNames(1)
        For sample As Integer = 1 To SampleCount
            ChartHelpers.PollForCancel()
            WriteSample(sample, plots)
        Next
        NormalityTestsType.ListPlotSection(plots.Wmf(1), StringTable.ReadString(598701), 3, 9, RulerCount, Messages, Rulers, Sections, ReportObject)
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
        Return DisplayName(varNo, VariableLabelCode)
    End Function

    ''' <summary>A sample of one group, named as the Deming report names a group.</summary>
    Friend Shared Function GroupTitle(ByVal name As String, ByVal groupName As String, ByVal value As Object) As String
        Return name & StringTable.ReadString(938334) & groupName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(value), False)
    End Function

    ''' <summary>A column's name as the reports show it, under the label setting of the sizes.</summary>
    Friend Shared Function DisplayName(ByVal varNo As Integer, ByVal labelCode As Integer) As String
        Dim factor As Global.Reporting.Factors.FactorType
        factor.Var.VarNo = varNo
        CellClassifier.SetFactorDefaults(factor)
        Return ProcDataHelpers.GetVarDisplayName(factor, labelCode, 0)
    End Function

    ''' <summary>
    ''' Reads the samples the input type names: one column, a response column split by the values
    ''' of its group column, or each of several columns. Rows that the filter hides or that hold no
    ''' value are left out; the sheet row of each value is kept for the report.
    ''' </summary>
    Private Function CollectSamples() As Boolean
        Dim varList() As Integer
        Dim numVars As Integer
        Dim response As Values.ValueType
        Dim grouping As Values.ValueType
        Dim groupKeys As New List(Of String)
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        SampleCount = 0
        ReDim SampleNames(0)
        ReDim SampleValues(0)
        ReDim SampleRows(0)
        Select Case CInt(PanelObjects(1).V(0))
            Case 0
                response.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(5).V(0))
                If response.VarNo <= 0 Then Return False
                AddSample(VariableName(response.VarNo))
                CollectColumn(response, 1, rowCount)
            Case 1
                response.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(7).V(0))
                grouping.VarNo = SpecParser.ParseSingleIndex(1, PanelObjects(4).V(0))
                If response.VarNo <= 0 Or grouping.VarNo <= 0 Then Return False
                response.InternalType = ZENDEZO.Enums._InternalType.Numeric
                grouping.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                Dim responseName As String = VariableName(response.VarNo)
                Dim groupName As String = VariableName(grouping.VarNo)
                For row As Integer = 1 To rowCount
                    If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
                    If FilterEvaluator.CanShowRow(row, True) Then
                        response.Row = row
                        grouping.Row = row
                        Dim cell As Object = ProcDataHelpers.GetSheetValue(response)
                        Dim key As Object = ProcDataHelpers.GetSheetValue(grouping)
                        If Not response.IsMissing And Not grouping.IsMissing Then
                            Dim index As Integer = groupKeys.IndexOf(CStr(key)) + 1
                            If index = 0 Then
                                groupKeys.Add(CStr(key))
                                AddSample(GroupTitle(responseName, groupName, key))
                                index = SampleCount
                            End If
                            AddValue(index, CDbl(cell), row)
                        End If
                    End If
                Next
            Case Else
                SpecParser.ParseIndexList(1, If(CInt(PanelObjects(1).V(0)) = 2, PanelObjects(3).V(0), PanelObjects(2).V(0)), GlobalSettings.FirstRowIndex, numVars, varList, False, "")
                If numVars < 1 Then Return False
                For i As Integer = 1 To numVars
                    response.VarNo = varList(i)
                    AddSample(VariableName(response.VarNo))
                    CollectColumn(response, SampleCount, rowCount)
                Next
        End Select
        Return SampleCount > 0
    End Function

    Private Sub AddSample(ByVal name As String)
        SampleCount += 1
        ReDim Preserve SampleNames(SampleCount)
        ReDim Preserve SampleValues(SampleCount)
        ReDim Preserve SampleRows(SampleCount)
        SampleNames(SampleCount) = name
        ' Index 0 stays unused: the Grubbs steps read from 1.
        SampleValues(SampleCount) = New Double(0) {}
        SampleRows(SampleCount) = New Double(0) {}
    End Sub

    Private Sub AddValue(ByVal sample As Integer, ByVal value As Double, ByVal row As Integer)
        Dim n As Integer = SampleValues(sample).Length
        ReDim Preserve SampleValues(sample)(n)
        ReDim Preserve SampleRows(sample)(n)
        SampleValues(sample)(n) = value
        SampleRows(sample)(n) = row
    End Sub

    Private Sub CollectColumn(ByRef column As Values.ValueType, ByVal sample As Integer, ByVal rowCount As Integer)
        column.InternalType = ZENDEZO.Enums._InternalType.Numeric
        For row As Integer = 1 To rowCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) Then
                column.Row = row
                Dim cell As Object = ProcDataHelpers.GetSheetValue(column)
                If Not column.IsMissing Then AddValue(sample, CDbl(cell), row)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Tests one sample step by step and writes its sections. The number of steps is the share
    ''' of the count in percent, capped by the largest number and held within 1 and the count, as
    ''' the descriptive statistics cap it; the steps need more than three values and a spread.
    ''' </summary>
    Private Sub WriteSample(ByVal sample As Integer, ByRef plots As RegressionModule.WmfNameType)
        Dim values() As Double = SampleValues(sample)
        Dim n As Integer = values.Length - 1
        Dim mean, stdDev As Double
        MeanAndDeviation(n, values, mean, stdDev)
        If ShowDescriptives <> 0 Then WriteDescriptives(SampleNames(sample), n, mean, stdDev)
        If ShowTest <> 0 And n > 3 And stdDev > 0 Then
            Outlier.SumCnt = n
            Outlier.MaxOutliers = Math.Min(CInt(Int(MaxPercent / 100 * n)), MaxCount)
            If Outlier.MaxOutliers < 1 Then Outlier.MaxOutliers = 1
            If Outlier.MaxOutliers > n Then Outlier.MaxOutliers = n
            ' The statistic's t has N - 2 degrees of freedom, so a step needs three values left.
            If Outlier.MaxOutliers > n - 2 Then Outlier.MaxOutliers = n - 2
            Dim stepValues(Outlier.MaxOutliers), stepStats(Outlier.MaxOutliers), stepProbs(Outlier.MaxOutliers), stepRows(Outlier.MaxOutliers) As Double
            Dim workValues() As Double = DirectCast(values.Clone, Double())
            Dim workRows() As Double = DirectCast(SampleRows(sample).Clone, Double())
            Dim remaining As Integer = n
            Dim removed As Integer
            Dim significant As Integer = 0
            For stepNo As Integer = 1 To Outlier.MaxOutliers
                ' GrubbsCalc names no value when the values left are all equal; the steps end there.
                removed = 0
                ZENDEZO.OutlierTestsSubs.GrubbsCalc(Outlier.HypoType, remaining, workValues, stepValues(stepNo), stepStats(stepNo), stepProbs(stepNo), removed)
                If removed = 0 Then
                    ReDim Preserve stepValues(stepNo - 1), stepStats(stepNo - 1), stepProbs(stepNo - 1), stepRows(stepNo - 1)
                    Exit For
                End If
                stepRows(stepNo) = workRows(removed)
                If stepProbs(stepNo) < Outlier.Alpha Then significant = stepNo
                ' The row numbers go through the same removal as the values.
                Dim rowsLeft As Integer = remaining
                ZENDEZO.OutlierTestsSubs.GrubbsUpdate(rowsLeft, workRows, removed)
                ZENDEZO.OutlierTestsSubs.GrubbsUpdate(remaining, workValues, removed)
            Next
            WriteTest(SampleNames(sample), stepValues, stepRows, stepStats, stepProbs, significant)
        End If
        If ShowProbPlot <> 0 And n > 0 Then
            plots.IdWmf = 1
            With plots.Wmf(1)
                PlotRenderer2.ShowProbPlot(PanelObjects(28), PanelObjects(29), VariableLabelCode, .NumPlots, .WmfName, n, values, SampleNames(sample), ReportPanel, 1, 0.0#, 0)
            End With
        End If
    End Sub

    ''' <summary>The mean of values(1..n) and their standard deviation (divided by n - 1; 0 for fewer than two values).</summary>
    Friend Shared Sub MeanAndDeviation(ByVal n As Integer, ByRef values() As Double, ByRef mean As Double, ByRef stdDev As Double)
        mean = 0
        stdDev = 0
        For i As Integer = 1 To n
            mean += values(i)
        Next
        If n > 0 Then mean /= n
        For i As Integer = 1 To n
            stdDev += (values(i) - mean) ^ 2
        Next
        If n > 1 Then stdDev = Math.Sqrt(stdDev / (n - 1)) Else stdDev = 0
    End Sub

    Private Sub EndTable(ByVal justification As MatrixPrintHelpers.Defaults)
        AutoReportModule.ApplyKeepTogetherLayout(ReportObject, justification, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>The summary row of the Deming report (DemingReportBuilder.WriteGroupMoments): count, mean, standard deviation, variance and coefficient of variation.</summary>
    Private Sub WriteDescriptives(ByVal name As String, ByVal n As Integer, ByVal mean As Double, ByVal stdDev As Double)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(294830), 0, ReportObject)
        AutoReportModule.Invoke(StringTable.ReadString(718476), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1030626), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(1030637), 0, ReportObject)
        AutoReportModule.AppendValues(name, 0, n, 0, ListSamples.FormatNumberValue(mean, NumberFormat), 0, ListSamples.FormatNumberValue(stdDev, DecimalFormat), 0, ListSamples.FormatNumberValue(stdDev * stdDev, DecimalFormat), 0, ListSamples.FormatNumberValue(stdDev / mean, DecimalFormat), 0, ReportObject, "", 0)
        EndTable(MatrixPrintHelpers.Defaults.Center)
    End Sub

    ''' <summary>
    ''' One row a step: the value removed with its sheet row (written as the descriptive statistics
    ''' write an outlier), the Grubbs statistic, its probability, and the decision: the values
    ''' removed up to the last step below alpha are outliers (the rule of the descriptive
    ''' statistics; 202321 and 202328 as the t-tests word a decision).
    ''' </summary>
    Private Sub WriteTest(ByVal name As String, ByRef stepValues() As Double, ByRef stepRows() As Double, ByRef stepStats() As Double, ByRef stepProbs() As Double, ByVal significant As Integer)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(718684), 0, ReportObject)
        AutoReportModule.SetTableSubTitle(name, ReportObject)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, "", 0, ReportObject)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & Outlier.Alpha.ToString() & StringTable.ReadString(244240), 0, ReportObject)
        For stepNo As Integer = 1 To stepValues.Length - 1
            AutoReportModule.AppendValues(stepNo, 0, ListSamples.FormatNumberValue(stepValues(stepNo), NumberFormat) & StringTable.ReadString(49839) & stepRows(stepNo) & StringTable.ReadString(37224), 0, ListSamples.FormatNumberValue(stepStats(stepNo), StatFormat), 0, ListSamples.FormatNumberValue(stepProbs(stepNo), ProbFormat), 0, If(stepNo <= significant, StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)
        Next
        AutoReportModule.SetColumnJustifications(New Integer() {3, 4, 5}, MatrixPrintHelpers.Defaults.Center, ReportObject)
        EndTable(MatrixPrintHelpers.Defaults.Left)
    End Sub

End Class
End Namespace
