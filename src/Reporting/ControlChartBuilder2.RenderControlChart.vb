' Turns the per-observation records in _points into plot lines for two control charts, one for the
' mean-style values and one for the range or SD values, and hands each set to
' ChartPresets.EditQcPlot with its axis labels. Both chart builders use the same ten-slot layout:
' slot 1 holds the plotted statistic, slot 2 the segment center and slot 4 the per-point limits,
' while the mean chart also fills slot 0 with raw data and slot 9 with target and spec lines.
' PlotChartPoints separately writes each observation's values into the process data storage, after
' ConfigureChartHeaders has set that storage up. Failures are reported through ErrorMessage rather
' than thrown.
Namespace Reporting

    Partial Friend NotInheritable Class ControlChartBuilder2

        Private Sub RenderControlChart()
            ' An obscount of zero or less returns before any plot line is created.
            If _parameters.obscount < 1 Then
                Exit Sub
            End If

            Dim firstPlotId As Integer
            Dim secondPlotId As Integer
            Dim labels As LegendStructures.LabelSubstitutesType
            Dim plotLines() As ChartPresets.QCPlotLineDataType
            Dim limits() As Double
            Dim lineIndex As Integer
            Dim rawIndex As Integer

            Try
                ' Ten slots, 0 to 9, each get one group; slots not filled below stay empty, and
                ' the slot index alone decides which line a value belongs to.
                ReDim plotLines(9)
                For lineIndex = 0 To 9
                    plotLines(lineIndex).InitializeGroups(1)
                Next lineIndex

                firstPlotId = 68
                secondPlotId = 69

                ' _dataFlag is a class field, not a local, so after the loop it is left at
                ' obscount + 1.
                For _dataFlag = 1 To _parameters.obscount
                    For rawIndex = 1 To _points(_dataFlag).NumRawData
                        ChartPresets.AddDataPoint(_dataFlag, _points(_dataFlag).RawData(rawIndex), plotLines(0).Groups(1))
                    Next rawIndex

                    ' With PrimaryFlag zero the flag argument is always True; otherwise it is True
                    ' only when the value lies outside that point's limits, e.g. Lower 2 and Upper
                    ' 10 give True for 11 and False for 6.
                    If _parameters.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_dataFlag, _points(_dataFlag).Ewmaxbar, -1.7E+308, -1.7E+308, True, plotLines(1).Groups(1), _points(_dataFlag).Xruns, _lineNames(_dataFlag), _columnNames(_dataFlag))
                    Else
                        ChartPresets.AddDataPointWithLabels(_dataFlag, _points(_dataFlag).Ewmaxbar, -1.7E+308, -1.7E+308, _points(_dataFlag).Ewmaxbar > _points(_dataFlag).ExLimits.Upper Or _points(_dataFlag).Ewmaxbar < _points(_dataFlag).ExLimits.Lower, plotLines(1).Groups(1), _points(_dataFlag).Xruns, _lineNames(_dataFlag), _columnNames(_dataFlag))
                    End If

                    If _parameters.PrimaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(_dataFlag, _points(_dataFlag).ExLimits.Lower, _points(_dataFlag).ExLimits.Upper, plotLines(4).Groups(1))
                    End If

                    ' The center is looked up by the absolute segment number, so segments -3 and 3
                    ' both read XCenter(3).
                    ChartPresets.AddDataPoint(_dataFlag, _parameters.XCenter(Math.Abs(_points(_dataFlag).Segment)), plotLines(2).Groups(1))
                Next

                ' Index 0 is unused; when a flag is zero, -1.7E+308 is passed instead of that
                ' target or spec value.
                ReDim limits(3)
                limits(1) = If(_parameters.TargetFlag <> 0, _parameters.Target, -1.7E+308)
                limits(2) = If(_parameters.LowerSpecFlag <> 0, _parameters.LowerSpec, -1.7E+308)
                limits(3) = If(_parameters.UpperSpecFlag <> 0, _parameters.UpperSpec, -1.7E+308)
                ' Adding the same values at observation 1 and at obscount spans the target and
                ' spec lines across the whole chart; with one observation both points land at x =
                ' 1.
                ChartPresets.AddDataPoint(1, limits(1), limits(2), limits(3), False, plotLines(9).Groups(1), 0, "")
                ChartPresets.AddDataPoint(_parameters.obscount, limits(1), limits(2), limits(3), False, plotLines(9).Groups(1), 0, "")

                labels.LabelY = StringTable.ReadString(906025)
                If _parameters.LabelVar > 0 Then
                    labels.LabelX = _labelTexts(_labelIndex)
                Else
                    labels.LabelX = StringTable.ReadString(85120)
                End If
                labels.LabelT = labels.LabelY & StringTable.ReadString(233900)
                labels.GroupLabel = StringTable.ReadString(24508)
                ' Unlike the range chart, the response variable is passed here as well.
                labels.LoadVariableInfo(_parameters.LabelVar, _parameters.RespVar, 0)

                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleOne, _parameters.obscount, plotLines, labels, firstPlotId, secondPlotId, _rankIndexes(_errorCode), _headerNames, _reportPage, _comment, _panelObjects, Panel, 0)
            Catch ex As Exception
                ' Any exception, including one from EditQcPlot, is caught and only a message is
                ' set, so callers must check ErrorMessage.
                ErrorMessage = StringTable.ReadString(1101778)
            End Try
        End Sub

        ''' <summary>
        ''' Same flow as RenderControlChart for the range statistic, without the raw-data and
        ''' target/spec slots; limits come from ErLimits and the center from rcenter by absolute
        ''' segment number.
        ''' </summary>
        Private Sub BuildRangeChart()
            If _parameters.obscount < 1 Then
                Exit Sub
            End If

            Dim firstPlotId As Integer
            Dim secondPlotId As Integer
            Dim labels As LegendStructures.LabelSubstitutesType
            Dim plotLines() As ChartPresets.QCPlotLineDataType
            Dim lineIndex As Integer

            Try
                ReDim plotLines(9)
                For lineIndex = 0 To 9
                    plotLines(lineIndex).InitializeGroups(1)
                Next lineIndex

                firstPlotId = 84
                secondPlotId = 85

                For _dataFlag = 1 To _parameters.obscount
                    If _parameters.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_dataFlag, _points(_dataFlag).EwmaRbar, -1.7E+308, -1.7E+308, True, plotLines(1).Groups(1), _points(_dataFlag).Rruns, _lineNames(_dataFlag), _columnNames(_dataFlag))
                    Else
                        ChartPresets.AddDataPointWithLabels(_dataFlag, _points(_dataFlag).EwmaRbar, -1.7E+308, -1.7E+308, _points(_dataFlag).EwmaRbar > _points(_dataFlag).ErLimits.Upper Or _points(_dataFlag).EwmaRbar < _points(_dataFlag).ErLimits.Lower, plotLines(1).Groups(1), _points(_dataFlag).Rruns, _lineNames(_dataFlag), _columnNames(_dataFlag))
                    End If

                    If _parameters.PrimaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(_dataFlag, _points(_dataFlag).ErLimits.Lower, _points(_dataFlag).ErLimits.Upper, plotLines(4).Groups(1))
                    End If

                    ChartPresets.AddDataPoint(_dataFlag, _parameters.rcenter(Math.Abs(_points(_dataFlag).Segment)), plotLines(2).Groups(1))
                Next

                ' RangeChart picks the Y label, matching the range-or-SD choice PlotChartPoints
                ' makes when storing item 2.
                If _parameters.RangeChart = 0 Then
                    labels.LabelY = StringTable.ReadString(327591)
                Else
                    labels.LabelY = StringTable.ReadString(1018950)
                End If
                If _parameters.LabelVar > 0 Then
                    labels.LabelX = _labelTexts(_labelIndex)
                Else
                    labels.LabelX = StringTable.ReadString(85120)
                End If
                labels.LabelT = labels.LabelY & StringTable.ReadString(233900)
                labels.GroupLabel = StringTable.ReadString(24508)
                labels.LoadVariableInfo(_parameters.LabelVar, 0, 0)

                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFive, _parameters.obscount, plotLines, labels, firstPlotId, secondPlotId, _rankIndexes(_errorCode), _headerNames, _reportPage, _comment, _panelObjects, Panel, 0)
            Catch ex As Exception
                ErrorMessage = StringTable.ReadString(1018971)
            End Try
        End Sub

        ''' <summary>
        ''' Order matters: ConfigureChartHeaders must set up the storage first, and an error from
        ''' it, or an inactive storage, stops before the notes line or any value is written.
        ''' </summary>
        Private Sub PlotChartPoints()
            ConfigureChartHeaders()
            If ErrorMessage <> "" Then
                Exit Sub
            End If
            If Not GlobalSettings.CurrentProcDataStorage.Active Then
                Exit Sub
            End If

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, _captions(49))

            ' _maxIterations is a class field used as the counter; every 1000th observation polls
            ' for cancellation and logs progress, so 2500 observations log at 1000 and 2000.
            For _maxIterations = 1 To _parameters.obscount
                If _maxIterations Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_maxIterations))
                End If

                ' Item 1 receives the mean value and item 2 the range or SD, each written against
                ' the observation's own Row; items switched off in the storage are skipped.
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                    ProcDataHelpers.StoreDouble(_points(_maxIterations).xbar, _points(_maxIterations).Row, 1, 0)
                End If

                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                    If _parameters.RangeChart = 0 Then
                        ProcDataHelpers.StoreDouble(_points(_maxIterations).Range, _points(_maxIterations).Row, 2, 0)
                    Else
                        ProcDataHelpers.StoreDouble(_points(_maxIterations).SD, _points(_maxIterations).Row, 2, 0)
                    End If
                End If
            Next
        End Sub

        Private Sub ConfigureChartHeaders()
            ' Only index 2 of each array is filled; indices 0 and 1 stay Nothing.
            Dim titles(2) As String
            Dim subTitles(2) As String

            If _parameters.RangeChart = 0 Then
                titles(2) = StringTable.ReadString(723887)
                subTitles(2) = titles(2)
            Else
                titles(2) = StringTable.ReadString(947005)
                subTitles(2) = StringTable.ReadString(724123)
            End If

            GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {252, 253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, titles, subTitles, Nothing, _panelObjects, "")

            ' A setup failure is passed on through ErrorMessage, which PlotChartPoints checks
            ' right after this call.
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                ErrorMessage = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

        Private Sub SetReportTitles()
            _heatType.Ptt.Title = _captions(1)
            _heatType.Ptt.Line1a = _captions(19)
            _heatType.Ptt.Line1b = _notesText
            If _parameters.ReportSubTitle > "" Then
                _heatType.Ptt.Line2a = _captions(122)
                _heatType.Ptt.Line2b = _parameters.ReportSubTitle
            End If
            _heatType.Ptt.Line3a = ""
            _heatType.Ptt.Line3b = ""
        End Sub

    End Class

End Namespace
