' Builds three quality-control charts (subgroup averages, cusum, and range or standard deviation)
' from the shared per-segment arrays. Each method first fills a local array of ten line slots
' point by point, then passes the whole array to ChartPresets.EditQcPlot. Every loop runs the
' class field _segmentIndex2 from 1 to obscount, so _segments, _categoryLabels and _rowLabels are
' read from index 1. Slot 1 holds the plotted statistic, slot 2 the center line and slot 4 the
' primary limits. Any exception ends the method and only sets _errorMessage.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3

   ' X-Bar Plot of the Averages
   Private Sub PopulateXChart()
      ' With no observations the method returns at once, so no chart is rebuilt and _errorMessage
      ' is left as it was.
      If _chartParams.obscount < 1 Then Exit Sub

      Try

         Dim i As Integer
         Dim h As Integer
         Dim plotnumber As Integer
         Dim seriescount As Integer
         Dim xsublabel As LegendStructures.LabelSubstitutesType
         ' The ten slots are indexed 0 to 9, each with a single group. Slots that get no points
         ' here are still handed to EditQcPlot.
         Dim linedata(9) As ChartPresets.QCPlotLineDataType
         For i = 0 To 9
            linedata(i).InitializeGroups(1)
         Next i
         ' Each chart passes its own fixed plot and series pair (72/73 here, 76/77 for cusum,
         ' 80/81 for range) unchanged to EditQcPlot.
         plotnumber = 72
         seriescount = 73

         ' _segmentIndex2 is a field, not a local, so after the loop it holds obscount + 1 for any
         ' code that reads it next.
         For _segmentIndex2 = 1 To _chartParams.obscount
            ' Purpose : plot chart
            ' Raw Data
            For h = 1 To _segments(_segmentIndex2).NumRawData
               ' Every raw value of a subgroup is placed at that subgroup's x position, so they
               ' stack vertically above it.
               ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).RawData(h), linedata(0).Groups(1))
            Next h
            ' Subgroup Averages
            If _chartParams.PrimaryFlag = 0 Then
               ' With PrimaryFlag zero the fifth argument is always True. Otherwise it is True
               ' only when MA lies strictly outside MaLimits, e.g. limits 4 and 6: MA 6 gives
               ' False, MA 6.1 gives True.
               ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).MA, -1.7E+308, -1.7E+308, True, linedata(1).Groups(1), _segments(_segmentIndex2).Xruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
            Else
               ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).MA, -1.7E+308, -1.7E+308, _segments(_segmentIndex2).MA > _segments(_segmentIndex2).MaLimits.Upper Or _segments(_segmentIndex2).MA < _segments(_segmentIndex2).MaLimits.Lower, linedata(1).Groups(1), _segments(_segmentIndex2).Xruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
            End If
            ' Limits
            If _chartParams.PrimaryFlag <> 0 Then
               ' Limit points go in only when PrimaryFlag is set, so slot 4 stays empty otherwise.
               ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).MaLimits.Lower, _segments(_segmentIndex2).MaLimits.Upper, linedata(4).Groups(1))
            End If
            ' Centers
            ChartPresets.AddDataPoint(_segmentIndex2, _chartParams.XCenter(Math.Abs(_segments(_segmentIndex2).Segment)), linedata(2).Groups(1))
         Next _segmentIndex2
         ' Target, specs
         Dim yval() As Double
         ' Index 0 is never used; indexes 1 to 3 hold target, lower spec and upper spec. A zero
         ' flag puts -1.7E+308 in that place instead.
         ReDim yval(3)
         yval(1) = If(_chartParams.TargetFlag <> 0, _chartParams.Target, -1.7E+308)
         yval(2) = If(_chartParams.LowerSpecFlag <> 0, _chartParams.LowerSpec, -1.7E+308)
         yval(3) = If(_chartParams.UpperSpecFlag <> 0, _chartParams.UpperSpec, -1.7E+308)
         ' Only two points are added, at x = 1 and x = obscount, giving horizontal lines across
         ' the chart. With obscount 1 both fall on the same x.
         ChartPresets.AddDataPoint(1, yval(1), yval(2), yval(3), False, linedata(9).Groups(1), 0, "")
         ChartPresets.AddDataPoint(_chartParams.obscount, yval(1), yval(2), yval(3), False, linedata(9).Groups(1), 0, "")
         With xsublabel
            .LabelY = StringTable.ReadString(326857)
            If _chartParams.LabelVar > 0 Then
               ' When LabelVar is positive the X label comes from _labelTexts at _columnWidth;
               ' otherwise a fixed table string is used. The same rule appears in all three
               ' charts.
               .LabelX = _labelTexts(_columnWidth)
            Else
               .LabelX = StringTable.ReadString(85120)
            End If
            ' The title is the Y label with a fixed suffix appended, so it must be built after
            ' LabelY is set.
            .LabelT = .LabelY + StringTable.ReadString(233900)
            .GroupLabel = StringTable.ReadString(24508)
            .LoadVariableInfo(_chartParams.LabelVar, 0, 0)
         End With
         ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleTwo, _chartParams.obscount, linedata, xsublabel, plotnumber, seriescount, _orderIndexes(_fitIndex), _axisLabels, _iterationLimit, _footerText, _panelObjects, _panel, 0)
      Catch ex As Exception
         ' The message is replaced by a fixed string, and the exception text is dropped. If the
         ' failure comes before EditQcPlot, the points collected so far are lost with the local
         ' array.
         _errorMessage = StringTable.ReadString(1018636)
      End Try
   End Sub

   ' Cusum Plot
   Private Sub BuildCusumChart()
      If _chartParams.obscount < 1 Then Exit Sub

      Try

         Dim i As Integer
         Dim plotnumber As Integer
         Dim seriescount As Integer
         Dim xsublabel As LegendStructures.LabelSubstitutesType
         Dim linedata(9) As ChartPresets.QCPlotLineDataType
         For i = 0 To 9
            linedata(i).InitializeGroups(1)
         Next i
         plotnumber = 76
         seriescount = 77

         For _segmentIndex2 = 1 To _chartParams.obscount
            ' Purpose : plot chart
            Dim lowout As Boolean = _segments(_segmentIndex2).Cusum.Lower > _chartParams.CusumH Or _segments(_segmentIndex2).Cusum.Lower < -_chartParams.CusumH
            ' A cusum component is flagged when its absolute value is above CusumH, e.g. H = 5:
            ' -5.2 is flagged, 5 is not.
            Dim upout As Boolean = _segments(_segmentIndex2).Cusum.Upper > _chartParams.CusumH Or _segments(_segmentIndex2).Cusum.Upper < -_chartParams.CusumH
            ChartPresets.AddLimitDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).Cusum.Lower, _segments(_segmentIndex2).Cusum.Upper, lowout, upout, linedata(1).Groups(1), _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
         Next _segmentIndex2
         ' Limits
         ChartPresets.AddDataPoint(1, -_chartParams.CusumH, _chartParams.CusumH, linedata(4).Groups(1))
         ' The decision limits are drawn at -H and +H from the first to the last x position only.
         ChartPresets.AddDataPoint(_chartParams.obscount, -_chartParams.CusumH, _chartParams.CusumH, linedata(4).Groups(1))
         ' The limit group's Y range is set one unit beyond the limits, e.g. H = 4 gives -5 to 5.
         ' It is assigned after the points are added, so these values are the ones EditQcPlot
         ' receives.
         linedata(4).Groups(1).YMinMax.Min = -_chartParams.CusumH - 1
         linedata(4).Groups(1).YMinMax.Max = _chartParams.CusumH + 1
         With xsublabel
            .LabelY = StringTable.ReadString(1018723)
            If _chartParams.LabelVar > 0 Then
               .LabelX = _labelTexts(_columnWidth)
            Else
               .LabelX = StringTable.ReadString(85120)
            End If
            .LabelT = .LabelY + StringTable.ReadString(233900)
            .GroupLabel = StringTable.ReadString(24508)
            .LoadVariableInfo(_chartParams.LabelVar, 0, 0)
         End With
         ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleThree, _chartParams.obscount, linedata, xsublabel, plotnumber, seriescount, _orderIndexes(_fitIndex), _axisLabels, _iterationLimit, _footerText, _panelObjects, _panel, 0)
      Catch ex As Exception
         _errorMessage = StringTable.ReadString(1018752)
      End Try
   End Sub

   ' Range Chart or Standard Deviation Chart
   Private Sub PopulateRangeChart()
      If _chartParams.obscount < 1 Then Exit Sub

      Try
         Dim i As Integer
         Dim plotnumber As Integer
         Dim seriescount As Integer
         Dim xsublabel As LegendStructures.LabelSubstitutesType
         Dim linedata(9) As ChartPresets.QCPlotLineDataType
         For i = 0 To 9
            linedata(i).InitializeGroups(1)
         Next i
         plotnumber = 80
         seriescount = 81
         Dim mshift As Integer
         Dim smuhold As Double
         Dim smudhold As Double
         Dim stddevline As Double
         Dim lineIndex As ChartPresets.PlotLineIndex

         For _segmentIndex2 = 1 To _chartParams.obscount
            ' Purpose : plot chart
            ' Subgroup Ranges
            If _chartParams.RangeChart = 0 Then
               ' range chart uses range data
               If _chartParams.PrimaryFlag = 0 Then
                  ' RangeChart zero plots Range; any other value plots SD. Both cases use the same
                  ' Rprilimits and Rruns, and the flag rule is the same as in the averages chart.
                  ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).Range, -1.7E+308, -1.7E+308, True, linedata(1).Groups(1), _segments(_segmentIndex2).Rruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
               Else
                  ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).Range, -1.7E+308, -1.7E+308, _segments(_segmentIndex2).Range > _segments(_segmentIndex2).Rprilimits.Upper Or _segments(_segmentIndex2).Range < _segments(_segmentIndex2).Rprilimits.Lower, linedata(1).Groups(1), _segments(_segmentIndex2).Rruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
               End If
            Else
               ' standard deviation chart uses standard deviation data
               If _chartParams.PrimaryFlag = 0 Then
                  ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).SD, -1.7E+308, -1.7E+308, True, linedata(1).Groups(1), _segments(_segmentIndex2).Rruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
               Else
                  ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).SD, -1.7E+308, -1.7E+308, _segments(_segmentIndex2).SD > _segments(_segmentIndex2).Rprilimits.Upper Or _segments(_segmentIndex2).SD < _segments(_segmentIndex2).Rprilimits.Lower, linedata(1).Groups(1), _segments(_segmentIndex2).Rruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
               End If
            End If
            ' Primary Limits
            If _chartParams.PrimaryFlag <> 0 Then
               ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).Rprilimits.Lower, _segments(_segmentIndex2).Rprilimits.Upper, linedata(4).Groups(1))
            End If
            ' Secondary Limits
            If _chartParams.SecondaryFlag <> 0 Then
               ' Secondary limits are independent of PrimaryFlag and go to slot 5.
               ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).RSecLimits.Lower, _segments(_segmentIndex2).RSecLimits.Upper, linedata(5).Groups(1))
            End If
            ' special conditions
            lineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
            ' Three bands are drawn at 3, 2 and 1 sigma into consecutive slots starting at
            ' PointSymbolSix, widest band first.
            For mshift = 3 To 1 Step -1
               If _chartParams.PrimaryMult > 0 Then
                  ' Sigma is taken as the distance from center to the upper primary limit divided
                  ' by PrimaryMult, e.g. center 10, upper 16, mult 3 gives 2, so the bands are 4
                  ' to 16, 6 to 14 and 8 to 12. Abs makes a negative Segment select the same
                  ' center as its positive value.
                  stddevline = (_segments(_segmentIndex2).Rprilimits.Upper - _chartParams.rcenter(Math.Abs(_segments(_segmentIndex2).Segment))) / _chartParams.PrimaryMult
               Else
                  ' With PrimaryMult zero or below, all three bands collapse onto the center line.
                  stddevline = 0
               End If
               ' Both band edges are passed through Roundit with a 0 argument before plotting.
               smuhold = SpecialFunctions.Roundit(_chartParams.rcenter(Math.Abs(_segments(_segmentIndex2).Segment)) + stddevline * mshift, 0)
               smudhold = SpecialFunctions.Roundit(_chartParams.rcenter(Math.Abs(_segments(_segmentIndex2).Segment)) + stddevline * -mshift, 0)
               ChartPresets.AddDataPoint(_segmentIndex2, smudhold, smuhold, linedata(lineIndex).Groups(1))
               lineIndex = CType(lineIndex + 1, ChartPresets.PlotLineIndex)
            Next mshift
            ' Pooled standard deviation
            ChartPresets.AddDataPoint(_segmentIndex2, _chartParams.rcenter(Math.Abs(_segments(_segmentIndex2).Segment)), linedata(2).Groups(1))
         Next _segmentIndex2
         ' Sets the two x positions used to evaluate the Arbar-Brbar line: 1 and obscount for
         ' methods 0 and 2, chart rows for methods 1 and 3, and the first and last segment Row for
         ' methods 4 and 5. Any other method leaves both fields at their previous values.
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

         ' Arbar-Brbar Plot
         Dim abrtmp(2) As Double
         ' Each end is arbar + brbar times its x value, taken for the first and last segment. For
         ' example, arbar 2, brbar 0.5 and method 0 with obscount 20 give 2.5 at x 1 and 12 at x
         ' 20.
         abrtmp(1) = _chartParams.arbar(Math.Abs(_segments(1).Segment)) + _chartParams.brbar(Math.Abs(_segments(1).Segment)) * _decimalPlaces
         abrtmp(2) = _chartParams.arbar(Math.Abs(_segments(_chartParams.obscount).Segment)) + _chartParams.brbar(Math.Abs(_segments(_chartParams.obscount).Segment)) * _convergenceCount
         ChartPresets.AddDataPoint(1, abrtmp(1), linedata(3).Groups(1))
         ChartPresets.AddDataPoint(_chartParams.obscount, abrtmp(2), linedata(3).Groups(1))
         ' The two branches differ only in the Y-axis label string.
         If _chartParams.RangeChart = 0 Then
            With xsublabel
               .LabelY = StringTable.ReadString(1018809)
               If _chartParams.LabelVar > 0 Then
                  .LabelX = _labelTexts(_columnWidth)
               Else
                  .LabelX = StringTable.ReadString(85120)
               End If
               .LabelT = .LabelY + StringTable.ReadString(233900)
               .GroupLabel = StringTable.ReadString(24508)
               .LoadVariableInfo(_chartParams.LabelVar, 0, 0)
            End With
         Else
            With xsublabel
               .LabelY = StringTable.ReadString(1018834)
               If _chartParams.LabelVar > 0 Then
                  .LabelX = _labelTexts(_columnWidth)
               Else
                  .LabelX = StringTable.ReadString(85120)
               End If
               .LabelT = .LabelY + StringTable.ReadString(233900)
               .GroupLabel = StringTable.ReadString(24508)
               .LoadVariableInfo(_chartParams.LabelVar, 0, 0)
            End With
         End If
         ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFour, _chartParams.obscount, linedata, xsublabel, plotnumber, seriescount, _orderIndexes(_fitIndex), _axisLabels, _iterationLimit, _footerText, _panelObjects, _panel, 0)
      Catch ex As Exception
         ' Failures anywhere in the range chart give this one fixed message.
         _errorMessage = StringTable.ReadString(1018893)
      End Try
   End Sub
End Class
End Namespace
