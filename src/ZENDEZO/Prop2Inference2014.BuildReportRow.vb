' Sets up a cross-tab for two sample proportions from panel settings, runs the calculation steps
' in a fixed order, and then builds plot sections for up to four statistics. LoadCounts copies
' panel values into _choiceFlags and calls the configure, inference and output steps. It stops
' early whenever _crossTab.ErrorFlag is nonzero, and otherwise ends in BuildSections.
' BuildSections calls BuildReportRow for each enabled plot number and kind, then hands the
' accumulated _bootstrapCount and section data to AutoReportModule.SyncState. FillStatisticCells
' writes formatted counts and sample proportions into a grid with two rows and four columns.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

    Private Sub InitializeTable()

        ' Only panel slots 453, 454, 457 and 459 feed this layout; every other table property is
        ' set to a fixed value.
        _crossTab.Initialize()
        _crossTab.RowJustification = 0
        _crossTab.DisplayFormats(1) = ListSamples.BuildPatternForLevel(_panelObjects(457).V(0), 0)

        _crossTab.ShowTables = 1
        _crossTab.TablesDisplayed = 1
        _crossTab.ColumnJustifyType = CInt(_panelObjects(453).V(0))
        _crossTab.ColumnWidthType = CType(_panelObjects(454).V(0), MatrixPrintHelpers.OutputTarget)
        _crossTab.CustomColumnWidthString = CStr(_panelObjects(459).V(0))
        _crossTab.SplitColumnHeadings = 0
    End Sub
    Private Sub LoadCounts()
        ' When panel slot 422 is zero, all five flags are cleared. Otherwise they are read from
        ' slots 425 and 427 to 429.
        If (_panelObjects(422).V(0) = 0) Then
            _choiceFlags.lj = 0
            _choiceFlags.anj = 0
            _choiceFlags.dnj = 0
            _choiceFlags.ij = 0
            _choiceFlags.n = 0
        Else
            _choiceFlags.anj = CInt(_panelObjects(425).V(0))
            _choiceFlags.dnj = CInt(_panelObjects(427).V(0))
            _choiceFlags.ij = CInt(_panelObjects(428).V(0))
            _choiceFlags.n = CInt(_panelObjects(429).V(0))
            ' lj is reduced to a 0/1 indicator. For example, anj=1, dnj=0, ij=2 and n=0 sum to 3,
            ' so lj becomes 1; a sum of zero leaves lj at 0.
            _choiceFlags.lj = _choiceFlags.anj + _choiceFlags.dnj + _choiceFlags.ij + _choiceFlags.n
            If (_choiceFlags.lj <> 0) Then
                _choiceFlags.lj = 1
            End If
        End If
        If (_panelObjects(430).V(0) = 0) Then
            _choiceFlags.rnj = 0
            _choiceFlags.nj = 0
            _choiceFlags.And_ = 0
            _choiceFlags.DFj = 0
            _choiceFlags.hj = 0
        Else
            _choiceFlags.nj = CInt(_panelObjects(433).V(0))
            _choiceFlags.And_ = CInt(_panelObjects(439).V(0))
            _choiceFlags.DFj = CInt(_panelObjects(440).V(0))
            _choiceFlags.hj = CInt(_panelObjects(441).V(0))
            ' Unlike lj, rnj keeps the raw sum: nj=1, And_=1, DFj=0 and hj=1 give rnj=3.
            _choiceFlags.rnj = _choiceFlags.nj + _choiceFlags.And_ + _choiceFlags.DFj + _choiceFlags.hj
        End If
        _choiceFlags.tp = 0
        _choiceFlags.PlotFlag = 0
        _choiceFlags.IntervalOption = CInt(_panelObjects(220).V(0))
        ' These steps run in this exact sequence before any error check; only the state left after
        ' ConfigureBootstrap is tested.
        ApplyBaseSettings()
        ApplyModeSettings()
        ApplyExtendedModeSettings()
        ApplyPrimaryLayout()
        ApplyDefaultLayout()
        ApplyExtendedLayout()
        UpdateStatusFlags()
        ConfigureBootstrap()
        ' A nonzero flag aborts here, so no inference, title, summary or sections are produced.
        If (_crossTab.ErrorFlag <> 0) Then
            Exit Sub
        End If
        ' Zeroing the flag means the check after ApplyInference reports only what that call set.
        _crossTab.ErrorFlag = 0
        ApplyInference()
        If (_crossTab.ErrorFlag <> 0) Then
            Exit Sub
        End If
        RefreshResults()
        ' Any _selectedIndex other than 332 or 335 to 338 leaves Ptt.Title unchanged.
        Select Case _selectedIndex
            Case 332
                _exportOptions.Ptt.Title = StringTable.ReadString(869800)
            Case 335
                _exportOptions.Ptt.Title = StringTable.ReadString(1295361)
            Case 336
                _exportOptions.Ptt.Title = StringTable.ReadString(1295454)
            Case 337
                _exportOptions.Ptt.Title = StringTable.ReadString(1295539)
            Case 338
                _exportOptions.Ptt.Title = StringTable.ReadString(1295640)
        End Select
        UpdateSummary()

        _choiceFlags.Bp = 0

        ApplyOutputOptions()
        ApplyPendingChanges()
        ProcessOptions()
        BuildSections()
    End Sub
    Private Sub BuildSections()
        ' With _rowIndex zero, nothing is built and _bootstrapCount keeps its previous value.
        If (_rowIndex = 0) Then
            Exit Sub
        End If

        ' The counter restarts at zero for this pass. It is handed to every ShowPlotEditor call
        ' and finally to SyncState.
        _bootstrapCount = 0
        ' A plot number can yield two sections. For example, _rowOrder={1,0,0,1} and
        ' _columnOrder={0,0,1,0} give three calls: (0,First), (2,Fourth) and (3,First).
        For plotNumber As Integer = 0 To 3
            If (_rowOrder(plotNumber) <> 0) Then
                BuildReportRow(plotNumber, BarChartRenderer.PlotKind.First)

            End If

            If (_columnOrder(plotNumber) <> 0) Then
                BuildReportRow(plotNumber, BarChartRenderer.PlotKind.Fourth)

            End If

        Next

        '   Plot so that boxes do not expand to fill the space allowed (PictureSizeFlag=0).
        _exportOptions.PictureSizeFlag = 0
        _exportOptions.FirstSectionTitle = 1

        ' SyncState receives the counter together with the column, label, ruler and section
        ' collections built up for these plots.
        AutoReportModule.SyncState(_bootstrapCount, StringTable.ReadString(822308), _crossTab.SectionAddLong, 10, 11, 4, _columnNames, _rulerCount, _labelNames, _rulers, _sectionLists, _exportOptions)
    End Sub
    Private Sub BuildReportRow(plotNumber As Integer, ByVal kind As BarChartRenderer.PlotKind)

        '   Initialize
        Dim Box1(2, 2) As Object
        Dim Mean(2) As Object
        Dim SD(2) As Object
        Dim BoundLower As Object
        Dim Title1 As String
        Dim Title2 As String
        Dim HistMN As String
        Dim CI As String
        ' Each case fills Box1 from a different exporter and picks the panel slot pair for that
        ' statistic. A plotNumber outside 0 to 3 leaves Box1 and the titles unset.
        Select Case plotNumber
            Case 0
                ExportValues(Box1, BoundLower, Mean, SD, False)
                HistMN = StringTable.ReadString(365605)
                CI = StringTable.ReadString(623568)
                _columnIndex = 273
                _detailIndex = 323
            Case 1
                ExportGroupPercentagesB(Box1, BoundLower, Mean, SD, False)
                HistMN = StringTable.ReadString(1295725) & _choiceFlags.HETitle1
                CI = StringTable.ReadString(1295764) & _choiceFlags.HETitle1
                _columnIndex = 277
                _detailIndex = 325
            Case 2
                ExportGroupPercentagesC(Box1, BoundLower, Mean, SD, False)
                HistMN = StringTable.ReadString(1295725) & _choiceFlags.HETitle2
                CI = StringTable.ReadString(1295764) & _choiceFlags.HETitle2
                _columnIndex = 279
                _detailIndex = 327
            Case 3
                ExportPercentages(Box1, BoundLower, Mean, SD, False)
                HistMN = StringTable.ReadString(976588)
                CI = StringTable.ReadString(974556)
                _columnIndex = 281
                _detailIndex = 329
        End Select

        ' The slot after each base index holds the integer option for the plot. For example,
        ' plotNumber 1 uses slots 277/278 for First and 325/326 for Fourth.
        _firstIndex = _columnIndex + 1
        _detailIndexNext = _detailIndex + 1
        Title1 = _choiceFlags.HETitle1
        Title2 = _choiceFlags.HETitle2
        Dim plotInput As LegendDrawing.BoxPlotInStructure
        Dim Heading(2, 2) As Double
        Dim GroupNames(2) As String
        Dim EndVarNames(2) As String
        ' The arrays are sized (2) but only indices 1 and 2 are filled; index 0 stays Nothing.
        GroupNames(1) = _choiceFlags.BpLabel1
        GroupNames(2) = _choiceFlags.BpLabel2
        EndVarNames(1) = _choiceFlags.CoprLabel1
        EndVarNames(2) = _choiceFlags.CoprLabel2

        ' Only the 1-based 2x2 block of Box1 is used. A cell left as Nothing converts to 0 through
        ' CDbl.
        Heading(1, 1) = CDbl(Box1(1, 1))
        Heading(1, 2) = CDbl(Box1(1, 2))
        Heading(2, 1) = CDbl(Box1(2, 1))
        Heading(2, 2) = CDbl(Box1(2, 2))

        Dim GroupModificationString As String = ""
        ' A label is built only when panel slot 276 equals 1. An existing Line2b wins; otherwise
        ' the label comes from the active form's group settings. Both sides of the
        ' non-short-circuit And are evaluated.
        If _panelObjects(276).V(0) = 1 Then
            If _exportOptions.Ptt.Line2b <> "" Then
                GroupModificationString = _exportOptions.Ptt.Line2b
            ElseIf AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Active > 0 And AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupByValuesUsed Then
                GroupModificationString = CellClassifier.FormatFactorLabel(AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupIndex, AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Bp, AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Break, AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.BreakValues, _crossTab.BreakParams(1).VariableNames, _crossTab.BreakParams(1).ValueLabels, True)
            End If
        End If
        BarChartRenderer.InitTwoWayData(2, 2, Heading, GroupNames, EndVarNames, Title1, CI, Title2, HistMN, GroupModificationString, plotInput, 0)
        Select Case kind
            Case BarChartRenderer.PlotKind.First
                ' The First kind reads its value and option from _columnIndex and _firstIndex,
                ' while Fourth below reads them from _detailIndex and _detailIndexNext.
                BarChartRenderer.ShowPlotEditor(Enums._FormType.Prop2StdInfer, BarChartRenderer.PlotKind.First, 4, plotInput, _bootstrapCount, _columnNames, _panelObjects(_columnIndex).V(0), CInt(_panelObjects(_firstIndex).V(0)), _panelForm, _hasData)

            Case BarChartRenderer.PlotKind.Fourth
                BarChartRenderer.ShowPlotEditor(Enums._FormType.Prop2StdInfer, BarChartRenderer.PlotKind.Fourth, 4, plotInput, _bootstrapCount, _columnNames, _panelObjects(_detailIndex).V(0), CInt(_panelObjects(_detailIndexNext).V(0)), _panelForm, _hasData)
        End Select
    End Sub
    Private Sub FillStatisticCells(ByRef Tab As Object(,))
        'Store to the Values cross tabs.
        Dim p01Hat As Double = -1.7E+308
        Dim p02Hat As Double = -1.7E+308
        If (_choiceFlags.N1 > 0.0#) Then
            p01Hat = _choiceFlags.Success1 / _choiceFlags.N1
        End If

        If (_choiceFlags.N2 > 0.0#) Then
            p02Hat = _choiceFlags.Success2 / _choiceFlags.N2
        End If

        ' Row 1 holds group 1 and row 2 holds group 2. The columns are successes, failures, total,
        ' and a labelled proportion.
        Tab(1, 1) = ListSamples.FormatNumberValue(_choiceFlags.Success1, _choiceFlags.CountFormat)
        Tab(1, 2) = ListSamples.FormatNumberValue(_choiceFlags.Failure1, _choiceFlags.CountFormat)
        Tab(1, 3) = ListSamples.FormatNumberValue(_choiceFlags.N1, _choiceFlags.CountFormat)
        Tab(1, 4) = StringTable.ReadString(294032) & ListSamples.FormatNumberValue(p01Hat, _choiceFlags.ProportionFormat)
        Tab(2, 1) = ListSamples.FormatNumberValue(_choiceFlags.Success2, _choiceFlags.CountFormat)
        Tab(2, 2) = ListSamples.FormatNumberValue(_choiceFlags.Failure2, _choiceFlags.CountFormat)
        Tab(2, 3) = ListSamples.FormatNumberValue(_choiceFlags.N2, _choiceFlags.CountFormat)
        Tab(2, 4) = StringTable.ReadString(294043) & ListSamples.FormatNumberValue(p02Hat, _choiceFlags.ProportionFormat)

    End Sub
End Class
End Namespace
