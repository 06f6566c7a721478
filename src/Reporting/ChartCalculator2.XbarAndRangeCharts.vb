' Two routines build quality-control chart panels from the per-subgroup points in _chartPoints and
' the settings in _chartParams. One plots subgroup means and the other plots subgroup ranges or
' standard deviations. Each routine fills ten plot-line slots subgroup by subgroup with data,
' center line, limit lines and three zone bands. It then adds a two-point trend line across the
' chosen row span, sets axis and title labels from the string table, and hands everything to
' ChartPresets.EditQcPlot. Both write the shared fields _subgroupIndex, _dataRowIndex and
' _lastRow, and on any exception they store a string-table message in _dataFilePath instead of
' raising.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator2

#Region " Run Method "
    ''' <summary>
    ''' Builds the means chart with raw readings in slot 0, means in 1, center in 2, trend in 3,
    ''' primary and secondary limits in 4 and 5, zone bands from PointSymbolSix on, and target and
    ''' specification values in 9. Expects _chartPoints filled from index 1 to obscount.
    ''' </summary>
    Private Sub BuildXBarChart()

        ' With no subgroups there is nothing to plot, and the later reads of _chartPoints(1) and
        ' _chartPoints(obscount) would have no point to use.
        If _chartParams.obscount < 1 Then Exit Sub

        Try

            ' pnl(9) gives indices 0 to 9, so ten slots, each with a single group that is
            ' addressed as Groups(1) throughout.
            Dim pnl(9) As ChartPresets.QCPlotLineDataType
            For k As Integer = 0 To 9
                pnl(k).InitializeGroups(1)
            Next k

            Dim ChartNum As Integer = 64
            Dim ReportNum As Integer = 65

            Dim i As Integer

            ' The field _subgroupIndex is the loop counter, so it keeps its last value after the
            ' loop for other members of the class.
            For _subgroupIndex = 1 To _chartParams.obscount
                'For each subgroup in depending on sample size buld the nObs variables in the subgroup
                For i = 1 To _chartPoints(_subgroupIndex).NumRawData
                    ' Every raw reading of a subgroup gets the same x position, so a subgroup's
                    ' readings stack vertically above its index.
                    ChartPresets.AddDataPoint(_subgroupIndex, _chartPoints(_subgroupIndex).RawData(i), pnl(0).Groups(1))
                Next i

                ' for variables chart, put the range constrained by the standard deviation in the variables chart
                If _chartParams.PrimaryFlag = 0 Then
                    ' Without primary limits the flag argument is True for every mean, since there
                    ' is no limit to compare against.
                    ChartPresets.AddDataPointWithLabels(_subgroupIndex, _chartPoints(_subgroupIndex).xbar, -1.7E+308, -1.7E+308, True, _
                        pnl(1).Groups(1), _chartPoints(_subgroupIndex).Xruns, _labels2(_subgroupIndex), _columnLabels(_subgroupIndex))
                Else
                    ' The flag is True only when the mean lies strictly outside the primary
                    ' limits, so a mean exactly on a limit is not flagged.
                    ChartPresets.AddDataPointWithLabels(_subgroupIndex, _chartPoints(_subgroupIndex).xbar, -1.7E+308, -1.7E+308, (_chartPoints(_subgroupIndex).xbar > _chartPoints(_subgroupIndex).XPriLimits.Upper) Or (_chartPoints(_subgroupIndex).xbar < _chartPoints(_subgroupIndex).XPriLimits.Lower), _
                        pnl(1).Groups(1), _chartPoints(_subgroupIndex).Xruns, _labels2(_subgroupIndex), _columnLabels(_subgroupIndex))
                End If

                If _chartParams.PrimaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(_subgroupIndex, _chartPoints(_subgroupIndex).XPriLimits.Lower, _chartPoints(_subgroupIndex).XPriLimits.Upper, pnl(4).Groups(1))
                End If

                If _chartParams.SecondaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(_subgroupIndex, _chartPoints(_subgroupIndex).XSecLimits.Lower, _chartPoints(_subgroupIndex).XSecLimits.Upper, pnl(5).Groups(1))
                End If

                ' Bands for i = 3, 2, 1 go into the slot PointSymbolSix and the next two, so the
                ' widest band lands in the first of these slots; these indices must stay within 0
                ' to 9.
                Dim lineIdx As ChartPresets.PlotLineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                For i = 3 To 1 Step -1
                    Dim mult As Double
                    ' A PrimaryMult of zero or less gives mult 0, which collapses all three bands
                    ' onto the center and avoids dividing by zero.
                    If _chartParams.PrimaryMult > 0 Then
                        ' One band step is the distance from center to upper limit divided by
                        ' PrimaryMult, e.g. center 10, upper 16, PrimaryMult 3 gives 2, so the
                        ' bands are 4..16, 6..14 and 8..12.
                        mult = (_chartPoints(_subgroupIndex).XPriLimits.Upper - _chartParams.XCenter(Math.Abs(_chartPoints(_subgroupIndex).Segment))) / _chartParams.PrimaryMult
                    Else
                        mult = 0
                    End If
                    Dim up As Double = _chartParams.XCenter(Math.Abs(_chartPoints(_subgroupIndex).Segment)) + mult * i
                    Dim low As Double = _chartParams.XCenter(Math.Abs(_chartPoints(_subgroupIndex).Segment)) + mult * (-i)
                    ChartPresets.AddDataPoint(_subgroupIndex, low, up, pnl(lineIdx).Groups(1))
                    lineIdx += 1
                Next

                ' The center is indexed by the absolute segment number, so a negative segment
                ' reads the same entry as its positive counterpart.
                ChartPresets.AddDataPoint(_subgroupIndex, _chartParams.XCenter(Math.Abs(_chartPoints(_subgroupIndex).Segment)), pnl(2).Groups(1))
            Next _subgroupIndex

            ' Picks the first and last row numbers used for the trend line. A Method outside 0 to
            ' 5 leaves _dataRowIndex and _lastRow at whatever they held before.
            Select Case _chartParams.CalcRows.Method
                Case 0 : _dataRowIndex = 1 : _lastRow = _chartParams.obscount
                Case 1 : _dataRowIndex = _chartParams.ChartRows.FirstRow : _lastRow = _chartParams.ChartRows.LastRow
                Case 2 : _dataRowIndex = 1 : _lastRow = _chartParams.obscount
                Case 3 : _dataRowIndex = _chartParams.ChartRows.Last - _chartParams.ChartRows.N : _lastRow = _chartParams.ChartRows.Last
                Case 4 : _dataRowIndex = _chartPoints(1).Row : _lastRow = _chartPoints(_chartParams.obscount).Row
                Case 5 : _dataRowIndex = _chartPoints(1).Row : _lastRow = _chartPoints(_chartParams.obscount).Row
            End Select

            Dim ycen(2) As Double
            ' The trend is intercept axbar plus slope ScaledXBarHigh times row, per segment, e.g.
            ' intercept 5, slope 0.1 and rows 1 and 20 give 5.1 and 7.
            ycen(1) = _chartParams.axbar(Math.Abs(_chartPoints(1).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(_chartPoints(1).Segment)) * _dataRowIndex
            ycen(2) = _chartParams.axbar(Math.Abs(_chartPoints(_chartParams.obscount).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(_chartPoints(_chartParams.obscount).Segment)) * _lastRow
            ' Only two points are added, at x 1 and x obscount, so the trend is drawn as one
            ' straight segment across the chart.
            ChartPresets.AddDataPoint(1, ycen(1), pnl(3).Groups(1))
            ChartPresets.AddDataPoint(_chartParams.obscount, ycen(2), pnl(3).Groups(1))

            Dim s1(3) As Double
            ' When a flag is zero, -1.7E+308 takes that value's place so slot 9 always receives
            ' three numbers.
            s1(1) = (If(_chartParams.TargetFlag = 0, -1.7E+308, _chartParams.Target))
            s1(2) = (If(_chartParams.LowerSpecFlag = 0, -1.7E+308, _chartParams.LowerSpec))
            s1(3) = (If(_chartParams.UpperSpecFlag = 0, -1.7E+308, _chartParams.UpperSpec))
            ' The same three values at the first and last x form horizontal lines spanning the
            ' whole chart.
            ChartPresets.AddDataPoint(1, s1(1), s1(2), s1(3), False, pnl(9).Groups(1), 0, "")
            ChartPresets.AddDataPoint(_chartParams.obscount, s1(1), s1(2), s1(3), False, pnl(9).Groups(1), 0, "")

            Dim label As New LegendStructures.LabelSubstitutesType
            label.LabelY = StringTable.ReadString(1018473)
            ' With a label variable, the x caption comes from _labelValues at the current
            ' _cellIndex. Otherwise a fixed string is used.
            If _chartParams.LabelVar > 0 Then
                label.LabelX = _labelValues(_cellIndex)
            Else
                label.LabelX = StringTable.ReadString(85120)
            End If
            label.LabelT = label.LabelY & StringTable.ReadString(233900)
            label.GroupLabel = StringTable.ReadString(24508)
            label.LoadVariableInfo(_chartParams.LabelVar, _chartParams.RespVar, 0)
            ' The means chart is sent with RunRuleNone, while the range chart uses RunRuleFour.
            ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleNone, _chartParams.obscount, pnl, label, ChartNum, ReportNum, _
                   _pointCounts(_minSampleSize), _labels, _bootstrapRuns, _exportFileName, _
                   _panelObjects, _panel, 0)

        Catch ex As Exception
            ' Any failure, including in EditQcPlot, is swallowed and only this message remains, so
            ' callers must inspect _dataFilePath to detect it.
            _dataFilePath = StringTable.ReadString(1018512)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the range or standard deviation chart with the same slot layout, but without raw
    ''' readings or specification lines. Limits and center always come from Rprilimits, RSecLimits
    ''' and rcenter, whichever statistic is plotted.
    ''' </summary>
    Private Sub BuildRangeChart()

        If _chartParams.obscount < 1 Then Exit Sub

        Try

            Dim pnl(9) As ChartPresets.QCPlotLineDataType
            For k As Integer = 0 To 9
                pnl(k).InitializeGroups(1)
            Next k

            Dim ChartNum As Integer = 80
            Dim ReportNum As Integer = 81

            Dim i As Integer

            For _subgroupIndex = 1 To _chartParams.obscount
                ' for variables chart, put the range constrained by the standard deviation in the variables chart
                If _chartParams.RangeChart = 0 Then
                    If _chartParams.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_subgroupIndex, _chartPoints(_subgroupIndex).Range, -1.7E+308, -1.7E+308, True, _
                            pnl(1).Groups(1), _chartPoints(_subgroupIndex).Rruns, _labels2(_subgroupIndex), _columnLabels(_subgroupIndex))
                    Else
                        ' As on the means chart, a point is flagged only when it is strictly above
                        ' the upper or below the lower primary limit.
                        ChartPresets.AddDataPointWithLabels(_subgroupIndex, _chartPoints(_subgroupIndex).Range, -1.7E+308, -1.7E+308, (_chartPoints(_subgroupIndex).Range > _chartPoints(_subgroupIndex).Rprilimits.Upper) Or (_chartPoints(_subgroupIndex).Range < _chartPoints(_subgroupIndex).Rprilimits.Lower), _
                            pnl(1).Groups(1), _chartPoints(_subgroupIndex).Rruns, _labels2(_subgroupIndex), _columnLabels(_subgroupIndex))
                    End If
                Else
                    If _chartParams.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_subgroupIndex, _chartPoints(_subgroupIndex).SD, -1.7E+308, -1.7E+308, True, _
                            pnl(1).Groups(1), _chartPoints(_subgroupIndex).Rruns, _labels2(_subgroupIndex), _columnLabels(_subgroupIndex))
                    Else
                        ChartPresets.AddDataPointWithLabels(_subgroupIndex, _chartPoints(_subgroupIndex).SD, -1.7E+308, -1.7E+308, (_chartPoints(_subgroupIndex).SD > _chartPoints(_subgroupIndex).Rprilimits.Upper) Or (_chartPoints(_subgroupIndex).SD < _chartPoints(_subgroupIndex).Rprilimits.Lower), _
                            pnl(1).Groups(1), _chartPoints(_subgroupIndex).Rruns, _labels2(_subgroupIndex), _columnLabels(_subgroupIndex))
                    End If
                End If
                If _chartParams.PrimaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(_subgroupIndex, _chartPoints(_subgroupIndex).Rprilimits.Lower, _chartPoints(_subgroupIndex).Rprilimits.Upper, pnl(4).Groups(1))
                End If

                If _chartParams.SecondaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(_subgroupIndex, _chartPoints(_subgroupIndex).RSecLimits.Lower, _chartPoints(_subgroupIndex).RSecLimits.Upper, pnl(5).Groups(1))
                End If

                Dim lineIdx As ChartPresets.PlotLineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                For i = 3 To 1 Step -1
                    Dim mult As Double
                    If _chartParams.PrimaryMult > 0 Then
                        ' The band step is derived as on the means chart, but from the distance
                        ' between the primary upper limit and rcenter.
                        mult = (_chartPoints(_subgroupIndex).Rprilimits.Upper - _chartParams.rcenter(Math.Abs(_chartPoints(_subgroupIndex).Segment))) / _chartParams.PrimaryMult
                    Else
                        mult = 0
                    End If
                    Dim up As Double = SpecialFunctions.Add(_chartParams.rcenter(Math.Abs(_chartPoints(_subgroupIndex).Segment)) + mult * i, 0)
                    Dim low As Double = SpecialFunctions.Add(_chartParams.rcenter(Math.Abs(_chartPoints(_subgroupIndex).Segment)) + mult * (-i), 0)
                    ChartPresets.AddDataPoint(_subgroupIndex, low, up, pnl(lineIdx).Groups(1))
                    lineIdx += 1
                Next i

                ' rcenter is looked up per absolute segment number, so each segment can have its
                ' own center line.
                ChartPresets.AddDataPoint(_subgroupIndex, _chartParams.rcenter(Math.Abs(_chartPoints(_subgroupIndex).Segment)), pnl(2).Groups(1))

            Next _subgroupIndex

            Select Case _chartParams.CalcRows.Method
                Case 0 : _dataRowIndex = 1 : _lastRow = _chartParams.obscount
                Case 1 : _dataRowIndex = _chartParams.ChartRows.FirstRow : _lastRow = _chartParams.ChartRows.LastRow
                Case 2 : _dataRowIndex = 1 : _lastRow = _chartParams.obscount
                Case 3 : _dataRowIndex = _chartParams.ChartRows.Last - _chartParams.ChartRows.N : _lastRow = _chartParams.ChartRows.Last
                Case 4 : _dataRowIndex = _chartPoints(1).Row : _lastRow = _chartPoints(_chartParams.obscount).Row
                Case 5 : _dataRowIndex = _chartPoints(1).Row : _lastRow = _chartPoints(_chartParams.obscount).Row
            End Select

            Dim ycen(2) As Double
            ' The trend uses arbar as intercept and brbar as slope per segment, evaluated at the
            ' first and last rows chosen above.
            ycen(1) = _chartParams.arbar(Math.Abs(_chartPoints(1).Segment)) + _chartParams.brbar(Math.Abs(_chartPoints(1).Segment)) * _dataRowIndex
            ycen(2) = _chartParams.arbar(Math.Abs(_chartPoints(_chartParams.obscount).Segment)) + _chartParams.brbar(Math.Abs(_chartPoints(_chartParams.obscount).Segment)) * _lastRow
            ChartPresets.AddDataPoint(1, ycen(1), pnl(3).Groups(1))
            ChartPresets.AddDataPoint(_chartParams.obscount, ycen(2), pnl(3).Groups(1))

            Dim label As New LegendStructures.LabelSubstitutesType
            ' The y caption follows the plotted statistic, so it must stay in step with the
            ' RangeChart test inside the loop.
            If _chartParams.RangeChart = 0 Then
                label.LabelY = StringTable.ReadString(1018809)
            Else
                label.LabelY = StringTable.ReadString(1018834)
            End If
            If _chartParams.LabelVar > 0 Then
                label.LabelX = _labelValues(_cellIndex)
            Else
                label.LabelX = StringTable.ReadString(85120)
            End If
            label.LabelT = label.LabelY & StringTable.ReadString(233900)
            label.GroupLabel = StringTable.ReadString(24508)
            ' Zero is passed where the means chart passes RespVar, so no response variable
            ' information is loaded for this chart.
            label.LoadVariableInfo(_chartParams.LabelVar, 0, 0)
            ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFour, _chartParams.obscount, pnl, label, ChartNum, ReportNum, _
                   _pointCounts(_minSampleSize), _labels, _bootstrapRuns, _exportFileName, _
                   _panelObjects, _panel, 0)

        Catch ex As Exception
            ' Failures here store a different message from the means chart, which lets a caller
            ' tell which chart failed.
            _dataFilePath = StringTable.ReadString(1018893)
        End Try

    End Sub

#End Region

End Class
End Namespace
