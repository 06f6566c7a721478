' Builds two quality-control charts, X-bar and EWMA, from the per-segment data in _segments and
' the settings in _chartParams. Each builder fills a ten-element array of plot series: slot 0 for
' raw points, 1 for the plotted statistic, 2 for the centre line, 4 for primary limits and 9 for
' spec limits. It then passes the array, with axis labels, to ChartPresets.EditQcPlot. Both
' builders use the class field _segmentIndex2 as their loop counter. BuildXbarChart also
' overwrites _decimalPlaces and _convergenceCount. Any exception leaves nothing drawn and sets
' _errorMessage instead.
Namespace Reporting
    Partial Friend NotInheritable Class ControlChartBuilder3

        ''' <summary>
        ''' Draws the X-bar chart: raw values, subgroup means, primary and secondary limits, three
        ''' sigma bands, the centre line, a two-point trend line and spec limits, all on one x-axis
        ''' indexed by segment position 1..obscount.
        ''' </summary>
        Private Sub BuildXbarChart()

            ' With no observations there is nothing to index; _segments(1) and _segments(obscount)
            ' are read later without further checks.
            If _chartParams.obscount < 1 Then Exit Sub

            Dim sigmaStep As Double
            Dim rawChartId, lineChartId As Integer
            Dim labels As LegendStructures.LabelSubstitutesType

            Dim plotLines() As ChartPresets.QCPlotLineDataType
            Dim lowerLimit As Double
            Dim specLimits() As Double
            Dim trendEnds() As Double
            Dim upperLimit As Double
            Dim lineIndex As ChartPresets.PlotLineIndex
            Dim groupIndex As Integer
            Dim rawIndex As Integer
            Dim sigmaMult As Integer
            Dim ex As Exception

            Try

                ' Every series gets exactly one group before any AddDataPoint call, because each
                ' call writes into Groups(1).
                ReDim plotLines(9)
                For groupIndex = 0 To 9
                    plotLines(groupIndex).InitializeGroups(1)
                Next groupIndex

                '' XBar

                rawChartId = 64
                lineChartId = 65

                ' _segmentIndex2 is a class field, not a local, so after this loop it holds
                ' obscount + 1 and any other code reading it sees that value.
                For _segmentIndex2 = 1 To _chartParams.obscount

                    For rawIndex = 1 To _segments(_segmentIndex2).NumRawData
                        ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).RawData(rawIndex), plotLines(0).Groups(1))
                    Next rawIndex

                    ' Without primary limits the out-of-limits argument is passed as True
                    ' unconditionally. With them it is computed per point. The non-short-circuit
                    ' Or evaluates both comparisons.
                    If _chartParams.PrimaryFlag = 0 Then

                        ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).xbar, _
                                                    -1.7E+308, -1.7E+308, True, plotLines(1).Groups(1), _segments(_segmentIndex2).Xruns, _
                                                    _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))

                    Else

                        ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).xbar, _
                                                    -1.7E+308, -1.7E+308, (_segments(_segmentIndex2).xbar > _segments(_segmentIndex2).XPriLimits.Upper) Or _
                                                        (_segments(_segmentIndex2).xbar < _segments(_segmentIndex2).XPriLimits.Lower), _
                                                    plotLines(1).Groups(1), _segments(_segmentIndex2).Xruns, _
                                                    _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))

                    End If

                    If _chartParams.PrimaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).XPriLimits.Lower, _
                                                    _segments(_segmentIndex2).XPriLimits.Upper, plotLines(4).Groups(1))
                    End If

                    If _chartParams.SecondaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).XSecLimits.Lower, _
                                                    _segments(_segmentIndex2).XSecLimits.Upper, plotLines(5).Groups(1))
                    End If

                    ' The three bands go into consecutive series starting at PointSymbolSix: 3
                    ' sigma first, then 2, then 1. Reordering the loop or the enum would swap
                    ' which series each band lands in.
                    lineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                    For sigmaMult = 3 To 1 Step -1
                        If _chartParams.PrimaryMult > 0 Then
                            ' One sigma is the distance from centre to the primary upper limit
                            ' divided by the primary multiplier. Example: upper 13, centre 10,
                            ' multiplier 3 gives a step of 1. The bands are then 7..13, 8..12 and
                            ' 9..11.
                            sigmaStep = (_segments(_segmentIndex2).XPriLimits.Upper - _chartParams.XCenter(Math.Abs(_segments(_segmentIndex2).Segment))) / _chartParams.PrimaryMult
                        Else
                            sigmaStep = 0
                        End If

                        ' Math.Abs drops the sign of Segment, so a negative segment number indexes
                        ' the same centre entry as its positive counterpart.
                        upperLimit = _chartParams.XCenter(Math.Abs(_segments(_segmentIndex2).Segment)) + (sigmaStep * sigmaMult)
                        lowerLimit = _chartParams.XCenter(Math.Abs(_segments(_segmentIndex2).Segment)) + (sigmaStep * -sigmaMult)
                        ChartPresets.AddDataPoint(_segmentIndex2, lowerLimit, upperLimit, plotLines(lineIndex).Groups(1))
                        lineIndex += 1
                    Next sigmaMult

                    ChartPresets.AddDataPoint(_segmentIndex2, _chartParams.XCenter(Math.Abs(_segments(_segmentIndex2).Segment)), plotLines(2).Groups(1))

                Next _segmentIndex2

                ' Picks the x-positions at which the trend line is evaluated, start in
                ' _decimalPlaces and end in _convergenceCount. Methods 0 and 2 span 1..obscount.
                ' Method 3 spans the last N rows up to ChartRows.Last. Methods 4 and 5 use the Row
                ' of the first and last segment. Any other value leaves both fields as an earlier
                ' call set them.
                Select Case _chartParams.CalcRows.Method
                    Case 0
                        _decimalPlaces = 1
                        _convergenceCount = _chartParams.obscount
                    Case 1
                        _decimalPlaces = _chartParams.ChartRows.FirstRow
                        _convergenceCount = _chartParams.ChartRows.LastRow
                    Case 2
                        _decimalPlaces = 1
                        _convergenceCount = _chartParams.obscount
                    Case 3
                        _decimalPlaces = _chartParams.ChartRows.Last - _chartParams.ChartRows.N
                        _convergenceCount = _chartParams.ChartRows.Last
                    Case 4
                        _decimalPlaces = _segments(1).Row
                        _convergenceCount = _segments(_chartParams.obscount).Row
                    Case 5
                        _decimalPlaces = _segments(1).Row
                        _convergenceCount = _segments(_chartParams.obscount).Row
                End Select

                ReDim trendEnds(2)

                ' Each end is intercept plus slope times position, using the first and last
                ' segment's coefficients. Example with method 0, intercept 10, slope 0.5 and
                ' obscount 20: start 10.5, end 20.
                trendEnds(1) = _chartParams.axbar(Math.Abs(_segments(1).Segment)) +
                        _chartParams.ScaledXBarHigh(Math.Abs(_segments(1).Segment)) * _decimalPlaces
                trendEnds(2) = _chartParams.axbar(Math.Abs(_segments(_chartParams.obscount).Segment)) +
                        _chartParams.ScaledXBarHigh(Math.Abs(_segments(_chartParams.obscount).Segment)) * _convergenceCount
                ' The trend line has only two points, plotted at x = 1 and x = obscount whatever
                ' rows were used to evaluate it.
                ChartPresets.AddDataPoint(1, trendEnds(1), plotLines(3).Groups(1))
                ChartPresets.AddDataPoint(_chartParams.obscount, trendEnds(2), plotLines(3).Groups(1))

                ''' speclimits

                ReDim specLimits(3)

                ' A disabled target or spec limit is stored as -1.7E+308 in place of a real value.
                specLimits(1) = If((_chartParams.TargetFlag <> 0), _chartParams.Target, -1.7E+308)
                specLimits(2) = If((_chartParams.LowerSpecFlag <> 0), _chartParams.LowerSpec, -1.7E+308)
                specLimits(3) = If((_chartParams.UpperSpecFlag <> 0), _chartParams.UpperSpec, -1.7E+308)
                ' Spec limits are constant, so points at the first and last positions are enough
                ' to draw them across the whole chart.
                ChartPresets.AddDataPoint(1, specLimits(1), specLimits(2), specLimits(3), False, plotLines(9).Groups(1), 0, "")
                ChartPresets.AddDataPoint(_chartParams.obscount, specLimits(1), specLimits(2), specLimits(3), False, plotLines(9).Groups(1), 0, "")

                labels.LabelY = StringTable.ReadString(1018473)
                If (_chartParams.LabelVar > 0) Then
                    ' With a label variable the x-axis title comes from _labelTexts at
                    ' _columnWidth; otherwise a fixed string-table entry is used.
                    labels.LabelX = _labelTexts(_columnWidth)
                Else
                    labels.LabelX = StringTable.ReadString(85120)
                End If
                ' The chart title is the y-axis label with a string-table suffix appended, so it
                ' follows whatever LabelY holds.
                labels.LabelT = labels.LabelY + StringTable.ReadString(233900)
                labels.GroupLabel = StringTable.ReadString(24508)
                labels.LoadVariableInfo(_chartParams.LabelVar, 0, 0)

                ' The X-bar chart is drawn with RunRuleNone, unlike the EWMA chart, which uses
                ' RunRuleOne.
                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleNone, _chartParams.obscount, plotLines, labels, rawChartId, lineChartId, _
                                                _orderIndexes(_fitIndex), _axisLabels, _
                                                _iterationLimit, _footerText, _panelObjects, _
                                                _panel, 0)

            Catch ex
                ' Any failure while filling series or drawing ends up here. Partly filled
                ' plotLines are discarded and only this message reports the problem.
                _errorMessage = StringTable.ReadString(1018512)
            End Try


        End Sub

        ''' <summary>
        ''' Draws the EWMA chart with the same slot layout as BuildXbarChart, but with no secondary
        ''' limits, sigma bands or trend line. Series 3, 5 and the band slots stay empty.
        ''' </summary>
        Private Sub BuildEwmaChart()

            ' Same guard as the X-bar builder: segments 1 and obscount are indexed unconditionally
            ' below.
            If (_chartParams.obscount < 1) Then Exit Sub

            Dim rawChartId, lineChartId As Integer
            Dim labels As LegendStructures.LabelSubstitutesType

            Dim plotLines() As ChartPresets.QCPlotLineDataType
            Dim specLimits() As Double
            Dim groupIndex As Integer
            Dim rawIndex As Integer
            Dim ex As Exception

            Try


                '' EWMA

                ReDim plotLines(9)
                For groupIndex = 0 To 9
                    plotLines(groupIndex).InitializeGroups(1)
                Next groupIndex

                rawChartId = 68
                lineChartId = 69

                ' Shares the _segmentIndex2 field with BuildXbarChart, so the two builders must
                ' not run interleaved.
                For _segmentIndex2 = 1 To _chartParams.obscount

                    For rawIndex = 1 To _segments(_segmentIndex2).NumRawData
                        ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).RawData(rawIndex), _
                                        plotLines(0).Groups(1))

                    Next rawIndex

                    ' Points are the EWMA values, not subgroup means. When primary limits exist,
                    ' out-of-limits is judged against the per-segment EWMA limits ExLimits rather
                    ' than XPriLimits.
                    If _chartParams.PrimaryFlag = 0 Then

                        ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).Ewmaxbar, _
                                                    -1.7E+308, -1.7E+308, True, plotLines(1).Groups(1), _segments(_segmentIndex2).Xruns, _
                                                    _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))

                    Else

                        ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).Ewmaxbar, _
                                                    -1.7E+308, -1.7E+308, (_segments(_segmentIndex2).Ewmaxbar > _segments(_segmentIndex2).ExLimits.Upper) Or _
                                                        (_segments(_segmentIndex2).Ewmaxbar < _segments(_segmentIndex2).ExLimits.Lower), _
                                                   plotLines(1).Groups(1), _segments(_segmentIndex2).Xruns, _
                                                   _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))

                    End If

                    ' The plotted limits are the EWMA limits, one lower/upper pair per segment, so
                    ' they can vary from point to point.
                    If _chartParams.PrimaryFlag <> 0 Then
                        ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).ExLimits.Lower, _
                                                    _segments(_segmentIndex2).ExLimits.Upper, plotLines(4).Groups(1))
                    End If

                    ' The centre line is the same XCenter entry used by the X-bar chart, selected
                    ' by the absolute segment number.
                    ChartPresets.AddDataPoint(_segmentIndex2, _chartParams.XCenter(Math.Abs(_segments(_segmentIndex2).Segment)), plotLines(2).Groups(1))

                Next _segmentIndex2

                ReDim specLimits(3)

                ' Same sentinel scheme as the X-bar chart: a disabled limit becomes -1.7E+308.
                specLimits(1) = If((_chartParams.TargetFlag <> 0), _chartParams.Target, -1.7E+308)
                specLimits(2) = If((_chartParams.LowerSpecFlag <> 0), _chartParams.LowerSpec, -1.7E+308)
                specLimits(3) = If((_chartParams.UpperSpecFlag <> 0), _chartParams.UpperSpec, -1.7E+308)
                ChartPresets.AddDataPoint(1, specLimits(1), specLimits(2), specLimits(3), False, plotLines(9).Groups(1), 0, "")
                ChartPresets.AddDataPoint(_chartParams.obscount, specLimits(1), specLimits(2), specLimits(3), False, plotLines(9).Groups(1), 0, "")

                'only the EWMA charts require labels
                labels.LabelY = StringTable.ReadString(326653)
                If (_chartParams.LabelVar > 0) Then
                    labels.LabelX = _labelTexts(_columnWidth)
                Else
                    labels.LabelX = StringTable.ReadString(85120)
                End If
                labels.LabelT = labels.LabelY + StringTable.ReadString(233900)
                labels.GroupLabel = StringTable.ReadString(24508)
                labels.LoadVariableInfo(_chartParams.LabelVar, 0, 0)

                ' RunRuleOne is passed here where the X-bar chart passes RunRuleNone. Everything
                ' else in the call matches.
                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleOne, _chartParams.obscount, plotLines, labels, rawChartId, lineChartId, _
                                _orderIndexes(_fitIndex), _axisLabels, _
                                _iterationLimit, _footerText, _panelObjects, _
                                _panel, 0)

            Catch ex
                ' A separate message distinguishes a failed EWMA build from a failed X-bar build.
                _errorMessage = StringTable.ReadString(1018569)
            End Try


        End Sub

    End Class
End Namespace
