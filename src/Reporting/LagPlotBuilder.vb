Namespace Reporting
''' <summary>
''' Procedure 333 of the procedure window: the lag plot (menu P333_LagPlot). Its panel
''' (DialogPages, case 333) holds 1 the variables, 2 the row-label variable (the label column other
''' panels read with the same control, as PrincipalComponentReport does), 3 the lag, and 6 the
''' scatter command of subtype LagPlot with its setting in 7. Each variable is drawn against
''' itself lag rows earlier, one point a row that passes the filter; a pair with a missing value
''' is left out, as the scatter plot leaves out a missing point.
''' </summary>
Friend NotInheritable Class LagPlotBuilder

    Private PanelObjects() As Reporting2.PanelObjType
    Private ReportPanel As ZENDEZO.PanelFrm
    Private ReportObject As Reporting2.HeType
    Private Messages() As String
    Private Rulers(3) As Reporting2.RulerType
    Private RulerCount As Integer
    Private Sections() As Reporting2.SectionListType
    Private VariableLabelCode As Integer
    Private FlagValue As Integer

    Friend Sub BuildLagPlot(ByRef PNum As Integer, ByRef PList() As Reporting2.PanelObjType, ByRef PanelF1 As ZENDEZO.PanelFrm)
        Dim plots As RegressionModule.WmfNameType
        Dim varList() As Integer
        Dim numVars As Integer
        Dim labelColumn As Values.ValueType
        PanelObjects = PList
        ReportPanel = PanelF1
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim Sections(1)
        ' No string table of the program covers procedure 333, so the section names stay empty.
        ReDim Messages(95)
        On Error GoTo XERROR
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        SpecParser.ParseIndexList(1, PanelObjects(1).V(0), GlobalSettings.FirstRowIndex, numVars, varList, False, "")
        If numVars < 1 Then GoTo BAIL
        labelColumn.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
        labelColumn.InternalType = ZENDEZO.Enums._InternalType.Text
        Dim lag As Integer = CInt(Int(Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(3).V(0)))))
        If lag < 1 Then lag = 1
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        AutoReportModule.ResetPageTitle(ReportObject.Ptt)
        plots.AllocateWmfNames(1)
        plots.IdWmf = 1
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        For v As Integer = 1 To numVars
            ChartHelpers.PollForCancel()
            DrawVariable(varList(v), labelColumn, lag, rowCount, plots)
        Next
        ' Listed as the paired t-test lists its scatter plots, under the panel's heading of the plot.
        NormalityTestsType.ListPlotSection(plots.Wmf(1), StringTable.ReadString(727207), 79, 1, RulerCount, Messages, Rulers, Sections, ReportObject)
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
    ''' Reads the column in row order (a missing value stands as -1.7E+308, the scatter plot's mark
    ''' for a missing point) and pairs each value with the one lag rows before it.
    ''' </summary>
    Private Sub DrawVariable(ByVal varNo As Integer, ByRef labelColumn As Values.ValueType, ByVal lag As Integer, ByVal rowCount As Integer, ByRef plots As RegressionModule.WmfNameType)
        Dim column As Values.ValueType
        Dim series As New List(Of Double)
        Dim labels As New List(Of String)
        column.VarNo = varNo
        column.InternalType = ZENDEZO.Enums._InternalType.Numeric
        For row As Integer = 1 To rowCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) Then
                column.Row = row
                Dim cell As Object = ProcDataHelpers.GetSheetValue(column)
                series.Add(If(column.IsMissing, -1.7E+308, CDbl(cell)))
                If labelColumn.VarNo > 0 Then
                    labelColumn.Row = row
                    Dim text As Object = ProcDataHelpers.GetSheetValue(labelColumn)
                    labels.Add(If(labelColumn.IsMissing, "", CStr(text)))
                Else
                    labels.Add(row.ToString)
                End If
            End If
        Next
        Dim n As Integer = series.Count - lag
        If n < 1 Then Exit Sub
        Dim maker As Reporting2.ScatPlotMakeType
        Dim xValues(n), yValues(n) As Object
        Dim radius(n) As Double
        Dim groups(n) As Integer
        Dim rowLabels(n), groupNames(1) As String
        For i As Integer = 1 To n
            xValues(i) = series(i - 1)
            yValues(i) = series(i - 1 + lag)
            rowLabels(i) = labels(i - 1 + lag)
            groups(i) = 1
        Next
        Dim name As String = OutlierTests.DisplayName(varNo, VariableLabelCode)
        groupNames(1) = name
        maker.NumRows = n
        maker.NumGroups = 1
        maker.RowLabelsActive = 1
        maker.XVarNo = varNo
        maker.YVarNo = varNo
        With plots.Wmf(1)
            CurveFitting.BuildScatterPlotInput(maker, .NumPlots, .WmfName, PanelObjects(6), CInt(PanelObjects(7).V(0)), xValues, yValues, radius, groups, rowLabels, name, name, "", groupNames, ReportPanel)
        End With
    End Sub

End Class
End Namespace
