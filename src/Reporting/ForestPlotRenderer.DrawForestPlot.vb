' Renders a forest plot into a metafile on the plot structure, for either orientation. The work
' runs in a fixed sequence. It maps orientation to axis slots, copies group names and clamps each
' data row's point and interval. It records data extents and symbol weights, orders the rows, then
' scales axes, lays out the legend and computes the data-to-pixel slope and intercept. Drawing
' then follows the user-configurable object order in plot.Order, and the plot structure carries
' all shared state between these steps. The template substitutions made by FillTemplateText are
' undone at RestoreLabels after a finished or cancelled draw.
Namespace Reporting
Partial Module ForestPlotRenderer


    ''' <summary>
    ''' plotIn supplies the 1-based data rows in XYData and the template labels, and plot is
    ''' rewritten throughout. worker is polled for cancellation, forestData gives the row count and
    ''' row labels, and symbolSizes holds one weight per row, indexed from 1.
    ''' </summary>
    Public Sub DrawForestPlot(ByRef plotIn As ForestPlotInStructure, ByRef plot As ForestPlotStructure, ByRef worker As System.ComponentModel.BackgroundWorker, ByRef forestData As ForestDataStructure, ByRef symbolSizes() As Integer)
        Dim sizeValues As Integer()
        Dim sizes() As Single
        Dim sortedGroups() As Integer, order() As Integer, rowIndex() As Integer, rowGroup() As Integer, outOfRange As Boolean()
        Dim summaries() As LegendStructures.FiveNumberSummaryType
        Dim countPerGroup() As Integer, objectCount As Integer, objectIndex() As Integer, pointValues() As Double, upperValues() As Double, lowerValues() As Double
        Dim orderCount As Integer
        Dim xClamped As Boolean, xValue As Double, yValue As Double, yInRange As Boolean
        Dim yLow As Double, yLowClamped As Boolean, yHigh As Double, yHighClamped As Boolean
        Dim axisCopy() As LegendStructures.AxisParmsType
        ' When IsEmptyName returns nonzero, a metafile name is generated into the input structure
        ' before it is copied to plot.MFName.
        If PathHelper.IsEmptyName(plotIn.SPL.MetaFileName) <> 0 Then
            PathHelper.CreateMetaFileName(plotIn.SPL.MetaFileName)
        End If
        plot.MFName = plotIn.SPL.MetaFileName
        plot.Meta.InitializeAxes(plot.PlotData.Orientation)
        plot.PlotData.AllocateArrays()
        AxisHelper.ApplyAxisLabels(plot.Axis, plotIn.SPL.Labels)
        Dim sideBottom As Integer = 3, xIndex As Integer, yIndex As Integer, sideTop As Integer = 2, metaImage As System.Drawing.Imaging.Metafile
        Dim points() As ForestPlotRenderer.ForestPlotArrayType
        Dim count As Integer, idx As Integer
        Dim workText As String
        Dim gr As System.Drawing.Graphics
        Dim k As Integer, sideLeft As Integer = 0, maxSize As Integer, minSize As Integer, numRows As Integer, sideRight As Integer = 1
        Dim pointCount As Integer
        Dim sortIndex() As Integer, xMax As Double, xMin As Double, leftEdge As Integer, xMaxPlot As Double, xMinPlot As Double
        Dim rightEdge As Integer, xScale As Integer, bottomEdge As Integer, yMax As Double, yMin As Double, yMaxPlot As Double, yMinPlot As Double
        Dim yScale As Integer, groupRows() As Integer, groupValues() As Double, topEdge As Integer, row As Integer
        Dim sumRow As Integer, sumCol As Integer, extIndex As Integer, orderIndex As Integer, objectCode As Integer, gridH As Boolean, gridV As Boolean
        Dim axisKind As ZENDEZO.Enums._Axis, ticksH As Boolean, ticksV As Boolean
        Dim showAverage As Boolean
        ' The four axis slots share the 0–3 numbering of the side constants declared below (left
        ' 0, right 1, top 2, bottom 3). In orientation 0 the group axes are top and bottom (2, 3)
        ' and the value axes are left and right (0, 1), so groups run horizontally. Any other
        ' orientation value leaves these Meta fields unchanged.
        Select Case plot.PlotData.Orientation
            Case 0
                plot.Meta.HighGroup = 2
                plot.Meta.LowGroup = 3
                plot.Meta.LoNum = 0
                plot.Meta.HiNum = 1
                plot.Meta.HiHort = plot.Meta.HighGroup
                plot.Meta.LoHort = plot.Meta.LowGroup
                plot.Meta.HiVert = plot.Meta.HiNum
                plot.Meta.LoVert = plot.Meta.LoNum
                plot.Meta.HortDirection = 3
                plot.Meta.VertDirection = 5
                plot.Meta.Rotated = False
            ' In the rotated layout the group and value roles swap sides: groups go to right/left
            ' (1, 0) and values to top/bottom (2, 3).
            Case 1
                plot.Meta.HighGroup = 1
                plot.Meta.LowGroup = 0
                plot.Meta.LoNum = 3
                plot.Meta.HiNum = 2
                plot.Meta.HiHort = plot.Meta.HiNum
                plot.Meta.LoHort = plot.Meta.LoNum
                plot.Meta.HiVert = plot.Meta.HighGroup
                plot.Meta.LoVert = plot.Meta.LowGroup
                plot.Meta.HortDirection = 5
                plot.Meta.VertDirection = 3
                plot.Meta.Rotated = True
                ' The four axes are reversed (0↔3, 1↔2) so each axis's settings follow its role to
                ' the new side. Clones go into a separate copy first, because assigning in place
                ' would overwrite a slot before it is read.
                ReDim axisCopy(3)
                For k = 0 To 3
                    axisCopy(k) = CType(plot.Axis(k).Clone(), LegendStructures.AxisParmsType)
                Next k
                plot.Axis(0) = CType(axisCopy(3).Clone(), LegendStructures.AxisParmsType)
                plot.Axis(1) = CType(axisCopy(2).Clone(), LegendStructures.AxisParmsType)
                plot.Axis(2) = CType(axisCopy(1).Clone(), LegendStructures.AxisParmsType)
                plot.Axis(3) = CType(axisCopy(0).Clone(), LegendStructures.AxisParmsType)
        End Select
        ' The average row is shown when either the average line or the average symbol is enabled.
        showAverage = False
        If (plot.ShowAverageLine = 1) Then
            showAverage = True
        End If
        If (plot.ShowAverageSymbol = 1) Then
            showAverage = True
        End If
        numRows = forestData.NumRows
        ' forestData's last row is the average row; it is included only when the average is shown.
        ' Otherwise numRows drops it, and every later loop over 1..numRows skips it.
        If showAverage Then
            numRows = forestData.NumRows
        Else
            numRows = forestData.NumRows - 1
        End If
        xIndex = plot.Meta.XAxisIndex
        yIndex = plot.Meta.YAxisIndex
        ' Working arrays are 1-based, so they are sized numRows and index 0 is left unused. ReDim
        ' Preserve pads a short weight list with zeros and truncates a long one.
        sizeValues = symbolSizes.Clone()
        ReDim Preserve sizeValues(numRows)
        ReDim sizes(numRows)
        ReDim outOfRange(numRows)
        ' With no metafile there is nothing to draw on, so the routine returns at once. The
        ' Finally still runs, but it has nothing to dispose.
        metaImage = PlotFormFactory.CreateMetafile(plot.MFName)
        Try
            If IsNothing(metaImage) Then
                Exit Sub
            End If
            gr = System.Drawing.Graphics.FromImage(metaImage)
            Try
                gr.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
                gr.TextRenderingHint = GlobalSettings.ResultPrecision

                ' Each group axis is paired with a value axis: HighGroup with LoNum and LowGroup
                ' with HiNum.
                PlotFormFactory.SyncOppositeAxes(plot.Axis(plot.Meta.HighGroup), plot.Axis(plot.Meta.LoNum))
                PlotFormFactory.SyncOppositeAxes(plot.Axis(plot.Meta.LowGroup), plot.Axis(plot.Meta.HiNum))
                AxisScaling.LoadAxisParams(plot.Meta.HighGroup, plot.Axis(plot.Meta.HighGroup))
                AxisScaling.LoadAxisParams(plot.Meta.LowGroup, plot.Axis(plot.Meta.LowGroup))
                AxisScaling.LoadAxisParams(plot.Meta.LoNum, plot.Axis(plot.Meta.LoNum))
                AxisScaling.LoadAxisParams(plot.Meta.HiNum, plot.Axis(plot.Meta.HiNum))


                ' The name arrays are 1-based, so sizing them to the count leaves slot 0 unused.
                plot.BoxData.NumGroups = SpecialFunctions.Add(plotIn.SPL.NumGroups, 1)
                ' Without the average, one fewer first-level group is passed in, matching the
                ' dropped last row.
                If showAverage Then
                    plot.BoxData.NumGrp1s = SpecialFunctions.Add(plotIn.SPL.NumGrp1s, 1)
                Else
                    plot.BoxData.NumGrp1s = SpecialFunctions.Add(plotIn.SPL.NumGrp1s - 1, 1)
                End If
                plot.BoxData.NumGrp2s = SpecialFunctions.Add(plotIn.SPL.NumGrp2s, 1)
                ReDim plot.BoxData.GroupName(plot.BoxData.NumGroups)
                ReDim plot.BoxData.Grp1Name(plot.BoxData.NumGrp1s)
                ReDim plot.BoxData.Grp2Name(plot.BoxData.NumGrp2s)
                For idx = 1 To plot.BoxData.NumGroups
                    plot.BoxData.GroupName(idx) = plotIn.SPL.GroupName(idx)
                Next idx
                ' When the average is shown, the last first-level group is the average row, so it
                ' is labelled with plot.AverageLabel instead of the input name.
                For idx = 1 To plot.BoxData.NumGrp1s
                    If (idx = plot.BoxData.NumGrp1s) Then
                        If (showAverage = True) Then
                            plot.BoxData.Grp1Name(idx) = plot.AverageLabel
                        Else
                            plot.BoxData.Grp1Name(idx) = plotIn.SPL.Grp1Name(idx)
                        End If
                    Else
                        plot.BoxData.Grp1Name(idx) = plotIn.SPL.Grp1Name(idx)
                    End If
                Next idx
                For idx = 1 To plot.BoxData.NumGrp2s
                    plot.BoxData.Grp2Name(idx) = plotIn.SPL.Grp2Name(idx)
                Next idx

                '     Transfer to global work structure
                plot.PlotData.NumGroups = numRows
                pointCount = 0
                ReDim points(numRows)


                '     Calc Data Values and xy labels
                xScale = plot.Axis(plot.Meta.HighGroup).Scale
                ' The x scale type comes from the HighGroup axis, but the x plot limits come from
                ' LowGroup's reference. Both y settings come from LoNum.
                yScale = plot.Axis(plot.Meta.LoNum).Scale
                xMinPlot = plot.Axis(plot.Meta.LowGroup).Ref.MinPlot
                xMaxPlot = plot.Axis(plot.Meta.LowGroup).Ref.MaxPlot
                yMinPlot = plot.Axis(plot.Meta.LoNum).Ref.MinPlot
                yMaxPlot = plot.Axis(plot.Meta.LoNum).Ref.MaxPlot
                ' The extremes start at opposite sentinels so the first row replaces both. If no
                ' row runs, the numRows = 0 branch below overrides them.
                xMin = 1.0E+308
                xMax = -1.0E+308
                yMin = 1.0E+308
                yMax = -1.0E+308
                ' Column 0 of Sum accumulates the in-range y values of each first-level group.
                ' Stacked plots use it for their y extents.
                ReDim plot.BoxData.Sum(plot.BoxData.NumGroups, plot.BoxData.NumGrp2s)
                For sumRow = 0 To plot.BoxData.NumGrp1s
                    For sumCol = 0 To plot.BoxData.NumGrp2s
                        plot.BoxData.Sum(sumRow, sumCol) = 0
                    Next sumCol
                Next sumRow
                ReDim plot.BoxData.iGroup(plot.BoxData.NumGroups, plot.BoxData.NumGrp2s)
                ReDim plot.BoxData.iGrp1(numRows)
                ReDim plot.BoxData.iGrp2(numRows)
                Dim yValues() As Double
                ReDim yValues(numRows)
                Dim groupOfRow() As Integer
                ReDim groupOfRow(numRows)
                ' minSize starts high and maxSize at zero, so the first counted weight sets both.
                minSize = 1000000000
                maxSize = 0
                For row = 1 To numRows
                    '          Adjust x,y
                    With plotIn.XYData(row)
                        ' A row's x position is its first-level group number, passed through the
                        ' same bounds handling as the y values.
                        PlotRenderer3.ValidateBoundedValue(.Grp1, xScale, xMinPlot, xMaxPlot, xValue, xClamped)
                        xClamped = True
                        ' The per-row outOfRange flag is kept and later passed to both forest
                        ' drawing passes, so out-of-range points can be drawn differently.
                        PlotRenderer3.ClampValueWithFlag(.Y, yScale, yMinPlot, yMaxPlot, yValue, yInRange, outOfRange(row))
                        PlotRenderer3.ClampValue(.YLow, yScale, yMinPlot, yMaxPlot, yLow, yLowClamped)
                        PlotRenderer3.ClampValue(.YHigh, yScale, yMinPlot, yMaxPlot, yHigh, yHighClamped)
                        ' points holds the clamped values together with the row's group
                        ' identifiers and text. This copy is what scaling, labelling and data
                        ' preparation read later.
                        With points(row)
                            .X = xValue
                            .Y = yValue
                            .YHigh = yHigh
                            .YLow = yLow
                            .Group = plotIn.XYData(row).Group
                            .Grp1 = plotIn.XYData(row).Grp1
                            .Grp2 = plotIn.XYData(row).Grp2
                            .Text = plotIn.XYData(row).Text
                        End With
                    End With
                    yValues(row) = yValue
                    groupOfRow(row) = points(row).Grp1
                    ' Only in-range y values add to the group sum, so a clamped value never
                    ' inflates the stacked total.
                    If yInRange Then
                        plot.BoxData.Sum(points(row).Grp1, 0) += yValue
                    End If
                    ' iGroup maps a (Grp1, Grp2) pair to its group number, and iGrp1/iGrp2 map
                    ' that number back. The lookups are indexed by Group, so Group must lie within
                    ' 0..numRows.
                    plot.BoxData.iGroup(points(row).Grp1, points(row).Grp2) = points(row).Group
                    plot.BoxData.iGrp1(points(row).Group) = points(row).Grp1
                    plot.BoxData.iGrp2(points(row).Group) = points(row).Grp2

                    '          Keep track of minimum and maximums
                    If (xValue > xMax) Then
                        xMax = xValue
                    End If
                    If (xValue < xMin) Then
                        xMin = xValue
                    End If
                    ' Unstacked plots span the point and both interval ends. For example, y = 2
                    ' with interval 1.5–3 widens the range to at least 1.5–3.
                    If (plot.BarS.Stack = 0) Then
                        If (yValue > yMax) Then
                            yMax = yValue
                        End If
                        If (yValue < yMin) Then
                            yMin = yValue
                        End If
                        If (yLow > yMax) Then
                            yMax = yLow
                        End If
                        If (yLow < yMin) Then
                            yMin = yLow
                        End If
                        If (yHigh > yMax) Then
                            yMax = yHigh
                        End If
                        If (yHigh < yMin) Then
                            yMin = yHigh
                        End If
                    Else
                        If plot.BoxData.Sum(points(row).Grp1, 0) > yMax Then
                            yMax = plot.BoxData.Sum(points(row).Grp1, 0)
                        End If
                        If plot.BoxData.Sum(points(row).Grp1, 0) < yMin Then
                            yMin = plot.BoxData.Sum(points(row).Grp1, 0)
                        End If
                    End If

                    ' When the average is shown, the last row's weight is left out of the min/max.
                    ' The average symbol then does not stretch the size scale of the other rows.
                    If (row = numRows) Then
                        If (showAverage = False) Then
                            If (sizeValues(row) > maxSize) Then
                                maxSize = sizeValues(row)
                            End If
                            If (sizeValues(row) < minSize) Then
                                minSize = sizeValues(row)
                            End If
                        End If
                    Else
                        If (sizeValues(row) > maxSize) Then
                            maxSize = sizeValues(row)
                        End If
                        If (sizeValues(row) < minSize) Then
                            minSize = sizeValues(row)
                        End If
                    End If

                Next row
                ' Equal weights would divide by zero below, so every symbol gets the midpoint
                ' instead. For example, percent limits 50 and 100 give 75.
                If (minSize = maxSize) Then
                    For row = 1 To numRows
                        sizes(row) = CSng((plot.SizePercentMin + plot.SizePercentMax) / 2)
                    Next row
                Else
                    ' Weights map linearly onto the percent range. With minSize 2, maxSize 10 and
                    ' limits 50–100, a weight of 6 gives (4 / 8) × 50 + 50 = 75.
                    For row = 1 To numRows
                        sizes(row) = CSng(((sizeValues(row) - minSize) / (maxSize - minSize)) * (plot.SizePercentMax - plot.SizePercentMin) + plot.SizePercentMin)
                    Next row
                End If

                '     Dimension number of tibbles in each subgroup
                ReDim countPerGroup(plot.BoxData.NumGrp1s)
                ' countPerGroup(k) counts the rows whose first-level group is k.
                For k = 1 To plot.BoxData.NumGrp1s
                    count = 0
                    For idx = 1 To numRows
                        If (groupOfRow(idx) = k) Then
                            count = count + 1
                        End If
                    Next idx
                    countPerGroup(k) = count
                Next k

                '     Sort by groups and data values
                ReDim order(numRows)
                If (plot.ShowOrdered <> 0) Then
                    If (plot.BoxData.NumGrp1s > 1) Then
                        ' Grouped ordering emits the groups in ascending k, and each group's rows
                        ' are ordered by y within it. sortIndex holds positions inside the
                        ' compacted group arrays, and groupRows turns them back into row numbers.
                        ' For example, with groupRows (_, 2, 5) and sortIndex (_, 2, 1), order
                        ' receives 5 then 2.
                        If (plot.ShowOrderByGroups <> 0) Then
                            For k = 1 To plot.BoxData.NumGrp1s
                                count = 0
                                ReDim groupValues(numRows)
                                ReDim groupRows(numRows)
                                For idx = 1 To numRows
                                    If (groupOfRow(idx) = k) Then
                                        count = count + 1
                                        groupValues(count) = yValues(idx)
                                        groupRows(count) = idx
                                    End If
                                Next idx
                                ReDim Preserve groupValues(count)
                                ReDim Preserve groupRows(count)
                                ReDim sortIndex(count)
                                ArraySorter.ArgSortDoubleRange(1, count, groupValues, sortIndex)
                                For idx = 1 To count
                                    orderCount = orderCount + 1
                                    order(orderCount) = groupRows(sortIndex(idx))
                                Next idx
                            Next k
                        Else
                            ' Only rows 1..numRows-1 are sorted, and the average row is pinned to
                            ' the last position so it stays at the end.
                            If showAverage = True Then
                                ArraySorter.ArgSortDoubleRange(1, numRows - 1, yValues, order)
                                ReDim Preserve order(numRows)
                                order(numRows) = numRows
                            Else
                                ArraySorter.ArgSortDoubleRange(1, numRows, yValues, order)
                            End If
                        End If
                    Else
                        If showAverage = True Then
                            ArraySorter.ArgSortDoubleRange(1, numRows - 1, yValues, order)
                            ReDim Preserve order(numRows)
                            order(numRows) = numRows
                        Else
                            ArraySorter.ArgSortDoubleRange(1, numRows, yValues, order)
                        End If
                    End If
                Else
                    ' Unordered plots keep input order: position k draws row k.
                    For k = 1 To numRows
                        order(k) = k
                    Next k
                End If
                ' sortedGroups(k) is the first-level group of the row drawn in position k.
                ReDim sortedGroups(numRows)
                For k = 1 To numRows
                    sortedGroups(k) = groupOfRow(order(k))
                Next k

                ' With no rows, the extents default to 0–1 so the sentinel values never reach axis
                ' scaling.
                If (numRows = 0) Then
                    xMin = 0
                    xMax = 1
                    yMin = 0
                    yMax = 1
                End If
                ' Both axes of a pair receive the same data extents, so either side can be scaled
                ' and labelled.
                plot.Axis(plot.Meta.HighGroup).Ref.DataMax = xMax
                plot.Axis(plot.Meta.HighGroup).Ref.DataMin = xMin
                plot.Axis(plot.Meta.LowGroup).Ref.DataMax = xMax
                plot.Axis(plot.Meta.LowGroup).Ref.DataMin = xMin
                plot.Axis(plot.Meta.LoNum).Ref.DataMax = yMax
                plot.Axis(plot.Meta.LoNum).Ref.DataMin = yMin
                plot.Axis(plot.Meta.HiNum).Ref.DataMax = yMax
                plot.Axis(plot.Meta.HiNum).Ref.DataMin = yMin

                ' This check comes before any template text is substituted, so returning here
                ' needs no label restore.
                If worker.CancellationPending Then Exit Sub


                ReDim Preserve points(numRows)
                AxisScaling.SetAxisSideFlags(plot.Axis(plot.Meta.LowGroup).Line.Active, plot.Axis(plot.Meta.LowGroup).Ref.Active, plot.Meta.ShowAxis(plot.Meta.LoNum), plot.Meta.ShowAxis(plot.Meta.HiNum))
                AxisScaling.SetAxisSideFlags(plot.Axis(plot.Meta.LoNum).Line.Active, plot.Axis(plot.Meta.LoNum).Ref.Active, plot.Meta.ShowAxis(plot.Meta.LowGroup), plot.Meta.ShowAxis(plot.Meta.HighGroup))
                ' PlotData records the row count and each axis's scale type, at the slots given by
                ' the Meta x and y indices.
                plot.PlotData.PointCount = numRows
                plot.PlotData.LogScale(xIndex) = plot.Axis(plot.Meta.HighGroup).Scale
                plot.PlotData.LogScale(yIndex) = plot.Axis(plot.Meta.LoNum).Scale
                PlotFormFactory.ApplyAxisScale(plot.Axis(plot.Meta.HighGroup), plot.Axis(plot.Meta.LowGroup), xMin, xMax, False)
                PlotFormFactory.ApplyAxisScale(plot.Axis(plot.Meta.LoNum), plot.Axis(plot.Meta.HiNum), yMin, yMax, False)

                ' Each FillTemplateText here has a matching RestoreTextLine after RestoreLabels. A
                ' label added to one list needs the same entry in the other, or the template keeps
                ' its substituted text.
                PlotRenderer3.FillTemplateText(plot.Axis(plot.Meta.HighGroup).Label, plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Axis(plot.Meta.LowGroup).Label, plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Axis(plot.Meta.LoNum).Label, plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Axis(plot.Meta.HiNum).Label, plotIn.SPL)

                PlotRenderer3.FillTemplateText(plot.Labs.Title1(sideTop), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(sideTop), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title1(sideBottom), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(sideBottom), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title1(sideLeft), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(sideLeft), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title1(sideRight), plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Labs.Title2(sideRight), plotIn.SPL)

                For k = 1 To plot.Labs.NumComments
                    PlotRenderer3.FillTemplateText(plot.Labs.Comments(k), plotIn.SPL)
                Next k

                PlotRenderer3.FillTemplateText(plot.Legend.Label, plotIn.SPL)
                PlotRenderer3.FillTemplateText(plot.Legend.Label2, plotIn.SPL)

                ' From here on, cancelling jumps to RestoreLabels. The Finally blocks still
                ' dispose the graphics and metafile on the way out.
                If worker.CancellationPending Then GoTo RestoreLabels

                ' Bar extension lines are built only for unstacked plots whose extension line is
                ' active.
                If ((plot.BarExtendLine.Active = 1) And (plot.BarS.Stack = 0)) Then
                    PlotFormFactory.FillExtraLinesSingle(plot.NumExtensionLines, plot.ExtensionLines, plot.ExtensionLineAddEnds, plot.BarExtendLine)
                End If
                PlotRenderer3.ComputeAxisRange(plot.Axis(plot.Meta.LoNum))
                PlotRenderer3.ComputeAxisRange(plot.Axis(plot.Meta.HiNum))
                ' The output row labels cover numRows rows, so the average row's label is included
                ' only when the average is shown.
                ReDim forestData.RowLabOut(numRows)
                For k = 1 To numRows
                    forestData.RowLabOut(k) = forestData.Rows(k).Label
                Next k
                ' Both group axes are labelled from the same ordered rows, with the average label
                ' passed in for the pinned last row.
                ScaleAxisAndLabels(points, numRows, plot.Axis(plot.Meta.HighGroup), plotIn.SPL, order, showAverage, plot.AverageLabel, gr)
                ScaleAxisAndLabels(points, numRows, plot.Axis(plot.Meta.LowGroup), plotIn.SPL, order, showAverage, plot.AverageLabel, gr)

                ' The scaled axis minimum and maximum are copied into Meta, and the slope and
                ' intercept computed below read them from there.
                plot.Meta.Max(xIndex) = plot.Axis(plot.Meta.HighGroup).Ref.Maximum
                plot.Meta.Min(xIndex) = plot.Axis(plot.Meta.HighGroup).Ref.Minimum
                plot.Meta.Max(yIndex) = plot.Axis(plot.Meta.LoNum).Ref.Maximum
                plot.Meta.Min(yIndex) = plot.Axis(plot.Meta.LoNum).Ref.Minimum
                workText = ""
                ForestPlotRenderer.MeasureAxisLabels(plot.Axis(plot.Meta.LoNum), gr, 0.0R)
                ForestPlotRenderer.MeasureAxisLabels(plot.Axis(plot.Meta.HiNum), gr, 0.0R)
                MeasureAxisLabels(plot.Axis(plot.Meta.LowGroup), gr, 0.0R)
                MeasureAxisLabels(plot.Axis(plot.Meta.HighGroup), gr, 0.0R)
                PlotFormFactory.BuildExtraLines(plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.GridLine1(0), plot.GridLine2(0), plot.GridLine1(1), plot.GridLine2(1))
                LegendLayout.UpdateLegendVisibility(plot.BoxData.NumGrp1s, plot.Legend)
                ' The legend is processed in two passes. ReDim without Preserve discards the
                ' entries left by the first pass and resizes the array from NumEntries as that
                ' pass left it, plus ten spare slots, before the second pass.
                LegendLayout.LayoutLegendTitles(1, plot.Legend, gr)
                DrawLegend(1, plot, gr)
                ReDim plot.Legend.Entry(plot.Legend.NumEntries + 10)
                DrawLegend(2, plot, gr)
                LegendLayout.FitLegendLayout(plot.PlotData.DataWidth, plot.PlotData.DataHeight, plot.Legend)
                If worker.CancellationPending Then GoTo RestoreLabels

                ' The positions read below (AxisLoc, iExtend, RightEdge, Bottom) are read only
                ' after this layout call, so it must stay ahead of any filling or drawing.
                ComputeLayout(plot, gr)

                '     Background and interior
                If (plot.PlotData.ShowBackgroundFill <> 0) Then
                    AxisHelper.FillRectangle(plot.PlotData.BackgroundTransparency, plot.PlotData.BackgroundFill, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                End If
                If (plot.PlotData.ShowBackgroundFrame <> 0) Then
                    AxisHelper.DrawBoxOutline(plot.PlotData.BackgroundFrame, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                End If

                ' The interior rectangle is each axis position pushed outward by that side's
                ' extension: left and top move toward smaller coordinates, right and bottom toward
                ' larger.
                leftEdge = plot.Meta.AxisLoc(sideLeft) - plot.Meta.iExtend(sideLeft)
                rightEdge = plot.Meta.AxisLoc(sideRight) + plot.Meta.iExtend(sideRight)
                topEdge = plot.Meta.AxisLoc(sideTop) - plot.Meta.iExtend(sideTop)
                bottomEdge = plot.Meta.AxisLoc(sideBottom) + plot.Meta.iExtend(sideBottom)

                If (plot.PlotData.ShowInteriorFill <> 0) Then
                    AxisHelper.FillRectangle(plot.PlotData.InteriorTransparency, plot.PlotData.InteriorFill, leftEdge, rightEdge, topEdge, bottomEdge, gr)
                End If

                ' The y mapping takes the y data range onto the pixel positions of the two group
                ' axes. The x mapping takes the x data range onto the two value axes.
                ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(yIndex), plot.Meta.Max(yIndex), SpecialFunctions.ToDoubleOrDefault(plot.Meta.AxisLoc(plot.Meta.LowGroup), 0.0R), SpecialFunctions.ToDoubleOrDefault(plot.Meta.AxisLoc(plot.Meta.HighGroup), 0.0R), plot.Meta.Intercept(yIndex), plot.Meta.Slope(yIndex))
                ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(xIndex), plot.Meta.Max(xIndex), SpecialFunctions.ToDoubleOrDefault(plot.Meta.AxisLoc(plot.Meta.LoNum), 0.0R), SpecialFunctions.ToDoubleOrDefault(plot.Meta.AxisLoc(plot.Meta.HiNum), 0.0R), plot.Meta.Intercept(xIndex), plot.Meta.Slope(xIndex))

                ' Both axes of each pair get the same slope and intercept, so drawing through
                ' either axis converts values identically.
                plot.Axis(plot.Meta.LowGroup).Intercept = plot.Meta.Intercept(xIndex)
                plot.Axis(plot.Meta.LowGroup).Slope = plot.Meta.Slope(xIndex)
                plot.Axis(plot.Meta.HighGroup).Intercept = plot.Meta.Intercept(xIndex)
                plot.Axis(plot.Meta.HighGroup).Slope = plot.Meta.Slope(xIndex)
                plot.Axis(plot.Meta.LoNum).Intercept = plot.Meta.Intercept(yIndex)
                plot.Axis(plot.Meta.LoNum).Slope = plot.Meta.Slope(yIndex)
                plot.Axis(plot.Meta.HiNum).Intercept = plot.Meta.Intercept(yIndex)
                plot.Axis(plot.Meta.HiNum).Slope = plot.Meta.Slope(yIndex)

                If worker.CancellationPending Then GoTo RestoreLabels

                '---------------------------------------------------------------------------------------
                '     Draw axis, extra lines, labels, ticks ..., draw order dependent
                AxisHelper.DrawAxisElement(-1, plot.Axis(plot.Meta.LoVert), plot.Meta, gr)
                AxisHelper.DrawAxisElement(-1, plot.Axis(plot.Meta.HiVert), plot.Meta, gr)
                AxisHelper.DrawAxisElement(-1, plot.Axis(plot.Meta.HiHort), plot.Meta, gr)
                AxisHelper.DrawAxisElement(-1, plot.Axis(plot.Meta.LoHort), plot.Meta, gr)

                ' Objects are prepared before the drawing loop: the object order is assigned and
                ' the forest data arrays are filled from the ordered points. Cases 11 and 12 below
                ' read these arrays.
                AssignObjectOrder(plot)

                '         Variability line data values
                PrepareForestData(plot, points, pointValues, lowerValues, upperValues, rowIndex, rowGroup, summaries, order)

                '         Bar Extension lines
                PlotFormFactory.FillIndexTable(0, objectCount, objectIndex)
                ' When the first extension line's value lies outside the Meta minimum and maximum
                ' at slot 1, the extension count is zeroed, so case 10 draws nothing.
                If plot.NumExtensionLines > 0 Then
                    extIndex = 1
                    If Not ((plot.ExtensionLines(extIndex).Value <= plot.Meta.Max(extIndex)) And (plot.ExtensionLines(extIndex).Value >= plot.Meta.Min(extIndex))) Then
                        plot.NumExtensionLines = 0
                    End If
                End If

                ' plot.Order sets the drawing sequence, and elements drawn later cover earlier
                ' ones. objectIndex turns each entry into one of the element codes handled below.
                For orderIndex = 0 To plot.NumOrder
                    If worker.CancellationPending Then GoTo RestoreLabels
                    objectCode = objectIndex(plot.Order(orderIndex))
                    Select Case objectCode
                        Case 0
                            PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.iPlot(sideLeft), plot.Meta.iPlot(sideRight), plot.Meta.Title1(sideTop), sideTop, plot.Labs.Title1(sideTop), gr)
                            PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.iPlot(sideLeft), plot.Meta.iPlot(sideRight), plot.Meta.Title2(sideTop), sideTop, plot.Labs.Title2(sideTop), gr)
                            PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.iPlot(sideLeft), plot.Meta.iPlot(sideRight), plot.Meta.Title1(sideBottom), sideBottom, plot.Labs.Title1(sideBottom), gr)
                            PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.iPlot(sideLeft), plot.Meta.iPlot(sideRight), plot.Meta.Title2(sideBottom), sideBottom, plot.Labs.Title2(sideBottom), gr)
                            PlotRenderer3.DrawTextLine(plot.Meta.Title1(sideLeft), plot.Meta.AxisLoc(sideTop), plot.Meta.AxisLoc(sideBottom), sideLeft, plot.Labs.Title1(sideLeft), gr)
                            PlotRenderer3.DrawTextLine(plot.Meta.Title2(sideLeft), plot.Meta.AxisLoc(sideTop), plot.Meta.AxisLoc(sideBottom), sideLeft, plot.Labs.Title2(sideLeft), gr)
                            PlotRenderer3.DrawTextLine(plot.Meta.Title1(sideRight), plot.Meta.AxisLoc(sideTop), plot.Meta.AxisLoc(sideBottom), sideRight, plot.Labs.Title1(sideRight), gr)
                            PlotRenderer3.DrawTextLine(plot.Meta.Title2(sideRight), plot.Meta.AxisLoc(sideTop), plot.Meta.AxisLoc(sideBottom), sideRight, plot.Labs.Title2(sideRight), gr)

                        Case 1
                            PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.AxisLabelLoc(sideTop), plot.Meta.HiHort, plot.Axis(plot.Meta.HiHort).Label, gr)
                            PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.AxisLoc(sideLeft), plot.Meta.AxisLoc(sideRight), plot.Meta.AxisLabelLoc(sideBottom), plot.Meta.LoHort, plot.Axis(plot.Meta.LoHort).Label, gr)
                            PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(sideLeft), plot.Meta.AxisLoc(sideTop), plot.Meta.AxisLoc(sideBottom), plot.Meta.LoVert, plot.Axis(plot.Meta.LoVert).Label, gr)
                            PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(sideRight), plot.Meta.AxisLoc(sideTop), plot.Meta.AxisLoc(sideBottom), plot.Meta.HiVert, plot.Axis(plot.Meta.HiVert).Label, gr)

                        ' Only one horizontal grid is drawn. The HiHort axis is used when it has a
                        ' major or minor grid, and LoHort is used only when HiHort has neither.
                        Case 2
                            gridH = False
                            If plot.Axis(plot.Meta.HiHort).GridMajor.Active <> 0 Then
                                gridH = True
                            End If
                            If plot.Axis(plot.Meta.HiHort).GridMinor.Active <> 0 Then
                                gridH = True
                            End If
                            If gridH Then
                                AxisHelper.DrawAxisElement(2, plot.Axis(plot.Meta.HiHort), plot.Meta, gr)
                            End If
                            If Not gridH Then
                                If plot.Axis(plot.Meta.LoHort).GridMajor.Active <> 0 Then
                                    gridH = True
                                End If
                                If plot.Axis(plot.Meta.LoHort).GridMinor.Active <> 0 Then
                                    gridH = True
                                End If
                                If gridH Then
                                    AxisHelper.DrawAxisElement(2, plot.Axis(plot.Meta.LoHort), plot.Meta, gr)
                                End If
                            End If

                            AxisHelper.DrawExtraLines2(0, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(plot.Meta.LoVert), plot.Axis(plot.Meta.HiHort), gr)
                        Case 3
                            gridV = False
                            If plot.Axis(plot.Meta.LoVert).GridMajor.Active <> 0 Then
                                gridV = True
                            End If
                            If plot.Axis(plot.Meta.LoVert).GridMinor.Active <> 0 Then
                                gridV = True
                            End If
                            If gridV Then
                                AxisHelper.DrawAxisElement(3, plot.Axis(plot.Meta.LoVert), plot.Meta, gr)
                            End If
                            If Not gridV Then
                                If plot.Axis(plot.Meta.HiVert).GridMajor.Active <> 0 Then
                                    gridV = True
                                End If
                                If plot.Axis(plot.Meta.HiVert).GridMinor.Active <> 0 Then
                                    gridV = True
                                End If
                                If gridV Then
                                    AxisHelper.DrawAxisElement(3, plot.Axis(plot.Meta.HiVert), plot.Meta, gr)
                                End If
                            End If
                            AxisHelper.DrawExtraLines2(1, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(plot.Meta.LoVert), plot.Axis(plot.Meta.HiHort), gr)
                        ' Extension lines belong to the value axis, which is x when rotated and y
                        ' otherwise.
                        Case 10
                            If ((plot.BarExtendLine.Active = 1) And (plot.NumExtensionLines > 0)) Then
                                If plot.Meta.Rotated Then
                                    axisKind = ZENDEZO.Enums._Axis.X
                                Else
                                    axisKind = ZENDEZO.Enums._Axis.Y
                                End If
                                AxisHelper.DrawExtraLines2(axisKind, plot.Meta, plot.NumExtensionLines, plot.ExtensionLines, plot.ExtensionLineAddEnds, plot.Axis(plot.Meta.LoVert), plot.Axis(plot.Meta.HiHort), gr)
                            End If

                        Case 4
                            If plot.Axis(plot.Meta.HiHort).Line.Active = 1 Then
                                AxisHelper.DrawAxisElement(4, plot.Axis(plot.Meta.HiHort), plot.Meta, gr)
                            End If
                            If (plot.Axis(plot.Meta.LoHort).Line.Active = 1) Then
                                AxisHelper.DrawAxisElement(4, plot.Axis(plot.Meta.LoHort), plot.Meta, gr)
                            End If
                        Case 5
                            If plot.Axis(plot.Meta.HiHort).Ref.Active <> 0 Then
                                DrawAxisLabels(plot.Axis(plot.Meta.HiHort), plot.Meta, gr)
                            End If
                            If plot.Axis(plot.Meta.LoHort).Ref.Active <> 0 Then
                                DrawAxisLabels(plot.Axis(plot.Meta.LoHort), plot.Meta, gr)
                            End If
                        ' Unlike the grids, the ticks of both horizontal axes are checked and
                        ' drawn independently.
                        Case 6
                            ticksH = False
                            If plot.Axis(plot.Meta.HiHort).TickMajor.Active <> 0 Then
                                ticksH = True
                            End If
                            If plot.Axis(plot.Meta.HiHort).TickMinor.Active <> 0 Then
                                ticksH = True
                            End If
                            If ticksH Then
                                AxisHelper.DrawAxisElement(6, plot.Axis(plot.Meta.HiHort), plot.Meta, gr)
                            End If
                            ticksH = False
                            If plot.Axis(plot.Meta.LoHort).TickMajor.Active <> 0 Then
                                ticksH = True
                            End If
                            If plot.Axis(plot.Meta.LoHort).TickMinor.Active <> 0 Then
                                ticksH = True
                            End If

                            If ticksH Then
                                AxisHelper.DrawAxisElement(6, plot.Axis(plot.Meta.LoHort), plot.Meta, gr)
                            End If
                        Case 7
                            If plot.Axis(plot.Meta.LoVert).Line.Active = 1 Then
                                AxisHelper.DrawAxisElement(7, plot.Axis(plot.Meta.LoVert), plot.Meta, gr)
                            End If
                            If (plot.Axis(plot.Meta.HiVert).Line.Active = 1) Then
                                AxisHelper.DrawAxisElement(7, plot.Axis(plot.Meta.HiVert), plot.Meta, gr)
                            End If
                        Case 8
                            If plot.Axis(plot.Meta.LoVert).Ref.Active <> 0 Then
                                DrawAxisLabels(plot.Axis(plot.Meta.LoVert), plot.Meta, gr)
                            End If
                            If plot.Axis(plot.Meta.HiVert).Ref.Active <> 0 Then
                                DrawAxisLabels(plot.Axis(plot.Meta.HiVert), plot.Meta, gr)
                            End If
                        Case 9
                            ticksV = False
                            If plot.Axis(plot.Meta.LoVert).TickMajor.Active <> 0 Then
                                ticksV = True
                            End If
                            If plot.Axis(plot.Meta.LoVert).TickMinor.Active <> 0 Then
                                ticksV = True
                            End If
                            If ticksV Then
                                AxisHelper.DrawAxisElement(9, plot.Axis(plot.Meta.LoVert), plot.Meta, gr)
                            End If
                            ticksV = False
                            If plot.Axis(plot.Meta.HiVert).TickMajor.Active <> 0 Then
                                ticksV = True
                            End If
                            If plot.Axis(plot.Meta.HiVert).TickMinor.Active <> 0 Then
                                ticksV = True
                            End If
                            If ticksV Then
                                AxisHelper.DrawAxisElement(9, plot.Axis(plot.Meta.HiVert), plot.Meta, gr)
                            End If

                        ' Codes 11 and 12 both call the forest drawing overload with identical
                        ' data, passing the code as the first argument to select the pass.
                        Case 11
                            DrawForestPlot(11, plot, pointValues, lowerValues, upperValues, rowIndex, rowGroup, summaries, sortedGroups, order, countPerGroup, showAverage, sizes, outOfRange, gr)
                        Case 12
                            DrawForestPlot(12, plot, pointValues, lowerValues, upperValues, rowIndex, rowGroup, summaries, sortedGroups, order, countPerGroup, showAverage, sizes, outOfRange, gr)
                        Case 13
                            If plot.NumLines > 0 Then
                                AxisHelper.DrawActiveLines(plot.Meta.Rotated, plot.NumLines, plot.Line, plot.Meta, plot.Axis(plot.Meta.LoVert), plot.Axis(plot.Meta.HiHort), gr)
                            End If
                        Case 14
                            If plot.ExtraSymbols.NumRefs > 0 Then
                                DrawExtraSymbols(plot, gr)
                            End If
                        Case 15
                            For k = 1 To plot.Labs.NumComments
                                AxisHelper.DrawComment(plot.Meta.Rotated, plot.Labs.Comments(k), plot.Axis(plot.Meta.LoVert), plot.Axis(plot.Meta.LoHort), plot.Meta, gr)
                            Next k
                        Case 16
                            If plot.Legend.ShowLegend <> 0 Then
                                DrawLegend(plot, gr)
                            End If

                    End Select
                Next orderIndex

            Finally
                ' Disposing the Graphics ends recording into the metafile, so it must happen
                ' before the metafile itself is disposed in the outer Finally.
                If (Not (gr) Is Nothing) Then
                    gr.Dispose()
                End If
            End Try
        Finally
            If (Not (metaImage) Is Nothing) Then
                metaImage.Dispose()
            End If
        End Try
        ' These calls undo the FillTemplateText substitutions, so the templates stay reusable.
        ' They run when drawing finishes or is cancelled; an early return from a missing metafile
        ' skips them.
RestoreLabels:
        PlotRenderer3.RestoreTextLine(plot.Axis(plot.Meta.HighGroup).Label)
        PlotRenderer3.RestoreTextLine(plot.Axis(plot.Meta.LowGroup).Label)
        PlotRenderer3.RestoreTextLine(plot.Axis(plot.Meta.LoNum).Label)
        PlotRenderer3.RestoreTextLine(plot.Axis(plot.Meta.HiNum).Label)
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(sideTop))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(sideTop))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(sideBottom))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(sideBottom))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(sideLeft))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(sideLeft))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title1(sideRight))
        PlotRenderer3.RestoreTextLine(plot.Labs.Title2(sideRight))
        ' The comment loop uses the same NumComments bound as the substitution loop, so every
        ' substituted comment is restored.
        For k = 1 To plot.Labs.NumComments
            PlotRenderer3.RestoreTextLine(plot.Labs.Comments(k))
        Next k
        PlotRenderer3.RestoreTextLine(plot.Legend.Label)
        PlotRenderer3.RestoreTextLine(plot.Legend.Label2)

    End Sub

End Module
End Namespace
