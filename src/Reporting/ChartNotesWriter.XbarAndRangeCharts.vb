' Two chart builders fill ten point series each, one for an X-bar chart and one for a range or
' standard deviation chart, and pass them to ChartPresets.EditQcPlot. Each walks the observations
' 1 to obscount in XbarPoints and adds, per observation, the plotted statistic with its
' out-of-limit flag, the primary and secondary limit bands, three zone bands derived from the
' primary upper limit, and the segment's center value. After the loop each adds a two-point trend
' line, and the X-bar builder also adds target and spec lines. Both rely on _parameters,
' XbarPoints, PointNotes and PointTags being filled before the call. They write the shared members
' CurrentIndex, FirstRow and LastRow, and set ErrorMessage if an exception occurs.
Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter

    Private Sub BuildXbarChart()

        ' With no observations the method returns before EditQcPlot, so no chart is built and
        ' ErrorMessage is left unchanged.
        If _parameters.obscount < 1 Then
            Exit Sub
        End If

        Dim sigmaStep As Double
        Dim plotId As Integer
        Dim plotSubId As Integer
        Dim labels As LegendStructures.LabelSubstitutesType
        ' Series 0 holds raw values, 1 the subgroup means, 2 the center, 3 the trend, 4 and 5 the
        ' primary and secondary limits, and 9 the spec values; the zone bands go to consecutive
        ' entries starting at PointSymbolSix.
        Dim lines(9) As ChartPresets.QCPlotLineDataType
        Dim lowerLine As Double
        Dim specValues() As Double
        Dim trendValues() As Double
        Dim upperLine As Double
        Dim lineIndex As ChartPresets.PlotLineIndex
        Dim lineNumber, rawIndex, sigmaMultiple As Integer
        Dim kind As ChartPresets.ChartKind

        Try

            'Initialize plot
            For lineNumber = 0 To 9
                ' Each series gets a single group, and every point below is added to Groups(1).
                lines(lineNumber).InitializeGroups(1)
            Next lineNumber
            plotId = 64
            plotSubId = 65

            ' CurrentIndex is a class member rather than a local, so other members see its value
            ' and it ends at obscount + 1.
            For CurrentIndex = 1 To _parameters.obscount

                ' Every raw value of the subgroup is plotted at the same x position, CurrentIndex,
                ' so they stack vertically above the mean.
                For rawIndex = 1 To XbarPoints(CurrentIndex).NumRawData
                    ChartPresets.AddDataPoint(CurrentIndex, XbarPoints(CurrentIndex).RawData(rawIndex), _
                        lines(0).Groups(1))
                Next rawIndex
                If _parameters.PrimaryFlag = 0 Then 'No limits
                    ' -1.7E+308 fills the two unused value slots, and True is passed where the
                    ' limited case passes the out-of-limit test.
                    ChartPresets.AddDataPointWithLabels(CurrentIndex, XbarPoints(CurrentIndex).xbar, -1.7E+308, _
                        -1.7E+308, True, lines(1).Groups(1), _
                        XbarPoints(CurrentIndex).Xruns, PointNotes(CurrentIndex), _
                        PointTags(CurrentIndex))
                Else
                    ' The flag is set only when the mean lies strictly outside the primary limits;
                    ' a mean equal to a limit is not flagged.
                    ChartPresets.AddDataPointWithLabels(CurrentIndex, XbarPoints(CurrentIndex).xbar, -1.7E+308, _
                        -1.7E+308, XbarPoints(CurrentIndex).xbar > _
                        XbarPoints(CurrentIndex).XPriLimits.Upper Or XbarPoints(CurrentIndex).xbar < _
                        XbarPoints(CurrentIndex).XPriLimits.Lower, lines(1).Groups(1), _
                        XbarPoints(CurrentIndex).Xruns, PointNotes(CurrentIndex), _
                        PointTags(CurrentIndex))
                End If
                If _parameters.PrimaryFlag <> 0 Then 'Limits
                    ChartPresets.AddDataPoint(CurrentIndex, XbarPoints(CurrentIndex).XPriLimits.Lower, _
                        XbarPoints(CurrentIndex).XPriLimits.Upper, lines(4).Groups(1))
                End If
                If _parameters.SecondaryFlag <> 0 Then 'Limits
                    ChartPresets.AddDataPoint(CurrentIndex, XbarPoints(CurrentIndex).XSecLimits.Lower, _
                        XbarPoints(CurrentIndex).XSecLimits.Upper, lines(5).Groups(1))
                End If
                lineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                ' Zone step = (primary upper limit - segment center) / PrimaryMult. Example:
                ' center 10, upper 16, PrimaryMult 3 gives step 2, so multiples 3, 2, 1 give bands
                ' 4 to 16, 6 to 14 and 8 to 12. With PrimaryMult 0 or less the step is 0 and all
                ' three bands collapse onto the center.
                For sigmaMultiple = 3 To 1 Step -1
                    If _parameters.PrimaryMult > 0 Then
                        sigmaStep = _
                            (XbarPoints(CurrentIndex).XPriLimits.Upper - _
                            _parameters.XCenter(Math.Abs(XbarPoints(CurrentIndex).Segment))) / _
                            _parameters.PrimaryMult
                    Else
                        sigmaStep = 0
                    End If
                    upperLine = _
                        _parameters.XCenter(Math.Abs(XbarPoints(CurrentIndex).Segment)) + _
                        sigmaStep * sigmaMultiple
                    lowerLine = _
                        _parameters.XCenter(Math.Abs(XbarPoints(CurrentIndex).Segment)) + _
                        sigmaStep * (-sigmaMultiple)
                    ChartPresets.AddDataPoint(CurrentIndex, lowerLine, upperLine, _
                        lines(lineIndex).Groups(1))
                    ' Stepping the enum by one sends each multiple to the next series, widest band
                    ' first.
                    lineIndex = CType(lineIndex + 1, ChartPresets.PlotLineIndex)
                Next sigmaMultiple
                ChartPresets.AddDataPoint(CurrentIndex, _parameters.XCenter(Math.Abs(XbarPoints(CurrentIndex).Segment)), _
                        lines(2).Groups(1))
            Next CurrentIndex

            ' Methods 0 and 2 span 1 to obscount, 1 uses the chart's first and last rows, 3 ends
            ' at Last and starts N rows earlier, and 4 and 5 use the row numbers of the first and
            ' last points. Any other value leaves FirstRow and LastRow as they were before the
            ' call.
            Select Case _parameters.CalcRows.Method
                Case 0
                    FirstRow = 1
                    LastRow = _parameters.obscount
                Case 1
                    FirstRow = _parameters.ChartRows.FirstRow
                    LastRow = _parameters.ChartRows.LastRow
                Case 2
                    FirstRow = 1
                    LastRow = _parameters.obscount
                Case 3
                    FirstRow = _parameters.ChartRows.Last - _parameters.ChartRows.N
                    LastRow = _parameters.ChartRows.Last
                Case 4
                    FirstRow = XbarPoints(1).Row
                    LastRow = XbarPoints(_parameters.obscount).Row
                Case 5
                    FirstRow = XbarPoints(1).Row
                    LastRow = XbarPoints(_parameters.obscount).Row
            End Select

            ReDim trendValues(2)
            ' Trend value = axbar + ScaledXBarHigh * row, taken at FirstRow with the first point's
            ' segment and at LastRow with the last point's. Example: axbar 5, slope 0.1, rows 1
            ' and 20 give 5.1 and 7.0, drawn from x = 1 to x = obscount.
            trendValues(1) = _parameters.axbar(Math.Abs(XbarPoints(1).Segment)) + _
                _parameters.ScaledXBarHigh(Math.Abs(XbarPoints(1).Segment)) * FirstRow
            trendValues(2) = _parameters.axbar(Math.Abs(XbarPoints(_parameters.obscount).Segment)) + _
                _parameters.ScaledXBarHigh(Math.Abs(XbarPoints(_parameters.obscount).Segment)) * LastRow
            ChartPresets.AddDataPoint(1, trendValues(1), lines(3).Groups(1))
            ChartPresets.AddDataPoint(_parameters.obscount, trendValues(2), lines(3).Groups(1))
            ReDim specValues(3)
            ' A disabled target or spec limit gets -1.7E+308 in place of a value.
            specValues(1) = If(_parameters.TargetFlag <> 0, _parameters.Target, -1.7E+308)
            specValues(2) = If(_parameters.LowerSpecFlag <> 0, _parameters.LowerSpec, -1.7E+308)
            specValues(3) = If(_parameters.UpperSpecFlag <> 0, _parameters.UpperSpec, -1.7E+308)
            ' The same three values are added at the first and last x positions, so each enabled
            ' one becomes a horizontal line across the chart.
            ChartPresets.AddDataPoint(1, specValues(1), specValues(2), _
                specValues(3), False, lines(9).Groups(1), 0, "")
            ChartPresets.AddDataPoint(_parameters.obscount, specValues(1), specValues(2), _
                specValues(3), False, lines(9).Groups(1), 0, "")
            labels.LabelY = StringTable.ReadString(1018473)
            If _parameters.LabelVar > 0 Then
                ' With a label variable set, the x-axis caption comes from LabelValues at the
                ' shared LabelIndex; otherwise a fixed string is used.
                labels.LabelX = LabelValues(LabelIndex)
            Else
                labels.LabelX = StringTable.ReadString(85120)
            End If
            labels.LabelT = labels.LabelY + StringTable.ReadString(233900)
            labels.GroupLabel = StringTable.ReadString(24508)
            ' The X-bar chart passes the response variable here, while the range chart passes 0.
            labels.LoadVariableInfo(_parameters.LabelVar, _parameters.RespVar, 0)
            ' This chart uses RunRuleNone and passes 0 as the last argument; the range chart uses
            ' RunRuleFour and passes skipFirst.
            kind = ChartPresets.ChartKind.RunRuleNone
            With _parameters
                ChartPresets.EditQcPlot(kind, .obscount, lines, labels, plotId, plotSubId, _
                    SeriesIndices(SeriesIndex), Captions, SubgroupCount, _
                    Footnote, PanelObjects, _panel, 0)
            End With

        Catch ex As Exception
            ' Any exception, such as an index out of range, stops the build before EditQcPlot if
            ' raised earlier, and only sets this message.
            ErrorMessage = StringTable.ReadString(1018512)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the X-bar builder's order but plots per-subgroup range or SD on plot 80/81, with no
    ''' raw points and no spec lines.
    ''' </summary>
    Private Sub BuildRangeChart()

        If _parameters.obscount < 1 Then
            Exit Sub
        End If

        Dim sigmaStep As Double
        Dim plotId As Integer
        Dim plotSubId As Integer
        Dim labels As LegendStructures.LabelSubstitutesType
        Dim lines(9) As ChartPresets.QCPlotLineDataType
        Dim lowerLine As Double
        Dim skipFirst As Integer
        Dim startIndex As Integer
        Dim trendValues() As Double
        Dim upperLine As Double
        Dim lineIndex As ChartPresets.PlotLineIndex
        Dim lineNumber, sigmaMultiple As Integer
        Dim kind As ChartPresets.ChartKind

        Try

            'Initialize plot
            For lineNumber = 0 To 9
                lines(lineNumber).InitializeGroups(1)
            Next lineNumber
            plotId = 80
            plotSubId = 81

            ' All points are plotted when MaxCount exceeds 1. Otherwise the first observation is
            ' skipped for method 1 starting at row 1, for method 3 when N is at least Last, and
            ' for any other method. Example: MaxCount 1, method 3, N 20, Last 20 gives start 2 and
            ' skipFirst 1.
            If _parameters.MaxCount > 1 Then
                skipFirst = 0
                startIndex = 1
            ElseIf _parameters.CalcRows.Method = 1 Then
                If _parameters.CalcRows.FirstRow = 1 Then
                    skipFirst = 1
                    startIndex = 2
                Else
                    startIndex = 1
                    skipFirst = 0
                End If
            ElseIf _parameters.CalcRows.Method = 3 Then
                If _parameters.CalcRows.N >= _parameters.ChartRows.Last Then
                    skipFirst = 1
                    startIndex = 2
                Else
                    startIndex = 1
                    skipFirst = 0
                End If
            Else
                skipFirst = 1
                startIndex = 2
            End If

            For CurrentIndex = startIndex To _parameters.obscount

                ' RangeChart 0 plots Range, any other value plots SD; both are tested against
                ' Rprilimits and both use Rruns.
                If _parameters.RangeChart = 0 Then
                    If _parameters.PrimaryFlag = 0 Then 'No limits
                        ChartPresets.AddDataPointWithLabels(CurrentIndex, XbarPoints(CurrentIndex).Range, _
                            -1.7E+308, -1.7E+308, True, _
                            lines(1).Groups(1), XbarPoints(CurrentIndex).Rruns, PointNotes(CurrentIndex), _
                            PointTags(CurrentIndex))
                    Else
                        ' As for the means, a value equal to a primary limit is not flagged.
                        ChartPresets.AddDataPointWithLabels(CurrentIndex, XbarPoints(CurrentIndex).Range, _
                            -1.7E+308, -1.7E+308, _
                            XbarPoints(CurrentIndex).Range > XbarPoints(CurrentIndex).Rprilimits.Upper Or _
                            XbarPoints(CurrentIndex).Range < XbarPoints(CurrentIndex).Rprilimits.Lower, _
                            lines(1).Groups(1), XbarPoints(CurrentIndex).Rruns, PointNotes(CurrentIndex), _
                            PointTags(CurrentIndex))
                    End If
                Else
                    If _parameters.PrimaryFlag = 0 Then 'No limits
                        ChartPresets.AddDataPointWithLabels(CurrentIndex, XbarPoints(CurrentIndex).SD, _
                            -1.7E+308, -1.7E+308, True, _
                            lines(1).Groups(1), XbarPoints(CurrentIndex).Rruns, PointNotes(CurrentIndex), _
                            PointTags(CurrentIndex))
                    Else
                        ChartPresets.AddDataPointWithLabels(CurrentIndex, XbarPoints(CurrentIndex).SD, _
                            -1.7E+308, -1.7E+308, _
                            XbarPoints(CurrentIndex).SD > XbarPoints(CurrentIndex).Rprilimits.Upper Or _
                            XbarPoints(CurrentIndex).SD < XbarPoints(CurrentIndex).Rprilimits.Lower, _
                            lines(1).Groups(1), XbarPoints(CurrentIndex).Rruns, PointNotes(CurrentIndex), _
                            PointTags(CurrentIndex))
                    End If

                End If

                If _parameters.PrimaryFlag <> 0 Then 'Limits
                    ChartPresets.AddDataPoint(CurrentIndex, XbarPoints(CurrentIndex).Rprilimits.Lower, _
                        XbarPoints(CurrentIndex).Rprilimits.Upper, lines(4).Groups(1))
                End If

                If _parameters.SecondaryFlag <> 0 Then 'Limits
                    ChartPresets.AddDataPoint(CurrentIndex, XbarPoints(CurrentIndex).RSecLimits.Lower, _
                        XbarPoints(CurrentIndex).RSecLimits.Upper, lines(5).Groups(1))
                End If
                lineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                For sigmaMultiple = 3 To 1 Step -1
                    If _parameters.PrimaryMult > 0 Then
                        ' Same zone arithmetic as the X-bar chart, using the range center and the
                        ' range primary upper limit.
                        sigmaStep = _
                            (XbarPoints(CurrentIndex).Rprilimits.Upper - _
                            _parameters.rcenter(Math.Abs(XbarPoints(CurrentIndex).Segment))) / _
                            _parameters.PrimaryMult
                    Else
                        sigmaStep = 0
                    End If
                    upperLine = _
                        SpecialFunctions.Add(_parameters.rcenter(Math.Abs(XbarPoints(CurrentIndex).Segment)) + _
                        sigmaStep * sigmaMultiple, 0)
                    lowerLine = _
                        SpecialFunctions.Add(_parameters.rcenter(Math.Abs(XbarPoints(CurrentIndex).Segment)) + _
                        sigmaStep * (-sigmaMultiple), 0)
                    ChartPresets.AddDataPoint(CurrentIndex, lowerLine, upperLine, _
                        lines(lineIndex).Groups(1))
                    lineIndex = CType(lineIndex + 1, ChartPresets.PlotLineIndex)
                Next sigmaMultiple
                ChartPresets.AddDataPoint(CurrentIndex, _parameters.rcenter(Math.Abs(XbarPoints(CurrentIndex).Segment)), _
                        lines(2).Groups(1))
            Next CurrentIndex

            ' Same row selection as the X-bar chart, so FirstRow and LastRow do not move when the
            ' first observation is skipped.
            Select Case _parameters.CalcRows.Method
                Case 0
                    FirstRow = 1
                    LastRow = _parameters.obscount
                Case 1
                    FirstRow = _parameters.ChartRows.FirstRow
                    LastRow = _parameters.ChartRows.LastRow
                Case 2
                    FirstRow = 1
                    LastRow = _parameters.obscount
                Case 3
                    FirstRow = _parameters.ChartRows.Last - _parameters.ChartRows.N
                    LastRow = _parameters.ChartRows.Last
                Case 4
                    FirstRow = XbarPoints(1).Row
                    LastRow = XbarPoints(_parameters.obscount).Row
                Case 5
                    FirstRow = XbarPoints(1).Row
                    LastRow = XbarPoints(_parameters.obscount).Row
            End Select

            ReDim trendValues(2)
            ' The trend starts at startIndex and uses that point's segment, so a skipped first
            ' observation is also left out of the trend line; its value is arbar + brbar * row.
            trendValues(1) = _parameters.arbar(Math.Abs(XbarPoints(startIndex).Segment)) + _
                _parameters.brbar(Math.Abs(XbarPoints(startIndex).Segment)) * FirstRow
            trendValues(2) = _parameters.arbar(Math.Abs(XbarPoints(_parameters.obscount).Segment)) + _
                    _parameters.brbar(Math.Abs(XbarPoints(_parameters.obscount).Segment)) * LastRow
            ChartPresets.AddDataPoint(startIndex, trendValues(1), lines(3).Groups(1))
            ChartPresets.AddDataPoint(_parameters.obscount, trendValues(2), lines(3).Groups(1))

            ' The y-axis caption depends on whether range or SD is plotted.
            If _parameters.RangeChart = 0 Then
                labels.LabelY = StringTable.ReadString(1018809)
            Else
                labels.LabelY = StringTable.ReadString(1018834)
            End If

            If _parameters.LabelVar > 0 Then
                labels.LabelX = LabelValues(LabelIndex)
            Else
                labels.LabelX = StringTable.ReadString(85120)
            End If
            labels.LabelT = labels.LabelY + StringTable.ReadString(233900)
            labels.GroupLabel = StringTable.ReadString(24508)
            labels.LoadVariableInfo(_parameters.LabelVar, 0, 0)
            kind = ChartPresets.ChartKind.RunRuleFour
            ' skipFirst tells EditQcPlot whether the first observation was left out of the series.
            ChartPresets.EditQcPlot(kind, _parameters.obscount, lines, labels, plotId, plotSubId, _
                SeriesIndices(SeriesIndex), Captions, SubgroupCount, Footnote, PanelObjects, _panel, skipFirst)


        Catch ex As Exception
            ' Any failure during the range build sets its own message and leaves whatever series
            ' were filled unused.
            ErrorMessage = StringTable.ReadString(1018893)
        End Try

    End Sub

End Class
End Namespace
