' Draws the layers of a control chart onto a Graphics surface and sizes the arrays a plot frame
' needs. DrawPlotElements is called once per layer number: 10 and 12 draw shading, 11 and 13 draw
' lines, 14 draws raw data symbols and 15 draws mean symbols with their labels. Before it tries
' layers 13, 10, 12, 14 and 15 it checks the background worker for a cancel request, and the point
' loops check again every 1000 points. DrawLegend fills and frames the legend box, then hands off
' to DrawLegendEntries, which picks a section per entry-order code. The plot's own axis transforms
' map values to pixels, and a value of -1.7E+308 from UnscaleValue marks a point that is not
' drawn.
Namespace Reporting
Partial Module ChartPresets

  ''' <summary>
  ''' ReDim without Preserve drops any earlier contents, so Margin gets four fresh slots (0 to 3)
  ''' and each grid line array gets two (0 and 1).
  ''' </summary>
  Friend Sub InitializePlotFrame(ByRef plotData As QCPlotDataType)
    ReDim plotData.Margin(3)
    ReDim plotData.iGridLine1(1)
    ReDim plotData.iGridLine2(1)
  End Sub

  ''' <summary>
  ''' Draws one layer per call, picked by the layer number: 11 is the main line, 13 is the other
  ''' lines, 10 is the main shading, 12 is the other shading, 14 is raw points and 15 is means.
  ''' Other layer numbers draw nothing. Layer 11 never checks for cancellation; every later branch
  ''' is reached only after a fresh CancellationPending test.
  ''' </summary>
  Private Sub DrawPlotElements(ByVal layer As Integer, ByVal lineData() As QCPlotLineDataType, ByVal plot As QCPlotType, ByRef gr As System.Drawing.Graphics, ByRef worker As System.ComponentModel.BackgroundWorker)
    Dim showLabels As Boolean
    Dim lineIndex As PlotLineIndex
    Dim pointIndex As Integer
    Dim shadeIndex As PlotLineIndex
    Dim rawX, rawY As Double
    Dim rawGroup, rawPoint As Integer
    Dim rawXPos, rawYPos As Single
    Dim inBounds, outOfControl As Boolean
    Dim limitCount As Integer
    Dim labelOutside As Boolean
    Dim meanX, meanY As Double
    Dim groupNo, pointNo, limitNo As Integer
    Dim symbolX, symbolY As Single

    If layer = 11 Then
      If plot.ActiveLines.Contains(1) Then
        If plot.PlotLines(1).PlotLine.Active Then
          Select Case plot.DataType
            Case DataKind.ScaleKindOne
              DrawBoundLines(lineData(1), plot.PlotLines(1), plot.Meta, gr, True)
            Case Else
              DrawPlotLines(lineData(1), plot.PlotLines(1), plot.Meta, gr)
          End Select
        End If
        Exit Sub
      End If

    ElseIf worker.CancellationPending Then
      Exit Sub

    ElseIf layer = 13 Then
      For lineIndex = CType(2, PlotLineIndex) To plot.MaxDataIndex
        If plot.PlotLines(lineIndex).PlotLine.Active <> 0 And plot.ActiveLines.Contains(lineIndex) Then
          ' Reset for each line, so only the PointSymbolFour case below can switch labels off.
          showLabels = True
          Select Case lineIndex
            Case PlotLineIndex.PointSymbolTwo, PlotLineIndex.PointSymbolThree
              DrawPlotLines(lineData(lineIndex), plot.PlotLines(lineIndex), plot.Meta, gr)

            Case PlotLineIndex.PointSymbolFour
              ' With ScaleKindTwo data and a value-axis minimum of 0, labels stay off unless some
              ' point in group 1 has a nonzero Lower. If every Lower is 0, the line is drawn with
              ' no labels.
              If plot.DataType = DataKind.ScaleKindTwo AndAlso plot.Axis(0).Ref.Minimum = 0 Then
                showLabels = False
                For pointIndex = 1 To lineData(lineIndex).Groups(1).NumDataPoints
                  If lineData(lineIndex).Groups(1).XYData(pointIndex).Lower <> 0 Then
                    showLabels = True
                    Exit For
                  End If
                Next
              End If
              DrawBoundLines(lineData(lineIndex), plot.PlotLines(lineIndex), plot.Meta, gr, showLabels)

            Case PlotLineIndex.PointSymbolNine
              DrawPlotLines(lineData(lineIndex), plot.PlotLines(lineIndex), plot.Meta, gr)
              DrawBoundLines(lineData(lineIndex), plot.PlotLines(lineIndex), plot.Meta, gr, True)

            Case PlotLineIndex.PointSymbolSix
              DrawBoundLines(lineData(6), plot.PlotLines(lineIndex), plot.Meta, gr, True)
              If plot.PlotLines(7).PlotLine.Active = 0 Then
                DrawBoundLines(lineData(7), plot.PlotLines(lineIndex), plot.Meta, gr, True)
              End If

            Case PlotLineIndex.PointSymbolSeven
              DrawBoundLines(lineData(7), plot.PlotLines(lineIndex), plot.Meta, gr, True)
              If plot.PlotLines(8).PlotLine.Active = 0 Then
                DrawBoundLines(lineData(8), plot.PlotLines(lineIndex), plot.Meta, gr, True)
              End If

            Case Else
              DrawBoundLines(lineData(lineIndex), plot.PlotLines(lineIndex), plot.Meta, gr, True)

          End Select

          ' PointSymbolThree gets no value labels; every other drawn line passes its showLabels
          ' result to DrawLineLabels.
          Select Case lineIndex
            Case PlotLineIndex.PointSymbolThree
            Case Else
              '  Draw Value Labels
              DrawLineLabels(lineData(lineIndex), plot.LineValLabs, plot.Meta, gr, showLabels)
          End Select
        End If
      Next
      Exit Sub

    ElseIf worker.CancellationPending Then
      Exit Sub

    ElseIf layer = 10 Then
      If plot.ActiveLines.Contains(1) Then
        If plot.PlotLines(1).PlotLineShade.Active <> ZENDEZO.Enums._YesNo.No Then
          Select Case plot.DataType
            Case DataKind.ScaleKindOne
              DrawPlotLineGroups(lineData(1), plot.PlotLines(1), plot.Meta, gr)
            Case Else
              DrawShadedFill(lineData(1), plot.PlotLines(1), plot.Meta, gr)
          End Select
        End If
        Exit Sub
      End If

    ElseIf worker.CancellationPending Then
      Exit Sub

    ElseIf layer = 12 Then
      For shadeIndex = CType(2, PlotLineIndex) To plot.MaxDataIndex
        If plot.PlotLines(shadeIndex).PlotLineShade.Active <> ZENDEZO.Enums._YesNo.No And plot.ActiveLines.Contains(shadeIndex) Then
          Select Case shadeIndex
            Case PlotLineIndex.PointSymbolTwo, PlotLineIndex.PointSymbolThree
              DrawShadedFill(lineData(shadeIndex), plot.PlotLines(shadeIndex), plot.Meta, gr)
            Case PlotLineIndex.PointSymbolSix
              DrawShadedBands(lineData(6), lineData(7), plot.PlotLines(shadeIndex), plot.Meta, gr)
            Case PlotLineIndex.PointSymbolSeven
              DrawShadedBands(lineData(7), lineData(8), plot.PlotLines(shadeIndex), plot.Meta, gr)
            Case Else
              DrawPlotLineGroups(lineData(shadeIndex), plot.PlotLines(shadeIndex), plot.Meta, gr)
          End Select
        End If
      Next
      Exit Sub

    ElseIf worker.CancellationPending Then
      Exit Sub

    Else
      ' Raw points come from lineData(0) and are drawn only when the raw symbols setting is Yes
      ' and index 0 is in ActiveLines.
      If layer = 14 And plot.ShowRawDataSymbols = ZENDEZO.Enums._YesNo.Yes Then
        '  Raw Data Points
        If plot.ActiveLines.Contains(0) Then
          For rawGroup = 1 To plot.PD.NumGroups
            For rawPoint = 1 To lineData(0).Groups(rawGroup).NumDataPoints
              ' Checks for cancellation only at points 1000, 2000 and so on, which keeps the check
              ' cheap in large groups.
              If rawPoint Mod 1000 = 0 Then
                If worker.CancellationPending Then Exit Sub
              End If
              With lineData(0).Groups(rawGroup).XYData(rawPoint)
                If .XYInBounds Then
                  ' Axis(2) handles X and Axis(0) handles Y. Each coordinate is unscaled and then
                  ' run through the axis intercept and slope to get a pixel position.
                  rawX = PlotFormFactory.UnscaleValue(.X, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                  rawY = PlotFormFactory.UnscaleValue(.Y, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                  If rawX <> -1.7E+308 And rawY <> -1.7E+308 Then
                    rawXPos = CSng(ChartRenderer2.LinearValue(rawX, rawX, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                    rawYPos = CSng(ChartRenderer2.LinearValue(rawY, rawY, plot.Axis(0).Intercept, plot.Axis(0).Slope))
                    AxisHelper.DrawSymbol(plot.RawDataSymbol, rawXPos, rawYPos, gr)
                  End If
                End If
              End With
            Next
          Next
        End If
      End If

      If layer = 15 And plot.ShowMeanSymbols = ZENDEZO.Enums._YesNo.Yes Then
        '  Draw Means
        If plot.ActiveLines.Contains(1) Then
          ' ScaleKindOne points carry a Lower and an Upper value, so each point is drawn twice and
          ' labels for out-of-control values are always allowed. Other kinds draw once from Y and
          ' follow ShowLabelOutsideLimits.
          If plot.DataType = DataKind.ScaleKindOne Then
            limitCount = 2
            labelOutside = True
          Else
            limitCount = 1
            labelOutside = plot.ShowLabelOutsideLimits
          End If
          For groupNo = 1 To plot.PD.NumGroups
            For pointNo = 1 To lineData(1).Groups(groupNo).NumDataPoints
              If pointNo Mod 1000 = 0 Then
                If worker.CancellationPending Then Exit Sub
              End If
              With lineData(1).Groups(groupNo).XYData(pointNo)
                meanX = PlotFormFactory.UnscaleValue(.X, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                For limitNo = 1 To limitCount
                  Select Case plot.DataType
                    Case DataKind.ScaleKindOne
                      ' Each limit pass uses its own in-bounds and out-of-control flags, so the
                      ' Lower symbol and the Upper symbol of one point can differ.
                      If limitNo = 1 Then
                        outOfControl = .LowerOutofControl
                        inBounds = .LowerInBounds
                        meanY = PlotFormFactory.UnscaleValue(.Lower, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                      Else
                        outOfControl = .UpperOutofControl
                        inBounds = .UpperInBounds
                        meanY = PlotFormFactory.UnscaleValue(.Upper, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                      End If
                    Case Else
                      outOfControl = .XYOutofControl
                      inBounds = .XYInBounds
                      meanY = PlotFormFactory.UnscaleValue(.Y, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                  End Select
                  ' A point is skipped if either coordinate came back as the -1.7E+308 marker or
                  ' the chosen value is out of bounds.
                  If meanX <> -1.7E+308 And meanY <> -1.7E+308 Then
                    If inBounds Then
                      symbolX = CSng(ChartRenderer2.LinearValue(meanX, meanX, plot.Axis(2).Intercept, plot.Axis(2).Slope))
                      symbolY = CSng(ChartRenderer2.LinearValue(meanY, meanY, plot.Axis(0).Intercept, plot.Axis(0).Slope))

                      If outOfControl Then
                        AxisHelper.DrawSymbol(plot.OutofControlSymbol, symbolX, symbolY, gr)
                      Else
                        AxisHelper.DrawSymbol(plot.InControlSymbol, symbolX, symbolY, gr)
                      End If

                      '  Draw Data Label
                      If plot.DataLabel.Active = 1 Then
                        ' plot.DataLabel is reused for every point, so its text is cleared first;
                        ' otherwise the previous point's label would carry over.
                        plot.DataLabel.Text = ""
                        If labelOutside Then
                          If outOfControl Then
                            plot.DataLabel.Text = .DataLabel
                          End If
                        End If
                        If plot.ShowLabelRuns AndAlso .RunsValue > 0 Then
                          ' The runs count goes first, with any out-of-control label below it
                          ' after a carriage return. For example, RunsValue 7 with label "A" gives
                          ' "7", CR, "A".
                          plot.DataLabel.Text = CStr(.RunsValue) & If(plot.DataLabel.Text <> "", Chr(13) & plot.DataLabel.Text, "")
                        End If
                        If plot.DataLabel.Text <> "" Then
                          ' The label is placed using the size of the symbol that was just drawn,
                          ' so labels clear the larger or smaller symbol.
                          If outOfControl Then
                            AxisHelper.DrawDataLabel(symbolX, symbolY, plot.DataLabel, plot.DataLabelPosition, plot.OutofControlSymbol.PcntSize, gr)
                          Else
                            AxisHelper.DrawDataLabel(symbolX, symbolY, plot.DataLabel, plot.DataLabelPosition, plot.InControlSymbol.PcntSize, gr)
                          End If
                        End If
                      End If

                      '  Draw Datapoint Label
                      If plot.DataPointLabel.Active = 1 Then
                        ' For ScaleKindOne, the stored point label is split with marker strings:
                        ' the Lower pass gets text before "UpperLimit: " and the Upper pass gets
                        ' text after it. The placement always uses the in-control symbol size.
                        Select Case plot.DataType
                          Case DataKind.ScaleKindOne
                            If limitNo = 1 Then
                              plot.DataPointLabel.Text = SeriesModule.GetTextBefore(.DataPointLabel, "UpperLimit: ", "Mean: ")
                            Else
                              plot.DataPointLabel.Text = SeriesModule.GetTextAfter(.DataPointLabel, "UpperLimit: ", "LowerLimit: ")
                            End If
                          Case Else
                            plot.DataPointLabel.Text = .DataPointLabel
                        End Select
                        AxisHelper.DrawDataLabel(symbolX, symbolY, plot.DataPointLabel, plot.DataPointLabelPosition, plot.InControlSymbol.PcntSize, gr)
                      End If
                    End If
                  End If
                Next
              End With
            Next
          Next
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Right and bottom edges come from Left+Width and Top+Height. The fill is painted before the
  ''' frame so the frame stays visible, and titles and entries come last.
  ''' </summary>
  Private Sub DrawLegend(ByVal plot As QCPlotType, ByRef gr As System.Drawing.Graphics)
    Dim legendBottom, legendLeft, legendRight As Integer
    legendLeft = plot.Legend.Left
    If plot.Legend.ShowLegend Then
      legendRight = plot.Legend.Left + plot.Legend.Width : legendBottom = plot.Legend.Top + plot.Legend.Height
      If plot.Legend.ShowFill Then AxisHelper.FillRectangle(plot.Legend.Transparency, plot.Legend.Fill, legendLeft, legendRight, plot.Legend.Top, legendBottom, gr)
      If plot.Legend.ShowFrame Then AxisHelper.DrawBoxOutline(plot.Legend.Frame, legendLeft, legendRight, plot.Legend.Top, legendBottom, gr)
      LegendLayout.LayoutLegendTitles(3, plot.Legend, gr)
      DrawLegendEntries(3, plot, gr)
    End If
  End Sub

  ''' <summary>
  ''' EntryId is reset to 0 before the entries are laid out. EntryOrder is read from 0 through
  ''' NumEntryOrder inclusive, and codes other than 0 to 3 add nothing.
  ''' </summary>
  Private Sub DrawLegendEntries(ByVal procNum As Integer, ByRef plot As QCPlotType, ByRef gr As System.Drawing.Graphics)
    Dim lineNum, entry As Integer
    Dim tickmark As TickmarkStructure
    plot.Legend.EntryId = 0
    For entry = 0 To plot.Legend.NumEntryOrder
      Select Case plot.Legend.EntryOrder(entry)
        Case 0
          DrawLegendGroupLabels(procNum, 3, plot.PlotLines(1).PlotLine.Line, plot.InControlSymbol, plot.OutofControlSymbol, plot.RawDataSymbol, plot.ShowMeanSymbols, plot.ShowRawDataSymbols, tickmark, plot.Legend, gr)
        Case 1
          For lineNum = 1 To plot.MaxDataIndex
            DrawLegendLine(procNum, lineNum, plot.PlotLines(lineNum).PlotLine, plot.Legend, gr)
          Next
        Case 2
          LegendLayout.DrawLineGroupLabels(procNum, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, gr)
        Case 3
          LegendLayout.DrawSymbolLabels(procNum, plot.Legend, plot.ExtraSymbols, gr)
      End Select
    Next
  End Sub

  ''' <summary>
  ''' Legend rows for the symbol groups: groups 1 and 2 appear only when mean symbols are shown and
  ''' group 3 only when raw symbols are shown. Groups above numGroups are skipped; the caller passes
  ''' 3.
  ''' </summary>
  Private Sub DrawLegendGroupLabels(ByVal procNum As Integer, ByVal numGroups As Integer, ByRef lineGroup As LineGroupsStructure, ByRef inControlSymbol As SymbolStructure, ByRef outOfControlSymbol As SymbolStructure, ByRef rawDataSymbol As SymbolStructure, ByRef showMeans As Integer, ByRef showRawData As Integer, ByRef tickmark As TickmarkStructure, ByRef legend As LegendType, ByRef gr As System.Drawing.Graphics)
    Dim entryId As Integer
    Dim showEntry As Boolean
    Dim groupId, orderIndex As Integer
    Dim symbol As SymbolStructure
    Dim labelText As String

    entryId = 0
    For orderIndex = 1 To legend.NumGLab
      groupId = legend.GroupOrder(orderIndex)
      With legend.GroupLabels(groupId)
        ' entryId is set back to 0 for each group before it is passed to LayoutEntry.
        entryId = 0
        If .Show <> 0 And .ShowGroup And legend.ShowGroups = 1 And groupId <= numGroups Then
          showEntry = False
          Select Case groupId
            Case 1 : If showMeans = 1 Then showEntry = True
            Case 2 : If showMeans = 1 Then showEntry = True
            Case 3 : If showRawData = 1 Then showEntry = True
          End Select
          If showEntry Then
            ' The legend row uses the same symbol the chart uses: in-control for group 1,
            ' out-of-control for group 2 and raw data for group 3.
            If groupId = 1 Then
              symbol = inControlSymbol
            ElseIf groupId = 2 Then
              symbol = outOfControlSymbol
            Else
              symbol = rawDataSymbol
            End If

            ' Built-in labels are used unless CustomLabel is nonzero, in which case the group's
            ' own text is used. showEntry is only set for groups 1 to 3, so labelText is always
            ' assigned before LayoutEntry.
            If .CustomLabel = 0 Then
              Select Case groupId
                Case 1 : labelText = "Upper Mean UCL"
                Case 2 : labelText = "Out of Control"
                Case 3 : labelText = "Raw Data"
                Case Else : Exit Select
              End Select
            Else
              labelText = legend.GroupLabels(groupId).TxT.Text
            End If
            LegendLayout.LayoutEntry(0, procNum, groupId, entryId, labelText, legend, symbol, gr)
          End If
        End If
      End With
    Next
  End Sub

  Private Sub DrawLegendLine(ByVal procNum As Integer, ByVal lineNum As Integer, ByRef plotLine As LineType, ByRef legend As LegendType, ByRef gr As System.Drawing.Graphics)
    Dim entryId As Integer = 0
    Dim lineFormat As LineStructure
    Dim labelText As String
    entryId = 0
    With legend.TextLabels(lineNum)
      ' A line gets a legend row only when its text label is shown, its group is shown and the
      ' plot line itself is active.
      If .Show <> 0 And .ShowGroup And plotLine.Active <> 0 Then
        lineFormat = AxisHelper.GetLineFormat(plotLine.Line)
        labelText = legend.TextLabels(lineNum).TxT.Text
        LegendLayout.DrawLegendEntry(1, procNum, lineNum, entryId, labelText, True, True, legend, lineFormat, gr)
      End If
    End With
  End Sub

  Private Sub DrawExtraSymbols(ByVal plot As QCPlotType, ByRef gr As System.Drawing.Graphics)
    Dim refNum As Integer
    Dim xValue, yValue As Double
    Dim xPos, yPos As Integer
    For refNum = 1 To plot.ExtraSymbols.NumRefs
      With plot.ExtraSymbols.Ref(refNum)
        ' The product is nonzero only when both Active and Valid are nonzero.
        If .Active * .Valid Then
          ' The bounds test uses the raw stored location, before it is unscaled.
          If AxisHelper.IsPointInBounds(.LocationX, .LocationY, plot.Meta) Then
            xValue = PlotFormFactory.UnscaleValue(CDbl(.LocationX), plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
            yValue = PlotFormFactory.UnscaleValue(CDbl(.LocationY), plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
            ' Positions are stored as Integer here, unlike the Single positions used for data
            ' points, so the mapped value is rounded to a whole pixel.
            xPos = ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope)
            yPos = ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope)
            ' Each reference point is drawn with the symbol at the same index in Group.
            AxisHelper.DrawSymbol(plot.ExtraSymbols.Group(refNum), xPos, yPos, gr)
          End If
        End If
      End With
    Next
  End Sub

  Private Sub SyncAxisVisibility(ByRef plot As QCPlotType)
    ' Axis(3)'s line and reference flags go with ShowAxis slots 0 and 1, and Axis(0)'s flags go
    ' with slots 3 and 2, in that order.
    AxisScaling.SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
    AxisScaling.SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
  End Sub

End Module
End Namespace
