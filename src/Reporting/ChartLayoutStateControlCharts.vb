' Builds two control charts, an Xbar chart and a range or standard deviation chart, by filling ten
' plot-line buffers from the per-subgroup statistics in _subgroups and the settings in
' _xbarParams, then handing them to ChartPresets.EditQcPlot. Both routines use the class field
' _lineWidth as the subgroup index and overwrite _firstRow and _gridLineCount with the row span
' before computing the trend line, so those fields hold the last chart's span afterwards. Buffer
' slots have fixed roles: 0 raw data, 1 plotted statistic with flags, 2 segment centre, 3 trend
' line, 4 primary limits, 5 secondary limits, three band slots from PointSymbolSix onward, and 9
' reference lines. Any exception is caught and turned into a StringTable message in _errorMessage
' rather than rethrown.
Namespace Reporting
Partial Friend NotInheritable Class ChartLayoutState

    '=========================================================================
    '  Shared routines to draw charts
    '=========================================================================

    '-------------------------------------------------------------------------
    '  Xbar Chart
    '-------------------------------------------------------------------------
    Private Sub DrawXbarChart()
        ' Later code indexes _subgroups(1) and _subgroups(obscount), so at least one subgroup is
        ' required.
        If _xbarParams.obscount < 1 Then Exit Sub
        Try

            ' Ten buffers of one group each; their slot positions are what EditQcPlot uses to tell
            ' the lines apart.
            Dim jar(9) As ChartPresets.QCPlotLineDataType
            For k As Integer = 0 To 9
                jar(k).InitializeGroups(1)
            Next


            ' These axis identifiers differ from the range chart's 80 and 81.
            Dim YAxisID As Integer = 64
            Dim YAxisID2 As Integer = 65
            Dim nlabs As LegendStructures.LabelSubstitutesType

            ' The loop variable is the class field _lineWidth, so any earlier value of that field
            ' is lost.
            For _lineWidth = 1 To _xbarParams.obscount
                '        '   Add point to the data chart object
                For k As Integer = 1 To _subgroups(_lineWidth).NumRawData
                    ' Every raw value in a subgroup shares the subgroup's x position, giving a
                    ' vertical column of points.
                    ChartPresets.AddDataPoint(_lineWidth, _subgroups(_lineWidth).RawData(k), jar(0).Groups(1))
                Next '   k

                '        '   Add point to the center line chart object
                If _xbarParams.PrimaryFlag = 0 Then
                    ' The two -1.7E+308 arguments fill value slots this line does not use; with no
                    ' primary limits the flag argument is always True.
                    ChartPresets.AddDataPointWithLabels(_lineWidth, _subgroups(_lineWidth).xbar, -1.7E+308, -1.7E+308, True, jar(1).Groups(1), _subgroups(_lineWidth).Xruns, _pointLabels(_lineWidth), _labelTexts(_lineWidth))
                Else
                    ' The flag is True only when xbar lies strictly outside the primary limits,
                    ' e.g. limits 10 to 20 give False for 20 and True for 20.5.
                    ChartPresets.AddDataPointWithLabels(_lineWidth, _subgroups(_lineWidth).xbar, -1.7E+308, -1.7E+308, (_subgroups(_lineWidth).xbar > _subgroups(_lineWidth).XPriLimits.Upper Or _subgroups(_lineWidth).xbar < _subgroups(_lineWidth).XPriLimits.Lower), jar(1).Groups(1), _subgroups(_lineWidth).Xruns, _pointLabels(_lineWidth), _labelTexts(_lineWidth))
                End If

                '         '   Add point to the primary limit chart object
                If _xbarParams.PrimaryFlag <> 0 Then
                    ' Limits are stored per subgroup, so the plotted limit line can step wherever
                    ' a subgroup's limits change.
                    ChartPresets.AddDataPoint(_lineWidth, _subgroups(_lineWidth).XPriLimits.Lower, _subgroups(_lineWidth).XPriLimits.Upper, jar(4).Groups(1))
                End If

                '         '   Add point to the secondary limit chart object
                If _xbarParams.SecondaryFlag <> 0 Then
                    '         '      Right & Left
                    ChartPresets.AddDataPoint(_lineWidth, _subgroups(_lineWidth).XSecLimits.Lower, _subgroups(_lineWidth).XSecLimits.Upper, jar(5).Groups(1))
                End If

                '         '  Add points for the segment limit chart objects
                Dim lineIndex As ChartPresets.PlotLineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                ' Three bands at 3, 2 and 1 times mult around the segment centre, widest first;
                ' lineIndex moves to the next slot on each pass.
                For j As Integer = 3 To 1 Step -1
                    Dim mult As Double
                    Dim rplimit, rlimit As Double
                    If _xbarParams.PrimaryMult > 0 Then
                        ' mult is the gap from the centre to the upper primary limit divided by
                        ' PrimaryMult: upper 16, centre 10, PrimaryMult 3 give mult 2, so the
                        ' bands are 4 to 16, 6 to 14 and 8 to 12. Abs makes a negative segment
                        ' number read the same centre entry as its positive value.
                        mult = (_subgroups(_lineWidth).XPriLimits.Upper - _xbarParams.XCenter(System.Math.Abs(_subgroups(_lineWidth).Segment))) / _xbarParams.PrimaryMult
                    Else
                        ' With no positive multiplier all three bands collapse onto the centre
                        ' value.
                        mult = 0
                    End If
                    rplimit = _xbarParams.XCenter(System.Math.Abs(_subgroups(_lineWidth).Segment)) + mult * j
                    rlimit = _xbarParams.XCenter(System.Math.Abs(_subgroups(_lineWidth).Segment)) + mult * -j
                    ChartPresets.AddDataPoint(_lineWidth, rlimit, rplimit, jar(lineIndex).Groups(1))
                    lineIndex += 1
                Next '   j
                '         '  Add point to the region chart objects
                ChartPresets.AddDataPoint(_lineWidth, _xbarParams.XCenter(System.Math.Abs(_subgroups(_lineWidth).Segment)), jar(2).Groups(1))
            Next   '   i
            '      '  Figure row range
            Select Case _xbarParams.CalcRows.Method
                '     '  Calculate all points
                Case 0
                    ' Methods 0 and 2 span every subgroup, 1 uses the configured first and last
                    ' rows, 3 ends at Last, and 4 and 5 use the row numbers of the first and last
                    ' subgroups; any other value keeps the previous span.
                    _firstRow = 1
                    _gridLineCount = _xbarParams.obscount
                Case 1
                    _firstRow = _xbarParams.ChartRows.FirstRow
                    _gridLineCount = _xbarParams.ChartRows.LastRow
                Case 2
                    _firstRow = 1
                    _gridLineCount = _xbarParams.obscount
                Case 3 '' Show last n rows
                    ' E.g. Last 50 and N 20 give a span from 30 to 50.
                    _firstRow = _xbarParams.ChartRows.Last - _xbarParams.ChartRows.N
                    _gridLineCount = _xbarParams.ChartRows.Last
                Case 4
                    _firstRow = _subgroups(1).Row
                    _gridLineCount = _subgroups(_xbarParams.obscount).Row
                Case 5
                    _firstRow = _subgroups(1).Row
                    _gridLineCount = _subgroups(_xbarParams.obscount).Row
            End Select

            '      '  Add points for run chart process line
            Dim rbar(2) As Double
            ' The trend line is a + b * row for each end's segment, evaluated at the span's rows
            ' but plotted at x = 1 and x = obscount; e.g. axbar 5, ScaledXBarHigh 0.1 and first
            ' row 30 give 8.
            rbar(1) = _xbarParams.axbar(System.Math.Abs(_subgroups(1).Segment)) + _xbarParams.ScaledXBarHigh(System.Math.Abs(_subgroups(1).Segment)) * _firstRow
            rbar(2) = _xbarParams.axbar(System.Math.Abs(_subgroups(_xbarParams.obscount).Segment)) + _xbarParams.ScaledXBarHigh(System.Math.Abs(_subgroups(_xbarParams.obscount).Segment)) * _gridLineCount
            ChartPresets.AddDataPoint(1, rbar(1), jar(3).Groups(1))
            ChartPresets.AddDataPoint(_xbarParams.obscount, rbar(2), jar(3).Groups(1))

            '      '  Add points for reference limit lines
            Dim value(3) As Double
            ' A disabled reference value becomes the -1.7E+308 filler; the same three values at
            ' both ends draw flat lines across the chart.
            value(1) = If(_xbarParams.TargetFlag <> 0, _xbarParams.Target, -1.7E+308)
            value(2) = If(_xbarParams.LowerSpecFlag <> 0, _xbarParams.LowerSpec, -1.7E+308)
            value(3) = If(_xbarParams.UpperSpecFlag <> 0, _xbarParams.UpperSpec, -1.7E+308)
            ChartPresets.AddDataPoint(1, value(1), value(2), value(3), False, jar(9).Groups(1), 0, "")
            ChartPresets.AddDataPoint(_xbarParams.obscount, value(1), value(2), value(3), False, jar(9).Groups(1), 0, "")


            '      '  define point label substitutes
            nlabs.LabelY = "Xbar"
            ' A positive LabelVar takes the x label from _labelNames at _activeIndex.
            If _xbarParams.LabelVar > 0 Then
                nlabs.LabelX = _labelNames(_activeIndex)
            Else
                nlabs.LabelX = "Row"
            End If
            nlabs.LabelT = nlabs.LabelY & ": "
            nlabs.GroupLabel = " Gr: "
            nlabs.LoadVariableInfo(_xbarParams.LabelVar, 0, 0)

            '      '  Output the graphs
            ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleNone, _xbarParams.obscount, jar, nlabs, YAxisID, YAxisID2, _cursorIndices(_cursorIndex), _labels, _objectCount2, _panelTitle, _panelObjects, _panel, 0)

        Catch es As Exception
            ' The error text replaces any exception, including one raised inside EditQcPlot.
            _errorMessage = StringTable.ReadString(1018512)
        End Try
    End Sub

    '-------------------------------------------------------------------------
    '  R Chart
    '-------------------------------------------------------------------------
    Private Sub DrawRangeChart()
        ' The same guard as the Xbar chart, needed for the same _subgroups(1) and
        ' _subgroups(obscount) lookups.
        If _xbarParams.obscount < 1 Then Exit Sub

        Try

            Dim jar(9) As ChartPresets.QCPlotLineDataType
            For k As Integer = 0 To 9
                jar(k).InitializeGroups(1)
            Next

            ' These axis identifiers differ from the Xbar chart's 64 and 65.
            Dim YAxisID As Integer = 80
            Dim YAxisID2 As Integer = 81
            Dim nlabs As LegendStructures.LabelSubstitutesType
            Dim low As Integer
            Dim high As Integer

            '      '  Figure out which rows to show
            If _xbarParams.MaxCount > 1 Then
                ' high is the first subgroup plotted and low goes to EditQcPlot as its last
                ' argument. Plotting starts at subgroup 1 when MaxCount exceeds 1, for method 1
                ' with FirstRow other than 1, and for method 3 with N below Last; every other case
                ' starts at subgroup 2.
                low = 0             '     '  The mean chart includes the first point
                high = 1
            ElseIf _xbarParams.CalcRows.Method = 1 Then
                If _xbarParams.CalcRows.FirstRow = 1 Then
                    low = 1             '     '  The mean chart does not include the first point
                    high = 2
                Else
                    high = 1
                    low = 0
                End If
            ElseIf _xbarParams.CalcRows.Method = 3 Then
                If _xbarParams.CalcRows.N >= _xbarParams.ChartRows.Last Then
                    low = 1             '     '  The mean chart does not include the first point
                    high = 2
                Else
                    high = 1
                    low = 0
                End If
            Else
                low = 1
                high = 2
            End If

            ' Starting at high leaves subgroup 1 off the chart in the cases that set high to 2.
            For _lineWidth = high To _xbarParams.obscount
                '        '   Add point to the center line chart object
                If _xbarParams.RangeChart = 0 Then
                    ' RangeChart 0 plots the range, any other value the standard deviation; both
                    ' read their run data from Rruns.
                    If _xbarParams.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_lineWidth, _subgroups(_lineWidth).Range, -1.7E+308, -1.7E+308, True, jar(1).Groups(1), _subgroups(_lineWidth).Rruns, _pointLabels(_lineWidth), _labelTexts(_lineWidth))
                    Else
                        ' As on the Xbar chart, the flag is True only for a value strictly outside
                        ' the primary range limits.
                        ChartPresets.AddDataPointWithLabels(_lineWidth, _subgroups(_lineWidth).Range, -1.7E+308, -1.7E+308, (_subgroups(_lineWidth).Range > _subgroups(_lineWidth).Rprilimits.Upper Or _subgroups(_lineWidth).Range < _subgroups(_lineWidth).Rprilimits.Lower), jar(1).Groups(1), _subgroups(_lineWidth).Rruns, _pointLabels(_lineWidth), _labelTexts(_lineWidth))
                    End If
                Else
                    If _xbarParams.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_lineWidth, _subgroups(_lineWidth).SD, -1.7E+308, -1.7E+308, True, jar(1).Groups(1), _subgroups(_lineWidth).Rruns, _pointLabels(_lineWidth), _labelTexts(_lineWidth))
                    Else
                        ChartPresets.AddDataPointWithLabels(_lineWidth, _subgroups(_lineWidth).SD, -1.7E+308, -1.7E+308, (_subgroups(_lineWidth).SD > _subgroups(_lineWidth).Rprilimits.Upper Or _subgroups(_lineWidth).SD < _subgroups(_lineWidth).Rprilimits.Lower), jar(1).Groups(1), _subgroups(_lineWidth).Rruns, _pointLabels(_lineWidth), _labelTexts(_lineWidth))
                    End If
                End If
                '         '   Add point to the primary limit chart object
                If _xbarParams.PrimaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(_lineWidth, _subgroups(_lineWidth).Rprilimits.Lower, _subgroups(_lineWidth).Rprilimits.Upper, jar(4).Groups(1))
                End If
                '         '   Add point to the secondary limit chart object
                If _xbarParams.SecondaryFlag <> 0 Then
                    '         '      Right & Left
                    ChartPresets.AddDataPoint(_lineWidth, _subgroups(_lineWidth).RSecLimits.Lower, _subgroups(_lineWidth).RSecLimits.Upper, jar(5).Groups(1))
                End If

                '         '  Add points for the segment limit chart objects
                Dim lineIndex As ChartPresets.PlotLineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                For j As Integer = 3 To 1 Step -1
                    Dim mult As Double
                    Dim rplimit, rlimit As Double
                    If _xbarParams.PrimaryMult > 0 Then
                        ' Same band spacing as the Xbar chart, measured from rcenter to the upper
                        ' primary range limit.
                        mult = (_subgroups(_lineWidth).Rprilimits.Upper - _xbarParams.rcenter(System.Math.Abs(_subgroups(_lineWidth).Segment))) / _xbarParams.PrimaryMult
                    Else
                        mult = 0
                    End If
                    ' Band edges are clamped at zero: rcenter 2 and mult 1 give 0 to 5 for j = 3
                    ' instead of -1 to 5.
                    rplimit = SpecialFunctions.MaxOf(_xbarParams.rcenter(System.Math.Abs(_subgroups(_lineWidth).Segment)) + mult * j, 0)
                    rlimit = SpecialFunctions.MaxOf(_xbarParams.rcenter(System.Math.Abs(_subgroups(_lineWidth).Segment)) + mult * -j, 0)
                    ChartPresets.AddDataPoint(_lineWidth, rlimit, rplimit, jar(lineIndex).Groups(1))
                    lineIndex += 1
                Next    '   j
                '         '  Add point to the region chart objects
                ChartPresets.AddDataPoint(_lineWidth, _xbarParams.rcenter(System.Math.Abs(_subgroups(_lineWidth).Segment)), jar(2).Groups(1))
            Next '   i

            '      '  Figure row range
            Select Case _xbarParams.CalcRows.Method
                '     '  Calculate all points
                Case 0
                    _firstRow = 1
                    _gridLineCount = _xbarParams.obscount
                Case 1
                    _firstRow = _xbarParams.ChartRows.FirstRow
                    _gridLineCount = _xbarParams.ChartRows.LastRow
                Case 2
                    _firstRow = 1
                    _gridLineCount = _xbarParams.obscount
                Case 3 '' Show last n rows
                    _firstRow = _xbarParams.ChartRows.Last - _xbarParams.ChartRows.N
                    _gridLineCount = _xbarParams.ChartRows.Last
                Case 4
                    _firstRow = _subgroups(1).Row
                    _gridLineCount = _subgroups(_xbarParams.obscount).Row
                Case 5
                    _firstRow = _subgroups(1).Row
                    _gridLineCount = _subgroups(_xbarParams.obscount).Row
            End Select

            '      '  Add points for run chart process line
            Dim rbar(2) As Double
            ' The trend line starts at subgroup high, so its first point matches the first plotted
            ' subgroup, and uses that subgroup's segment coefficients.
            rbar(1) = _xbarParams.arbar(System.Math.Abs(_subgroups(high).Segment)) + _xbarParams.brbar(System.Math.Abs(_subgroups(high).Segment)) * _firstRow
            rbar(2) = _xbarParams.arbar(System.Math.Abs(_subgroups(_xbarParams.obscount).Segment)) + _xbarParams.brbar(System.Math.Abs(_subgroups(_xbarParams.obscount).Segment)) * _gridLineCount
            ChartPresets.AddDataPoint(high, rbar(1), jar(3).Groups(1))
            ChartPresets.AddDataPoint(_xbarParams.obscount, rbar(2), jar(3).Groups(1))
            '      '  define point label substitutes
            If _xbarParams.RangeChart = 0 Then
                ' The y label follows the statistic plotted in slot 1.
                nlabs.LabelY = "R"
            Else
                nlabs.LabelY = "S.D."
            End If
            If _xbarParams.LabelVar > 0 Then
                nlabs.LabelX = _labelNames(_activeIndex)
            Else
                nlabs.LabelX = "Row"
            End If
            nlabs.LabelT = nlabs.LabelY & ": "
            nlabs.GroupLabel = " Gr: "
            nlabs.LoadVariableInfo(_xbarParams.LabelVar, 0, 0)

            '      '  Output the chart
            ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFour, _xbarParams.obscount, jar, nlabs, YAxisID, YAxisID2, _cursorIndices(_cursorIndex), _labels, _objectCount2, _panelTitle, _panelObjects, _panel, low)

        Catch es As Exception
            ' As on the Xbar chart, any exception leaves only this message in _errorMessage.
            _errorMessage = StringTable.ReadString(1018893)
        End Try
    End Sub

End Class
End Namespace
