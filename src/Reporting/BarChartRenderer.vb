' Renders a bar chart into a metafile named from the input settings, drawing through a Graphics
' object created on that metafile. Render first maps the four axis slots to sides according to
' orientation, copies group names and data rows, and scans the rows to get the X and Y data ranges
' and the positive and negative sums for each group. Those ranges are widened by padding and
' extension lines and can be rescaled; they then drive axis scaling, label measuring, legend
' layout and a second layout pass. Pixel mappings are then computed from the axis locations. A
' table-driven loop draws titles, grids, axes, bars, lines, comments and legend in the configured
' order, and returns early whenever the BackgroundWorker reports a pending cancellation.
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports ZENDEZO

Imports Reporting.LegendDrawing
Imports Reporting.LegendStructures
Imports Reporting.StringTable

Namespace Reporting
Partial Module BarChartRenderer

    ''' <summary>
    ''' Both structures are read and changed in place; the BarChartStructure argument receives the
    ''' computed axes, ranges, legend and layout. An early return, whether for a missing metafile or
    ''' for a cancellation, keeps whatever was already drawn, and the Using blocks still dispose of
    ''' the graphics and the metafile.
    ''' </summary>
    Friend Sub Render(ByRef d As BoxPlotInStructure, ByVal e As BarChartStructure, ByRef g As BackgroundWorker)

        ' A metafile name is ensured before drawing: when IsEmptyName returns nonzero the default
        ' name is assigned, and the resulting name is copied into the chart structure on the next
        ' line.
        If PathHelper.IsEmptyName(d.SPL.MetaFileName) <> 0 Then PathHelper.AssignDefaultName(d.SPL.MetaFileName)

        e.MFName = d.SPL.MetaFileName
        ' Axes are initialized and the plot arrays allocated first, because later steps read the
        ' axis indices and write into those arrays.
        e.Meta.InitializeAxes(e.PlotData.Orientation)
        e.PlotData.AllocateArrays()

        ' Axis labels are applied before orientation handling, so in orientation 1 they move with
        ' the axis settings when the slots are reversed below.
        AxisHelper.ApplyAxisLabels(e.Axis, d.SPL.Labels)

        ' These four indices name fixed physical sides, and titles and extents are looked up by
        ' them. Unlike the Meta group and number indices set next, they never change with
        ' orientation.
        Dim GrpHorz As Integer = 2
        Dim NumHorz As Integer = 3
        Dim LoVert As Integer = 0
        Dim HiVert As Integer = 1

        ' Orientation 0 puts the group axes in slots 2 and 3 and the numeric axes in slots 0 and
        ' 1. Orientation 1 swaps these roles and sets Rotated. Any other value leaves the Meta
        ' indices and the axis settings untouched.
        Select Case e.PlotData.Orientation
            Case 0 'Vertical Orientation
                e.Meta.HighGroup = 2
                e.Meta.LowGroup = 3
                e.Meta.LoNum = 0
                e.Meta.HiNum = 1

                ' HiHort, LoHort, HiVert and LoVert record which logical axis sits on each
                ' physical side, so the drawing code further down can work by side without
                ' checking orientation.
                e.Meta.HiHort = e.Meta.HighGroup
                e.Meta.LoHort = e.Meta.LowGroup
                e.Meta.HiVert = e.Meta.HiNum
                e.Meta.LoVert = e.Meta.LoNum

                e.Meta.HortDirection = 3
                e.Meta.VertDirection = 5

                e.Meta.Rotated = False
            Case 1
                e.Meta.HighGroup = 1
                e.Meta.LowGroup = 0
                e.Meta.LoNum = 3
                e.Meta.HiNum = 2

                e.Meta.HiHort = e.Meta.HiNum
                e.Meta.LoHort = e.Meta.LoNum
                e.Meta.HiVert = e.Meta.HighGroup
                e.Meta.LoVert = e.Meta.LowGroup

                e.Meta.HortDirection = 5
                e.Meta.VertDirection = 3

                e.Meta.Rotated = True

                ' Every axis is cloned into a temporary array first, because reversing in place
                ' would overwrite slot 0 before it was copied to slot 3. The result maps 0 to 3
                ' and 1 to 2, so settings for each logical axis follow it to its rotated position.
                Dim Temp(3) As AxisParmsType
                For ii = 0 To 3
                    Temp(ii) = CType(e.Axis(ii).Clone, AxisParmsType)
                Next
                e.Axis(0) = CType(Temp(3).Clone, AxisParmsType)
                e.Axis(1) = CType(Temp(2).Clone, AxisParmsType)
                e.Axis(2) = CType(Temp(1).Clone, AxisParmsType)
                e.Axis(3) = CType(Temp(0).Clone, AxisParmsType)
        End Select

        'Determine AxisType Use
        With e.Meta
            ' Xi and Yi are read after the orientation switch and index the per-dimension arrays
            ' Min, Max, Slope, Intercept and LogScale.
            Dim Xi As Integer = .XAxisIndex
            Dim Yi As Integer = .YAxisIndex

            Using MetaF As Metafile = PlotFormFactory.CreateMetafile(e.MFName)
                ' Without a metafile there is nothing to draw on, so the method ends before any
                ' graphics state is created.
                If IsNothing(MetaF) Then Exit Sub

                Using Gfx As Graphics = Graphics.FromImage(MetaF)
                    Gfx.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    Gfx.TextRenderingHint = GlobalSettings.ResultPrecision

                    'Get formatting values
                    e.DataLabelFormat.VarNo = d.SPL.Labels.YVarNo
                    ' The data label format copies the Y variable's number, type, value label and
                    ' format, so bar value labels are formatted like the source Y variable.
                    e.DataLabelFormat.VarDataType = d.SPL.Labels.YVarDataType
                    e.DataLabelFormat.VarValueLabel = d.SPL.Labels.YVarValueLabel
                    e.DataLabelFormat.VarFormat = d.SPL.Labels.YVarFormat

                    ' Each group axis is paired with a numeric axis here: the high group with the
                    ' low number, and the low group with the high number.
                    PlotFormFactory.SyncOppositeAxes(e.Axis(e.Meta.HighGroup), e.Axis(e.Meta.LoNum))
                    PlotFormFactory.SyncOppositeAxes(e.Axis(e.Meta.LowGroup), e.Axis(e.Meta.HiNum))

                    ' Axis parameters for all four slots are loaded before any scale or plot limit
                    ' is read from them below.
                    AxisScaling.LoadAxisParams(e.Meta.HighGroup, e.Axis(e.Meta.HighGroup))
                    AxisScaling.LoadAxisParams(e.Meta.LowGroup, e.Axis(e.Meta.LowGroup))
                    AxisScaling.LoadAxisParams(e.Meta.LoNum, e.Axis(e.Meta.LoNum))
                    AxisScaling.LoadAxisParams(e.Meta.HiNum, e.Axis(e.Meta.HiNum))

                    ' The counts come from SpecialFunctions.Add applied to the source counts. The
                    ' name arrays are sized to these counts and filled from index 1, so index 0
                    ' stays unused.
                    e.BoxData.NumGroups = SpecialFunctions.Add(d.SPL.NumGroups, 1)
                    e.BoxData.NumGrp1s = SpecialFunctions.Add(d.SPL.NumGrp1s, 1)
                    e.BoxData.NumGrp2s = SpecialFunctions.Add(d.SPL.NumGrp2s, 1)
                    ReDim e.BoxData.GroupName(e.BoxData.NumGroups)
                    ReDim e.BoxData.Grp1Name(e.BoxData.NumGrp1s)
                    ReDim e.BoxData.Grp2Name(e.BoxData.NumGrp2s)

                    For i = 1 To e.BoxData.NumGroups
                        e.BoxData.GroupName(i) = d.SPL.GroupName(i)
                    Next
                    For i = 1 To e.BoxData.NumGrp1s
                        e.BoxData.Grp1Name(i) = d.SPL.Grp1Name(i)
                    Next
                    For i = 1 To e.BoxData.NumGrp2s
                        e.BoxData.Grp2Name(i) = d.SPL.Grp2Name(i)
                    Next

                    ' PlotData keeps the source group count directly, while BoxData holds the
                    ' count computed above.
                    e.PlotData.NumGroups = d.SPL.NumGroups
                    Dim k As Integer = 0

                    ' XYData has one slot per source row plus index 0. k counts the rows copied,
                    ' and the array is trimmed to k after the range scan.
                    Dim XYData(d.SPL.NumRows) As PlotArrayType
                    ' XMx and YMx are the axis scale settings, and PMn/PMx and YMn/YMx2 are the
                    ' plot limits. ValidateBoundedValue uses them to turn each raw group position
                    ' and Y into the XX and YY used in the loop.
                    Dim XMx As Integer = e.Axis(e.Meta.HighGroup).Scale
                    Dim YMx As Integer = e.Axis(e.Meta.LoNum).Scale
                    Dim PMn As Double = e.Axis(e.Meta.LowGroup).Ref.MinPlot
                    Dim PMx As Double = e.Axis(e.Meta.LowGroup).Ref.MaxPlot
                    Dim YMn As Double = e.Axis(e.Meta.LoNum).Ref.MinPlot
                    Dim YMx2 As Double = e.Axis(e.Meta.LoNum).Ref.MaxPlot

                    ' The range accumulators start at opposite extremes so the first real value
                    ' replaces both; for example, a first XX of 3 sets XW2 and XW3 to 3.
                    Dim XW2 As Double = 1.0E+308
                    Dim XW3 As Double = -1.0E+308
                    Dim YW2 As Double = 1.0E+308
                    Dim YW3 As Double = -1.0E+308
                    Dim DoTrim As Boolean = False

                    ' Sum and NegSum are cleared for every group pair, but the row loop only adds
                    ' into column 0. That gives one positive total and one non-positive total per
                    ' first-level group.
                    ReDim e.BoxData.Sum(e.BoxData.NumGrp1s, e.BoxData.NumGrp2s)
                    ReDim e.BoxData.NegSum(e.BoxData.NumGrp1s, e.BoxData.NumGrp2s)
                    For i = 0 To e.BoxData.NumGrp1s
                        For j = 0 To e.BoxData.NumGrp2s
                            e.BoxData.Sum(i, j) = 0.0#
                            e.BoxData.NegSum(i, j) = 0.0#
                        Next
                    Next
                    ' iGroup maps a (Grp1, Grp2) pair to its combined group number, and iGrp1 and
                    ' iGrp2 map back; when two rows share a key, the later row wins.
                    ReDim e.BoxData.iGroup(e.BoxData.NumGrp1s, e.BoxData.NumGrp2s)
                    ReDim e.BoxData.iGrp1(e.BoxData.NumGroups)
                    ReDim e.BoxData.iGrp2(e.BoxData.NumGroups)

                    ' The Y range is later rescaled from the data unless the init type is 2 or
                    ' custom limits are set. When a stored Y min/max is initialized, it seeds the
                    ' accumulators, so the data can only widen that range.
                    If d.SPL.GraphicsInitType <> 2 AndAlso e.AxisLimits.Custom = 0 Then DoTrim = True 'Compute min and max on data, do not use currents 
                    If d.YMinMax.Init = 1 Then
                        YW2 = d.YMinMax.Min
                        YW3 = d.YMinMax.Max
                    End If

                    Dim XX, YY As Double
                    Dim Exclude1, Exclude2 As Boolean
                    ' Each row passes through ValidateBoundedValue before it is stored, and its
                    ' validated Y feeds both the group sums and the Y range.
                    For ii = 1 To d.SPL.NumRows

                        Call PlotRenderer3.ValidateBoundedValue(d.XYData(ii).Grp1, XMx, PMn, PMx, XX, Exclude1)
                        Call PlotRenderer3.ValidateBoundedValue(d.XYData(ii).Y, YMx, YMn, YMx2, YY, Exclude2)

                        k += 1

                        With XYData(k)
                            .Group = d.XYData(ii).Group

                            .Grp1 = d.XYData(ii).Grp1
                            .Grp2 = d.XYData(ii).Grp2

                            e.BoxData.iGroup(.Grp1, .Grp2) = .Group
                            e.BoxData.iGrp1(.Group) = .Grp1
                            e.BoxData.iGrp2(.Group) = .Grp2

                            ' -1.7E+308 marks a missing Y: it is stored in the row but adds to
                            ' neither sum nor the Y range. A positive Y goes to Sum and a zero or
                            ' negative one to NegSum; for example, values 4, -1 and 3 in one group
                            ' give Sum 7 and NegSum -1.
                            If YY = -1.7E+308 Then 'Missing Y
                                'Do Nothing
                            ElseIf YY > 0.0# Then
                                e.BoxData.Sum(.Grp1, 0) += YY
                            Else
                                e.BoxData.NegSum(.Grp1, 0) += YY
                            End If

                            .X = XX
                            .Y = YY
                            ' The group position range is taken from every row, including rows
                            ' whose Y is missing.
                            If XX > XW3 Then XW3 = XX
                            If XX < XW2 Then XW2 = XX
                            If YY <> -1.7E+308 Then
                                ' Unstacked bars widen the range by each Y value. Stacked bars
                                ' (Stack = 2) use the running totals, so the range reaches the
                                ' tallest positive stack and the deepest negative one. With 4, -1
                                ' and 3 above, the stacked range ends at -1..7 instead of -1..4.
                                If e.BarS.Stack <> 2 Then
                                    If YY > YW3 Then YW3 = YY
                                    If YY < YW2 Then YW2 = YY
                                Else
                                    If e.BoxData.Sum(.Grp1, 0) > YW3 Then YW3 = e.BoxData.Sum(.Grp1, 0)
                                    If e.BoxData.Sum(.Grp1, 0) < YW2 Then YW2 = e.BoxData.Sum(.Grp1, 0)
                                    If e.BoxData.NegSum(.Grp1, 0) > YW3 Then YW3 = e.BoxData.NegSum(.Grp1, 0)
                                    If e.BoxData.NegSum(.Grp1, 0) < YW2 Then YW2 = e.BoxData.NegSum(.Grp1, 0)
                                End If
                            End If
                        End With
                    Next

                    ' k equals the row count here. With no rows, XX and YY still hold their
                    ' default 0, so both ranges fall back to 0..1.
                    e.PlotData.PointCount = k
                    If k = 0 Then
                        XW2 = XX
                        XW3 = XX + 1.0#
                        YW2 = YY
                        YW3 = YY + 1.0#
                    End If

                    ' Padding keeps the outer bars off the axis ends: one factor pads a full unit
                    ' on each side and two factors half a unit. Group positions 1..4 become 0..5
                    ' with one factor and 0.5..4.5 with two; other factor counts get no padding.
                    Select Case e.NumFactors
                        Case 1 : XW2 -= 1.0#
                            XW3 += 1.0#
                        Case 2
                            XW2 -= 0.5
                            XW3 += 0.5
                    End Select

                    ' Stacked bars fill from zero. Otherwise bars fill Down when all values are
                    ' non-negative with a positive maximum, Up when all are non-positive with a
                    ' negative minimum, and from Zero for mixed data; for example, a range of
                    ' -2..5 gives Zero.
                    If e.BarS.Stack = 2 Then 'Stacked
                        e.BarFillDirection = Enums._BarFillDirection.Zero
                    Else
                        'Determine general direction of bars ------------------------------------------
                        If YW3 > 0.0# And YW2 >= 0.0# Then
                            e.BarFillDirection = Enums._BarFillDirection.Down
                        ElseIf YW3 <= 0.0# And YW2 < 0.0# Then
                            e.BarFillDirection = Enums._BarFillDirection.Up
                        Else
                            e.BarFillDirection = Enums._BarFillDirection.Zero
                        End If

                    End If

                    ' The extension line text keeps a custom value only when bars are unstacked,
                    ' the line is custom and the text is numeric. In every other case it is reset
                    ' to the string table entry.
                    If e.BarS.Stack <> 2 Then
                        If e.CustomExtendLine Then
                            If Not IsNumeric(e.BarExtendLine.Txt) Then e.BarExtendLine.Txt = StringTable.ReadString(5922)
                        Else
                            e.BarExtendLine.Txt = StringTable.ReadString(5922)
                        End If
                    Else
                        e.BarExtendLine.Txt = StringTable.ReadString(5922)
                    End If
                    ' FillExtraLinesSingle builds the extension line list from that text, so the
                    ' text has to be settled before this call.
                    PlotFormFactory.FillExtraLinesSingle(e.NumExtensionLines, e.ExtensionLines, e.ExtensionLineAddEnds, e.BarExtendLine)

                    ' A custom extension line is brought into view by stretching the Y range to
                    ' its value; for example, data 2..8 with a line at 10 becomes 2..10. Only the
                    ' first extension line is checked.
                    If e.NumExtensionLines > 0 AndAlso e.CustomExtendLine Then
                        If YW3 < e.ExtensionLines(1).Value Then YW3 = e.ExtensionLines(1).Value
                        If YW2 > e.ExtensionLines(1).Value Then YW2 = e.ExtensionLines(1).Value
                    End If

                    ' The range is adjusted for bar fill only after the extension line has widened
                    ' it, so the adjustment sees both influences.
                    Call AdjustBarFillBounds(YW2, YW3, e)

                    If DoTrim Then
                        ' ScaleDataRange recomputes the Y range from the point count, the sums,
                        ' the numeric axis and the rows. The extension line widening and the fill
                        ' adjustment are then repeated so they still hold for the rescaled range.
                        Call ScaleDataRange(e.PlotData.PointCount, d.SPL.NumGrp1s, YW2, YW3, e.BoxData.Sum, e.BoxData.NegSum, e.Axis(e.Meta.LoNum), XYData, e.BarS.Stack)

                        If e.NumExtensionLines > 0 AndAlso e.CustomExtendLine Then
                            If YW3 < e.ExtensionLines(1).Value Then YW3 = e.ExtensionLines(1).Value
                            If YW2 > e.ExtensionLines(1).Value Then YW2 = e.ExtensionLines(1).Value
                        End If

                        Call AdjustBarFillBounds(YW2, YW3, e)
                    End If
                    ' Both group axes share the X range and both numeric axes the Y range, so each
                    ' pair of axes scales the same way.
                    e.Axis(e.Meta.HighGroup).Ref.DataMax = XW3
                    e.Axis(e.Meta.HighGroup).Ref.DataMin = XW2
                    e.Axis(e.Meta.LowGroup).Ref.DataMax = XW3
                    e.Axis(e.Meta.LowGroup).Ref.DataMin = XW2
                    e.Axis(e.Meta.LoNum).Ref.DataMax = YW3
                    e.Axis(e.Meta.LoNum).Ref.DataMin = YW2
                    e.Axis(e.Meta.HiNum).Ref.DataMax = YW3
                    e.Axis(e.Meta.HiNum).Ref.DataMin = YW2

                    ' Cancellation is checked between stages; returning here skips all drawing.
                    If g.CancellationPending Then Return
                    ' Only the k filled rows are kept, and their contents are preserved.
                    ReDim Preserve XYData(k)
                    ' Each axis' line and label activity is combined with the show flags of the
                    ' two axes of the other kind.
                    AxisScaling.SetAxisSideFlags(e.Axis(e.Meta.LowGroup).Line.Active, e.Axis(e.Meta.LowGroup).Ref.Active, e.Meta.ShowAxis(e.Meta.LoNum), e.Meta.ShowAxis(e.Meta.HiNum))
                    AxisScaling.SetAxisSideFlags(e.Axis(e.Meta.LoNum).Line.Active, e.Axis(e.Meta.LoNum).Ref.Active, e.Meta.ShowAxis(e.Meta.LowGroup), e.Meta.ShowAxis(e.Meta.HighGroup))
                    ' LogScale records each dimension's scale setting under the Xi and Yi indices
                    ' read after orientation handling.
                    e.PlotData.LogScale(Xi) = e.Axis(e.Meta.HighGroup).Scale
                    e.PlotData.LogScale(Yi) = e.Axis(e.Meta.LoNum).Scale

                    'Compute Axis Template and Ticks
                    PlotFormFactory.ApplyAxisScale(e.Axis(e.Meta.HighGroup), e.Axis(e.Meta.LowGroup), XW2, XW3, False)
                    ' Axis templates and ticks are computed from the final ranges: the group pair
                    ' from XW2..XW3 and the numeric pair from YW2..YW3.
                    PlotFormFactory.ApplyAxisScale(e.Axis(e.Meta.LoNum), e.Axis(e.Meta.HiNum), YW2, YW3, False)

                    ' Template text in the axis labels, the titles on the four fixed sides, the
                    ' comments and the legend labels is filled from the settings before anything
                    ' is measured, so measured sizes match the final text.
                    PlotRenderer3.FillTemplateText(e.Axis(e.Meta.HighGroup).Label, d.SPL)
                    PlotRenderer3.FillTemplateText(e.Axis(e.Meta.LowGroup).Label, d.SPL)
                    PlotRenderer3.FillTemplateText(e.Axis(e.Meta.LoNum).Label, d.SPL)
                    PlotRenderer3.FillTemplateText(e.Axis(e.Meta.HiNum).Label, d.SPL)

                    PlotRenderer3.FillTemplateText(e.Labs.Title1(GrpHorz), d.SPL)
                    PlotRenderer3.FillTemplateText(e.Labs.Title2(GrpHorz), d.SPL)

                    PlotRenderer3.FillTemplateText(e.Labs.Title1(NumHorz), d.SPL)
                    PlotRenderer3.FillTemplateText(e.Labs.Title2(NumHorz), d.SPL)

                    PlotRenderer3.FillTemplateText(e.Labs.Title1(LoVert), d.SPL)
                    PlotRenderer3.FillTemplateText(e.Labs.Title2(LoVert), d.SPL)

                    PlotRenderer3.FillTemplateText(e.Labs.Title1(HiVert), d.SPL)
                    PlotRenderer3.FillTemplateText(e.Labs.Title2(HiVert), d.SPL)

                    For j = 1 To e.Labs.NumComments
                        PlotRenderer3.FillTemplateText(e.Labs.Comments(j), d.SPL)
                    Next
                    PlotRenderer3.FillTemplateText(e.Legend.Label, d.SPL)
                    PlotRenderer3.FillTemplateText(e.Legend.Label2, d.SPL)

                    If g.CancellationPending Then Return

                    ' The numeric axes' ranges are completed here. The group axes are scaled
                    ' through ComputeAxisScale with the factor count and the graphics context.
                    PlotRenderer3.ComputeAxisRange(e.Axis(e.Meta.LoNum))
                    PlotRenderer3.ComputeAxisRange(e.Axis(e.Meta.HiNum))

                    Call LegendDrawing.ComputeAxisScale(e.NumFactors, e.Axis(e.Meta.HighGroup), d.SPL, Gfx, False)
                    Call LegendDrawing.ComputeAxisScale(e.NumFactors, e.Axis(e.Meta.LowGroup), d.SPL, Gfx, False)

                    ' Meta keeps each dimension's axis minimum and maximum, which feed the pixel
                    ' mappings computed after layout.
                    e.Meta.Max(Xi) = e.Axis(e.Meta.HighGroup).Ref.Maximum
                    e.Meta.Min(Xi) = e.Axis(e.Meta.HighGroup).Ref.Minimum
                    e.Meta.Max(Yi) = e.Axis(e.Meta.LoNum).Ref.Maximum
                    e.Meta.Min(Yi) = e.Axis(e.Meta.LoNum).Ref.Minimum

                    ' Labels on all four axes are measured against the graphics context before
                    ' layout runs.
                    ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.LoNum), Gfx, 0.0#)
                    ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.HiNum), Gfx, 0.0#)
                    ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.LowGroup), Gfx, 0.0#)
                    ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.HighGroup), Gfx, 0.0#)

                    ' Extra lines are built from the grid lines of the two vertical sides.
                    PlotFormFactory.BuildExtraLines(e.NumExtraLines, e.ExtraLines, e.ExtraLineAddEnds, e.GridLine1(LoVert), e.GridLine2(LoVert), e.GridLine1(HiVert), e.GridLine2(HiVert))

                    'Initialize Legend
                    If e.NumFactors = 1 Then
                        ' The first min(group count, DefaultStartIndex) legend entries are made
                        ' visible. One factor uses the first-level group count and any other
                        ' factor count uses the second-level count.
                        Dim TempD As Integer = SpecialFunctions.LesserOf(e.BoxData.NumGrp1s, GlobalSettings.DefaultStartIndex)
                        For i = 1 To TempD
                            e.Legend.GroupLabels(i).ShowGroup = True
                        Next
                        LegendLayout.UpdateGroupLegendVisibility(e.BoxData.NumGrp1s, False, e.Legend)
                    Else
                        Dim TempD As Integer = SpecialFunctions.LesserOf(e.BoxData.NumGrp2s, GlobalSettings.DefaultStartIndex)
                        For i = 1 To TempD
                            e.Legend.GroupLabels(i).ShowGroup = True
                        Next
                        LegendLayout.UpdateGroupLegendVisibility(e.BoxData.NumGrp2s, False, e.Legend)
                    End If

                    ' Legend entries are drawn in two passes. ReDim without Preserve discards the
                    ' pass-one entries and sizes a fresh array to their count plus 10 before pass
                    ' two fills it.
                    Call LegendLayout.LayoutLegendTitles(1, e.Legend, Gfx)
                    DrawLegendEntries(1, e, Gfx)
                    ReDim e.Legend.Entry(e.Legend.NumEntries + 10)
                    DrawLegendEntries(2, e, Gfx)

                    ' The legend is fitted into the data area before LayoutBarChart runs again
                    ' with the legend size known.
                    Call LegendLayout.FitLegendLayout(e.PlotData.DataWidth, e.PlotData.DataHeight, e.Legend)

                    If g.CancellationPending Then Return

                    LayoutBarChart(e, Gfx) 'Second pass at spacing since size of legend is known.....
                    ' The background covers the whole image from 0 to RightEdge and Bottom. The
                    ' interior spans the axis locations, each pushed outward by that side's
                    ' extension.
                    If e.PlotData.ShowBackgroundFill Then AxisHelper.FillRectangle(e.PlotData.BackgroundTransparency, e.PlotData.BackgroundFill, 0, e.Meta.RightEdge, 0, e.Meta.Bottom, Gfx)
                    If e.PlotData.ShowBackgroundFrame Then AxisHelper.DrawBoxOutline(e.PlotData.BackgroundFrame, 0, e.Meta.RightEdge, 0, e.Meta.Bottom, Gfx)
                    Dim XLe As Integer = e.Meta.AxisLoc(LoVert) - e.Meta.iExtend(LoVert)
                    Dim XRi As Integer = e.Meta.AxisLoc(HiVert) + e.Meta.iExtend(HiVert)
                    Dim YLo As Integer = e.Meta.AxisLoc(GrpHorz) - e.Meta.iExtend(GrpHorz)
                    Dim YHi As Integer = e.Meta.AxisLoc(NumHorz) + e.Meta.iExtend(NumHorz)
                    If e.PlotData.ShowInteriorFill Then AxisHelper.FillRectangle(e.PlotData.InteriorTransparency, e.PlotData.InteriorFill, XLe, XRi, YLo, YHi, Gfx)

                    ' Numeric values are mapped onto the span between the two group axes'
                    ' locations, and group positions onto the span between the two numeric axes'
                    ' locations, because each axis is placed on a side across the direction its
                    ' values run.
                    Dim pMnx As Double = e.Meta.Min(Yi)
                    Dim pMxx As Double = e.Meta.Max(Yi)
                    Dim dd2 As Double = SpecialFunctions.ConvertToDouble(e.Meta.AxisLoc(e.Meta.LowGroup), 0.0#)
                    Dim ee2 As Double = SpecialFunctions.ConvertToDouble(e.Meta.AxisLoc(e.Meta.HighGroup), 0.0#)
                    ChartRenderer2.ComputeSlopeIntercept(pMnx, pMxx, dd2, ee2, e.Meta.Intercept(Yi), e.Meta.Slope(Yi))

                    Dim XMinVal As Double = e.Meta.Min(Xi)
                    Dim XMaxVal As Double = e.Meta.Max(Xi)
                    Dim dd As Double = SpecialFunctions.ConvertToDouble(e.Meta.AxisLoc(e.Meta.LoNum), 0.0#)
                    Dim ee As Double = SpecialFunctions.ConvertToDouble(e.Meta.AxisLoc(e.Meta.HiNum), 0.0#)
                    ChartRenderer2.ComputeSlopeIntercept(XMinVal, XMaxVal, dd, ee, e.Meta.Intercept(Xi), e.Meta.Slope(Xi))

                    ' Each mapping is copied to both axes of its kind, so later draw calls on
                    ' either side use the same transform.
                    e.Axis(e.Meta.LowGroup).Intercept = e.Meta.Intercept(Xi)
                    e.Axis(e.Meta.LowGroup).Slope = e.Meta.Slope(Xi)
                    e.Axis(e.Meta.HighGroup).Intercept = e.Meta.Intercept(Xi)
                    e.Axis(e.Meta.HighGroup).Slope = e.Meta.Slope(Xi)

                    e.Axis(e.Meta.LoNum).Intercept = e.Meta.Intercept(Yi)
                    e.Axis(e.Meta.LoNum).Slope = e.Meta.Slope(Yi)
                    e.Axis(e.Meta.HiNum).Intercept = e.Meta.Intercept(Yi)
                    e.Axis(e.Meta.HiNum).Slope = e.Meta.Slope(Yi)

                    ' This is the last cancellation check before axis drawing begins.
                    If g.CancellationPending Then Return

                    ' All four axes get part -1 drawn before the ordered layers.
                    AxisHelper.DrawAxisPart(-1, e.Axis(e.Meta.LoVert), e.Meta, Gfx)
                    AxisHelper.DrawAxisPart(-1, e.Axis(e.Meta.HiVert), e.Meta, Gfx)
                    AxisHelper.DrawAxisPart(-1, e.Axis(e.Meta.HiHort), e.Meta, Gfx)
                    AxisHelper.DrawAxisPart(-1, e.Axis(e.Meta.LoHort), e.Meta, Gfx)
                    '===================================< FINAL PLOT AND AXIS DRAWING >================================
                    BuildBarOrder(e)
                    ' Bar order is built before bar data is loaded from the trimmed rows, and both
                    ' must finish before the layer loop draws bars.
                    LoadBarData(e, XYData)

                    Dim NumOrd, OrderVal() As Integer
                    ' FillIndexTable supplies the table that turns each Order entry into a layer
                    ' code, so drawing order follows the chart's Order list while the case codes
                    ' stay fixed.
                    PlotFormFactory.FillIndexTable(0, NumOrd, OrderVal)
                    For ii = 0 To e.NumOrder
                        ' Cancellation is checked before every layer, so an interrupted render
                        ' keeps the earlier layers in the metafile.
                        If g.CancellationPending Then Return
                        Dim OrdVal As Integer = OrderVal(e.Order(ii))
                        Select Case OrdVal
                            Case 0 'Titles and Subtitles
                                ' Titles are placed on fixed sides. Horizontal titles use both the
                                ' axis locations and the plot offsets of the two vertical sides,
                                ' and vertical titles span the two horizontal axis locations.
                                Call PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.iPlot(LoVert), e.Meta.iPlot(HiVert), e.Meta.Title1(GrpHorz), GrpHorz, e.Labs.Title1(GrpHorz), Gfx)
                                Call PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.iPlot(LoVert), e.Meta.iPlot(HiVert), e.Meta.Title2(GrpHorz), GrpHorz, e.Labs.Title2(GrpHorz), Gfx)
                                'Numhorz is the 'number' axis withing groups
                                Call PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.iPlot(LoVert), e.Meta.iPlot(HiVert), e.Meta.Title1(NumHorz), NumHorz, e.Labs.Title1(NumHorz), Gfx)
                                Call PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.iPlot(LoVert), e.Meta.iPlot(HiVert), e.Meta.Title2(NumHorz), NumHorz, e.Labs.Title2(NumHorz), Gfx)

                                Call PlotRenderer3.DrawTextLine(e.Meta.Title1(LoVert), e.Meta.AxisLoc(GrpHorz), e.Meta.AxisLoc(NumHorz), LoVert, e.Labs.Title1(LoVert), Gfx)
                                Call PlotRenderer3.DrawTextLine(e.Meta.Title2(LoVert), e.Meta.AxisLoc(GrpHorz), e.Meta.AxisLoc(NumHorz), LoVert, e.Labs.Title2(LoVert), Gfx)
                                Call PlotRenderer3.DrawTextLine(e.Meta.Title1(HiVert), e.Meta.AxisLoc(GrpHorz), e.Meta.AxisLoc(NumHorz), HiVert, e.Labs.Title1(HiVert), Gfx)
                                Call PlotRenderer3.DrawTextLine(e.Meta.Title2(HiVert), e.Meta.AxisLoc(GrpHorz), e.Meta.AxisLoc(NumHorz), HiVert, e.Labs.Title2(HiVert), Gfx)
                            Case 1
                                ' Axis labels are drawn through the side indices, so in a rotated
                                ' chart the swapped axes still label the side they now occupy.
                                Call PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.AxisLabelLoc(GrpHorz), e.Meta.HiHort, e.Axis(e.Meta.HiHort).Label, Gfx)
                                Call PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.AxisLoc(LoVert), e.Meta.AxisLoc(HiVert), e.Meta.AxisLabelLoc(NumHorz), e.Meta.LoHort, e.Axis(e.Meta.LoHort).Label, Gfx)
                                Call PlotRenderer3.DrawTextLine(e.Meta.AxisLabelLoc(LoVert), e.Meta.AxisLoc(GrpHorz), e.Meta.AxisLoc(NumHorz), e.Meta.LoVert, e.Axis(e.Meta.LoVert).Label, Gfx)
                                Call PlotRenderer3.DrawTextLine(e.Meta.AxisLabelLoc(HiVert), e.Meta.AxisLoc(GrpHorz), e.Meta.AxisLoc(NumHorz), e.Meta.HiVert, e.Axis(e.Meta.HiVert).Label, Gfx)

                            Case 2 'Major and minor grid lines, hi,low horz, full vertical
                                Dim TF0 As Boolean = False
                                ' Only one horizontal grid is drawn: the high side's if it has a
                                ' major or minor grid, otherwise the low side's.
                                If e.Axis(e.Meta.HiHort).GridMajor.Active Then TF0 = True
                                If e.Axis(e.Meta.HiHort).GridMinor.Active Then TF0 = True
                                If TF0 Then Call AxisHelper.DrawAxisPart(2, e.Axis(e.Meta.HiHort), e.Meta, Gfx)

                                If Not TF0 Then 'check lo horz
                                    If e.Axis(e.Meta.LoHort).GridMajor.Active Then TF0 = True
                                    If e.Axis(e.Meta.LoHort).GridMinor.Active Then TF0 = True
                                    If TF0 Then Call AxisHelper.DrawAxisPart(2, e.Axis(e.Meta.LoHort), e.Meta, Gfx)
                                End If
                                ' Extra lines of kind 0 are drawn with the grid layer, positioned
                                ' through the low vertical and high horizontal axes.
                                Call AxisHelper.DrawExtraLines2(0, e.Meta, e.NumExtraLines, e.ExtraLines, e.ExtraLineAddEnds, e.Axis(e.Meta.LoVert), e.Axis(e.Meta.HiHort), Gfx)

                            Case 3
                                Dim TF0 As Boolean = False
                                ' The vertical grid follows the same rule as the horizontal one:
                                ' the low side first, then the high side only when the low side
                                ' has no grid.
                                If e.Axis(e.Meta.LoVert).GridMajor.Active Then TF0 = True
                                If e.Axis(e.Meta.LoVert).GridMinor.Active Then TF0 = True
                                If TF0 Then Call AxisHelper.DrawAxisPart(3, e.Axis(e.Meta.LoVert), e.Meta, Gfx)

                                If Not TF0 Then
                                    If e.Axis(e.Meta.HiVert).GridMajor.Active Then TF0 = True
                                    If e.Axis(e.Meta.HiVert).GridMinor.Active Then TF0 = True
                                    If TF0 Then Call AxisHelper.DrawAxisPart(3, e.Axis(e.Meta.HiVert), e.Meta, Gfx)
                                End If
                                Call AxisHelper.DrawExtraLines2(1, e.Meta, e.NumExtraLines, e.ExtraLines, e.ExtraLineAddEnds, e.Axis(e.Meta.LoVert), e.Axis(e.Meta.HiHort), Gfx)

                            Case 11
                                Dim TempAxis As Enums._Axis
                                ' Extension lines are drawn only when the line is active and at
                                ' least one exists. They run along X in rotated charts and along Y
                                ' otherwise, and ShouldDrawExtensionLines must also return true.
                                If e.BarExtendLine.Active = 1 And e.NumExtensionLines > 0 Then
                                    If e.Meta.Rotated Then
                                        TempAxis = Enums._Axis.X
                                    Else
                                        TempAxis = Enums._Axis.Y
                                    End If
                                    If ShouldDrawExtensionLines(e) Then AxisHelper.DrawExtraLines2(TempAxis, e.Meta, e.NumExtensionLines, e.ExtensionLines, e.ExtensionLineAddEnds, e.Axis(e.Meta.LoVert), e.Axis(e.Meta.HiHort), Gfx)
                                End If

                            Case 4 'Draw full horizontal axis for both hi and low and for the group axis.

                                ' Each horizontal axis line is drawn only when its Line.Active
                                ' flag is 1.
                                If e.Axis(e.Meta.HiHort).Line.Active = 1 Then Call AxisHelper.DrawAxisPart(4, e.Axis(e.Meta.HiHort), e.Meta, Gfx)
                                If e.Axis(e.Meta.LoHort).Line.Active = 1 Then Call AxisHelper.DrawAxisPart(4, e.Axis(e.Meta.LoHort), e.Meta, Gfx)

                            Case 5 'Draw axis values 
                                ' Horizontal axis labels are reversed only when reversal is
                                ' requested and orientation is 0.
                                Dim TempB As Boolean = e.ReverseGroupAxisOrder AndAlso e.PlotData.Orientation = 0
                                If e.Axis(e.Meta.HiHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.HiHort), Gfx, TempB)
                                If e.Axis(e.Meta.LoHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.LoHort), Gfx, TempB)

                            Case 6 'Draw maximum limits all axis
                                Dim TF1 As Boolean = False
                                ' Tick marks for a side are drawn when either its major or its
                                ' minor ticks are active; each horizontal side is checked on its
                                ' own.
                                If e.Axis(e.Meta.HiHort).TickMajor.Active Then TF1 = True
                                If e.Axis(e.Meta.HiHort).TickMinor.Active Then TF1 = True
                                If TF1 Then Call AxisHelper.DrawAxisPart(6, e.Axis(e.Meta.HiHort), e.Meta, Gfx)

                                TF1 = False
                                If e.Axis(e.Meta.LoHort).TickMajor.Active Then TF1 = True
                                If e.Axis(e.Meta.LoHort).TickMinor.Active Then TF1 = True
                                If TF1 Then Call AxisHelper.DrawAxisPart(6, e.Axis(e.Meta.LoHort), e.Meta, Gfx)

                            Case 7 'Draw full vertical axis for both lo and hi axes
                                If e.Axis(e.Meta.LoVert).Line.Active = 1 Then Call AxisHelper.DrawAxisPart(7, e.Axis(e.Meta.LoVert), e.Meta, Gfx)
                                If e.Axis(e.Meta.HiVert).Line.Active = 1 Then Call AxisHelper.DrawAxisPart(7, e.Axis(e.Meta.HiVert), e.Meta, Gfx)

                            Case 8 'Draw axis values 
                                Dim TFground As Boolean
                                ' Vertical axis labels are reversed only in orientation 1, and
                                ' never when ReverseGroupAxisOrder is set.
                                If e.ReverseGroupAxisOrder Then TFground = False Else TFground = (e.PlotData.Orientation = 1)
                                If e.Axis(e.Meta.LoVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.LoVert), Gfx, TFground)
                                If e.Axis(e.Meta.HiVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.HiVert), Gfx, TFground)

                            Case 9 'Draw maximum limits all axis
                                Dim TF3 As Boolean = False
                                ' Vertical tick marks follow the same rule: each vertical side
                                ' draws when either tick kind is active.
                                If e.Axis(e.Meta.LoVert).TickMajor.Active Then TF3 = True
                                If e.Axis(e.Meta.LoVert).TickMinor.Active Then TF3 = True
                                If TF3 Then Call AxisHelper.DrawAxisPart(9, e.Axis(e.Meta.LoVert), e.Meta, Gfx)

                                TF3 = False
                                If e.Axis(e.Meta.HiVert).TickMajor.Active Then TF3 = True
                                If e.Axis(e.Meta.HiVert).TickMinor.Active Then TF3 = True
                                If TF3 Then Call AxisHelper.DrawAxisPart(9, e.Axis(e.Meta.HiVert), e.Meta, Gfx)

                            Case 12
                                ' Codes 12 to 14 draw bar layers. PlotKind.Second charts draw
                                ' symbols from the trimmed rows, and every other plot type draws
                                ' from the loaded bar data.
                                If e.PlotType = PlotKind.Second Then
                                    Call DrawBarSymbols(OrdVal, e, XYData, Gfx)
                                Else
                                    Call DrawBarLayer(OrdVal, e, Gfx)
                                End If

                            Case 13
                                If e.PlotType = PlotKind.Second Then
                                    Call DrawBarSymbols(OrdVal, e, XYData, Gfx)
                                Else
                                    Call DrawBarLayer(OrdVal, e, Gfx)
                                End If

                            Case 14
                                If e.PlotType = PlotKind.Second Then
                                    Call DrawBarSymbols(OrdVal, e, XYData, Gfx)
                                Else
                                    Call DrawBarLayer(OrdVal, e, Gfx)
                                End If

                            Case 10 'Draw points
                                ' Code 10 draws only when connecting lines between or within means
                                ' are requested; the Integer flag is tested as a Boolean.
                                Dim IPlot2 As Integer = 0
                                If e.BarS.ShowConnectBetweenMeans Then IPlot2 = 1
                                If e.BarS.ShowConnectWithinMeans Then IPlot2 = 1

                                If IPlot2 Then
                                    If e.PlotType = PlotKind.Second Then
                                        Call DrawBarSymbols(OrdVal, e, XYData, Gfx)
                                    Else
                                        Call DrawBarLayer(OrdVal, e, Gfx)
                                    End If
                                End If

                            Case 15 'Draw active lines
                                ' Active lines are placed using the rotation flag and the low
                                ' vertical and high horizontal axes.
                                If e.NumLines > 0 Then AxisHelper.DrawActiveLines(e.Meta.Rotated, e.NumLines, e.Line, e.Meta, e.Axis(e.Meta.LoVert), e.Axis(e.Meta.HiHort), Gfx)
                            Case 16 'Draw active symbols
                                ' Extra symbols are drawn only when at least one reference exists.
                                If e.ExtraSymbols.NumRefs > 0 Then Call DrawExtraSymbols(e, Gfx)
                            Case 17
                                ' Comments are drawn in index order from 1, each placed through
                                ' the low vertical and low horizontal axes.
                                For Ib = 1 To e.Labs.NumComments
                                    AxisHelper.DrawComment(e.Meta.Rotated, e.Labs.Comments(Ib), e.Axis(e.Meta.LoVert), e.Axis(e.Meta.LoHort), e.Meta, Gfx)
                                Next

                            Case 18
                                ' The legend is drawn last in this table, and only when ShowLegend
                                ' is set.
                                If e.Legend.ShowLegend Then Call DrawLegend(e, Gfx)
                        End Select
                    Next

                End Using
            End Using
        End With

    End Sub

End Module
End Namespace
