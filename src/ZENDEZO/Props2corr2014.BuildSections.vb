' Builds the sections of a two-by-two count report. ResetReport resets the header and runs the
' full sequence of build steps in a fixed order. BuildSections calls BuildRowGroup once per group
' and plot kind, then passes the shared state (font size, column titles, sections, header) to
' SyncState. BuildRowGroup takes its cell values from SyncCellValues or ComputeProportions, and
' WriteCellStrings derives the totals and proportions held in _options. BuildRowGroup's panel
' indices are kept in the _endRow, _endColumn, _startColumn and _groupCount fields.
Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

    Private Sub ResetReport()
        _currentRow = 0
        ' Line1b and the Line3 fields are cleared, but Line2b is kept, because BuildRowGroup may
        ' use it as the group label.
        _header.Ptt.Title = Reporting.StringTable.ReadString(907235)
        _header.Ptt.Line1b = ""
        _header.Ptt.Line3a = ""
        _header.Ptt.Line3b = ""

        ' The build steps run in this order because each may rely on state that an earlier step
        ' leaves in the shared fields.
        WriteSheetData()
        CalculateResults()
        RunAnalysis()
        BuildTables()
        WriteSummaryTable()
        WriteReport()
        ComputeProperties()
    End Sub

    Private Sub BuildSections()
        ' A zero start row means there is nothing to lay out, so neither the plots nor the
        ' SyncState call run.
        If _startRow = 0 Then Exit Sub

        _fontSize = 0

        ' Each of the two groups can add a First plot, a Fourth plot, both or neither, depending
        ' on its size and offset entries.
        For index As Integer = 0 To 1
            If _groupSizes(index) <> 0 Then BuildRowGroup(index, Reporting.BarChartRenderer.PlotKind.First)
            If _groupOffsets(index) <> 0 Then BuildRowGroup(index, Reporting.BarChartRenderer.PlotKind.Fourth)
        Next index

        _header.PictureSizeFlag = 0
        _header.FirstSectionTitle = 1
        Reporting.AutoReportModule.SyncState(_fontSize, Reporting.StringTable.ReadString(822308), _crossTab.SectionAddLong, 10, 11, 4, _columnTitles, _sectionCount, _labelNames, _rulers, _sectionLists, _header)
    End Sub

    Private Sub BuildRowGroup(groupIndex As Integer, kind As Reporting.BarChartRenderer.PlotKind)
        ' Only indices 1 and 2 of these arrays are filled, so index 0 is left unused, as in the
        ' label and value arrays below.
        Dim total As Object, cells(,) As Object = New Object(2, 2) {}, rowTotals(2) As Object, columnTotals(2) As Object
        Dim note As String, values(,) As Double
        Dim columnLabels() As String, rowLabels() As String, columnTitle As String, valueTitle As String, rowTitle As String, groupText As String
        Dim plotData As Reporting.LegendDrawing.BoxPlotInStructure

        Select Case groupIndex
            Case 0
                SyncCellValues(cells, total, rowTotals, columnTotals, False)
                note = Reporting.StringTable.ReadString(1305536)
                rowTitle = Reporting.StringTable.ReadString(623568)
                ' The end fields here, and the next-index fields derived from them below, are
                ' _panelObjects indices that ShowPlotEditor reads. For group 0, a First plot reads
                ' panels 273 and 274, and a Fourth plot reads 323 and 324.
                _endRow = 273
                _endColumn = 323
            Case 1
                ComputeProportions(cells, total, rowTotals, columnTotals, False)
                note = Reporting.StringTable.ReadString(1305589)
                rowTitle = Reporting.StringTable.ReadString(230634)
                ' For group 1, a First plot reads panels 277 and 278, and a Fourth plot reads 325
                ' and 326.
                _endRow = 277
                _endColumn = 325
        End Select

        _startColumn = _endRow + 1
        _groupCount = _endColumn + 1
        valueTitle = Reporting.StringTable.ReadString(145225)
        columnTitle = Reporting.StringTable.ReadString(1305652)

        ReDim values(2, 2), rowLabels(2), columnLabels(2)

        rowLabels(1) = _options.RowLabel1
        rowLabels(2) = _options.RowLabel2
        columnLabels(1) = _options.ColumnLabel1
        columnLabels(2) = _options.ColumnLabel2

        ' Only the inner 2x2 block goes to the plot, without the totals. For group 0 this block
        ' holds the marginal sums that SyncCellValues writes in numeric mode.
        values(1, 1) = cells(1, 1)
        values(1, 2) = cells(1, 2)
        values(2, 1) = cells(2, 1)
        values(2, 2) = cells(2, 2)

        groupText = ""
        ' When panel 276 is set, the group label comes from Line2b if that is not empty.
        ' Otherwise, when grouping is active and uses values, it is formatted from the active
        ' form's grouping settings. In every other case it stays empty.
        If _panelObjects(276).V(0) = 1 Then
            If _header.Ptt.Line2b <> "" Then
                groupText = _header.Ptt.Line2b
            ElseIf Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Active > 0 And Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupByValuesUsed Then
                groupText = Reporting.CellClassifier.FormatFactorLabel(Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupIndex, Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Bp, Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Break, Reporting.AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.BreakValues, _crossTab.BreakParams(1).VariableNames, _crossTab.BreakParams(1).ValueLabels, True)
            End If
        End If

        Call Reporting.BarChartRenderer.InitTwoWayData(2, 2, values, rowLabels, columnLabels, valueTitle, rowTitle, columnTitle, note, groupText, plotData, 0)

        Select Case kind
            Case Reporting.BarChartRenderer.PlotKind.First
                Reporting.BarChartRenderer.ShowPlotEditor(Enums._FormType.HeTable, Reporting.BarChartRenderer.PlotKind.First, 4, plotData, _fontSize, _columnTitles, _panelObjects(_endRow).V(0), _panelObjects(_startColumn).V(0), _panelForm, _isEnabled)
            Case Reporting.BarChartRenderer.PlotKind.Fourth
                Reporting.BarChartRenderer.ShowPlotEditor(Enums._FormType.HeTable, Reporting.BarChartRenderer.PlotKind.Fourth, 4, plotData, _fontSize, _columnTitles, _panelObjects(_endColumn).V(0), _panelObjects(_groupCount).V(0), _panelForm, _isEnabled)
        End Select

    End Sub

    ''' <summary>
    ''' The array must accept index 3 in both dimensions: row 3 holds the column totals, column 3
    ''' holds the row totals, and (3,3) holds the grand total.
    ''' </summary>
    Private Sub WriteCellStrings(ByRef cells(,) As Object)
        ' The totals are recomputed only when none of the four counts equals the -1.7E+308 marker.
        ' Otherwise the totals already stored are formatted unchanged. For example, counts 2, 3, 4
        ' and 1 give row totals 5 and 5, column totals 6 and 4, and a grand total of 10.
        If _options.Count11 <> -1.7E+308 And _options.Count12 <> -1.7E+308 And _options.Count21 <> -1.7E+308 And _options.Count22 <> -1.7E+308 Then
            _options.Row1Total = _options.Count11 + _options.Count12
            _options.Row2Total = _options.Count21 + _options.Count22
            _options.Column1Total = _options.Count11 + _options.Count21
            _options.Column2Total = _options.Count12 + _options.Count22
            _options.GrandTotal = _options.Row1Total + _options.Row2Total
        End If
        ' The guard prevents division by zero. With the example above, Row1Proportion becomes 0.5
        ' and Column1Proportion becomes 0.6.
        If _options.GrandTotal > 0 Then
            _options.Row1Proportion = _options.Row1Total / _options.GrandTotal
            _options.Column1Proportion = _options.Column1Total / _options.GrandTotal
        End If
        cells(1, 1) = Reporting.ListSamples.FormatNumberValue(_options.Count11, _options.NumberFormat)
        cells(1, 2) = Reporting.ListSamples.FormatNumberValue(_options.Count12, _options.NumberFormat)
        cells(1, 3) = Reporting.ListSamples.FormatNumberValue(_options.Row1Total, _options.NumberFormat)
        cells(2, 1) = Reporting.ListSamples.FormatNumberValue(_options.Count21, _options.NumberFormat)
        cells(2, 2) = Reporting.ListSamples.FormatNumberValue(_options.Count22, _options.NumberFormat)
        cells(2, 3) = Reporting.ListSamples.FormatNumberValue(_options.Row2Total, _options.NumberFormat)
        cells(3, 1) = Reporting.ListSamples.FormatNumberValue(_options.Column1Total, _options.NumberFormat)
        cells(3, 2) = Reporting.ListSamples.FormatNumberValue(_options.Column2Total, _options.NumberFormat)
        cells(3, 3) = Reporting.ListSamples.FormatNumberValue(_options.GrandTotal, _options.NumberFormat)
    End Sub

    ''' <summary>
    ''' The totals are copied from the stored _options fields and are not recomputed here, so they
    ''' reflect the last time WriteCellStrings ran.
    ''' </summary>
    Private Sub SyncCellValues(ByRef cells As Object(,), ByRef total As Object, ByRef rowTotals() As Object, ByRef columnTotals() As Object, Optional asText As Boolean = True)

        If asText Then
            cells(1, 1) = Reporting.ListSamples.FormatNumberValue(_options.Count11, _options.NumberFormat)
            cells(1, 2) = Reporting.ListSamples.FormatNumberValue(_options.Count12, _options.NumberFormat)
            cells(2, 1) = Reporting.ListSamples.FormatNumberValue(_options.Count21, _options.NumberFormat)
            cells(2, 2) = Reporting.ListSamples.FormatNumberValue(_options.Count22, _options.NumberFormat)

            rowTotals(1) = Reporting.ListSamples.FormatNumberValue(_options.Row1Total, _options.NumberFormat)
            rowTotals(2) = Reporting.ListSamples.FormatNumberValue(_options.Row2Total, _options.NumberFormat)
            columnTotals(1) = Reporting.ListSamples.FormatNumberValue(_options.Column1Total, _options.NumberFormat)
            columnTotals(2) = Reporting.ListSamples.FormatNumberValue(_options.Column2Total, _options.NumberFormat)
            total = Reporting.ListSamples.FormatNumberValue(_options.GrandTotal, _options.NumberFormat)
        Else
            ' In numeric mode the grid holds sums, not single counts: row 1 holds the two row sums
            ' and row 2 holds the two column sums. Counts 2, 3, 4 and 1 give 5, 5, 6 and 4.
            cells(1, 1) = _options.Count11 + _options.Count12
            cells(1, 2) = _options.Count21 + _options.Count22
            cells(2, 1) = _options.Count11 + _options.Count21
            cells(2, 2) = _options.Count12 + _options.Count22
            rowTotals(1) = _options.Row1Total
            rowTotals(2) = _options.Row2Total
            columnTotals(1) = _options.Column1Total
            columnTotals(2) = _options.Column2Total
            total = _options.GrandTotal
        End If

    End Sub

End Class
End Namespace
