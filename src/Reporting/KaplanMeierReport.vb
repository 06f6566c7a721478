Namespace Reporting
''' <summary>
''' The life-table procedure of panel 151 (Enums names it P151_LifeTable), run on the life-table
''' steps of LifeTableCalculator, which nothing else calls: LoadPanelData reads the variables and
''' options of the panel, loads the rows through HazardRatioCalculator.LoadSurvivalData (as the
''' Kaplan-Meier procedure of panel 150 loads them), splits the time axis at the interval times of
''' slot 11, computes each group's life table through ComputeLifeTable, writes one table a group
''' and draws the survival, cumulative hazard and hazard-rate curves. No layout case for 151 is in
''' the first commit; its label set (ErrorTable 151) shares most of its ids with that of 150, so
''' the panel is read at the slots ClusterReportWriter reads on layout 150.
''' </summary>
Friend NotInheritable Class KaplanMeierReport

    Private _panelObjects() As Reporting2.PanelObjType
    Private _panelForm As ZENDEZO.PanelFrm
    Private _km As ChartParameterTypes.KMType
    Private _rows() As ChartParameterTypes.KMRowType
    Private _cells(,) As ChartParameterTypes.KMCell
    Private _labels() As String
    Private _rulers() As Reporting2.RulerType
    Private _report As Reporting2.HeType
    Private _sectionLists(1) As Reporting2.SectionListType
    Private _rulerIndex As Integer
    Private _errorMessage As String

    Friend Sub LoadPanelData(ByRef PanelNumber As Integer, ByRef Objects() As Reporting2.PanelObjType, ByRef Frm As ZENDEZO.PanelFrm)
        _panelObjects = Objects
        _panelForm = Frm

        AutoReportModule.InitRuler(_report.TitleRuler)
        LabelSetup.InitializeLinePlotParms(_km.LinePlotParameters)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        _errorMessage = ""

        On Error GoTo L1
        StringTables2.LoadStringTable(PanelNumber, _labels)

        LoadSettings()
        If Not ClusterReportWriter.LoadSurvivalVariables(_panelObjects, 2, _km, _errorMessage) Then GoTo L2

        AutoReportModule.ResetDocumentState(_report)
        _rulers = AutoReportModule.PlainRulers(14)
        ChartHelpers.PollForCancel()

        HazardRatioCalculator.LoadSurvivalData(_km, _rows, _panelForm)
        _errorMessage = _km.FormError
        If Len(_errorMessage) > 0 Then GoTo L2
        ChartHelpers.PollForCancel()

        ' A blank interval spec is replaced with the stored default, as the other survival
        ' procedures do before ParseIntervals.
        If Len(Trim(_panelObjects(11).V(0))) = 0 Then _panelObjects(11).V(0) = StringTable.ReadString(639644)
        With _panelObjects(11)
            SpecParser.ParseIntervals(.V(0), _km.TMax, _km.NumRelTimes, _km.RelTimes)
        End With

        LifeTableCalculator.ComputeLifeTable(_km, _rows, _cells)
        ChartHelpers.PollForCancel()

        For position As Integer = 1 To _km.NumGroups
            WriteGroupTable(_km.GOrder(position))
            ChartHelpers.PollForCancel()
        Next
        WritePlots()

        ProcDataHelpers.WriteReportHeader(_panelForm, _report, "")
        ChartHelpers.PollForCancel()

L0:     Call AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
L1:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        Resume L0
L2:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

    ''' <summary>
    ''' The options of layout 150 that the life table uses: censor codes, confidence level and
    ''' limit type (ClusterReportWriter.LoadSurvivalOptions), the kind of cumulative hazard (70)
    ''' and the titles of the three curves, as ClusterReportWriter titles them.
    ''' </summary>
    Private Sub LoadSettings()
        ClusterReportWriter.LoadSurvivalOptions(_panelObjects, _km)
        With _km
            .HazardVarType = CInt(_panelObjects(70).V(0))
            SpecParser.ParseDistTitle("", .LSurvival, StringTable.ReadString(225716))
            SpecParser.ParseDistTitle("", .LHazardFunction, StringTable.ReadString(226341))
            SpecParser.ParseDistTitle("", .LHazardRate, StringTable.ReadString(226861))
        End With
    End Sub

    ''' <summary>
    ''' One row an interval of the group's life table, in the order ComputeLifeTable fills the
    ''' cells: interval start and end, number entering, failed, censored, effective number at risk,
    ''' conditional probability of failure, survival at the start with its limits, cumulative
    ''' hazard with its limits, hazard rate, density and median remaining time. Missing values
    ''' (-1.7E+308) are left blank. The title is the group's label.
    ''' </summary>
    Private Sub WriteGroupTable(ByVal group As Integer)
        Const numColumns As Integer = 16
        Dim cells(_km.NumRelTimes, numColumns) As Object
        For interval As Integer = 1 To _km.NumRelTimes
            With _cells(group, interval)
                Dim values() As Double = {.MinValue, .MaxValue, .Variance, .UpperLimit, .StdError, .Rate, .Mean3,
                                          .SumLimits.Value, .SumLimits.Lower, .SumLimits.Upper,
                                          .StdErrLimits.Value, .StdErrLimits.Lower, .StdErrLimits.Upper,
                                          .BoundLimits.Value, .EstimateLimits.Value, .SpreadLimits.Value}
                ' The last interval has no end.
                If interval = _km.NumRelTimes Then values(1) = -1.7E+308
                For column As Integer = 1 To numColumns
                    If values(column - 1) <> -1.7E+308 Then cells(interval, column) = values(column - 1)
                Next
            End With
        Next
        Dim table As New AutoReportModule.AutoReportType
        table.ReportTitle = _km.GroupLabels(group)
        table.TableData = cells
        table.NumRows = _km.NumRelTimes
        table.NumColumns = numColumns
        table.DefaultColumnJustification = MatrixPrintHelpers.Defaults.Right
        AutoReportModule.WriteTable3(table, _report)
    End Sub

    ''' <summary>
    ''' Survival (check box 64, plot command 45), cumulative hazard (65, 49) and hazard rate (21,
    ''' 53) curves, one series a group in display order, through the life-table kinds of the
    ''' survival plot window, which follow the Kaplan-Meier kinds of ClusterReportWriter in the
    ''' same order (survival, cumulative hazard, hazard rate).
    ''' </summary>
    Private Sub WritePlots()
        If CInt(_panelObjects(24).V(0)) = 0 And CInt(_panelObjects(25).V(0)) = 0 Then Exit Sub
        WritePlot(KMPlotFileModule.PlotKind.XAxisLine, 64, 45, 642592, _km.LSurvival.Label)
        WritePlot(KMPlotFileModule.PlotKind.YAxisLine, 65, 49, 642669, _km.LHazardFunction.Label)
        WritePlot(KMPlotFileModule.PlotKind.PlotArea, 21, 53, 629575, _km.LHazardRate.Label)
    End Sub

    Private Sub WritePlot(ByVal kind As KMPlotFileModule.PlotKind, ByVal checkSlot As Integer, ByVal commandSlot As Integer, ByVal titleId As Integer, ByVal yLabel As String)
        If CInt(_panelObjects(checkSlot).V(0)) = 0 Then Exit Sub

        Dim lines(1) As LegendStructures.LinePlotLineDataType
        lines(1).NumGroups = _km.NumGroups
        lines(1).Groups = New LegendStructures.LinePlotDataType(_km.NumGroups) {}
        For position As Integer = 1 To _km.NumGroups
            Dim group As Integer = _km.GOrder(position)
            If kind = KMPlotFileModule.PlotKind.PlotArea Then
                LifeTableCalculator.FillFailurePlotData(group, _km, _cells, lines(1).Groups(position))
            Else
                LifeTableCalculator.FillSurvivalPlotData(kind, group, _km, _cells, lines(1).Groups(position))
            End If
        Next
        ClusterReportWriter.ExportSurvivalPlot(kind, lines, yLabel, commandSlot, titleId, _km, _panelObjects, _panelForm, _rulerIndex, _labels, _rulers, _sectionLists, _report)
    End Sub

End Class
End Namespace
