' Builds one chart into a metafile through a fixed pipeline. It copies the input lines into a
' local per-line, per-group point array and tracks the data extents, then pushes those extents
' into the four axes and expands the template texts. It then measures and lays out labels, legend
' and plot area, and draws the background, the axes and each element in the order listed by
' plot.SubOrder. Axes 2 and 3 carry the X direction and axes 0 and 1 the Y direction, and each
' pair gets the same data range, slope and intercept. The BackgroundWorker is polled between
' stages, and both normal completion and any cancellation after the texts are filled pass through
' RestoreTexts.
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Module ChartPresets
        ''' <summary>
        ''' Renders plotIn into plot and into the metafile named by plotIn.SPL.MetaFileName, and
        ''' overwrites much of plot's state (axes, meta, legend, layout) along the way. The worker
        ''' is polled for CancellationPending and is also passed to DrawPlotElements. Precision is
        ''' used only when index labels are laid out for the X axes, and it defaults to 0.
        ''' </summary>
        Friend Sub RenderChart(ByRef plotIn As QCPlotInType, ByRef plot As QCPlotType, ByRef worker As System.ComponentModel.BackgroundWorker, Optional ByRef precision As Integer = 0)
            Dim lowerInBounds As Boolean
            Dim lowerValue As Double
            Dim upperInBounds As Boolean
            Dim upperValue As Double
            Dim xInBounds As Boolean
            Dim xValue As Double
            Dim yInBounds As Boolean
            Dim yValue As Double
            ' Resets plot before the meta data is initialised from it, so nothing from an earlier
            ' render carries over into the layout values computed below.
            plot.ApplyDefaults()   'init QCPlotType
            Call InitializeMetaData(plot.Meta, plot.PD)
            ' Takes the group count from the input, but the line loop below sets it to 1 for every
            ' active line. It keeps the input value only when no line is active.
            plot.PD.NumGroups = plotIn.SPL.NumGroups
            ' Gives an empty metafile name a default before it is copied to plot.MFName and used
            ' to create the file.
            If PathHelper.IsEmptyName(plotIn.SPL.MetaFileName) Then PathHelper.AssignDefaultName(plotIn.SPL.MetaFileName)
            plot.MFName = plotIn.SPL.MetaFileName
            ' Both Using blocks dispose the metafile and graphics on every way out: normal end,
            ' Exit Sub, and GoTo RestoreTexts. If no metafile could be created, the method returns
            ' before any template text is filled, so nothing needs restoring.
            Using plotFile As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(plot.MFName)
                If IsNothing(plotFile) Then Exit Sub
                Using Gr As Graphics = Graphics.FromImage(plotFile)

                    Gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                    Gr.TextRenderingHint = GlobalSettings.ResultPrecision

                    ' The X display-index flag is copied to both X axes before the axis labels are
                    ' applied, so that ApplyAxisLabels sees it.
                    plot.Axis(2).DisplayIndexes = plot.XDisplayIndexes
                    plot.Axis(3).DisplayIndexes = plot.XDisplayIndexes
                    Call AxisHelper.ApplyAxisLabels(plot.Axis, plotIn.SPL.Labels)
                    ' Pairs axis 2 with axis 0 and axis 3 with axis 1. Only after that does
                    ' LoadAxisParams load each axis by its index.
                    Call PlotFormFactory.SyncOppositeAxes(plot.Axis(2), plot.Axis(0))
                    Call PlotFormFactory.SyncOppositeAxes(plot.Axis(3), plot.Axis(1))
                    Call AxisScaling.LoadAxisParams(2, plot.Axis(2))
                    Call AxisScaling.LoadAxisParams(3, plot.Axis(3))
                    Call AxisScaling.LoadAxisParams(0, plot.Axis(0))
                    Call AxisScaling.LoadAxisParams(1, plot.Axis(1))

                    Dim dataFound As Boolean
                    Dim legendShown As Boolean
                    Dim lineActive As Boolean

                    ' Holds one slot per line index from 0 to MaxDataIndex. A line that is not
                    ' active keeps a default, empty slot, because the loop skips it before
                    ' touching its groups.
                    Dim plotData() As QCPlotLineDataType
                    ReDim plotData(plot.MaxDataIndex)
                    ' Counts every point that survives the X check, on all active lines and
                    ' whether or not it is in bounds. The total becomes plot.PD.PointCount.
                    Dim pointCount As Integer = 0

                    Dim allInBounds As Boolean
                    Dim symbolsShown As Boolean
                    Dim xMax As Double
                    Dim xMin As Double

                    Dim groupExtreme As Double
                    Dim yMax As Double
                    Dim yMin As Double
                    Dim pointIndex As Integer

                    ' The scale flags come from axis 2 (X) and axis 0 (Y). The Y scale is also
                    ' used to check the upper and lower values of each point.
                    Dim xScale As Integer = plot.Axis(2).Scale
                    Dim centerXMax, centerXMin, centerYMax, centerYMin As Double
                    Dim xMinPlot, xMaxPlot, yMinPlot, yMaxPlot As Double
                    Dim yScale As Integer = plot.Axis(0).Scale
                    Dim xTicksShown, xGridShown, yTicksShown, yGridShown As Boolean
                    ' The bounds window for the check comes from MinPlot and MaxPlot of axis 3 (X)
                    ' and axis 0 (Y). Every raw X, Y, Upper and Lower value is tested against it.
                    xMinPlot = plot.Axis(3).Ref.MinPlot
                    yMinPlot = plot.Axis(0).Ref.MinPlot
                    xMaxPlot = plot.Axis(3).Ref.MaxPlot
                    yMaxPlot = plot.Axis(0).Ref.MaxPlot

                    ' These extents track only the one line handled in the PointSymbolOne branch.
                    ' Seeding them with the opposite extreme lets the first real value replace
                    ' each one. They serve as a fallback range when no point is in bounds.
                    centerXMax = -1.7E+308
                    centerYMax = -1.7E+308
                    centerXMin = 1.7E+308
                    centerYMin = 1.7E+308

                    ' These are the running data extents, seeded the same way. If neither they nor
                    ' the center extents see a value, min stays at 1.7E+308 and max at -1.7E+308
                    ' when they reach the axes.
                    xMin = 1.7E+308
                    xMax = -1.7E+308
                    yMin = 1.7E+308
                    yMax = -1.7E+308

                    dataFound = False
                    ' Is True for every init type except ChangesNoNewPlot. When True, every stored
                    ' value that is not the marker counts as in bounds, and the data is later
                    ' rescaled to the axes. With ChangesNoNewPlot, the per-value bound flags
                    ' decide instead.
                    allInBounds = (plotIn.SPL.GraphicsInitType <> ZENDEZO.Enums._GraphicsInitType.ChangesNoNewPlot)

                    ' Lines missing from ActiveLines jump to Loop22, which is just before this
                    ' loop's Next. Their plotData slot stays empty and they add nothing to any
                    ' extent.
                    For lineIndex As PlotLineIndex = 0 To plot.MaxDataIndex
                        If plot.ActiveLines.Contains(lineIndex) = False Then GoTo Loop22
                        ' Chooses two flags for the current line. lineActive is set when the
                        ' line's stroke or shade is switched on. symbolsShown is set when raw-data
                        ' symbols (PointSymbolZero) or mean symbols (PointSymbolOne) are enabled.
                        ' Only when one of the two is set does a line widen the axis extents.
                        Select Case lineIndex
                            Case PlotLineIndex.PointSymbolZero
                                lineActive = False
                                symbolsShown = plot.ShowRawDataSymbols = _YesNo.Yes
                            Case PlotLineIndex.PointSymbolOne
                                lineActive = ((plot.PlotLines(lineIndex).PlotLine.Active <> 0) Or (plot.PlotLines(lineIndex).PlotLineShade.Active <> _YesNo.No))
                                symbolsShown = plot.ShowMeanSymbols = _YesNo.Yes
                            Case Else
                                lineActive = ((plot.PlotLines(lineIndex).PlotLine.Active <> 0) Or (plot.PlotLines(lineIndex).PlotLineShade.Active <> _YesNo.No))
                                symbolsShown = 0

                        End Select
                        ' Each line is built with exactly one group, whatever the input group
                        ' count was. Groups is dimensioned to NumGroups, so index 0 is allocated
                        ' but unused, and the loop runs over index 1 only.
                        plot.PD.NumGroups = 1
                        plotData(lineIndex).NumGroups = plot.PD.NumGroups
                        ReDim Preserve plotData(lineIndex).Groups(plot.PD.NumGroups)
                        For groupIndex As Integer = 1 To plot.PD.NumGroups
                            ' When the line is shown, the group's precomputed X maximum and Y
                            ' maximum and minimum are combined into the running extents before the
                            ' point scan. A value equal to the -1.7E+308 marker means none was
                            ' recorded, and it is skipped.
                            If (lineActive Or symbolsShown) Then
                                groupExtreme = plotIn.LineData(lineIndex).Groups(groupIndex).XMinMax.Max
                                If groupExtreme <> -1.7E+308 Then xMax = SpecialFunctions.Add(xMax, groupExtreme)
                                groupExtreme = plotIn.LineData(lineIndex).Groups(groupIndex).YMinMax.Max
                                If groupExtreme <> -1.7E+308 Then yMax = SpecialFunctions.Add(yMax, groupExtreme)
                                groupExtreme = plotIn.LineData(lineIndex).Groups(groupIndex).YMinMax.Min
                                If groupExtreme <> -1.7E+308 Then yMin = SpecialFunctions.CountCombinations(yMin, groupExtreme)
                            End If
                            ' Sized to the input point count so that the compacting writes below
                            ' can never go past the end. It is trimmed to the kept count once the
                            ' scan is done.
                            ReDim Preserve plotData(lineIndex).Groups(groupIndex).XYData(plotIn.LineData(lineIndex).Groups(groupIndex).NumDataPoints)
                            For pointIndex = 1 To plotIn.LineData(lineIndex).Groups(groupIndex).NumDataPoints
                                ' Each call returns a checked value and an in-bounds flag for one
                                ' coordinate. The X result decides whether the point is kept at
                                ' all. The Y, Upper and Lower values may each be the -1.7E+308
                                ' marker on their own.
                                Call PlotRenderer3.ValidateBoundedValue(plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).X, xScale, xMinPlot, xMaxPlot, xValue, xInBounds)
                                Call PlotRenderer3.ValidateBoundedValue(plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).Y, yScale, yMinPlot, yMaxPlot, yValue, yInBounds)
                                Call PlotRenderer3.ValidateBoundedValue(plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).Upper, yScale, yMinPlot, yMaxPlot, upperValue, upperInBounds)
                                Call PlotRenderer3.ValidateBoundedValue(plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).Lower, yScale, yMinPlot, yMaxPlot, lowerValue, lowerInBounds)

                                ' A point is dropped when its X came back as the marker. The kept
                                ' points are packed from index 1, so the input and output indexes
                                ' drift apart after the first drop.
                                If (xValue <> -1.7E+308) Then
                                    pointCount += 1
                                    With plotData(lineIndex).Groups(groupIndex)
                                        .NumDataPoints += 1
                                        With .XYData(.NumDataPoints)
                                            .X = xValue
                                            .Y = yValue
                                            .Lower = lowerValue
                                            .Upper = upperValue
                                            .RowLabel = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).RowLabel
                                            .DataLabel = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).DataLabel
                                            .DataPointLabel = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).DataPointLabel
                                            .XYOutofControl = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).XYOutofControl
                                            .LowerOutofControl = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).LowerOutofControl
                                            .UpperOutofControl = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).UpperOutofControl
                                            .RunsValue = plotIn.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).RunsValue

                                            ' Each flag is set only when its value is present, so
                                            ' a missing value keeps the default False. For
                                            ' example, with ChangesNoNewPlot, X in bounds and Y
                                            ' out of bounds, XYInBounds is False. The point is
                                            ' still stored, but its Y does not widen the extents.
                                            If (yValue <> -1.7E+308) Then .XYInBounds = (xInBounds And yInBounds) Or allInBounds
                                            If (lowerValue <> -1.7E+308) Then .LowerInBounds = (xInBounds And lowerInBounds) Or allInBounds
                                            If (upperValue <> -1.7E+308) Then .UpperInBounds = (xInBounds And upperInBounds) Or allInBounds
                                            ' Every in-bounds part of a shown line widens the
                                            ' extents, and so does dataFound. The upper and lower
                                            ' values share the point's X, so they can widen only
                                            ' the Y range.
                                            If (lineActive Or symbolsShown) Then
                                                If .XYInBounds Then
                                                    dataFound = True
                                                    If (xValue > xMax) Then xMax = xValue
                                                    If (xValue < xMin) Then xMin = xValue
                                                    If (yValue > yMax) Then yMax = yValue
                                                    If (yValue < yMin) Then yMin = yValue
                                                End If
                                                If .UpperInBounds Then
                                                    dataFound = True
                                                    If (xValue > xMax) Then xMax = xValue
                                                    If (xValue < xMin) Then xMin = xValue
                                                    If (upperValue > yMax) Then yMax = upperValue
                                                    If (upperValue < yMin) Then yMin = upperValue
                                                End If
                                                If .LowerInBounds Then
                                                    dataFound = True
                                                    If (xValue > xMax) Then xMax = xValue
                                                    If (xValue < xMin) Then xMin = xValue
                                                    If (lowerValue > yMax) Then yMax = lowerValue
                                                    If (lowerValue < yMin) Then yMin = lowerValue
                                                End If
                                            End If

                                            ' Only the PointSymbolOne line feeds the center
                                            ' extents, and every value that is not the marker
                                            ' counts, whether or not it is in bounds or the line
                                            ' is shown.
                                            If (lineIndex = PlotLineIndex.PointSymbolOne) Then
                                                If (xValue <> -1.7E+308) And (xValue > centerXMax) Then centerXMax = xValue
                                                If (xValue <> -1.7E+308) And (xValue < centerXMin) Then centerXMin = xValue
                                                If (yValue <> -1.7E+308) And (yValue > centerYMax) Then centerYMax = yValue
                                                If (yValue <> -1.7E+308) And (yValue < centerYMin) Then centerYMin = yValue
                                                If (lowerValue <> -1.7E+308) And (lowerValue > centerYMax) Then centerYMax = lowerValue
                                                If (lowerValue <> -1.7E+308) And (lowerValue < centerYMin) Then centerYMin = lowerValue
                                                If (upperValue <> -1.7E+308) And (upperValue > centerYMax) Then centerYMax = upperValue
                                                If (upperValue <> -1.7E+308) And (upperValue < centerYMin) Then centerYMin = upperValue
                                            End If
                                        End With
                                    End With
                                End If
                            Next
                            ' Shrinks XYData to the kept count. For example, 10 input points with
                            ' 3 dropped leave indexes up to 7 and NumDataPoints = 7.
                            ReDim Preserve plotData(lineIndex).Groups(groupIndex).XYData(plotData(lineIndex).Groups(groupIndex).NumDataPoints)
                        Next
Loop22:
                    Next
                    ' When no shown value was in bounds, the range taken from the PointSymbolOne
                    ' values is used instead, so the axes still cover that line.
                    If dataFound = False Then
                        xMin = centerXMin
                        xMax = centerXMax
                        yMin = centerYMin
                        yMax = centerYMax
                    End If

                    ' Both axes of each direction get the same data extent. ApplyAxisScale and
                    ' ComputeAxisRange below derive the final scale from it.
                    plot.Axis(2).Ref.DataMax = xMax
                    plot.Axis(2).Ref.DataMin = xMin
                    plot.Axis(3).Ref.DataMax = xMax
                    plot.Axis(3).Ref.DataMin = xMin
                    plot.Axis(0).Ref.DataMax = yMax
                    plot.Axis(0).Ref.DataMin = yMin
                    plot.Axis(1).Ref.DataMax = yMax
                    plot.Axis(1).Ref.DataMin = yMin
                    '--------------------------------------------------------------------
                    If worker.CancellationPending Then
                        Exit Sub
                    End If
                    Call SyncAxisVisibility(plot)

                    plot.PD.PointCount = pointCount
                    ' The X and Y scale flags are recorded in PD.LogScale under the plot's own X
                    ' and Y indexes.
                    plot.PD.LogScale(plot.PD.XIndex) = plot.Axis(2).Scale
                    plot.PD.LogScale(plot.PD.YIndex) = plot.Axis(0).Scale
                    Call PlotFormFactory.ApplyAxisScale(plot.Axis(2), plot.Axis(3), xMin, xMax, False)
                    Call PlotFormFactory.ApplyAxisScale(plot.Axis(0), plot.Axis(1), yMin, yMax, False)
                    ' Fills every title, axis label, comment and legend label from the input
                    ' settings before anything is measured, so the sizes computed later match the
                    ' filled text. Each of these same texts is handed to RestoreTextLine at
                    ' RestoreTexts.
                    Call PlotRenderer3.FillTemplateText(plot.Axis(2).Label, plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Axis(3).Label, plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Axis(0).Label, plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Axis(1).Label, plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title1(2), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title2(2), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title1(3), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title2(3), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title1(0), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title2(0), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title1(1), plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Labs.Title2(1), plotIn.SPL)
                    For commentIndex As Integer = 1 To plot.Labs.NumComments
                        Call PlotRenderer3.FillTemplateText(plot.Labs.Comments(commentIndex), plotIn.SPL)
                    Next
                    Call PlotRenderer3.FillTemplateText(plot.Legend.Label, plotIn.SPL)
                    Call PlotRenderer3.FillTemplateText(plot.Legend.Label2, plotIn.SPL)
                    ' From here on, a cancellation jumps to RestoreTexts instead of exiting. That
                    ' way the filled texts are still passed to RestoreTextLine.
                    If worker.CancellationPending Then
                        GoTo RestoreTexts
                    End If
                    ' The final axis ranges are computed here. Meta.Min and Meta.Max below copy
                    ' them from axis 2 for X and axis 0 for Y.
                    Call PlotRenderer3.ComputeAxisRange(plot.Axis(0))
                    Call PlotRenderer3.ComputeAxisRange(plot.Axis(1))
                    Call PlotRenderer3.ComputeAxisRange(plot.Axis(2))
                    Call PlotRenderer3.ComputeAxisRange(plot.Axis(3))

                    plot.Meta.Max(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Maximum
                    plot.Meta.Min(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Minimum
                    plot.Meta.Max(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Maximum
                    plot.Meta.Min(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Minimum

                    ' Rescaling runs only when allInBounds is True, and it uses the axis ranges
                    ' just computed.
                    If allInBounds Then Call RescaleDataToAxes(plot, plotData)
                    ' The axis labels are applied again, now after the ranges are final. The label
                    ' format for line values is taken from the input's Y variable settings.
                    Call AxisHelper.ApplyAxisLabels(plot.Axis, plotIn.SPL.Labels)
                    plot.LineValLabs.Format.VarNo = plotIn.SPL.Labels.YVarNo
                    plot.LineValLabs.Format.VarDataType = plotIn.SPL.Labels.YVarDataType
                    plot.LineValLabs.Format.VarValueLabel = plotIn.SPL.Labels.YVarValueLabel
                    plot.LineValLabs.Format.VarFormat = plotIn.SPL.Labels.YVarFormat

                    ' Measures the labels of all four axes against the metafile graphics. When X
                    ' display indexes are on, the two X axes then lay out index labels from
                    ' plotData(1), using precision.
                    Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(0), Gr, 0)
                    Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(1), Gr, 0)
                    Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(3), Gr, 0)
                    Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(2), Gr, 0)
                    If plot.XDisplayIndexes Then
                        Call LayoutAxisLabels(plot.Axis(3), plotData(1), Gr, precision)
                        Call LayoutAxisLabels(plot.Axis(2), plotData(1), Gr, precision)
                    End If
                    ' The stage text is stored in the first stage grid line before BuildExtraLines
                    ' receives that grid line along with the others.
                    plot.GridLineStage(0).Txt = plotIn.StageString
                    Call PlotFormFactory.BuildExtraLines(plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.GridLine1(0), plot.GridLine2(0), plot.GridLineStage(0), plot.GridLine1(1), plot.GridLine2(1))
                    ' Legend group labels 1 and 2 follow the mean symbols: they are shown only
                    ' when mean symbols are on and the PointSymbolOne line kept at least one
                    ' point. Label 3 follows the raw-data symbols in the same way, using
                    ' plotData(0).
                    If (plot.ActiveLines.Contains(PlotLineIndex.PointSymbolOne)) Then
                        If (plot.ShowMeanSymbols) Then
                            plot.Legend.GroupLabels(1).ShowGroup = plotData(PlotLineIndex.PointSymbolOne).Groups(1).NumDataPoints > 0
                        Else
                            plot.Legend.GroupLabels(1).ShowGroup = False
                        End If
                        plot.Legend.GroupLabels(2).ShowGroup = plot.Legend.GroupLabels(1).ShowGroup
                    End If

                    If plot.ActiveLines.Contains(PlotLineIndex.PointSymbolZero) Then
                        If (plot.ShowRawDataSymbols) Then
                            plot.Legend.GroupLabels(3).ShowGroup = plotData(0).Groups(1).NumDataPoints > 0
                        Else
                            plot.Legend.GroupLabels(3).ShowGroup = False
                        End If
                    End If
                    legendShown = False
                    For lineNo As Integer = 1 To plot.MaxDataIndex
                        If (plot.ActiveLines.Contains(lineNo) And plot.PlotLines(lineNo).PlotLine.Active) Then
                            For groupIndex As Integer = 1 To plotData(lineNo).NumGroups
                                If plotData(lineNo).Groups(groupIndex).NumDataPoints Then
                                    plot.Legend.TextLabels(lineNo).ShowGroup = True
                                    If plot.Legend.TextLabels(lineNo).Show = 0 Then Exit For
                                    legendShown = True
                                    Exit For
                                End If
                                plot.Legend.TextLabels(lineNo).ShowGroup = False
                            Next
                        Else
                            plot.Legend.TextLabels(lineNo).ShowGroup = False
                        End If
                    Next
                    ' Group and line visibility must be settled before the legend titles and
                    ' entries are laid out.
                    Call LegendLayout.UpdateGroupLegendVisibility(plot.PD.NumGroups, legendShown, plot.Legend)
                    Call LegendLayout.LayoutLegendTitles(1, plot.Legend, Gr)
                    ' Runs two entry passes. Between them, Entry is reallocated without Preserve
                    ' to NumEntries + 10 slots, which discards the first pass's entries. For
                    ' example, 4 entries give indexes 0 to 14 for the second pass to fill.
                    Call DrawLegendEntries(1, plot, Gr)
                    ReDim plot.Legend.Entry(plot.Legend.NumEntries + 10)
                    Call DrawLegendEntries(2, plot, Gr)
                    ' The legend is fitted to the data width and height before the value labels
                    ' are formatted and the plot is arranged.
                    Call LegendLayout.FitLegendLayout(plot.PD.DataWidth, plot.PD.DataHeight, plot.Legend)
                    If worker.CancellationPending Then
                        GoTo RestoreTexts
                    End If
                    Call FormatLineValueLabels(plot, plotData, Gr)

                    ' AxisLoc, iExtend, RightEdge and Bottom in Meta are read only after this
                    ' call, so everything drawn below depends on the layout it produces.
                    Call ArrangePlotLayout(plot, Gr)

                    ' The whole-picture fill and frame span 0 to RightEdge and 0 to Bottom. They
                    ' are drawn first so that every later element paints over them.
                    If (plot.PD.ShowBackgroundFill) Then Call AxisHelper.FillRectangle(plot.PD.BackgroundTransparency, plot.PD.BackgroundFill, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, Gr)
                    If (plot.PD.ShowBackgroundFrame) Then Call AxisHelper.DrawBoxOutline(plot.PD.BackgroundFrame, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, Gr)
                    Dim plotLeft, plotRight, plotTop, plotBottom As Integer
                    ' The interior rectangle is the axis box widened by the extensions: left and
                    ' right by iExtend(0) and (1), top by iExtend(3), bottom by iExtend(2).
                    plotLeft = plot.Meta.AxisLoc(0) - plot.Meta.iExtend(0)
                    plotRight = plot.Meta.AxisLoc(1) + plot.Meta.iExtend(1)
                    plotTop = plot.Meta.AxisLoc(2) - plot.Meta.iExtend(3)
                    plotBottom = plot.Meta.AxisLoc(3) + plot.Meta.iExtend(2)
                    If plot.PD.ShowInteriorFill Then
                        Call AxisHelper.FillRectangle(plot.PD.InteriorTransparency, plot.PD.InteriorFill, plotLeft, plotRight, plotTop, plotBottom, Gr)
                    End If

                    ' Maps data to pixels for each direction. For Y, the minimum goes to
                    ' AxisLoc(3), the bottom, and the maximum to AxisLoc(2), the top, so larger
                    ' values are drawn higher. For X, the minimum goes to AxisLoc(0) and the
                    ' maximum to AxisLoc(1). Both axes of a pair then share one slope and
                    ' intercept.
                    Call ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.YAxisIndex), plot.Meta.Max(plot.Meta.YAxisIndex), plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
                    Call ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.XAxisIndex), plot.Meta.Max(plot.Meta.XAxisIndex), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
                    plot.Axis(3).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex)
                    plot.Axis(3).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                    plot.Axis(2).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex)
                    plot.Axis(2).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                    plot.Axis(0).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex)
                    plot.Axis(0).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
                    plot.Axis(1).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex)
                    plot.Axis(1).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
                    If worker.CancellationPending Then
                        GoTo RestoreTexts
                    End If
                    ' Each axis gets a call with element code -1 before the ordered items. The
                    ' same helper is called later with the item code for lines, ticks and grids.
                    Call AxisHelper.DrawAxisElement(-1, plot.Axis(0), plot.Meta, Gr)
                    Call AxisHelper.DrawAxisElement(-1, plot.Axis(1), plot.Meta, Gr)
                    Call AxisHelper.DrawAxisElement(-1, plot.Axis(2), plot.Meta, Gr)
                    Call AxisHelper.DrawAxisElement(-1, plot.Axis(3), plot.Meta, Gr)

                    ' SubOrder lists the items in drawing order, so later items paint over earlier
                    ' ones. NumOrderDisplayed is an inclusive upper index. Cancellation is checked
                    ' before each item.
                    For orderIndex As Integer = 0 To plot.NumOrderDisplayed
                        If (worker.CancellationPending) Then
                            GoTo RestoreTexts
                        End If
                        Dim pageItem As Integer = plot.SubOrder(orderIndex)
                        Select Case pageItem
                            Case 19
                                If (plot.Legend.ShowLegend = False) Then Continue For
                                Call DrawLegend(plot, Gr)
                            Case 5
                                ' Label and line items for X draw each of axes 2 and 3 on their
                                ' own when that axis is active.
                                If plot.Axis(2).Ref.Active Then Call ChartRenderer2.DrawAxisLabels(plot.Axis(2), Gr, False)
                                If plot.Axis(3).Ref.Active Then Call ChartRenderer2.DrawAxisLabels(plot.Axis(3), Gr, False)
                            Case 4
                                If plot.Axis(2).Line.Active = 1 Then Call AxisHelper.DrawAxisElement(4, plot.Axis(2), plot.Meta, Gr)
                                If plot.Axis(3).Line.Active = 1 Then Call AxisHelper.DrawAxisElement(4, plot.Axis(3), plot.Meta, Gr)
                            Case 6
                                ' Ticks are drawn for each X axis that has major or minor ticks.
                                xTicksShown = False
                                If plot.Axis(2).TickMajor.Active Then xTicksShown = True
                                If plot.Axis(2).TickMinor.Active Then xTicksShown = True

                                If xTicksShown Then Call AxisHelper.DrawAxisElement(6, plot.Axis(2), plot.Meta, Gr)
                                xTicksShown = False
                                If plot.Axis(3).TickMajor.Active Then xTicksShown = True
                                If plot.Axis(3).TickMinor.Active Then xTicksShown = True

                                If xTicksShown Then Call AxisHelper.DrawAxisElement(6, plot.Axis(3), plot.Meta, Gr)
                            Case 2
                                ' Grid lines come from axis 2 when it has any. Axis 3's grid is
                                ' drawn only when axis 2 has none. The X extra lines are drawn
                                ' either way.
                                xGridShown = False
                                If plot.Axis(2).GridMajor.Active Then xGridShown = True
                                If plot.Axis(2).GridMinor.Active Then xGridShown = True
                                If xGridShown Then Call AxisHelper.DrawAxisElement(2, plot.Axis(2), plot.Meta, Gr)
                                If Not xGridShown Then
                                    If plot.Axis(3).GridMajor.Active Then xGridShown = True
                                    If plot.Axis(3).GridMinor.Active Then xGridShown = True
                                    If xGridShown Then Call AxisHelper.DrawAxisElement(2, plot.Axis(3), plot.Meta, Gr)
                                End If
                                Call AxisHelper.DrawExtraLines2(0, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), Gr)
                            Case 8
                                If plot.Axis(0).Ref.Active Then Call ChartRenderer2.DrawAxisLabels(plot.Axis(0), Gr, False)
                                If plot.Axis(1).Ref.Active Then Call ChartRenderer2.DrawAxisLabels(plot.Axis(1), Gr, False)
                            Case 7
                                If plot.Axis(0).Line.Active = 1 Then Call AxisHelper.DrawAxisElement(7, plot.Axis(0), plot.Meta, Gr)
                                If plot.Axis(1).Line.Active = 1 Then Call AxisHelper.DrawAxisElement(7, plot.Axis(1), plot.Meta, Gr)
                            Case 9
                                ' Same pattern as the X ticks: each Y axis with major or minor
                                ' ticks is drawn.
                                yTicksShown = False
                                If plot.Axis(0).TickMajor.Active Then yTicksShown = True
                                If plot.Axis(0).TickMinor.Active Then yTicksShown = True
                                If yTicksShown Then Call AxisHelper.DrawAxisElement(9, plot.Axis(0), plot.Meta, Gr)
                                yTicksShown = False
                                If plot.Axis(1).TickMajor.Active Then yTicksShown = True
                                If plot.Axis(1).TickMinor.Active Then yTicksShown = True
                                If yTicksShown Then Call AxisHelper.DrawAxisElement(9, plot.Axis(1), plot.Meta, Gr)
                            Case 3
                                ' Same pattern as the X grid: axis 1's grid is used only when axis
                                ' 0 has none, and the Y extra lines are drawn either way.
                                yGridShown = False
                                If plot.Axis(0).GridMajor.Active Then yGridShown = True
                                If plot.Axis(0).GridMinor.Active Then yGridShown = True
                                If yGridShown Then Call AxisHelper.DrawAxisElement(3, plot.Axis(0), plot.Meta, Gr)
                                If Not yGridShown Then
                                    If plot.Axis(1).GridMajor.Active Then yGridShown = True
                                    If plot.Axis(1).GridMinor.Active Then yGridShown = True
                                    If yGridShown Then Call AxisHelper.DrawAxisElement(3, plot.Axis(1), plot.Meta, Gr)
                                End If

                                Call AxisHelper.DrawExtraLines2(1, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), Gr)

                            Case 16
                                If (plot.NumLines > 0) Then Call AxisHelper.DrawActiveLines(False, plot.NumLines, plot.Line, plot.Meta, plot.Axis(0), plot.Axis(2), Gr)

                            Case 17
                                If (plot.ExtraSymbols.NumRefs > 0) Then Call DrawExtraSymbols(plot, Gr)

                            ' Items 11 and 10 cover the PointSymbolOne line's stroke and shade.
                            ' Items 13 and 12 cover lines from 2 upward, and call DrawPlotElements
                            ' once, on the first line found with the stroke or shade on. All
                            ' lines' data is passed in every call.
                            Case 11
                                If (plot.PlotLines(PlotLineIndex.PointSymbolOne).PlotLine.Active) Then Call DrawPlotElements(pageItem, plotData, plot, Gr, worker)

                            Case 13
                                For plotLine As PlotLineIndex = 2 To plot.MaxDataIndex
                                    If plot.PlotLines(plotLine).PlotLine.Active Then Call DrawPlotElements(pageItem, plotData, plot, Gr, worker) : Exit For
                                Next
                            Case 10
                                If plot.PlotLines(PlotLineIndex.PointSymbolOne).PlotLineShade.Active <> _YesNo.No Then Call DrawPlotElements(pageItem, plotData, plot, Gr, worker)
                            Case 12
                                For plotLine As PlotLineIndex = 2 To plot.MaxDataIndex
                                    If plot.PlotLines(plotLine).PlotLineShade.Active <> _YesNo.No Then Call DrawPlotElements(pageItem, plotData, plot, Gr, worker) : Exit For
                                Next
                            ' The symbol items draw only when their Yes/No setting is Yes: 15 for
                            ' mean symbols and 14 for raw-data symbols.
                            Case 15
                                If (plot.ShowMeanSymbols = _YesNo.Yes) Then Call DrawPlotElements(pageItem, plotData, plot, Gr, worker)
                            Case 14
                                'draw points
                                If (plot.ShowRawDataSymbols = _YesNo.Yes) Then Call DrawPlotElements(pageItem, plotData, plot, Gr, worker)
                            Case 0
                                ' Titles for directions 2 and 3 are placed along the X extent of
                                ' the axis box, offset by iPlot. Titles for directions 0 and 1 are
                                ' placed along the Y extent from AxisLoc(2) to AxisLoc(3).
                                Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(2), 2, plot.Labs.Title1(2), Gr)
                                Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(2), 2, plot.Labs.Title2(2), Gr)
                                Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(3), 3, plot.Labs.Title1(3), Gr)
                                Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(3), 3, plot.Labs.Title2(3), Gr)
                                Call PlotRenderer3.DrawTextLine(plot.Meta.Title1(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title1(0), Gr)
                                Call PlotRenderer3.DrawTextLine(plot.Meta.Title2(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title2(0), Gr)
                                Call PlotRenderer3.DrawTextLine(plot.Meta.Title1(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title1(1), Gr)
                                Call PlotRenderer3.DrawTextLine(plot.Meta.Title2(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title2(1), Gr)

                            Case 1
                                ' The axis labels follow the same split as the titles but use
                                ' AxisLabelLoc, and the X labels get no extra iPlot offset.
                                Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(2), 2, plot.Axis(2).Label, Gr)
                                Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(3), 3, plot.Axis(3).Label, Gr)
                                Call PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Axis(0).Label, Gr)
                                Call PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Axis(1).Label, Gr)
                            Case 18
                                For commentIndex As Integer = 1 To plot.Labs.NumComments
                                    Call AxisHelper.DrawComment(False, plot.Labs.Comments(commentIndex), plot.Axis(0), plot.Axis(3), plot.Meta, Gr)
                                Next
                        End Select
                    Next
                End Using
            End Using
' Reached both by falling through after the Using blocks close and by GoTo on cancellation. It
' hands every text filled for this render to RestoreTextLine, in the same set as the fill.
RestoreTexts:

            Call PlotRenderer3.RestoreTextLine(plot.Axis(2).Label)
            Call PlotRenderer3.RestoreTextLine(plot.Axis(3).Label)
            Call PlotRenderer3.RestoreTextLine(plot.Axis(0).Label)
            Call PlotRenderer3.RestoreTextLine(plot.Axis(1).Label)
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title1(2))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title2(2))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title1(3))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title2(3))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title1(0))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title2(0))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title1(1))
            Call PlotRenderer3.RestoreTextLine(plot.Labs.Title2(1))
            ' Restores comments 1 through NumComments, which is the same range that was filled.
            ' When there are no comments, the loop does not run.
            For commentIndex As Integer = 1 To plot.Labs.NumComments
                Call PlotRenderer3.RestoreTextLine(plot.Labs.Comments(commentIndex))
            Next
            Call PlotRenderer3.RestoreTextLine(plot.Legend.Label)
            Call PlotRenderer3.RestoreTextLine(plot.Legend.Label2)

        End Sub

    End Module
End Namespace
