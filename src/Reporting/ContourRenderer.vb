' Renders a contour plot into a metafile in one long procedure that runs as background-worker
' work. Input rows are checked against the X, Y and Z plot limits. The kept points set the data
' ranges of the two X axes, the two Y axes and the Z axis, and these ranges drive scaling, label
' measuring, contour grid building and legend layout. Drawing then follows the element sequence in
' plot.Order, so that order decides what paints over what. Template text filled into titles,
' labels and comments before drawing is restored at the end, and also after a cancellation that
' happens once the fills are done.
Imports System.Drawing.Imaging
Imports System.Math
Imports ZENDEZO.Enums._YesNo

Namespace Reporting
Partial Module ContourRenderer

    '=========================================================================== Sub ContourPlot
    '===                              ContourPlot
    '===========================================================================
    '                       ContourPlot - Contour Plot
    Friend Sub DrawContourPlot(ByRef plotInput As ContourPlotInType, ByRef plot As ContourPlotType, ByRef worker As System.ComponentModel.BackgroundWorker)

        ' Contour levels. Legend group j later takes its text from zLevels(j), so the levels are
        ' read from index 1, like the groups.
        Dim zLevels() As Double
        Dim gradientMax, gradientMin As Double
        Dim labelValues() As Double
        ' Two separate grids: contourGrid is built from the kept points for tracing contour lines,
        ' and gradientGrid is built only when gradient fill is on. gradientGrid is the one that
        ' every DrawPlotElement call receives.
        Dim contourGrid(,) As Double, gradientGrid(,) As Double
        Dim orderCount As Integer
        ' Turns each entry of plot.Order into an element code for the drawing loop. FillIndexTable
        ' fills it.
        Dim orderIndex() As Integer
        Dim labelHeight, labelLength As Single
        Dim numLabels As Integer
        Dim xValid As Boolean
        ' Grid coordinates returned with contourGrid and gradientGrid. The Y arrays below pair
        ' with them.
        Dim xGrid(), gradientX() As Double
        Dim xValue As Double
        Dim yValid As Boolean
        Dim yGrid(), gradientY() As Double
        Dim yValue As Double
        Dim zValid As Boolean
        Dim gridMax As Double
        Dim gridMin As Double
        Dim zValue As Double

        ' Runs before any field of plot.Meta or plot.PlotData is set below, so the steps that
        ' follow can overwrite what it writes.
        InitializeAxes(plot.Meta, plot.PlotData)

        ' A nonzero result means no file name was given, so a default takes its place before the
        ' name is copied to plot.MFName.
        If PathHelper.IsEmptyName(plotInput.SPL.MetaFileName) <> 0 Then
            Call PathHelper.SetDefaultName(plotInput.SPL.MetaFileName)
        End If

        plot.MFName = plotInput.SPL.MetaFileName

        ' A Nothing result ends the run here, before any template text is filled. That is why this
        ' exit, and the cancellation exit after the data scan, can skip the restore block.
        Using metaFile As Metafile = PlotFormFactory.CreateMetafile(plot.MFName)

            If IsNothing(metaFile) Then
                Exit Sub
            End If

            ' All drawing goes through this Graphics and is recorded into the metafile. Disposing
            ' it at End Using ends the recording before the metafile itself is disposed.
            Using gr As Graphics = Graphics.FromImage(metaFile)

                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' The text rendering hint comes from the shared GlobalSettings value, so text
                ' measured here and text drawn later use the same setting.
                gr.TextRenderingHint = GlobalSettings.ResultPrecision

                AxisHelper.ApplyAxisLabels(plot.Axis, plotInput.SPL.Labels)

                ' The Z variable's number, data type, value labels and format are copied into four
                ' formats: Z axis, contour value labels, legend values and gradient legend labels.
                ' All text derived from Z therefore formats the variable the same way.
                plot.ZAxis.Ref.Format.VarNo = plotInput.SPL.Labels.ZVarNo
                plot.ZAxis.Ref.Format.VarDataType = plotInput.SPL.Labels.ZVarDataType
                plot.ZAxis.Ref.Format.VarValueLabel = plotInput.SPL.Labels.ZVarValueLabel
                plot.ZAxis.Ref.Format.VarFormat = plotInput.SPL.Labels.ZVarFormat

                plot.ContourValLabs.Format.VarNo = plotInput.SPL.Labels.ZVarNo
                plot.ContourValLabs.Format.VarDataType = plotInput.SPL.Labels.ZVarDataType
                plot.ContourValLabs.Format.VarValueLabel = plotInput.SPL.Labels.ZVarValueLabel
                plot.ContourValLabs.Format.VarFormat = plotInput.SPL.Labels.ZVarFormat

                plot.LegendValueFormat.VarNo = plotInput.SPL.Labels.ZVarNo
                plot.LegendValueFormat.VarDataType = plotInput.SPL.Labels.ZVarDataType
                plot.LegendValueFormat.VarValueLabel = plotInput.SPL.Labels.ZVarValueLabel
                plot.LegendValueFormat.VarFormat = plotInput.SPL.Labels.ZVarFormat

                plot.GradientLegend.LabelFormat.VarNo = plotInput.SPL.Labels.ZVarNo
                plot.GradientLegend.LabelFormat.VarDataType = plotInput.SPL.Labels.ZVarDataType
                plot.GradientLegend.LabelFormat.VarValueLabel = plotInput.SPL.Labels.ZVarValueLabel
                plot.GradientLegend.LabelFormat.VarFormat = plotInput.SPL.Labels.ZVarFormat

                ' Called for the axis pairs (2,0) and (3,1) before LoadAxisParams reads each axis.
                Call PlotFormFactory.SyncOppositeAxes(plot.Axis(2), plot.Axis(0))
                Call PlotFormFactory.SyncOppositeAxes(plot.Axis(3), plot.Axis(1))

                ' Slots 0 to 3 are the four frame axes and slot 4 is the Z axis. Each call loads
                ' the parameters for the axis in that slot.
                Call AxisScaling.LoadAxisParams(2, plot.Axis(2))
                Call AxisScaling.LoadAxisParams(3, plot.Axis(3))
                Call AxisScaling.LoadAxisParams(0, plot.Axis(0))
                Call AxisScaling.LoadAxisParams(1, plot.Axis(1))
                Call AxisScaling.LoadAxisParams(4, plot.ZAxis)

                ' Records in Meta that slots 2 and 3 are horizontal and slots 1 and 0 are
                ' vertical. This matches how X data goes to Axis(2)/Axis(3) and Y data goes to
                ' Axis(0)/Axis(1) below.
                plot.Meta.HiHort = 2
                plot.Meta.LoHort = 3
                plot.Meta.HiVert = 1
                plot.Meta.LoVert = 0

                Dim legendMax As Double
                Dim legendMin As Double
                Dim plotIndex As Integer = 0
                Dim plotArray() As LegendStructures.PlotArrayType

                ' Sized to the row count with index 0 unused. Kept points fill from index 1, and
                ' the array is trimmed to the kept count after the scan.
                ReDim plotArray(plotInput.SPL.NumRows)

                Dim Xplotmin As Double, Xplotmax As Double
                Dim Yplotmin As Double, Yplotmax As Double
                Dim Zplotmin As Double, Zplotmax As Double

                ' X limits come from Axis(3) and Y limits from Axis(0). The paired axes get the
                ' same data range afterwards.
                Xplotmin = plot.Axis(3).Ref.MinPlot
                Yplotmin = plot.Axis(0).Ref.MinPlot
                Zplotmin = plot.ZAxis.Ref.MinPlot

                Xplotmax = plot.Axis(3).Ref.MaxPlot
                Yplotmax = plot.Axis(0).Ref.MaxPlot
                Zplotmax = plot.ZAxis.Ref.MaxPlot

                ' Sentinels at opposite extremes, so the first kept point replaces both the
                ' minimum and the maximum of each coordinate.
                Dim XDataMin = 1.0E+308
                Dim XDataMax = -1.0E+308
                Dim YDataMin = 1.0E+308
                Dim YDataMax = -1.0E+308
                Dim ZDataMin = 1.0E+308
                Dim ZDataMax = -1.0E+308

                For j As Integer = 1 To plotInput.SPL.NumRows
                    ' Each coordinate is checked against its axis limits. The value goes to
                    ' xValue/yValue/zValue and the validity flag to xValid/yValid/zValid.
                    PlotRenderer3.ValidateBoundedValue(plotInput.XYZData(j).X, 1, Xplotmin, Xplotmax, xValue, xValid)
                    PlotRenderer3.ValidateBoundedValue(plotInput.XYZData(j).Y, 1, Yplotmin, Yplotmax, yValue, yValid)
                    PlotRenderer3.ValidateBoundedValue(plotInput.XYZData(j).Z, 1, Zplotmin, Zplotmax, zValue, zValid)

                    ' Only X and Y validity decide whether a row is kept. zValid is not tested, so
                    ' a kept point carries zValue as returned, and that value also enters the Z
                    ' range.
                    If yValid And xValid Then
                        plotIndex += 1
                        plotArray(plotIndex).X = xValue
                        plotArray(plotIndex).Y = yValue
                        plotArray(plotIndex).Z = zValue
                        ' The point keeps the group of its input row.
                        plotArray(plotIndex).Group = plotInput.XYZData(j).Group
                        If xValue > XDataMax Then XDataMax = xValue
                        If xValue < XDataMin Then XDataMin = xValue
                        If yValue > YDataMax Then YDataMax = yValue
                        If yValue < YDataMin Then YDataMin = yValue
                        If zValue > ZDataMax Then ZDataMax = zValue
                        If zValue < ZDataMin Then ZDataMin = zValue
                    End If
                Next

                ' If no point was kept, each range falls back to one unit starting at the last
                ' value seen. For example, a final xValue of 5 gives an X range of 5 to 6. With
                ' zero rows the loop never runs, so the values stay at 0 and each range is 0 to 1.
                If plotIndex = 0 Then
                    XDataMin = xValue
                    XDataMax = xValue + 1
                    YDataMin = yValue
                    YDataMax = yValue + 1
                    ZDataMin = zValue
                    ZDataMax = zValue + 1
                End If

                ' Both horizontal axes share the X data range and both vertical axes share the Y
                ' range, so either side of the frame scales the same way.
                plot.Axis(2).Ref.DataMax = XDataMax
                plot.Axis(2).Ref.DataMin = XDataMin
                plot.Axis(3).Ref.DataMax = XDataMax
                plot.Axis(3).Ref.DataMin = XDataMin

                plot.Axis(0).Ref.DataMax = YDataMax
                plot.Axis(0).Ref.DataMin = YDataMin
                plot.Axis(1).Ref.DataMax = YDataMax
                plot.Axis(1).Ref.DataMin = YDataMin

                plot.ZAxis.Ref.DataMin = ZDataMin
                plot.ZAxis.Ref.DataMax = ZDataMax

                ' This exit needs no restore block, because no template text has been filled yet.
                If worker.CancellationPending Then Exit Sub

                ' Trims the point array to the kept count. If nothing was kept, only the unused
                ' slot 0 remains.
                ReDim Preserve plotArray(plotIndex)

                SetAxisVisibility(plot)
                ' SampleCount is the number of kept points, which the grid builders below read
                ' together with plotArray.
                plot.PlotData.SampleCount = plotIndex

                ' Log-scale flags for the X and Y data indices are taken from Axis(2) and Axis(0).
                plot.PlotData.LogScale(plot.PlotData.iX) = plot.Axis(2).Scale
                plot.PlotData.LogScale(plot.PlotData.iY) = plot.Axis(0).Scale

                ' Each pair of opposite axes gets one shared scale from its data range. The Z axis
                ' has no partner, so it is passed in both positions.
                Call PlotFormFactory.ApplyAxisScale(plot.Axis(2), plot.Axis(3), XDataMin, XDataMax, False)
                Call PlotFormFactory.ApplyAxisScale(plot.Axis(0), plot.Axis(1), YDataMin, YDataMax, False)
                Call PlotFormFactory.ApplyAxisScale(plot.ZAxis, plot.ZAxis, ZDataMin, ZDataMax, False)

                ' Template text in axis labels, titles, the gradient legend title, comments and
                ' legend labels is filled from the input before measuring and drawing. Each text
                ' filled here is undone in the restore block, so any text added to this list needs
                ' a matching restore there.
                PlotRenderer3.FillTemplateText(plot.Axis(2).Label, plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Axis(3).Label, plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Axis(0).Label, plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Axis(1).Label, plotInput.SPL)

                PlotRenderer3.FillTemplateText(plot.Labs.Title1(2), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(2), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title1(3), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(3), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title1(0), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(0), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title1(1), plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(1), plotInput.SPL)

                PlotRenderer3.FillTemplateText(plot.GradientLegend.Title, plotInput.SPL)

                For i As Integer = 1 To plot.Labs.NumComments
                    PlotRenderer3.FillTemplateText(plot.Labs.Comments(i), plotInput.SPL)
                Next
                PlotRenderer3.FillTemplateText(plot.Legend.Label, plotInput.SPL)
                PlotRenderer3.FillTemplateText(plot.Legend.Label2, plotInput.SPL)

                ' From here on, a cancellation jumps to the restore block. The jump leaves both
                ' Using blocks, so the Graphics and the metafile are still disposed.
                If worker.CancellationPending Then GoTo RestoreTemplates

                ' Computes the final minimum and maximum of each axis. The results for Axis(2) and
                ' Axis(0) are then copied into Meta for the pixel mapping built after layout.
                PlotRenderer3.ComputeAxisRange(plot.Axis(0))
                PlotRenderer3.ComputeAxisRange(plot.Axis(1))
                PlotRenderer3.ComputeAxisRange(plot.Axis(2))
                PlotRenderer3.ComputeAxisRange(plot.Axis(3))
                PlotRenderer3.ComputeAxisRange(plot.ZAxis)

                plot.Meta.Max(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Maximum
                plot.Meta.Min(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Minimum
                plot.Meta.Max(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Maximum
                plot.Meta.Min(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Minimum

                ' Label sizes are measured with the metafile Graphics before the legend and
                ' plot-area layout run.
                Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(0), gr, 0)
                Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(1), gr, 0)
                Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(3), gr, 0)
                Call ForestPlotRenderer.MeasureAxisLabels(plot.Axis(2), gr, 0)

                ' The contour grid is built from the kept points, then the levels are computed,
                ' and tracing uses both together with the grid coordinates. Nothing is drawn yet.
                Call BuildSmoothedGrid(plot.PlotData.SampleCount, plotArray, xGrid, yGrid, contourGrid, plot)
                ComputeZLevels(zLevels, plot)
                TraceContourLines(xGrid, yGrid, contourGrid, zLevels, plot)

                If plot.ShowGradientFill Then

                    ' A second grid for the gradient fill. It also returns the minimum and maximum
                    ' grid values used to choose the colour range.
                    Call BuildGridValues(plot.PlotData.SampleCount, plotArray, gradientX, gradientY, gradientGrid, plot, gridMin, gridMax)

                    ' Auto rounds the grid extremes to a nice range, DataMinToMax uses them
                    ' unchanged, and Custom takes the user's values. A custom range with equal
                    ' ends falls back to the nice range, and reversed ends are swapped: a custom
                    ' minimum of 10 and maximum of 2 becomes 2 to 10.
                    Select Case plot.GradientRangeType
                        Case ZENDEZO.Enums._GradientRangeType.Auto
                            Call CurveFitting.ComputeNiceRange(gridMin, gridMax, gradientMin, gradientMax)
                        Case ZENDEZO.Enums._GradientRangeType.DataMinToMax
                            gradientMin = gridMin
                            gradientMax = gridMax
                        Case ZENDEZO.Enums._GradientRangeType.Custom
                            gradientMin = plot.GradientRangeCustomMin : gradientMax = plot.GradientRangeCustomMax
                            If gradientMin = gradientMax Then
                                Call CurveFitting.ComputeNiceRange(gridMin, gridMax, gradientMin, gradientMax)
                            ElseIf gradientMin > gradientMax Then
                                Call SpecialFunctions.Swap(gradientMin, gradientMax)
                            End If
                    End Select

                    If plot.GradientLegend.ShowLabels Then
                        ' Label values are computed over the chosen gradient range. Both label
                        ' arrays are resized to that count and filled from index 1.
                        ComputeLabelValues(labelValues, plot, gradientMin, gradientMax, numLabels)
                        plot.GradientLegend.NumGradientLabels = numLabels
                        ReDim plot.GradientLegend.GradientLabels(numLabels)
                        ReDim plot.GradientLegend.GradientLabelValues(numLabels)
                        ' Running maxima of label width and height start at zero and grow as each
                        ' formatted label is measured.
                        plot.GradientLegend.LabelMaxLength = 0
                        plot.GradientLegend.LabelMaxHeight = 0

                        ' Automatic decimals are derived from the gradient range; otherwise the
                        ' custom decimal count is used. The format is then rebuilt before any
                        ' label is formatted.
                        If plot.GradientLegend.LabelFormat.DecimalsAuto Then
                            Call AxisHelper.SetAutoDecimals(gradientMin, gradientMax, plot.GradientLegend.LabelFormat)
                        Else
                            plot.GradientLegend.LabelFormat.NumDecimals = plot.GradientLegend.LabelFormat.NumCustomDecimals
                        End If

                        Call plot.GradientLegend.LabelFormat.BuildFormat()

                        For i As Integer = 1 To numLabels
                            plot.GradientLegend.GradientLabels(i) = ListSamples.FormatVariant(labelValues(i), plot.GradientLegend.LabelFormat)
                            plot.GradientLegend.GradientLabelValues(i) = labelValues(i)
                            ' The legend label's text serves as a scratch slot for measuring, so
                            ' after the loop it holds the last label.
                            plot.GradientLegend.Label.Text = plot.GradientLegend.GradientLabels(i)
                            Call ChartRenderer2.MeasureTextLine(plot.GradientLegend.Label, labelLength, labelHeight, gr)
                            If labelLength > plot.GradientLegend.LabelMaxLength Then plot.GradientLegend.LabelMaxLength = labelLength
                            If labelHeight > plot.GradientLegend.LabelMaxHeight Then plot.GradientLegend.LabelMaxHeight = labelHeight
                        Next

                    End If
                End If

                ' Legend value decimals follow the Z axis range, not the gradient range chosen
                ' above.
                legendMin = plot.ZAxis.Ref.Minimum
                legendMax = plot.ZAxis.Ref.Maximum
                If plot.LegendValueFormat.DecimalsAuto Then
                    Call AxisHelper.SetAutoDecimals(legendMin, legendMax, plot.LegendValueFormat)
                Else
                    plot.LegendValueFormat.NumDecimals = plot.LegendValueFormat.NumCustomDecimals
                End If

                Call plot.LegendValueFormat.BuildFormat()

                ' Each contour legend group's text is the formatted level with the same index.
                For j As Integer = 1 To plot.PlotData.NumGroups
                    plot.ContourLines.Line.Group(j).Text = ListSamples.FormatVariant(zLevels(j), plot.LegendValueFormat)
                Next

                ' Extra reference lines are built from the first two grid line settings of axes 0
                ' and 1, before any drawing.
                Call PlotFormFactory.BuildExtraLines(plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.GridLine1(0), plot.GridLine2(0), plot.GridLine1(1), plot.GridLine2(1))

                LegendLayout.UpdateLegendVisibility(plot.PlotData.NumGroups, plot.Legend)

                Call LegendLayout.LayoutLegendTitles(1, plot.Legend, gr)
                ' Legend entries are handled in two passes. After the first pass, the entry array
                ' is reallocated without Preserve to the current entry count plus ten spare slots,
                ' so the second pass starts from empty entries.
                Call DrawLegendEntries(1, plot, gr)

                ReDim plot.Legend.Entry(plot.Legend.NumEntries + 10)

                Call DrawLegendEntries(2, plot, gr)

                ' The legend is fitted to the data width and height before the plot area layout
                ' runs.
                LegendLayout.FitLegendLayout(plot.PlotData.DataWidth, plot.PlotData.DataHeight, plot.Legend)

                If worker.CancellationPending Then GoTo RestoreTemplates

                ' Every position read below (RightEdge, Bottom, AxisLoc, iExtend, iPlot, title and
                ' label locations) comes from Meta after this layout, so nothing can be drawn
                ' before it.
                LayoutPlotArea(plot, gr)

                If plot.PlotData.ShowBackgroundFill Then
                    ' The background spans the whole image, from 0 to RightEdge and from 0 to
                    ' Bottom.
                    AxisHelper.FillRectangle(plot.PlotData.BackgroundTransparency, plot.PlotData.BackgroundFill, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                End If

                If plot.PlotData.ShowBackgroundFrame Then
                    AxisHelper.DrawBoxOutline(plot.PlotData.BackgroundFrame, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                End If

                ' The interior rectangle is the axis frame pushed outward by each extension. For
                ' example, an AxisLoc(0) of 100 with an iExtend(0) of 5 gives a left edge of 95.
                ' The top edge uses iExtend(3) and the bottom edge uses iExtend(2).
                Dim interiorLeft, interiorRight, interiorTop, interiorBottom As Integer
                interiorLeft = plot.Meta.AxisLoc(0) - plot.Meta.iExtend(0)
                interiorRight = plot.Meta.AxisLoc(1) + plot.Meta.iExtend(1)
                interiorTop = plot.Meta.AxisLoc(2) - plot.Meta.iExtend(3)
                interiorBottom = plot.Meta.AxisLoc(3) + plot.Meta.iExtend(2)

                If plot.PlotData.ShowInteriorFill Then
                    AxisHelper.FillRectangle(plot.PlotData.InteriorTransparency, plot.PlotData.InteriorFill, interiorLeft, interiorRight, interiorTop, interiorBottom, gr)
                End If

                ' Y maps its minimum to AxisLoc(3) and its maximum to AxisLoc(2). X maps its
                ' minimum to AxisLoc(0) and its maximum to AxisLoc(1). The vertical direction
                ' therefore runs opposite to the horizontal one in device coordinates.
                Call ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.YAxisIndex), plot.Meta.Max(plot.Meta.YAxisIndex), plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
                Call ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.XAxisIndex), plot.Meta.Max(plot.Meta.XAxisIndex), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

                ' Both horizontal axes take the X mapping and both vertical axes take the Y
                ' mapping, matching the shared data ranges set earlier.
                plot.Axis(3).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex) : plot.Axis(3).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                plot.Axis(2).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex) : plot.Axis(2).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                plot.Axis(0).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex) : plot.Axis(0).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
                plot.Axis(1).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex) : plot.Axis(1).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
                If worker.CancellationPending Then GoTo RestoreTemplates

                ' Each frame axis gets a part -1 call before any of the ordered elements are
                ' drawn.
                Call AxisHelper.DrawAxisPart(-1, plot.Axis(0), plot.Meta, gr)
                Call AxisHelper.DrawAxisPart(-1, plot.Axis(1), plot.Meta, gr)
                Call AxisHelper.DrawAxisPart(-1, plot.Axis(2), plot.Meta, gr)
                Call AxisHelper.DrawAxisPart(-1, plot.Axis(3), plot.Meta, gr)

                ' Builds the table that turns each plot.Order entry into an element code. Loop
                ' position decides paint order, so later elements draw over earlier ones.
                Call PlotFormFactory.FillIndexTable(0, orderCount, orderIndex)

                Dim elementType As Integer
                Dim tickActive As Boolean
                Dim gridActive As Boolean

                ' Cancellation is checked before each element, so a cancelled run stops partway
                ' through the sequence with the elements drawn so far.
                For j As Integer = 0 To plot.NumOrder
                    If worker.CancellationPending Then GoTo RestoreTemplates
                    elementType = orderIndex(plot.Order(j))
                    Select Case elementType
                        ' Code 17 draws the legend when ShowLegend is nonzero.
                        Case 17

                            If plot.Legend.ShowLegend <> 0 Then
                                Call DrawLegend(plot, gr)
                            End If

                        ' Codes 6, 5, 7 and 3 handle the horizontal axes 2 and 3 (tick labels,
                        ' axis lines, ticks and grids). Codes 9, 8, 10 and 4 do the same for the
                        ' vertical axes 0 and 1.
                        Case 6
                            If plot.Axis(2).Ref.Active Then
                                Call ChartRenderer2.DrawAxisLabels(plot.Axis(2), gr, False)
                            End If
                            If plot.Axis(3).Ref.Active Then
                                Call ChartRenderer2.DrawAxisLabels(plot.Axis(3), gr, False)
                            End If

                        Case 5
                            If plot.Axis(2).Line.Active = 1 Then
                                Call AxisHelper.DrawAxisPart(4, plot.Axis(2), plot.Meta, gr)
                            End If
                            If plot.Axis(3).Line.Active = 1 Then
                                Call AxisHelper.DrawAxisPart(4, plot.Axis(3), plot.Meta, gr)
                            End If

                        ' Ticks are drawn for an axis when either its major or its minor ticks are
                        ' active.
                        Case 7
                            tickActive = False
                            If plot.Axis(2).TickMajor.Active Then
                                tickActive = True
                            End If
                            If plot.Axis(2).TickMinor.Active Then
                                tickActive = True
                            End If

                            If tickActive Then
                                Call AxisHelper.DrawAxisPart(6, plot.Axis(2), plot.Meta, gr)
                            End If

                            tickActive = False
                            If plot.Axis(3).TickMajor.Active Then
                                tickActive = True
                            End If
                            If plot.Axis(3).TickMinor.Active Then
                                tickActive = True
                            End If
                            If tickActive Then
                                Call AxisHelper.DrawAxisPart(6, plot.Axis(3), plot.Meta, gr)
                            End If

                        ' Grid lines of Axis(3) are drawn only when Axis(2) has neither major nor
                        ' minor grids active. Extra line set 0 is drawn in either case.
                        Case 3

                            gridActive = False
                            If plot.Axis(2).GridMajor.Active Then
                                gridActive = True
                            End If
                            If plot.Axis(2).GridMinor.Active Then
                                gridActive = True
                            End If

                            If gridActive Then
                                Call AxisHelper.DrawAxisPart(2, plot.Axis(2), plot.Meta, gr)
                            End If

                            If Not gridActive Then
                                If plot.Axis(3).GridMajor.Active Then
                                    gridActive = True
                                End If
                                If plot.Axis(3).GridMinor.Active Then
                                    gridActive = True
                                End If
                                If gridActive Then
                                    Call AxisHelper.DrawAxisPart(2, plot.Axis(3), plot.Meta, gr)
                                End If
                            End If

                            Call AxisHelper.DrawExtraLines2(0, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)

                        Case 9
                            If plot.Axis(0).Ref.Active Then
                                Call ChartRenderer2.DrawAxisLabels(plot.Axis(0), gr, False)
                            End If
                            If plot.Axis(1).Ref.Active Then
                                Call ChartRenderer2.DrawAxisLabels(plot.Axis(1), gr, False)
                            End If

                        Case 8
                            If plot.Axis(0).Line.Active = 1 Then
                                Call AxisHelper.DrawAxisPart(7, plot.Axis(0), plot.Meta, gr)
                            End If

                            If plot.Axis(1).Line.Active = 1 Then
                                Call AxisHelper.DrawAxisPart(7, plot.Axis(1), plot.Meta, gr)
                            End If

                        Case 10

                            tickActive = False
                            If plot.Axis(0).TickMajor.Active Then
                                tickActive = True
                            End If
                            If plot.Axis(0).TickMinor.Active Then
                                tickActive = True
                            End If

                            If tickActive Then
                                Call AxisHelper.DrawAxisPart(9, plot.Axis(0), plot.Meta, gr)
                            End If

                            tickActive = False
                            If plot.Axis(1).TickMajor.Active Then
                                tickActive = True
                            End If
                            If plot.Axis(1).TickMinor.Active Then
                                tickActive = True
                            End If

                            If tickActive Then
                                Call AxisHelper.DrawAxisPart(9, plot.Axis(1), plot.Meta, gr)
                            End If

                        ' Same rule as for the horizontal grids: Axis(1) grids are drawn only when
                        ' Axis(0) has none active, and extra line set 1 follows in either case.
                        Case 4

                            gridActive = False
                            If plot.Axis(0).GridMajor.Active Then
                                gridActive = True
                            End If
                            If plot.Axis(0).GridMinor.Active Then
                                gridActive = True
                            End If

                            If gridActive Then
                                Call AxisHelper.DrawAxisPart(3, plot.Axis(0), plot.Meta, gr)
                            End If

                            If Not gridActive Then
                                If plot.Axis(1).GridMajor.Active Then
                                    gridActive = True
                                End If
                                If plot.Axis(1).GridMinor.Active Then
                                    gridActive = True
                                End If
                                If gridActive Then
                                    Call AxisHelper.DrawAxisPart(3, plot.Axis(1), plot.Meta, gr)
                                End If
                            End If

                            Call AxisHelper.DrawExtraLines2(1, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)

                        ' Code 14 draws the user lines against Axis(0) and Axis(2) when any exist.
                        Case 14
                            If plot.NumLines > 0 Then
                                Call AxisHelper.DrawActiveLines(False, plot.NumLines, plot.Line, plot.Meta, plot.Axis(0), plot.Axis(2), gr)
                            End If

                        Case 15
                            If plot.ExtraSymbols.NumRefs > 0 Then
                                Call DrawExtraSymbols(plot, gr)
                            End If
                        ' Codes 11, 12, 13 and 2 all call DrawPlotElement. It receives the element
                        ' code, which selects data symbols, contour lines, contour value labels or
                        ' gradient fill, along with the gradient grid and range.
                        Case 11
                            If plot.ShowDataSymbol = 1 Then
                                Call DrawPlotElement(gradientGrid, gradientMin, gradientMax, elementType, plotArray, plot, gr, worker)
                            End If
                        Case 12
                            If plot.ContourLines.Active Then
                                Call DrawPlotElement(gradientGrid, gradientMin, gradientMax, elementType, plotArray, plot, gr, worker)
                            End If
                        Case 13
                            ' Value labels are skipped when switched off; Exit Select moves on to
                            ' the next element.
                            If plot.ContourValLabs.Active = No Then Exit Select

                            Call DrawPlotElement(gradientGrid, gradientMin, gradientMax, elementType, plotArray, plot, gr, worker)
                        Case 2

                            If plot.ShowGradientFill = 1 Then
                                Call DrawPlotElement(gradientGrid, gradientMin, gradientMax, elementType, plotArray, plot, gr, worker)
                            End If
                        ' Code 0 draws titles. Slots 2 and 3 run along the horizontal span between
                        ' AxisLoc(0) and AxisLoc(1), with iPlot offsets. Slots 0 and 1 run along
                        ' the vertical span between AxisLoc(2) and AxisLoc(3).
                        Case 0
                            Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(2), 2, plot.Labs.Title1(2), gr)
                            Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(2), 2, plot.Labs.Title2(2), gr)
                            Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(3), 3, plot.Labs.Title1(3), gr)
                            Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(3), 3, plot.Labs.Title2(3), gr)
                            Call PlotRenderer3.DrawTextLine(plot.Meta.Title1(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title1(0), gr)
                            Call PlotRenderer3.DrawTextLine(plot.Meta.Title2(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title2(0), gr)
                            Call PlotRenderer3.DrawTextLine(plot.Meta.Title1(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title1(1), gr)
                            Call PlotRenderer3.DrawTextLine(plot.Meta.Title2(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title2(1), gr)
                        ' Code 1 draws the axis titles at the label positions from layout, using
                        ' the same horizontal and vertical spans as the plot titles.
                        Case 1
                            Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(2), 2, plot.Axis(2).Label, gr)
                            Call PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(3), 3, plot.Axis(3).Label, gr)

                            Call PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Axis(0).Label, gr)
                            Call PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Axis(1).Label, gr)
                        ' Code 16 places each comment relative to Axis(0) and Axis(3). Codes not
                        ' listed in this Select draw nothing.
                        Case 16
                            For i As Integer = 1 To plot.Labs.NumComments
                                Call AxisHelper.DrawComment(False, plot.Labs.Comments(i), plot.Axis(0), plot.Axis(3), plot.Meta, gr)
                            Next
                    End Select

                Next

            End Using
        End Using

RestoreTemplates:
        ' Undoes the template fills made before drawing. It is reached when the method runs to
        ' the end or is cancelled after the fills, not on an earlier Exit Sub.
        PlotRenderer3.RestoreTextLine(plot.Axis(2).Label)
        PlotRenderer3.RestoreTextLine(plot.Axis(3).Label)
        PlotRenderer3.RestoreTextLine(plot.Axis(0).Label)
        PlotRenderer3.RestoreTextLine(plot.Axis(1).Label)

        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(2))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(2))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(3))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(3))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(0))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(0))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(1))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(1))

        PlotRenderer3.RestoreTextLine(plot.GradientLegend.Title)
        ' Uses the same comment count as the fill loop, so each comment that was filled is
        ' restored.
        For i As Integer = 1 To plot.Labs.NumComments
            PlotRenderer3.RestoreTextLine(plot.Labs.Comments(i))
        Next
        PlotRenderer3.RestoreTextLine(plot.Legend.Label)
        PlotRenderer3.RestoreTextLine(plot.Legend.Label2)

    End Sub

End Module
End Namespace
