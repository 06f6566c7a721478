' Builds the line-plot pages of a Weibull report and sets up the option storage that drives them.
' BuildLinePlots fills two line series per group from the dataset and the class's grids and
' matrices, attaches a legend and axis label set, and hands both to KMPlotFileModule for export.
' InitializeOptions reads five flags from PanelObjects over consecutive event-ID ranges, then
' registers the same IDs with titles and notes in the global procedure storage. It copies any
' storage error into ReportTitle.
Namespace Reporting
    Friend NotInheritable Partial Class WeibullReportWriter

        ''' <summary>
        ''' Plot kinds other than the three handled below still reach the export calls, but with
        ''' empty series, Y label and the previous InputIndex and EditIndex.
        ''' </summary>
        Private Sub BuildLinePlots(ByVal kind As KMPlotFileModule.PlotKind, ByRef pageCount As Integer, ByRef pageNames As String())
            ' With no dataset rows there is nothing to plot, so no pages are added and pageCount
            ' and pageNames stay as they were.
            If Dataset.RowCount < 1 Then
                Exit Sub
            End If

            Dim group As Integer
            Dim labels As LegendStructures.LabelSubstitutesType
            ' Only slots 1 and 2 are used: slot 1 holds the Weibull or curve series, slot 2 the
            ' survivor series; slot 0 stays empty.
            Dim lines(2) As LegendStructures.LinePlotLineDataType

            ' These indices are passed to both export calls; a kind not listed here keeps whatever
            ' values the shared fields already held.
            Select Case kind
                Case KMPlotFileModule.PlotKind.YTickMarks
                    InputIndex = 134
                    EditIndex = 135
                Case KMPlotFileModule.PlotKind.XGridLines
                    InputIndex = 138
                    EditIndex = 139
                Case KMPlotFileModule.PlotKind.YGridLines
                    InputIndex = 74
                    EditIndex = 75
            End Select

            ' Each line gets LastRow groups, but the array has LastRow+1 slots so groups can be
            ' addressed from 1; slot 0 is left unset. For example, LastRow = 3 gives slots 0 to 3
            ' with groups in 1 to 3.
            For lineIndex As Integer = 1 To UBound(lines)
                lines(lineIndex).NumGroups = Dataset.LastRow
                lines(lineIndex).Groups = New LegendStructures.LinePlotDataType(Dataset.LastRow) {}
            Next

            ' Each group needs both series filled before labelling. The survivor series uses a
            ' different grid per kind: _confidenceGrid for YTickMarks, LowerGrid for XGridLines,
            ' and ConfidenceGrid for YGridLines.
            For groupIndex As Integer = 1 To Dataset.LastRow
                group = groupIndex
                Select Case kind
                    Case KMPlotFileModule.PlotKind.YTickMarks
                        LinePlotBuilder.FillWeibullSeries(kind, group, Dataset, DataRows, lines(1).Groups(groupIndex))
                        LinePlotBuilder.FillSurvivorSeries(kind, group, Parms.NumSurvivors, Dataset, _confidenceGrid, lines(2).Groups(groupIndex))
                    Case KMPlotFileModule.PlotKind.XGridLines
                        LinePlotBuilder.FillWeibullSeries(kind, group, Dataset, DataRows, lines(1).Groups(groupIndex))
                        LinePlotBuilder.FillSurvivorSeries(kind, group, Parms.NumSurvivors, Dataset, LowerGrid, lines(2).Groups(groupIndex))
                    Case KMPlotFileModule.PlotKind.YGridLines
                        ' For YGridLines the first line comes from the three matrices rather than
                        ' from DataRows.
                        LinePlotBuilder.FillCurveSeries(group, Parms.NumSurvivors, Dataset, Matrix1, ProbabilityMatrix, ErrorMatrix, lines(1).Groups(groupIndex))
                        LinePlotBuilder.FillSurvivorSeries(kind, group, Parms.NumSurvivors, Dataset, ConfidenceGrid, lines(2).Groups(groupIndex))
                End Select
                ' Both lines of a group share the same name, so the legend pairs them by group.
                lines(1).Groups(groupIndex).Label = _groupNames(group)
                lines(2).Groups(groupIndex).Label = _groupNames(group)
            Next

            ' The Y label is chosen per kind and is also reused inside the title built below.
            Select Case kind
                Case KMPlotFileModule.PlotKind.YTickMarks
                    labels.LabelY = SummaryTitle.Label
                Case KMPlotFileModule.PlotKind.XGridLines
                    labels.LabelY = AxisTitle.Label
                Case KMPlotFileModule.PlotKind.YGridLines
                    labels.LabelY = LegendTitle.Label
            End Select

            ' The distribution name comes from the dataset's first row alone and serves as footer,
            ' distribution field and title prefix.
            labels.FooterLabel = WeibullCalculator.GetDistributionName(Dataset.FirstRow)
            labels.Distribution = labels.FooterLabel
            ' Title is distribution name, a fixed string, the Y label, then another fixed string,
            ' joined in that order.
            labels.LabelT = labels.FooterLabel & StringTable.ReadString(50523) & labels.LabelY & StringTable.ReadString(233913)
            labels.LabelX = ShapeLabels(1)
            ' Dataset.Order indexes ShapeLabels here and _factors in InitializeOptions.
            labels.GroupLabel = ShapeLabels(Dataset.Order)
            labels.LoadVariableInfo(_values(1).VarNo, 0, 0)

            ' The two export modes are independent: one call may write transposed plots, a single
            ' plot, both, or neither.
            If _pageMarginLeft <> 0 Then
                KMPlotFileModule.ExportTransposedPlots(kind, Dataset.RowCount, Dataset.LastRow, lines, labels, InputIndex, EditIndex, pageCount, pageNames, PanelObjects, Panel, "")
            End If
            If _sectionIndex <> 0 Then
                KMPlotFileModule.ExportSinglePlot(kind, Dataset.RowCount, lines, labels, InputIndex, EditIndex, pageCount, pageNames, PanelObjects, Panel, "")
            End If
        End Sub

        ''' <summary>
        ''' Must run while PanelObjects is populated, since both the flags and the storage setup
        ''' read it.
        ''' </summary>
        Private Sub InitializeOptions()
            ' The five ranges are contiguous and together cover IDs 309 to 336, the same list
            ' handed to InitializeStorage below.
            _firstOption = LinePlotBuilder.HasEventInRange(309, 314, PanelObjects)
            ChartRequested = LinePlotBuilder.HasEventInRange(315, 320, PanelObjects)
            MarkerStyle = LinePlotBuilder.HasEventInRange(321, 328, PanelObjects)
            EndRow = LinePlotBuilder.HasEventInRange(329, 333, PanelObjects)
            EndColumn = LinePlotBuilder.HasEventInRange(334, 336, PanelObjects)

            ' Indices 1 to 28 line up with the 28 IDs; index 0 is unused. Titles 7 and 15 and
            ' several notes are left Nothing.
            Dim titles(28) As String
            Dim notes(28) As String

            titles(1) = StringTable.ReadString(1051025)
            notes(1) = StringTable.ReadString(1051052)
            ' If() evaluates only the chosen branch, so _factors(Dataset.Order) is read only when
            ' Order is above zero. The factor name is appended to titles and notes 2, 8, 14 and 22
            ' only.
            titles(2) = StringTable.ReadString(1051101) & If(Dataset.Order <= 0, "", StringTable.ReadString(78470) & _factors(Dataset.Order).VarName)
            notes(2) = StringTable.ReadString(1051120) & If(Dataset.Order > 0, StringTable.ReadString(49839) & _factors(Dataset.Order).VarName & StringTable.ReadString(37224), "")
            titles(3) = StringTable.ReadString(1051155)
            titles(4) = StringTable.ReadString(1051182)
            titles(5) = StringTable.ReadString(1051207)
            notes(5) = StringTable.ReadString(1051222)
            titles(6) = StringTable.ReadString(1051297)
            notes(6) = StringTable.ReadString(1051312)
            titles(8) = StringTable.ReadString(1051387) & If(Dataset.Order > 0, StringTable.ReadString(78470) & _factors(Dataset.Order).VarName, "")
            notes(8) = StringTable.ReadString(1051408) & If(Dataset.Order > 0, StringTable.ReadString(49839) & _factors(Dataset.Order).VarName & StringTable.ReadString(37224), "")
            titles(9) = StringTable.ReadString(1051441)
            titles(10) = StringTable.ReadString(1051480)
            titles(11) = StringTable.ReadString(1051517)
            notes(11) = StringTable.ReadString(1051544)
            titles(12) = StringTable.ReadString(1051621)
            notes(12) = StringTable.ReadString(1051648)
            titles(13) = StringTable.ReadString(1051725)
            notes(13) = StringTable.ReadString(1051750)
            titles(14) = StringTable.ReadString(1051803) & If(Dataset.Order > 0, StringTable.ReadString(78470) & _factors(Dataset.Order).VarName, "")
            notes(14) = StringTable.ReadString(1051820) & If(Dataset.Order > 0, StringTable.ReadString(49839) & _factors(Dataset.Order).VarName & StringTable.ReadString(37224), "")
            titles(16) = StringTable.ReadString(1051859)
            notes(16) = StringTable.ReadString(642897)
            titles(17) = StringTable.ReadString(1051884)
            notes(17) = StringTable.ReadString(642966)
            titles(18) = StringTable.ReadString(1051909)
            titles(19) = StringTable.ReadString(1051924)
            notes(19) = StringTable.ReadString(643147)
            titles(20) = StringTable.ReadString(1051947)
            notes(20) = StringTable.ReadString(643234)
            titles(21) = StringTable.ReadString(1051970)
            notes(21) = StringTable.ReadString(1051995)
            titles(22) = StringTable.ReadString(1052044) & If(Dataset.Order > 0, StringTable.ReadString(78470) & _factors(Dataset.Order).VarName, "")
            notes(22) = StringTable.ReadString(643321) & If(Dataset.Order > 0, StringTable.ReadString(49839) & _factors(Dataset.Order).VarName & StringTable.ReadString(37224), "")
            titles(23) = StringTable.ReadString(1052061)
            titles(24) = StringTable.ReadString(1052084)
            notes(24) = StringTable.ReadString(1052115)
            titles(25) = StringTable.ReadString(1052218)
            notes(25) = StringTable.ReadString(1052249)
            titles(26) = StringTable.ReadString(1052352)
            titles(27) = StringTable.ReadString(1052369)
            notes(27) = StringTable.ReadString(1052394)
            titles(28) = StringTable.ReadString(1052491)
            notes(28) = StringTable.ReadString(1052516)

            With GlobalSettings.CurrentProcDataStorage
                ' The ID list, titles and notes are passed together, so adding an ID means growing
                ' both arrays in step.
                .InitializeStorage(New Integer() {309, 310, 311, 312, 313, 314, 315, 316, 317, 318, 319, 320, 321, 322, 323, 324, 325, 326, 327, 328, 329, 330, 331, 332, 333, 334, 335, 336}, Nothing, 1, "", "", 337, 338, 339, 340, 341, 342, 343, 344, titles, notes, Nothing, PanelObjects, "")
            End With

            ' A non-empty FormError replaces the report title, so the error text shows where the
            ' title would.
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                ReportTitle = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub
    End Class
End Namespace
