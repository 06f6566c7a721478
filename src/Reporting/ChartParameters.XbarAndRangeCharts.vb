' Builds the two control-chart plots for the class: an X-bar chart of subgroup means, and a chart
' of subgroup ranges or standard deviations. Each builder loops over the observations in
' XbarItems, which is indexed from 1 to obscount. On each pass it fills ten plot-line buffers: the
' plotted statistic with its out-of-limit flag, the primary and secondary limit bands, three bands
' at 3, 2 and 1 steps about the segment center, and the center line. It then adds a two-point line
' from row-based end values and passes the buffers and legend labels to ChartPresets.EditQcPlot.
' Both builders write the shared PageNumber and ColorIndex fields as row bounds. On any exception
' they set ReportTitle to a table string instead of rethrowing.
Namespace Reporting
Partial Friend NotInheritable Class ChartParameters


  Private Sub BuildXbarChart()
    ' With no observations there is nothing to plot, and the later XbarItems(obscount) lookups
    ' would not refer to a real item.
    If _chartParams.obscount < 1 Then Exit Sub

    Dim i, k, segval As Integer
    Dim mult, lowLoc, highLoc As Double
    Dim desc As LegendStructures.LabelSubstitutesType
    Dim x As ChartPresets.PlotLineIndex

    Try
      'Init arrays
      Dim qcdatalines(9) As ChartPresets.QCPlotLineDataType
      ' Each of the ten lines gets a single group, and every point below goes into Groups(1).
      For i = 0 To 9
        qcdatalines(i).InitializeGroups(1)
      Next i

      ' LabelIndex is not declared in this method, so the loop writes a class member, and VB
      ' leaves it at obscount + 1 once the loop ends.
      For LabelIndex = 1 To _chartParams.obscount

        For k = 1 To XbarItems(LabelIndex).NumRawData
          ChartPresets.AddDataPoint(LabelIndex, XbarItems(LabelIndex).RawData(k), qcdatalines(0).Groups(1))
        Next k

        'Add points to charts from primary sigma data
        If _chartParams.PrimaryFlag = 0 Then
          ' With primary limits off, every mean gets True in the same argument slot that otherwise
          ' carries the limit test.
          ChartPresets.AddDataPointWithLabels(LabelIndex, XbarItems(LabelIndex).xbar, -1.7E+308, -1.7E+308, True, qcdatalines(1).Groups(1), XbarItems(LabelIndex).Xruns, SeriesNames(LabelIndex), CategoryNames(LabelIndex))
        Else
          ' A mean exactly equal to a limit is not flagged, because both comparisons are strict.
          ChartPresets.AddDataPointWithLabels(LabelIndex, XbarItems(LabelIndex).xbar, -1.7E+308, -1.7E+308, (XbarItems(LabelIndex).xbar > XbarItems(LabelIndex).XPriLimits.Upper) Or (XbarItems(LabelIndex).xbar < XbarItems(LabelIndex).XPriLimits.Lower), qcdatalines(1).Groups(1), XbarItems(LabelIndex).Xruns, SeriesNames(LabelIndex), CategoryNames(LabelIndex))
        End If

        If _chartParams.PrimaryFlag <> 0 Then
          ChartPresets.AddDataPoint(LabelIndex, XbarItems(LabelIndex).XPriLimits.Lower, XbarItems(LabelIndex).XPriLimits.Upper, qcdatalines(4).Groups(1))
        End If

        If _chartParams.SecondaryFlag <> 0 Then
          ChartPresets.AddDataPoint(LabelIndex, XbarItems(LabelIndex).XSecLimits.Lower, XbarItems(LabelIndex).XSecLimits.Upper, qcdatalines(5).Groups(1))
        End If

        ' The three bands go to consecutive PlotLineIndex values starting at PointSymbolSix,
        ' widest band first.
        x = ChartPresets.PlotLineIndex.PointSymbolSix
        For segval = 3 To 1 Step -1
          If _chartParams.PrimaryMult > 0.0 Then
            ' The step is the distance from the segment center to the upper primary limit, divided
            ' by PrimaryMult. For example, center 10, upper 16 and PrimaryMult 3 give a step of 2,
            ' so the bands are 4..16, 6..14 and 8..12.
            mult = (XbarItems(LabelIndex).XPriLimits.Upper - _chartParams.XCenter(Math.Abs(XbarItems(LabelIndex).Segment))) / _chartParams.PrimaryMult
          Else
            ' When PrimaryMult is zero or negative, all three bands collapse onto the center line,
            ' and no division by zero happens.
            mult = 0.0
          End If

          ' Segment is used through Math.Abs, so a negative segment number reads the same
          ' per-segment entry as its positive value.
          highLoc = _chartParams.XCenter(Math.Abs(XbarItems(LabelIndex).Segment)) + mult * segval
          lowLoc = _chartParams.XCenter(Math.Abs(XbarItems(LabelIndex).Segment)) + mult * -segval
          ChartPresets.AddDataPoint(LabelIndex, lowLoc, highLoc, qcdatalines(x).Groups(1))
          x = CType(x + 1, ChartPresets.PlotLineIndex)
        Next

        ChartPresets.AddDataPoint(LabelIndex, _chartParams.XCenter(Math.Abs(XbarItems(LabelIndex).Segment)), qcdatalines(2).Groups(1))
      Next

      ' A Method value not listed here leaves PageNumber and ColorIndex at whatever they held
      ' before.
      Select Case _chartParams.CalcRows.Method
        Case 0
          PageNumber = 1
          ColorIndex = _chartParams.obscount
        Case 1
          PageNumber = _chartParams.ChartRows.FirstRow
          ColorIndex = _chartParams.ChartRows.LastRow
        Case 2
          PageNumber = 1
          ColorIndex = _chartParams.obscount
        Case 3
          ' For example, Last 50 and N 20 give a row span of 30 to 50.
          PageNumber = _chartParams.ChartRows.Last - _chartParams.ChartRows.N
          ColorIndex = _chartParams.ChartRows.Last
        Case 4
          PageNumber = XbarItems(1).Row
          ColorIndex = XbarItems(_chartParams.obscount).Row
        Case 5
          PageNumber = XbarItems(1).Row
          ColorIndex = XbarItems(_chartParams.obscount).Row
      End Select

      'Add points to line 3
      Dim yrowsp(2) As Double
      yrowsp(1) = _chartParams.axbar(Math.Abs(XbarItems(1).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(XbarItems(1).Segment)) * PageNumber
      yrowsp(2) = _chartParams.axbar(Math.Abs(XbarItems(_chartParams.obscount).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(XbarItems(_chartParams.obscount).Segment)) * ColorIndex
      ChartPresets.AddDataPoint(1, yrowsp(1), qcdatalines(3).Groups(1))
      ChartPresets.AddDataPoint(_chartParams.obscount, yrowsp(2), qcdatalines(3).Groups(1))

      'Add points to line 10 (Target, Lower and Upper Specs)
      Dim yvalsp(3) As Double
      ' A switched-off target or spec gets the same constant that the statistic calls pass for
      ' their unused values.
      yvalsp(1) = If(_chartParams.TargetFlag <> 0, _chartParams.Target, -1.7E+308)
      yvalsp(2) = If(_chartParams.LowerSpecFlag <> 0, _chartParams.LowerSpec, -1.7E+308)
      yvalsp(3) = If(_chartParams.UpperSpecFlag <> 0, _chartParams.UpperSpec, -1.7E+308)

      ' Two points, one at the first observation and one at the last, make the target and spec
      ' lines span the whole chart.
      ChartPresets.AddDataPoint(1, yvalsp(1), yvalsp(2), yvalsp(3), False, qcdatalines(9).Groups(1), 0, "")
      ChartPresets.AddDataPoint(_chartParams.obscount, yvalsp(1), yvalsp(2), yvalsp(3), False, qcdatalines(9).Groups(1), 0, "")

      With desc
        ' The X label comes from LabelTexts only when a label variable is set.
        .LabelY = StringTable.ReadString(1150018) : If _chartParams.LabelVar > 0 Then .LabelX = LabelTexts(FillCode) Else .LabelX = StringTable.ReadString(868294)
        .LabelT = .LabelY + StringTable.ReadString(233900) : .GroupLabel = StringTable.ReadString(24508) : .LoadVariableInfo(_chartParams.LabelVar, FactorsMain(1).Var.VarNo, 0)
      End With

      ' The last argument is fixed at 0 here, whereas the range chart passes its computed LastSeg.
      ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleEight, _chartParams.obscount, qcdatalines, desc, 64, 65, SelectionIndexes(SortOrder), TextLines, IndexOffset, Description, PanelObjects, PanelForm, 0)

    Catch ex As Exception
      ' A failure leaves the plot unbuilt and puts a table string into ReportTitle.
      ReportTitle = StringTable.ReadString(1150051)
    End Try

  End Sub

  Private Sub BuildRangeChart()
    If _chartParams.obscount < 1 Then Exit Sub

    Dim i, segval As Integer
    Dim mult, lowLoc, highLoc As Double
    Dim desc As LegendStructures.LabelSubstitutesType
    Dim LastSeg, FirstSeg As Integer
    Dim x As ChartPresets.PlotLineIndex

    Try

      'Init arrays
      Dim qcdatalines(9) As ChartPresets.QCPlotLineDataType
      For i = 0 To 9
        qcdatalines(i).InitializeGroups(1)
      Next i

      'Add points to charts
      If _chartParams.MaxCount > 1 Then
        LastSeg = 0
        FirstSeg = 1
      ElseIf _chartParams.CalcRows.Method = 1 Then
        If _chartParams.CalcRows.FirstRow = 1 Then
          LastSeg = 1
          FirstSeg = 2
        Else
          FirstSeg = 1
          LastSeg = 0
        End If
      ElseIf _chartParams.CalcRows.Method = 3 Then
        If _chartParams.CalcRows.N >= _chartParams.ChartRows.Last Then
          LastSeg = 1
          FirstSeg = 2
        Else
          FirstSeg = 1
          LastSeg = 0
        End If
      Else
        LastSeg = 1
        FirstSeg = 2
      End If

      For LabelIndex = FirstSeg To _chartParams.obscount

        'Add points to charts from primary sigma data
        If _chartParams.RangeChart = 0 Then
          If _chartParams.PrimaryFlag = 0 Then
            ChartPresets.AddDataPointWithLabels(LabelIndex, XbarItems(LabelIndex).Range, -1.7E+308, -1.7E+308, True, qcdatalines(1).Groups(1), XbarItems(LabelIndex).Rruns, SeriesNames(LabelIndex), CategoryNames(LabelIndex))
          Else
            ChartPresets.AddDataPointWithLabels(LabelIndex, XbarItems(LabelIndex).Range, -1.7E+308, -1.7E+308, (XbarItems(LabelIndex).Range > XbarItems(LabelIndex).Rprilimits.Upper) Or (XbarItems(LabelIndex).Range < XbarItems(LabelIndex).Rprilimits.Lower), qcdatalines(1).Groups(1), XbarItems(LabelIndex).Rruns, SeriesNames(LabelIndex), CategoryNames(LabelIndex))
          End If
        Else
          If _chartParams.PrimaryFlag = 0 Then
            ChartPresets.AddDataPointWithLabels(LabelIndex, XbarItems(LabelIndex).SD, -1.7E+308, -1.7E+308, True, qcdatalines(1).Groups(1), XbarItems(LabelIndex).Rruns, SeriesNames(LabelIndex), CategoryNames(LabelIndex))
          Else
            ChartPresets.AddDataPointWithLabels(LabelIndex, XbarItems(LabelIndex).SD, -1.7E+308, -1.7E+308, (XbarItems(LabelIndex).SD > XbarItems(LabelIndex).Rprilimits.Upper) Or (XbarItems(LabelIndex).SD < XbarItems(LabelIndex).Rprilimits.Lower), qcdatalines(1).Groups(1), XbarItems(LabelIndex).Rruns, SeriesNames(LabelIndex), CategoryNames(LabelIndex))
          End If
        End If

        If _chartParams.PrimaryFlag <> 0 Then
          ChartPresets.AddDataPoint(LabelIndex, XbarItems(LabelIndex).Rprilimits.Lower, XbarItems(LabelIndex).Rprilimits.Upper, qcdatalines(4).Groups(1))
        End If

        If _chartParams.SecondaryFlag <> 0 Then
          ChartPresets.AddDataPoint(LabelIndex, XbarItems(LabelIndex).RSecLimits.Lower, XbarItems(LabelIndex).RSecLimits.Upper, qcdatalines(5).Groups(1))
        End If

        x = ChartPresets.PlotLineIndex.PointSymbolSix
        For segval = 3 To 1 Step -1
          If _chartParams.PrimaryMult > 0.0 Then
            ' The band step is derived as in the X-bar chart, but from the upper range limit and
            ' rcenter.
            mult = (XbarItems(LabelIndex).Rprilimits.Upper - _chartParams.rcenter(Math.Abs(XbarItems(LabelIndex).Segment))) / _chartParams.PrimaryMult
          Else
            mult = 0.0
          End If

          highLoc = SpecialFunctions.Add(_chartParams.rcenter(Math.Abs(XbarItems(LabelIndex).Segment)) + mult * segval, 0.0)
          lowLoc = SpecialFunctions.Add(_chartParams.rcenter(Math.Abs(XbarItems(LabelIndex).Segment)) + mult * -segval, 0.0)
          ChartPresets.AddDataPoint(LabelIndex, lowLoc, highLoc, qcdatalines(x).Groups(1))
          x = CType(x + 1, ChartPresets.PlotLineIndex)
        Next

        ChartPresets.AddDataPoint(LabelIndex, _chartParams.rcenter(Math.Abs(XbarItems(LabelIndex).Segment)), qcdatalines(2).Groups(1))
      Next

      Select Case _chartParams.CalcRows.Method
        Case 0
          PageNumber = 1
          ColorIndex = _chartParams.obscount
        Case 1
          PageNumber = _chartParams.ChartRows.FirstRow
          ColorIndex = _chartParams.ChartRows.LastRow
        Case 2
          PageNumber = 1
          ColorIndex = _chartParams.obscount
        Case 3
          PageNumber = _chartParams.ChartRows.Last - _chartParams.ChartRows.N
          ColorIndex = _chartParams.ChartRows.Last
        Case 4
          PageNumber = XbarItems(1).Row
          ColorIndex = XbarItems(_chartParams.obscount).Row
        Case 5
          PageNumber = XbarItems(1).Row
          ColorIndex = XbarItems(_chartParams.obscount).Row
      End Select

      'Add points to line 3
      Dim yrowsp(2) As Double
      ' The line starts at FirstSeg, so it begins where the plotted points begin rather than at
      ' observation 1.
      yrowsp(1) = _chartParams.arbar(Math.Abs(XbarItems(FirstSeg).Segment)) + _chartParams.brbar(Math.Abs(XbarItems(FirstSeg).Segment)) * PageNumber
      yrowsp(2) = _chartParams.arbar(Math.Abs(XbarItems(_chartParams.obscount).Segment)) + _chartParams.brbar(Math.Abs(XbarItems(_chartParams.obscount).Segment)) * ColorIndex
      ChartPresets.AddDataPoint(FirstSeg, yrowsp(1), qcdatalines(3).Groups(1))
      ChartPresets.AddDataPoint(_chartParams.obscount, yrowsp(2), qcdatalines(3).Groups(1))

      With desc
        ' The Y label, and through it the title built from LabelT, follows the RangeChart choice
        ' between range and SD.
        If _chartParams.RangeChart = 0 Then
          .LabelY = StringTable.ReadString(1150120)
        Else
          .LabelY = StringTable.ReadString(1018834)
        End If
        If _chartParams.LabelVar > 0 Then .LabelX = LabelTexts(FillCode) Else .LabelX = StringTable.ReadString(868294)
        ' Unlike the X-bar chart, the second argument of LoadVariableInfo is 0 rather than the
        ' first factor's variable number.
        .LabelT = .LabelY + StringTable.ReadString(233900) : .GroupLabel = StringTable.ReadString(24508) : .LoadVariableInfo(_chartParams.LabelVar, 0, 0)
      End With
      ' LastSeg tells EditQcPlot whether the first observation was skipped above.
      ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFour, _chartParams.obscount, qcdatalines, desc, 80, 81, SelectionIndexes(SortOrder), TextLines, IndexOffset, Description, PanelObjects, PanelForm, LastSeg)

    Catch ex As Exception
      ' A failure leaves the range plot unbuilt and sets ReportTitle to a string different from
      ' the X-bar case.
      ReportTitle = StringTable.ReadString(1018893)
    End Try

  End Sub
End Class
End Namespace
