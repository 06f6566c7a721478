' Builds a 3D bar, dot or stacked chart on a Nevron NChartControl from box-plot rows and a
' serialised settings text. Depending on the entry point, the chart is either written to a PNG
' file or redrawn on a live control. ShowNotesAndEditor records the output name and can open
' BarChart3DFrm for editing. It then calls ExportChartImage, which restores a BarChart3DStructure
' from the text and draws on a fresh control. RedrawChart runs the same drawing on an existing
' control, with retries. Build computes ranges, fill direction and reference value into the
' settings it receives and then calls BuildChart, which maps them onto Nevron axes, strips,
' series, legend, lighting and projection.
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Chart.Windows
Imports Nevron.GraphicsCore
Imports ZENDEZO
Imports ZENDEZO.Enums

Namespace Reporting
Module BarChart3DBuilder

    ''' <summary>
    ''' Renders one chart off-screen and saves it as a PNG to boxData.SPL.MetaFileName. Settings
    ''' come only from boxData.InString, so the caller must store the final text there first, as
    ''' ShowNotesAndEditor does. The image size is the fitted PlotWidth by PlotHeight at the current
    ''' user's DPI.
    ''' </summary>
    Private Sub ExportChartImage(ByVal formType As _FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByRef boxData As LegendDrawing.BoxPlotInStructure)
        Dim settings As New BarChart3DStructure
        Dim dpiY, dpiX, height, width As Integer
        ' PlotType is set before LoadFromString because a text too short to parse falls back to
        ' SetFormType, whose bar defaults in InitBarStructure depend on PlotType.
        settings.PlotType = plotKind
        settings.LoadFromString(formType, boxData.InString)
        ' A new control is made for each export, so the image does not pick up state left on an
        ' on-screen chart.
        Dim chartControl As New NChartControl
        ' Build writes computed ranges, fill direction and reference value into settings.
        ' FitChartToContent then sizes the chart from settings.PD, Legend, PlotWidth and
        ' PlotHeight, so it has to run after Build.
        Build(boxData, settings, chartControl)
        ChartBuilder.FitChartToContent(settings.PD, settings.Legend, settings.PlotWidth, settings.PlotHeight, chartControl, True)
        dpiY = CInt(GlobalSettings.CurrentUserInfo.DpiY)
        dpiX = CInt(GlobalSettings.CurrentUserInfo.DpiX)
        height = settings.PlotHeight
        width = settings.PlotWidth
        ' When GlobalSettings.LineWidth is non-zero, the image is rendered at four times the size
        ' and four times the resolution, which keeps the physical size and adds pixels. For
        ' example, 600 by 400 at 96 dpi becomes 2400 by 1600 at 384 dpi.
        If GlobalSettings.LineWidth <> 0 Then
            dpiY = 4 * dpiY
            dpiX = 4 * dpiX
            height = 4 * height
            width = 4 * width
        End If
        chartControl.ImageExporter.SaveToFile(boxData.SPL.MetaFileName, New NSize(width, height), New NResolution(dpiX, dpiY), New NPngImageFormat)
        chartControl.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the chart on a live control. Each attempt clears the control, restores the render
    ''' surface and the selector and trackball tools, and builds from copies of the settings and
    ''' data. A failed attempt is caught, the control is reset the same way, and the loop tries
    ''' again. After the fifth failure it stops without rethrowing, leaving an empty control with
    ''' its tools. When ReInitPD is True, the chart is refitted after a successful build.
    ''' </summary>
    Public Sub RedrawChart(ByRef settings As BarChart3DStructure, ByRef boxData As LegendDrawing.BoxPlotInStructure, ByRef chartControl As NChartControl, ByVal ReInitPD As Boolean)
        Dim attempt As Integer = 0
        ' Layout is suspended for the whole loop, so the repeated Clear and rebuild steps do not
        ' trigger intermediate layouts. ResumeLayout and Refresh run once at the end, whether or
        ' not any attempt succeeded.
        chartControl.SuspendLayout()
        Do
            Try
                attempt += 1
                chartControl.Clear()
                ChartBuilder.SetRenderSurface(boxData.SPL.NumRows, chartControl)
                chartControl.Controller.Tools.Add(New NSelectorTool)
                chartControl.Controller.Tools.Add(New NTrackballTool)
                ' BarChart3DStructure.Clone rebuilds each array and copies each field, so
                ' BarFillDirection, BarReferenceValue and the other values Build writes land on
                ' the copy. Every attempt therefore starts from the caller's settings unchanged.
                ' boxData is likewise passed as its own Clone.
                Dim chartCopy As BarChart3DStructure = CType(settings.Clone(), BarChart3DStructure)
                Dim boxCopy As LegendDrawing.BoxPlotInStructure = CType(boxData.Clone(), LegendDrawing.BoxPlotInStructure)
                Build(boxCopy, chartCopy, chartControl)
                ' Fitting is applied to the caller's settings, not to the copy that Build just
                ' worked on.
                If ReInitPD = True Then ChartBuilder.FitChartToContent(settings.PD, settings.Legend, settings.PlotWidth, settings.PlotHeight, chartControl, True)
                Exit Do
            Catch ex As Exception
                chartControl.Clear()
                ChartBuilder.SetRenderSurface(boxData.SPL.NumRows, chartControl)
                chartControl.Controller.Tools.Add(New NSelectorTool)
                chartControl.Controller.Tools.Add(New NTrackballTool)
                ' attempt counts every try including the first, so at most five builds are made.
                If attempt >= 5 Then Exit Do
            End Try
        Loop
        chartControl.ResumeLayout()
        chartControl.Refresh()
    End Sub

    ''' <summary>
    ''' Prepares settings and then draws. It takes the x range from each row's Grp1 and the y range
    ''' from validated Y values, or from per-group running totals when Stack is 2. It then pads the
    ''' range, optionally rescales the data onto nice axis values and stores ranges on the five
    ''' axes. Next it resolves texts and axis scales, picks the bar reference value and legend
    ''' groups, and finally calls BuildChart. settings and boxData.XYData are modified in place.
    ''' </summary>
    Friend Sub Build(ByRef boxData As LegendDrawing.BoxPlotInStructure, ByRef settings As BarChart3DStructure, ByRef chartControl As NChartControl)
        If PathHelper.IsEmptyName(boxData.SPL.MetaFileName) <> 0 Then
            PathHelper.SetDefaultName(boxData.SPL.MetaFileName)
        End If
        settings.PD.InitializeOrientation()
        AxisHelper.ApplyAxisLabels(settings.Axis, boxData.SPL.Labels)
        PlotFormFactory.SyncOppositeAxes(settings.Axis(3), settings.Axis(0))
        PlotFormFactory.SyncOppositeAxes(settings.Axis(2), settings.Axis(1))
        AxisScaling.LoadAxisParams(3, settings.Axis(3))
        AxisScaling.LoadAxisParams(2, settings.Axis(2))
        AxisScaling.LoadAxisParams(0, settings.Axis(0))
        AxisScaling.LoadAxisParams(1, settings.Axis(1))
        AxisScaling.LoadAxisParams(4, settings.Axis(4))
        Dim canvas As Graphics = Nothing
        Dim i, legendCount As Integer
        Dim count As Integer = 0
        Dim xMin, xMax, yMin, yMax, zMin, zMax As Double
        Dim xValue, yValue As Double
        Dim isValid, rescale As Boolean
        Dim positiveSums As Double(,), negativeSums As Double(,)
        ' The y-axis scale type and plot limits are read once, before the loop, and used to
        ' validate every row. Later changes to Axis(0) in this method do not affect validation.
        Dim yScale As Integer = settings.Axis(0).Scale
        Dim yMinPlot As Double = settings.Axis(0).Ref.MinPlot
        Dim yMaxPlot As Double = settings.Axis(0).Ref.MaxPlot
        ' Minima start at 1e308 and maxima at -1e308, so the first value seen replaces both.
        xMin = 1.0E+308
        xMax = -1.0E+308
        yMin = 1.0E+308
        yMax = -1.0E+308
        zMin = 1.0E+308
        zMax = -1.0E+308
        rescale = False
        ' The totals are sized from both group counts and zeroed, but only column 0 is used. Each
        ' row adds its value at (Grp1, 0), so Grp1 must lie between 0 and NumGrp1s.
        positiveSums = New Double(boxData.SPL.NumGrp1s, boxData.SPL.NumGrp2s) {}
        negativeSums = New Double(boxData.SPL.NumGrp1s, boxData.SPL.NumGrp2s) {}
        i = 0
        While i <= boxData.SPL.NumGrp1s
            Dim k As Integer = 0
            While k <= boxData.SPL.NumGrp2s
                positiveSums(i, k) = 0.0
                negativeSums(i, k) = 0.0
                k += 1
            End While
            i += 1
        End While
        ' Rescaling onto nice axis values happens only when the limits are not custom and
        ' GraphicsInitType is not 2. ShowNotesAndEditor sets GraphicsInitType to 2 before it
        ' exports, so charts exported through that path are not rescaled.
        If boxData.SPL.GraphicsInitType <> 2 Then
            If settings.Ex.Custom = 0 Then rescale = True
        End If
        ' A preset range from YMinMax seeds yMin and yMax, so data values can only widen it.
        If boxData.YMinMax.Init = 1 Then
            yMin = boxData.YMinMax.Min
            yMax = boxData.YMinMax.Max
        End If
        i = 1
        ' XYData is read from index 1 to NumRows. count ends equal to NumRows whenever that is
        ' positive, because every row is counted, valid or not.
        While i <= boxData.SPL.NumRows
            With boxData.XYData(i)
                ' The code treats a returned value of -1.7E+308 as rejected. Such a row gets Y =
                ' NaN and stays out of the totals and the y range, but its Grp1 still widens the x
                ' range.
                PlotRenderer3.ValidateBoundedValue(.Y, yScale, yMinPlot, yMaxPlot, yValue, isValid)
                count += 1
                If yValue = -1.7E+308 Then
                    .Y = Double.NaN
                Else
                    ' A value of zero goes to negativeSums, which leaves both totals unchanged.
                    If yValue > 0 Then
                        positiveSums(.Grp1, 0) += yValue
                    Else
                        negativeSums(.Grp1, 0) += yValue
                    End If
                End If
                ' The x position is the row's Grp1 number, so the group numbers themselves define
                ' the x range.
                xValue = .Grp1
                If xValue > xMax Then xMax = xValue
                If xValue < xMin Then xMin = xValue
                If yValue <> -1.7E+308 Then
                    ' Unstacked charts track individual values. With Stack = 2 the range follows
                    ' both running totals of the row's group, so zero ends inside the range once
                    ' any value is valid. Example: group 1 rows 3, 4, -2 give positive totals 3
                    ' then 7 and a negative total of -2. The untouched negative total of 0 pulls
                    ' yMin to 0 on the first row, and the range ends at -2 to 7.
                    If settings.BarS.Stack <> 2 Then
                        If yValue > yMax Then yMax = yValue
                        If yValue < yMin Then yMin = yValue
                    Else
                        If positiveSums(.Grp1, 0) > yMax Then yMax = positiveSums(.Grp1, 0)
                        If positiveSums(.Grp1, 0) < yMin Then yMin = positiveSums(.Grp1, 0)
                        If negativeSums(.Grp1, 0) > yMax Then yMax = negativeSums(.Grp1, 0)
                        If negativeSums(.Grp1, 0) < yMin Then yMin = negativeSums(.Grp1, 0)
                    End If
                End If
            End With
            i += 1
        End While
        ' PD.PointCount records all rows, valid or not, and RescaleData later walks exactly that
        ' many rows.
        settings.PD.PointCount = count
        ' With no rows, xValue and yValue still hold their default of 0. That gives ranges of 0 to
        ' 1 on both axes, so scaling always has a non-empty span.
        If count = 0 Then
            xMin = xValue
            xMax = xValue + 1
            yMin = yValue
            yMax = yValue + 1
        End If
        ' Category positions get a margin on each side. One factor widens the range by a whole
        ' unit, two factors by half a unit, and any other count adds nothing. Example: Grp1 from 1
        ' to 4 becomes 0 to 5 with one factor, or 0.5 to 4.5 with two.
        Select Case settings.NumFactors
            Case 1 : xMin -= 1 : xMax += 1
            Case 2 : xMin -= 0.5 : xMax += 0.5
        End Select
        ' The depth range is fixed at 0 to 1 here. BuildChart only configures the depth axis for
        ' two factors.
        zMin = 0
        zMax = 1
        ' Fill direction follows the sign of the range. Some positive values and none negative
        ' give Down, some negative and none positive give Up, and mixed, all-zero or stacked data
        ' give Zero. Example: 2 to 8 gives Down, -5 to -1 gives Up, and -3 to 4 gives Zero.
        ' PadValueRange reads this value, so it must be set before padding.
        If settings.BarS.Stack = 2 Then
            settings.BarFillDirection = _BarFillDirection.Zero
        ElseIf (yMax > 0) And (yMin >= 0) Then
            settings.BarFillDirection = _BarFillDirection.Down
        ElseIf (yMax <= 0) And (yMin < 0) Then
            settings.BarFillDirection = _BarFillDirection.Up
        Else
            settings.BarFillDirection = _BarFillDirection.Zero
        End If
        ' The reference text keeps its own value only when a custom reference is enabled on an
        ' unstacked chart and the text is numeric. Otherwise it is reset to the string-table
        ' default, and stacked charts always take the default.
        If settings.BarS.Stack <> 2 Then
            If settings.UseCustomReferenceValue Then
                If IsNumeric(settings.ReferenceValueFrame.Txt) = False Then settings.ReferenceValueFrame.Txt = StringTable.ReadString(5922)
            Else
                settings.ReferenceValueFrame.Txt = StringTable.ReadString(5922)
            End If
        Else
            settings.ReferenceValueFrame.Txt = StringTable.ReadString(5922)
        End If
        ' The lines built from the reference frame are read at index 1 right after this call. When
        ' a custom reference applies, that value is pulled into the y range. Example: data from 5
        ' to 20 with a reference at 0 becomes 0 to 20.
        PlotFormFactory.FillExtraLinesSingle(settings.NumExtensionLines, settings.ExtensionLines, settings.ExtensionLineAddEnds, settings.ReferenceValueFrame)
        If settings.NumExtensionLines > 0 AndAlso settings.UseCustomReferenceValue Then
            If yMax < settings.ExtensionLines(1).Value Then yMax = settings.ExtensionLines(1).Value
            If yMin > settings.ExtensionLines(1).Value Then yMin = settings.ExtensionLines(1).Value
        End If
        ' Padding is applied to the raw range and, when rescaling, again to the rescaled range.
        ' The reference value is re-included in between because RescaleData recomputes yMin and
        ' yMax.
        PadValueRange(yMin, yMax, settings)
        If rescale = True Then
            ' RescaleData rewrites each non-missing Y in boxData.XYData and recomputes yMin and
            ' yMax from the new values. With Stack = 2 it also replaces both total arrays.
            RescaleData(settings.PD.PointCount, boxData.SPL.NumGrp1s, yMin, yMax, positiveSums, negativeSums, settings.Axis(0), boxData.XYData, settings.BarS.Stack)
            If settings.NumExtensionLines > 0 AndAlso settings.UseCustomReferenceValue Then
                If yMax < settings.ExtensionLines(1).Value Then yMax = settings.ExtensionLines(1).Value
                If yMin > settings.ExtensionLines(1).Value Then yMin = settings.ExtensionLines(1).Value
            End If
            PadValueRange(yMin, yMax, settings)
        End If
        ' Axes 3 and 2 receive the category range, 0 and 1 the value range, and 4 the fixed depth
        ' range. BuildChart maps them to the secondary X, primary X, primary Y, secondary Y and
        ' depth axes.
        settings.Axis(3).Ref.DataMax = xMax : settings.Axis(3).Ref.DataMin = xMin : settings.Axis(2).Ref.DataMax = xMax
        settings.Axis(2).Ref.DataMin = xMin
        settings.Axis(0).Ref.DataMax = yMax
        settings.Axis(0).Ref.DataMin = yMin
        settings.Axis(1).Ref.DataMax = yMax
        settings.Axis(1).Ref.DataMin = yMin
        settings.Axis(4).Ref.DataMax = zMax
        settings.Axis(4).Ref.DataMin = zMin
        ' The plot's log-scale flags for its X and Y indices copy the Scale setting of axes 3 and
        ' 0.
        settings.PD.LogScale(settings.PD.IndexX) = settings.Axis(3).Scale
        settings.PD.LogScale(settings.PD.IndexY) = settings.Axis(0).Scale
        ' Each axis pair is scaled with its data range; the depth axis is passed as its own
        ' partner.
        PlotFormFactory.ApplyAxisScale(settings.Axis(3), settings.Axis(2), xMin, xMax, True)
        PlotFormFactory.ApplyAxisScale(settings.Axis(0), settings.Axis(1), yMin, yMax, True)
        PlotFormFactory.ApplyAxisScale(settings.Axis(4), settings.Axis(4), zMin, zMax, True)
        ' Every text that can appear on the chart goes through FillTemplateText with the same SPL
        ' before layout is measured. That covers the five axis labels, both titles for indices 0
        ' to 4, comments 1 to NumComments and both legend labels.
        PlotRenderer3.FillTemplateText(settings.Axis(3).Label, boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Axis(2).Label, boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Axis(0).Label, boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Axis(1).Label, boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Axis(4).Label, boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title1(2), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title2(2), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title1(3), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title2(3), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title1(0), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title2(0), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title1(1), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title2(1), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title1(4), boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Labs.Title2(4), boxData.SPL)
        For i = 1 To settings.Labs.NumComments
            PlotRenderer3.FillTemplateText(settings.Labs.Comments(i), boxData.SPL)
        Next
        PlotRenderer3.FillTemplateText(settings.Legend.Label, boxData.SPL)
        PlotRenderer3.FillTemplateText(settings.Legend.Label2, boxData.SPL)
        ' Axis ranges are computed before the category axes are scaled and before any labels are
        ' measured. The depth axis gets the same steps only for two factors, and its
        ' ComputeAxisScale call passes True where the others pass False.
        PlotRenderer3.ComputeAxisRange(settings.Axis(0))
        PlotRenderer3.ComputeAxisRange(settings.Axis(1))
        PlotRenderer3.ComputeAxisRange(settings.Axis(3))
        PlotRenderer3.ComputeAxisRange(settings.Axis(2))
        PlotRenderer3.ComputeAxisRange(settings.Axis(0))
        PlotRenderer3.ComputeAxisRange(settings.Axis(1))
        LegendDrawing.ComputeAxisScale(settings.NumFactors, settings.Axis(2), boxData.SPL, canvas, False)
        LegendDrawing.ComputeAxisScale(settings.NumFactors, settings.Axis(3), boxData.SPL, canvas, False)
        ForestPlotRenderer.MeasureAxisLabels(settings.Axis(2), canvas, 0.0)
        ForestPlotRenderer.MeasureAxisLabels(settings.Axis(3), canvas, 0.0)
        ForestPlotRenderer.MeasureAxisLabels(settings.Axis(0), canvas, 0.0)
        ForestPlotRenderer.MeasureAxisLabels(settings.Axis(1), canvas, 0.0)
        If settings.NumFactors = 2 Then
            PlotRenderer3.ComputeAxisRange(settings.Axis(4))
            LegendDrawing.ComputeAxisScale(settings.NumFactors, settings.Axis(4), boxData.SPL, canvas, True)
            ForestPlotRenderer.MeasureAxisLabels(settings.Axis(4), canvas, 0.0)
        End If
        ' Bar reference value: the parsed custom text when enabled. Otherwise it is the axis
        ' maximum for an all-negative axis, 0 for an axis crossing zero, the minimum for a
        ' non-negative axis, and 0 otherwise. Example: an axis from 10 to 50 gives 10, -20 to 30
        ' gives 0, and -40 to -5 gives -5. It reads the axis range computed above, so it must
        ' follow ComputeAxisRange.
        If settings.UseCustomReferenceValue <> _YesNo.No Then
            settings.BarReferenceValue = SpecialFunctions.ToDouble2(settings.ReferenceValueFrame.Txt)
        ElseIf (settings.Axis(0).Ref.Minimum < 0) And (settings.Axis(0).Ref.Maximum <= 0) Then
            settings.BarReferenceValue = settings.Axis(0).Ref.Maximum
        ElseIf (settings.Axis(0).Ref.Minimum < 0) And (settings.Axis(0).Ref.Maximum > 0) Then
            settings.BarReferenceValue = 0
        ElseIf (settings.Axis(0).Ref.Minimum >= 0) And (settings.Axis(0).Ref.Maximum > 0) Then
            settings.BarReferenceValue = settings.Axis(0).Ref.Minimum
        Else
            settings.BarReferenceValue = 0
        End If
        ' Group labels from 1 up to the count returned by MinOf are switched on. One factor uses
        ' the Grp1 count and two factors the Grp2 count, each paired with
        ' GlobalSettings.DefaultStartIndex.
        If settings.NumFactors = 1 Then
            legendCount = SpecialFunctions.MinOf(boxData.SPL.NumGrp1s, GlobalSettings.DefaultStartIndex)
            For i = 1 To legendCount
                settings.Legend.GroupLabels(i).ShowGroup = True
            Next
        Else
            legendCount = SpecialFunctions.MinOf(boxData.SPL.NumGrp2s, GlobalSettings.DefaultStartIndex)
            For i = 1 To legendCount
                settings.Legend.GroupLabels(i).ShowGroup = True
            Next
        End If
        LegendLayout.UpdateBarLegendVisibility(settings.BarS.Stack, settings.NumFactors, settings.Legend)
        ' Legend.Entry is reallocated with ten slots beyond NumEntries. ReDim without Preserve
        ' discards any earlier entries, so this runs after visibility is decided and just before
        ' BuildChart.
        ReDim settings.Legend.Entry(settings.Legend.NumEntries + 10)
        BuildChart(boxData, settings, chartControl)
    End Sub

    ''' <summary>
    ''' Turns prepared settings into Nevron objects on the first chart of the control: background,
    ''' titles, axes, anchors, reference line, walls, scale strips, series, legend, panel layout,
    ''' lighting and projection. It does no range work of its own and relies on Build for axis
    ''' ranges, BarReferenceValue and legend arrays.
    ''' </summary>
    Public Sub BuildChart(ByRef boxData As LegendDrawing.BoxPlotInStructure, ByRef settings As BarChart3DStructure, ByRef chartControl As NChartControl)
        Dim plot As NChart = chartControl.Charts(0)
        ChartBuilder.ApplyBackground(settings.PD, plot, chartControl)
        ' labels has slots 0 to 4, but only 1 to 4 are filled. Title index 3 uses
        ' TitleKind.Disabled and title index 2 uses TitleKind.Enabled, and the whole array goes to
        ' ArrangeChartPanels.
        Dim labels(4) As NLabel
        ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Disabled, settings.Labs.Title1(3), labels(1), chartControl)
        ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Disabled, settings.Labs.Title2(3), labels(2), chartControl)
        ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Enabled, settings.Labs.Title2(2), labels(4), chartControl)
        ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Enabled, settings.Labs.Title1(2), labels(3), chartControl)
        ' Axis(0) and Axis(1) are configured as value scales, and Axis(2) and Axis(3) as ordinal
        ' category axes.
        ChartBuilder.ConfigureScaleAxis(0, settings.Axis(0), plot.Axes(StandardAxis.PrimaryY), 0)
        ChartBuilder.ConfigureScaleAxis(1, settings.Axis(1), plot.Axes(StandardAxis.SecondaryY), 0)
        ChartBuilder.ConfigureOrdinalAxis(2, settings.Axis(2), plot.Axes(StandardAxis.PrimaryX))
        ChartBuilder.ConfigureOrdinalAxis(3, settings.Axis(3), plot.Axes(StandardAxis.SecondaryX))
        ' The depth axis is hidden for one factor. For two factors it is configured but still
        ' hidden when Stack is 0 or 2, so it is visible only for other stack styles.
        If settings.NumFactors = 1 Then
            plot.Axis(StandardAxis.Depth).Visible = False
        Else
            ChartBuilder.ConfigureOrdinalAxis(4, settings.Axis(4), plot.Axes(StandardAxis.Depth))
            Select Case settings.BarS.Stack
                Case 0, 2 : plot.Axis(StandardAxis.Depth).Visible = False
            End Select
        End If
        ChartBuilder.ConfigureAxisAnchor(0, settings.Axis(0), plot.Axes(StandardAxis.PrimaryY), plot.Axes)
        ChartBuilder.ConfigureAxisAnchor(1, settings.Axis(1), plot.Axes(StandardAxis.SecondaryY), plot.Axes)
        ChartBuilder.ConfigureAxisAnchor(2, settings.Axis(2), plot.Axes(StandardAxis.PrimaryX), plot.Axes)
        ChartBuilder.ConfigureAxisAnchor(3, settings.Axis(3), plot.Axes(StandardAxis.SecondaryX), plot.Axes)
        ChartBuilder.ConfigureAxisAnchor(4, settings.Axis(4), plot.Axes(StandardAxis.Depth), plot.Axes)
        ChartBuilder.ApplyBarReferenceLine(settings, plot.Axes(StandardAxis.PrimaryY))
        ChartBuilder.ApplyWallSettings(settings.AutoHideWalls, settings.Wall, plot)
        ' Scale strips are read and written through late binding. A member chain named by two
        ' string-table entries is read from the axis object and cast to
        ' NScaleStripStyleCollection, a strip is added, and the collection is assigned back. A
        ' MissingMemberException on that write-back is ignored. plot.Axes 2, 0 and 4 take
        ' FillStrip 0, 1 and 2 in turn.
        Dim axisObject As Object
        Dim strips As NScaleStripStyleCollection
        axisObject = plot.Axes(2)
        strips = CType(CallByName(CallByName(axisObject, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Get), NScaleStripStyleCollection)
        ChartBuilder.AddScaleStrip(0, settings.FillStrip(0), strips)
        Try
            CallByName(CallByName(axisObject, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Let, strips)
        Catch ex As MissingMemberException
        End Try
        axisObject = plot.Axes(0)
        strips = CType(CallByName(CallByName(axisObject, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Get), NScaleStripStyleCollection)
        ChartBuilder.AddScaleStrip(1, settings.FillStrip(1), strips)
        Try
            CallByName(CallByName(axisObject, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Let, strips)
        Catch ex As MissingMemberException
        End Try
        axisObject = plot.Axes(4)
        strips = CType(CallByName(CallByName(axisObject, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Get), NScaleStripStyleCollection)
        ChartBuilder.AddScaleStrip(2, settings.FillStrip(2), strips)
        Try
            CallByName(CallByName(axisObject, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Let, strips)
        Catch ex As MissingMemberException
        End Try
        ' One factor builds series with BuildBoxPlotSeries and a legend over the Grp1 groups. Two
        ' factors use BuildGroupedBoxPlotSeries and a legend over the Grp2 groups.
        If settings.NumFactors = 1 Then
            ChartBuilder.BuildBoxPlotSeries(boxData, settings, plot)
        Else
            ChartBuilder.BuildGroupedBoxPlotSeries(boxData, settings, plot)
        End If
        If settings.NumFactors = 1 Then
            ChartBuilder.ConfigureBarLegend(boxData.SPL, boxData.SPL.NumGrp1s, boxData.SPL.Grp1Name, settings.BarS, settings.BarShape, settings.Legend, plot.Series, chartControl.Legends(0))
        Else
            ChartBuilder.ConfigureBarLegend(boxData.SPL, boxData.SPL.NumGrp2s, boxData.SPL.Grp2Name, settings.BarS, settings.BarShape, settings.Legend, plot.Series, chartControl.Legends(0))
        End If
        ' Panels are arranged once series and legend exist; lighting and projection are applied
        ' last.
        ChartBuilder.ArrangeChartPanels(settings.Legend, plot, labels, chartControl.Legends(0), chartControl)
        ChartBuilder.ApplyLightModel(settings.LightingScheme, settings.UseCustomLightColor, settings.CustomLightColor.SolidColor, plot.LightModel)
        ChartBuilder.ApplyProjectionSettings(settings.Layout3D, False, plot)
    End Sub

    ''' <summary>
    ''' Handles one plot request when plotFlag is positive. It takes the next output slot, notes it
    ''' with its number in the panel's notes box and assigns the metafile name. It then sets
    ''' GraphicsInitType to 2, optionally lets the user edit in BarChart3DFrm, stores the final
    ''' settings text in boxData.InString and exports. plotIndex and fileNames belong to the caller
    ''' and grow by one per handled call.
    ''' </summary>
    Friend Sub ShowNotesAndEditor(ByVal formType As _FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByVal plotFlag As Integer, ByRef boxData As LegendDrawing.BoxPlotInStructure, ByRef plotIndex As Integer, ByRef fileNames As String(), ByRef inString As String, ByVal editInteractive As Integer, ByRef panel As PanelFrm, Optional ByVal allowEdit As Boolean = True)
        If plotFlag > 0 Then
            plotIndex += 1
            ' ReDim Preserve keeps the earlier names. The new slot is plotIndex, and the note line
            ' ends with that same number.
            ReDim Preserve fileNames(plotIndex)
            Select Case plotKind
                Case BarChartRenderer.PlotKind.First
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(564723) & plotIndex)
                    fileNames(plotIndex) = PathHelper.CombinePath(StringTable.ReadString(564768), StringTable.ReadString(564789))
                Case BarChartRenderer.PlotKind.Second
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(564796) & plotIndex)
                    fileNames(plotIndex) = PathHelper.CombinePath(StringTable.ReadString(564871), StringTable.ReadString(564789))
                ' Third and Fourth share one note text and one file name. Each name is joined by
                ' CombinePath from two string-table parts, and the second part is the same for
                ' every kind.
                Case BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(564898) & plotIndex)
                    fileNames(plotIndex) = PathHelper.CombinePath(StringTable.ReadString(564943), StringTable.ReadString(564789))
            End Select
            boxData.SPL.EditInteractive = editInteractive
            boxData.SPL.MetaFileName = fileNames(plotIndex)
            boxData.SPL.Formtype = formType
            ' GraphicsInitType 2 makes Build skip rescaling for this export.
            boxData.SPL.GraphicsInitType = 2
            ' The dialog opens only when editing is allowed, GlobalSettings.IsSaved is False and
            ' EditInteractive is non-zero. Otherwise the incoming inString is exported as it is.
            If allowEdit = True And GlobalSettings.IsSaved = False AndAlso boxData.SPL.EditInteractive <> 0 Then
                With AppHost.Forms.BarChart3DFrm
                    .FormType = formType
                    .Chart.PlotType = plotKind
                    ' The form works on clones of the SPL, the rows and the min/max values; only
                    ' InString is read back from it.
                    .BoxPlotData.SPL = CType(boxData.SPL.Clone, LegendStructures.SpInParmsType)
                    .BoxPlotData.InString = inString
                    .BoxPlotData.XYData = CType(boxData.XYData.Clone, LegendStructures.PlotArrayType())
                    .BoxPlotData.YMinMax = CType(boxData.YMinMax.Clone, LogLinearModels.MinMaxType)
                    .ShowDialog()
                    ' The form's text replaces inString only when _dataChanged is False, and the
                    ' form is disposed after it closes.
                    If Not ._dataChanged Then inString = .BoxPlotData.InString
                    .Dispose()
                End With
            End If
            ' The final text goes into boxData before exporting because ExportChartImage reads
            ' settings only from boxData.InString.
            boxData.InString = inString
            ExportChartImage(formType, plotKind, boxData)
        End If
    End Sub

    ''' <summary>
    ''' Maps each non-missing Y linearly so the nice data range of a scaled clone of the axis lands
    ''' on that axis's range, then recomputes yMin and yMax. factor is (axisMax - axisMin) /
    ''' (niceMax - niceMin). Example: a nice range of 0 to 50 on an axis of 0 to 100 gives factor 2,
    ''' so Y = 10 becomes 20.
    ''' </summary>
    Private Sub RescaleData(ByVal pointCount As Integer, ByVal groupCount As Integer, ByRef yMin As Double, ByRef yMax As Double, ByRef positiveSums As Double(,), ByRef negativeSums As Double(,), ByRef axisParms As LegendStructures.AxisParmsType, ByRef points As LegendStructures.PlotArrayType(), ByVal stackStyle As Integer)
        Dim k As Integer, positives As Double(,), negatives As Double(,), axisMax, niceMax, axisMin, niceMin, factor As Double, scaledAxis As LegendStructures.AxisParmsType
        scaledAxis = CType(axisParms.Clone, LegendStructures.AxisParmsType) : With scaledAxis : .Ref.DataMax = yMax : .Ref.DataMin = yMin
            PlotFormFactory.ApplyAxisScale(scaledAxis, scaledAxis, yMin, yMax, False)
            PlotRenderer3.ComputeAxisRange(scaledAxis)
            axisMax = .Ref.Maximum
            niceMax = .Ref.DataMaxNice
            axisMin = .Ref.Minimum
            niceMin = .Ref.DataMinNice
        End With
        ' For Stack = 2 the mapping is anchored at zero, so each Y is simply multiplied by factor.
        ' The range also restarts at 0 to 0, which keeps zero inside it. Other styles restart from
        ' the usual 1e308 sentinels.
        If stackStyle = 2 Then
            niceMin = 0
            axisMin = 0
            yMin = 0
            yMax = 0
        Else
            yMin = 1.0E+308
            yMax = -1.0E+308
        End If
        factor = (axisMax - axisMin) / (niceMax - niceMin)
        ' The new totals have rows 0 to groupCount and a single column, so Grp1 must stay within 0
        ' to groupCount. They replace the caller's arrays only in the stacked case.
        ReDim positives(groupCount, 0), negatives(groupCount, 0)
        For k = 1 To pointCount
            With points(k)
                ' NaN (missing) values are left unchanged and do not affect the new range.
                If Not Double.IsNaN(.Y) Then
                    .Y = (.Y - niceMin) * factor + axisMin
                    If stackStyle <> 2 Then
                        If .Y > yMax Then yMax = .Y
                        If .Y < yMin Then yMin = .Y
                    Else
                        If .Y > 0 Then
                            positives(.Grp1, 0) += .Y
                        Else
                            negatives(.Grp1, 0) += .Y
                        End If
                        If positives(.Grp1, 0) > yMax Then yMax = positives(.Grp1, 0)
                        If positives(.Grp1, 0) < yMin Then yMin = positives(.Grp1, 0)
                        If negatives(.Grp1, 0) > yMax Then yMax = negatives(.Grp1, 0)
                        If negatives(.Grp1, 0) < yMin Then yMin = negatives(.Grp1, 0)
                    End If
                End If
            End With
        Next
        If stackStyle = 2 Then
            positiveSums = positives
            negativeSums = negatives
        End If
    End Sub

    ''' <summary>
    ''' Adds a tenth of the y span to one end when the plot kind is First or bars are drawn. Up bars
    ''' get it on top when yMax is below the first extension line's value, and Down bars get it at
    ''' the bottom when yMin is above it. Zero adds nothing. Example: 10 to 50 gives padding 4, so
    ''' Down bars with a reference at 0 give yMin 6. BarFillDirection and ExtensionLines(1) must be
    ''' set first.
    ''' </summary>
    Private Sub PadValueRange(ByRef yMin As Double, ByRef yMax As Double, ByRef settings As BarChart3DStructure)
        Dim padding As Double = (yMax - yMin) / 10
        If settings.PlotType = BarChartRenderer.PlotKind.First Or settings.BarS.BarOrDot = _BarOrDot.Bar Then
            Select Case settings.BarFillDirection
                Case _BarFillDirection.Zero
                Case _BarFillDirection.Up : If yMax < settings.ExtensionLines(1).Value Then yMax += padding
                Case _BarFillDirection.Down : If yMin > settings.ExtensionLines(1).Value Then yMin -= padding
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Settings for one 3D bar chart. Plain copies of this structure share its array fields, so
    ''' Clone is used wherever an independent copy is needed. The text form is written by
    ''' SaveToString and read by LoadFromString.
    ''' </summary>
    <Serializable()> Public Structure BarChart3DStructure : Implements ICloneable
        Dim Version As Integer
        ''' <summary>
        ''' Five axes indexed 0 to 4. In Build and BuildChart, 0 and 1 carry the value range, 2 and
        ''' 3 the category range, and 4 the depth range.
        ''' </summary>
        Dim Axis() As LegendStructures.AxisParmsType
        Dim ReferenceValueFrame As LegendStructures.Line1Type
        Dim UseCustomReferenceValue As _YesNo
        Dim ReferenceValueFill As LegendStructures.FillStructure
        Dim ShowReferenceValueFill As _YesNo
        Dim ReferenceValueFillTransparency As Integer
        Dim BarS As LegendDrawing.BarStructure
        Dim DataLabel As LegendStructures.TextLineStructure
        Dim DataLabelPosition As Integer
        Dim DataLabelOverrideColor As Integer
        Dim FrameDataLabels As Integer
        Dim Ex As LegendStructures.DataLimitsType
        Dim Formtype As _FormType
        Dim WidthPercent, DepthPercent As Integer
        Dim Labs As LegendStructures.TitlesStructure
        Dim Legend As LegendStructures.LegendType
        Dim NumFactors, NumSyms As Integer
        Dim PD As LegendStructures.PlotDataType
        ''' <summary>
        ''' NumExtensionLines, ExtensionLines and ExtensionLineAddEnds are not written by
        ''' SaveToString. Build passes them to FillExtraLinesSingle before it reads
        ''' ExtensionLines(1).
        ''' </summary>
        Dim NumExtensionLines As Integer
        Dim ExtensionLines() As LegendStructures.ExtraLineStructure
        Dim ExtensionLineAddEnds() As LegendStructures.LineAddEndsType
        ''' <summary>
        ''' BarFillDirection and BarReferenceValue are recomputed by Build on each build, and
        ''' neither is part of the saved text.
        ''' </summary>
        Dim BarFillDirection As _BarFillDirection
        ''' <summary>
        ''' PlotType is not part of the text either. Callers set it before LoadFromString or
        ''' SetFormType, because InitBarStructure chooses bar defaults from it.
        ''' </summary>
        Dim PlotType As BarChartRenderer.PlotKind
        Dim PlotWidth, PlotHeight As Integer
        Dim BarReferenceValue As Double
        ''' <summary>
        ''' SetFormType and LoadFromString size Wall to six entries and FillStrip to three.
        ''' </summary>
        Dim Wall As ChartBuilder.WallStyle()
        Dim AutoHideWalls As _YesNo
        Dim LightingScheme As ChartBuilder.LightingSchemeKind
        Dim UseCustomLightColor As _YesNo
        Dim CustomLightColor As LegendStructures.FillStructure
        Dim FillStrip() As ChartBuilder.WallStyle
        Dim Layout3D As ChartBuilder.Layout3DSettings
        Dim BarShape As BarShape
        Dim LineShape As LineSegmentShape
        ''' <summary>
        ''' Deep copy: scalars are assigned and each structured field is copied through its own
        ''' Clone. Each array is rebuilt with the same upper bound and filled with element-wise
        ''' clones, and an array that is Nothing stays Nothing in the copy.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim copy As New BarChart3DStructure, upper, k As Integer : With copy : .Version = Version
                If Axis Is Nothing = False Then
                    upper = Axis.GetUpperBound(0) : ReDim .Axis(upper)
                    For k = 0 To upper : .Axis(k) = CType(Axis(k).Clone, LegendStructures.AxisParmsType) : Next
                End If
                .UseCustomReferenceValue = UseCustomReferenceValue : .ReferenceValueFrame = CType(ReferenceValueFrame.Clone, LegendStructures.Line1Type)
                .ReferenceValueFill = CType(ReferenceValueFill.Clone, LegendStructures.FillStructure) : .ShowReferenceValueFill = ShowReferenceValueFill
                .ReferenceValueFillTransparency = ReferenceValueFillTransparency : .BarS = CType(BarS.Clone, LegendDrawing.BarStructure)
                .DataLabel = CType(DataLabel.Clone, LegendStructures.TextLineStructure) : .DataLabelPosition = DataLabelPosition
                .DataLabelOverrideColor = DataLabelOverrideColor : .FrameDataLabels = FrameDataLabels : .Ex = CType(Ex.Clone, LegendStructures.DataLimitsType)
                .Formtype = Formtype : .WidthPercent = WidthPercent : .DepthPercent = DepthPercent : .Labs = CType(Labs.Clone, LegendStructures.TitlesStructure)
                .Legend = CType(Legend.Clone, LegendStructures.LegendType) : .NumFactors = NumFactors : .NumSyms = NumSyms
                .PD = CType(PD.Clone, LegendStructures.PlotDataType) : .NumExtensionLines = NumExtensionLines
                If ExtensionLines Is Nothing = False Then
                    upper = ExtensionLines.GetUpperBound(0) : ReDim .ExtensionLines(upper)
                    For k = 0 To upper : .ExtensionLines(k) = CType(ExtensionLines(k).Clone, LegendStructures.ExtraLineStructure) : Next
                End If
                If ExtensionLineAddEnds Is Nothing = False Then
                    upper = ExtensionLineAddEnds.GetUpperBound(0) : ReDim .ExtensionLineAddEnds(upper)
                    For k = 0 To upper : .ExtensionLineAddEnds(k) = CType(ExtensionLineAddEnds(k).Clone, LegendStructures.LineAddEndsType) : Next
                End If
                .BarFillDirection = BarFillDirection : .PlotType = PlotType : .PlotHeight = PlotHeight : .PlotWidth = PlotWidth : .BarReferenceValue = BarReferenceValue
                If Wall Is Nothing = False Then
                    upper = Wall.GetUpperBound(0) : ReDim .Wall(upper)
                    For k = 0 To upper : .Wall(k) = CType(Wall(k).Clone, ChartBuilder.WallStyle) : Next
                End If
                .AutoHideWalls = AutoHideWalls : .LightingScheme = LightingScheme : .UseCustomLightColor = UseCustomLightColor : .CustomLightColor = CType(CustomLightColor.Clone, LegendStructures.FillStructure)
                If FillStrip Is Nothing = False Then
                    upper = FillStrip.GetUpperBound(0) : ReDim .FillStrip(upper)
                    For k = 0 To upper : .FillStrip(k) = CType(FillStrip(k).Clone, ChartBuilder.WallStyle) : Next
                End If
                .Layout3D = CType(Layout3D.Clone, ChartBuilder.Layout3DSettings)
                .BarShape = BarShape : .LineShape = LineShape : End With
            Return copy
        End Function

        ''' <summary>
        ''' Resets the chart settings to defaults for formKind. BarChart3DFrm1 gives one factor with
        ''' the legend inactive, and BarChart3DFrm2 two factors with it active; other kinds keep the
        ''' current NumFactors. PlotType must already be set because the bar defaults come from it.
        ''' GlobalSettings.DefaultStartIndex decides how many legend group slots are prepared.
        ''' </summary>
        Friend Sub SetFormType(ByVal formKind As _FormType)
            Dim k As Integer
            Formtype = formKind
            Select Case formKind
                Case _FormType.BarChart3DFrm1 : NumFactors = 1 : Legend.ShowGroups = 1 : Legend.Active = 0
                Case _FormType.BarChart3DFrm2 : NumFactors = 2 : Legend.ShowGroups = 1 : Legend.Active = 1
            End Select
            PlotRenderer3.ResetAxisParams(4, Axis)
            Legend.InitializeMargins()
            Labs.InitializeExtended()
            PD.AllocateArrays()
            ' Wall and FillStrip are sized here, before the defaults below index them up to 5 and
            ' 2.
            ReDim Wall(5) : ReDim FillStrip(2)
            Ex.Version = 0
            ' Default limits: one factor has 4 groups of 1 subgroup, and two factors have 3 groups
            ' of 4 subgroups. There is one point per group, y runs from 0 to 100, and Custom is
            ' off.
            If NumFactors = 1 Then Ex.NumGroups = 4 : Ex.NumSubGroups = 1 Else Ex.NumGroups = 3 : Ex.NumSubGroups = 4
            Ex.Custom = 0
            Ex.NumPointsPerGroup = 1
            Ex.YMin = 0
            Ex.YMax = 100
            Me.InitBarStructure(PlotType, NumFactors, BarS)
            BarS.ShowBarChart = 0
            ' Bar width starts at 70 percent; depth is 50 percent for one factor and 70 percent
            ' for two.
            If NumFactors = 1 Then WidthPercent = 70 : DepthPercent = 50 Else WidthPercent = 70 : DepthPercent = 70
            With PD
                .Orientation = 0
                .DataWidth = 500
                .DataHeight = 500
                .BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
                .BackgroundFrameAddEnds.SetActive(0)
                .BackgroundFill.Reset(Color.White)
                .InteriorFill.Reset(Color.White)
                .BackgroundTransparency = 0
                .InteriorTransparency = 0
                .ShowBackgroundFill = 1
                .ShowBackgroundFrame = 0
                .ShowInteriorFill = 1
            End With
            BarS.ShowConnectBetweenMeans = 1
            AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, BarS.ConnectBetweenMeans)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, BarS.ConnectWithinMeans)
            ' With two factors, the between-means line takes its format from the group.
            If NumFactors = 2 Then BarS.ConnectBetweenMeans.Line.FormatSource = _ObjectFormatSource.Group
            NumSyms = GlobalSettings.DefaultStartIndex
            PD.Margin(3) = 10
            PD.Margin(2) = 10
            PD.Margin(0) = 10
            PD.Margin(1) = 10
            DataLabel.Active = 0 : DataLabelPosition = 0
            DataLabel.InitPlainText8(0, "") : DataLabel.ApplyLayoutPreset(14) : DataLabelOverrideColor = 0
            FrameDataLabels = 0
            With Labs.Title1(3) : .InitNormalText11(1, StringTable.ReadString(564964))
                .SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            End With
            With Labs.Title2(3) : .InitNormalText11(0, StringTable.ReadString(230843))
                .SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            End With
            LabelSetup.ApplyCenteredTitles(Labs)
            ' EntryOrder starts as 0 to 2 and GroupOrder as 1 to NumSyms, both in identity order.
            ' GroupLabels gets NumSyms slots after 0, value and symbol labels one slot after 0,
            ' and text labels none after 0.
            With Legend : .ActiveOnlyIfMultiGroups = 1 : .NumColumns = 0 : .EntryDirection = 0 : .NumEntryOrder = 2 : ReDim .EntryOrder(.NumEntryOrder)
                For k = 0 To .NumEntryOrder : .EntryOrder(k) = k : Next
                .Fill.Reset(Color.White)
                .Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
                .FrameAddEnds.SetActive(0)
                Dim legendTitle As String = CellClassifier.ChooseByFlag(NumFactors, StringTable.ReadString(564971), StringTable.ReadString(564978))
                .Label.InitNormalText10(1, legendTitle)
                .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank7, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
                .Label2.InitNormalText10(0, "")
                .Label2.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank7, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
                .ShiftH = 0
                .ShiftV = 0
                .Width = 200
                .Height = 200
                .Inside = 0
                .ShowFill = 0
                .ShowFrame = 0
                .MarginInsideBetweenColumns = 0
                .MarginInsideBetweenSymText = 5
                .MarginInside(0) = 5
                .MarginInside(1) = 5
                .MarginInside(2) = 5
                .MarginInside(3) = 5
                .Margin(0) = 10
                .Margin(1) = 10
                .Margin(2) = 10
                .Margin(3) = 10
                .SpacingAfter = 0
                .SpacingBefore = 5
                .Order = 0
                .Position = 10
                .Inside = 0
                .Transparency = 0
                .GLabColorSource = 0
                ReDim .GroupOrder(NumSyms) : For k = 1 To NumSyms : .GroupOrder(k) = k : Next
                .NumGLab = NumSyms : ReDim .GroupLabels(.NumGLab)
                For k = 0 To .NumGLab : PlotRenderer3.ConfigureLegendGroup(1, k, .GroupLabels(k)) : Next
                .GLabUseActualSymSize = 1
                .VertSpacingType = 1
                ' Legend group symbols use display type 1 when bars are drawn and 0 for dots.
                .GLabSymDisplayType = If(BarS.BarOrDot = _BarOrDot.Bar, 1, 0)
                .NumTLab = 0 : ReDim .TextLabels(.NumTLab)
                For k = 0 To .NumTLab : PlotRenderer3.ConfigureLegendGroup(2, k, .TextLabels(k)) : Next
                .VLabColorSource = 0
                .VLabWidthSource = 0
                .NumVLab = 1 : ReDim .ValueLabels2(.NumVLab)
                For k = 0 To .NumVLab : PlotRenderer3.ConfigureLegendGroup(3, k, .ValueLabels2(k)) : Next
                .SLabColorSource = 0
                .SLabUseActualSymSize = 1
                .SLabDisplayAsSquares = 0
                .NumSLab = 1 : ReDim .SymbolLabels(.NumSLab)
                For k = 0 To .NumSLab : PlotRenderer3.ConfigureLegendGroup(4, k, .SymbolLabels(k)) : Next
            End With
            ' Only the First plot kind starts with a custom reference value enabled; the reference
            ' frame line starts inactive for every kind.
            If PlotType = BarChartRenderer.PlotKind.First Then UseCustomReferenceValue = _YesNo.Yes Else UseCustomReferenceValue = _YesNo.No
            If PlotType = BarChartRenderer.PlotKind.First Then ReferenceValueFrame.Active = 0 Else ReferenceValueFrame.Active = 0
            With ReferenceValueFrame : .Txt = StringTable.ReadString(5922)
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.Black)
                .LineAddEnds.SetActive(1) : End With
            With ReferenceValueFill : .Reset(Color.Black) : End With
            ShowReferenceValueFill = _YesNo.No : ReferenceValueFillTransparency = 50
            ' Axis 0 and axes 2 and 4 start active with their lines shown, while axes 1 and 3
            ' start hidden. Axes 0 and 1 use Scale 1; the category and depth axes use Scale 0.
            With Axis(0) : .Active = 1
                .CrossesAxis = StringTable.ReadString(564985)
                .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                .Scale = 1 : .LogBaseId = 8 : .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1 : End With
            With Axis(1) : .Active = 0
                .CrossesAxis = StringTable.ReadString(565016)
                .TickMajor.ConfigureDefault(0, 1, 3, 2, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                .Scale = 1 : .LogBaseId = 8 : .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0 : End With
            With Axis(3) : .Active = 0
                .CrossesAxis = StringTable.ReadString(565016)
                .TickMajor.ConfigureDefault(0, 1, 3, 2, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                .Scale = 0 : .LogBaseId = 8 : .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0 : End With
            With Axis(2) : .Active = 1
                .CrossesAxis = StringTable.ReadString(564985)
                .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                .Scale = 0 : .LogBaseId = 8 : .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1 : End With
            With Axis(4) : .Active = 1
                .CrossesAxis = StringTable.ReadString(565047)
                .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                .Scale = 0 : .LogBaseId = 8 : .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1 : End With
            Axis(0).Label.InitNormalText10(1, StringTable.ReadString(207165))
            Axis(0).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank2, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            Axis(1).Label.InitNormalText10(0, StringTable.ReadString(207165))
            Axis(1).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank2, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            Axis(3).Label.InitNormalText10(0, StringTable.ReadString(564971))
            Axis(3).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank1, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            Axis(2).Label.InitNormalText10(1, StringTable.ReadString(564971))
            Axis(2).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank1, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            Axis(4).Label.InitNormalText10(1, StringTable.ReadString(565078))
            Axis(4).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank3, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
            ' Axis 0 reference settings ask for five major ticks and one minor tick. Axis 1 is
            ' cloned from them and then deactivated, so any default for both must be set on axis 0
            ' before the copy.
            With Axis(0).Ref : .Active = 1 : .MajorType = 0 : .MajorList = "" : .MajorCountIn = 5 : .MajorUnitIn = 10 : .MajorUnitType = 1 : .MajorList = ""
                .MinorType = 0 : .MinorCountIn = 1 : .MinorList = "" : .ExtendMinorTicks = 1 : .MinHold = "" : .MaxHold = "" : .MaxLineStr = "" : .MaxRefPtStr = ""
                .MinLineStr = "" : .MinRefPtStr = "" : .Label.InitPlainText9(1, "")
                .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank5, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
                .Format.SetDefaults(0) : .Characters = 8
                .NumRefs = 0 : ReDim .RefValue(.NumRefs) : ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0 : .RefLab(0) = "" : End With
            Axis(1).Ref = CType(Axis(0).Ref.Clone, LegendStructures.RefStructure) : Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0
            ' Axis 2 differs from axis 0 in MinorType 1 and its label target. Axis 3 becomes a
            ' deactivated clone of it, with its two horizontal alignments set to 0 and 1.
            With Axis(2).Ref : .Active = 1 : .MajorType = 0 : .MajorList = "" : .MajorCountIn = 5 : .MajorUnitIn = 10 : .MajorUnitType = 1
                .MinorType = 1 : .MinorCountIn = 1 : .MinorList = "" : .ExtendMinorTicks = 1 : .MinHold = "" : .MaxHold = "" : .MaxLineStr = "" : .MaxRefPtStr = ""
                .MinLineStr = "" : .MinRefPtStr = "" : .Label.InitPlainText9(1, "")
                .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank4, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
                .Format.SetDefaults(0) : .Characters = 8
                .NumRefs = 0 : ReDim .RefValue(.NumRefs) : ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0 : .RefLab(0) = "" : End With
            Axis(3).Ref = CType(Axis(2).Ref.Clone, LegendStructures.RefStructure)
            Axis(3).Ref.Active = 0
            Axis(3).Ref.Label.Active = 0
            Axis(3).Ref = CType(Axis(2).Ref.Clone, LegendStructures.RefStructure)
            With Axis(3).Ref
                .Active = 0
                .Label.Active = 0
                .Label.HortAlign(0) = 0
                .Label.HortAlign(1) = 1
            End With
            ' The depth axis uses five minor ticks and its own label target, and both its
            ' reference and its label stay active.
            With Axis(4).Ref : .Active = 1 : .MajorType = 0 : .MajorCountIn = 5 : .MajorUnitIn = 10 : .MajorUnitType = 1 : .MinorType = 0 : .MinorCountIn = 5
                .MinorList = "" : .ExtendMinorTicks = 1 : .MinHold = "" : .MaxHold = "" : .MaxLineStr = "" : .MaxRefPtStr = "" : .MinLineStr = "" : .MinRefPtStr = ""
                .Label.InitPlainText9(1, "")
                .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank6, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
                .Format.SetDefaults(0) : .Characters = 8
                .NumRefs = 0 : ReDim .RefValue(.NumRefs) : ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0 : .RefLab(0) = ""
            End With
            Axis(4).Ref.Active = 1 : Axis(4).Ref.Label.Active = 1
            ' Grid preset 0 goes to the value axes and preset 1 to the category and depth axes.
            ' Only the major grids of axes 0, 2 and 4 start active.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0) : Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(4).GridMajor.ApplyPreset(1)
            Axis(4).GridMinor.ApplyPreset(1)
            Axis(0).GridMajor.Active = 1 : Axis(2).GridMajor.Active = 1 : Axis(4).GridMajor.Active = 1
            ' Walls 0, 2 and 5 start shown and walls 1, 3 and 4 hidden, all white. Of the three
            ' beige strips only FillStrip(1) starts shown, and BuildChart applies it to
            ' plot.Axes(0).
            With Wall(0) : .ResetDefaults(_YesNo.Yes, Color.White) : End With
            With Wall(1) : .ResetDefaults(_YesNo.No, Color.White) : End With
            With Wall(2) : .ResetDefaults(_YesNo.Yes, Color.White) : End With
            With Wall(3) : .ResetDefaults(_YesNo.No, Color.White) : End With
            With Wall(4) : .ResetDefaults(_YesNo.No, Color.White) : End With
            With Wall(5) : .ResetDefaults(_YesNo.Yes, Color.White) : End With
            AutoHideWalls = _YesNo.No
            LightingScheme = ChartBuilder.LightingSchemeKind.Level1
            UseCustomLightColor = _YesNo.No
            CustomLightColor.Reset(Color.Gray)
            With FillStrip(0) : .ResetDefaults(_YesNo.No, Color.Beige) : End With
            With FillStrip(1) : .ResetDefaults(_YesNo.Yes, Color.Beige) : End With
            With FillStrip(2) : .ResetDefaults(_YesNo.No, Color.Beige) : End With
            ' Layout3D defaults depend on BarS.BarOrDot, so they are set after InitBarStructure
            ' has chosen bar or dot.
            Layout3D.SetBarOrDotDefaults(BarS.BarOrDot, NumFactors, True)
            BarShape = BarShape.Bar
            LineShape = LineSegmentShape.Line
        End Sub

        ''' <summary>
        ''' Bar defaults by plot kind. First uses bars with Stack 1, Second uses dots with
        ''' between-means connectors and Stack 1, and Third and Fourth use dots with connectors,
        ''' Stack 0 for one factor and 1 for two. Any other kind keeps its BarOrDot, ShowLine,
        ''' ShowConnectBetweenMeans and Stack. Border and line formats follow the group.
        ''' </summary>
        Private Sub InitBarStructure(ByVal plotKind As BarChartRenderer.PlotKind, ByVal factorCount As Integer, ByRef bar As LegendDrawing.BarStructure)
            With bar
                .Active = 0 : .PercentWidth = 100
                .ShowBorder = 1
                .ShowFill = 1
                .ShowSymbol = 1
                .ShowConnectWithinMeans = 0
                Select Case plotKind
                    Case BarChartRenderer.PlotKind.First : .BarOrDot = _BarOrDot.Bar
                        .ShowLine = 0 : .ShowConnectBetweenMeans = 0 : .Stack = 1
                    Case BarChartRenderer.PlotKind.Second : .BarOrDot = _BarOrDot.Dot
                        .ShowLine = 0 : .ShowConnectBetweenMeans = 1 : .Stack = 1
                    Case BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth : .BarOrDot = _BarOrDot.Dot : .ShowLine = 0 : .ShowConnectBetweenMeans = 1
                        If factorCount = 1 Then .Stack = 0 Else .Stack = 1
                End Select
                AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, .Border)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, .Line)
                .Border.Line.FormatSource = _ObjectFormatSource.Group
                .Line.Line.FormatSource = _ObjectFormatSource.Group
                ' One-factor Second and Third use a single yellow base for fills and symbols.
                ' Every other case uses multiple formats, with yellow fills and red symbols.
                If factorCount = 1 Then
                    Select Case plotKind
                        Case BarChartRenderer.PlotKind.Second, BarChartRenderer.PlotKind.Third
                            .FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, Color.Yellow, 0)
                            .SymGroups.Initialize(0, _ObjectNumType.Group, _ObjectFormatSource.SingleBase, 0, Color.Yellow, 100, 0, 140, 80)
                        Case Else
                            .FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Multiple, Color.Yellow, 0)
                            .SymGroups.Initialize(0, _ObjectNumType.Group, _ObjectFormatSource.Multiple, 0, Color.Red, 100, 0, 140, 80)
                    End Select
                Else
                    .FillGroups.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Multiple, Color.Yellow, 0)
                    .SymGroups.Initialize(0, _ObjectNumType.Group, _ObjectFormatSource.Multiple, 0, Color.Red, 100, 0, 140, 80)
                End If
            End With
        End Sub

        ''' <summary>
        ''' Restores settings from text split on GlobalSettings.LocalizedTextThirteen. Ten or fewer
        ''' pieces count as no saved settings, and SetFormType(formIndex) applies defaults instead.
        ''' Otherwise fields are read one piece each, in a fixed order starting at parts(1);
        ''' parts(0) is not read. The order must stay in step with SaveToString, including axes as
        ''' 0, 1, 3, 2, 4 and walls as 0, 1, 3, 2, 4, 5.
        ''' </summary>
        Friend Sub LoadFromString(ByVal formIndex As Integer, ByVal text As String)
            Dim defaults As String() = New String(0) {}
            defaults(0) = StringTable.ReadString(2962)
            Dim parts As String() = defaults, count, index As Integer, legendKind As Integer
            count = SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextThirteen, parts)
            If count <= 10 Then Me.SetFormType(CType(formIndex, _FormType)) : Exit Sub
            index = 0
            PlotRenderer3.ResetAxisParams(4, Axis)
            Legend.InitializeMargins()
            Labs.InitializeExtended()
            PD.AllocateArrays()
            ReDim Wall(5) : ReDim FillStrip(2) : index += 1
            Version = NumberParser2.ParseNumericText(parts(index))
            index += 1 : NumFactors = NumberParser2.ParseNumericText(parts(index))
            index += 1 : Formtype = CType(NumberParser2.ParseNumericText(parts(index)), _FormType)
            index += 1 : NumSyms = NumberParser2.ParseNumericText(parts(index))
            index += 1 : Axis(0).LoadFromString(parts(index))
            index += 1 : Axis(1).LoadFromString(parts(index))
            index += 1 : Axis(3).LoadFromString(parts(index))
            index += 1 : Axis(2).LoadFromString(parts(index))
            index += 1 : Axis(4).LoadFromString(parts(index))
            index += 1 : DataLabel.Parse(parts(index))
            index += 1 : DataLabelPosition = NumberParser2.ParseNumericText(parts(index))
            index += 1 : DataLabelOverrideColor = NumberParser2.ParseNumericText(parts(index))
            index += 1 : FrameDataLabels = NumberParser2.ParseNumericText(parts(index))
            index += 1 : WidthPercent = NumberParser2.ParseNumericText(parts(index))
            index += 1 : DepthPercent = NumberParser2.ParseNumericText(parts(index))
            index += 1 : ReferenceValueFrame.Parse(parts(index))
            index += 1 : UseCustomReferenceValue = CType(NumberParser2.ParseNumericText(parts(index)), _YesNo)
            index += 1 : ReferenceValueFill.Parse(parts(index))
            index += 1 : ShowReferenceValueFill = CType(NumberParser2.ParseNumericText(parts(index)), _YesNo)
            index += 1 : ReferenceValueFillTransparency = NumberParser2.ParseNumericText(parts(index))
            index += 1 : Labs.ParseFiveTitles(parts(index))
            ' The legend kind comes from NumFactors read earlier, so NumFactors must precede the
            ' legend in the text.
            legendKind = CellClassifier.ChooseByFlag(NumFactors, 3, 2)
            index += 1 : Legend.LoadLegend(legendKind, parts(index), 17)
            index += 1 : PD.Parse(parts(index))
            index += 1 : Ex.ParseLimits(parts(index))
            index += 1 : BarS.Version = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.Active = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.ConnectBetweenMeans.Parse(parts(index))
            index += 1 : BarS.ConnectWithinMeans.Parse(parts(index))
            index += 1 : BarS.PercentWidth = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.ShowBorder = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.ShowConnectBetweenMeans = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.ShowConnectWithinMeans = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.BarOrDot = CType(NumberParser2.ParseNumericText(parts(index)), _BarOrDot)
            index += 1 : BarS.ShowFill = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.ShowLine = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.ShowSymbol = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.Stack = NumberParser2.ParseNumericText(parts(index))
            index += 1 : BarS.Border.Parse(parts(index))
            index += 1 : BarS.FillGroups.Parse(parts(index))
            index += 1 : BarS.Line.Parse(parts(index))
            index += 1 : BarS.SymGroups.Parse(parts(index))
            index += 1 : Wall(0).Deserialize(parts(index))
            index += 1 : Wall(1).Deserialize(parts(index))
            index += 1 : Wall(3).Deserialize(parts(index))
            index += 1 : Wall(2).Deserialize(parts(index))
            index += 1 : Wall(4).Deserialize(parts(index))
            index += 1 : Wall(5).Deserialize(parts(index))
            index += 1 : AutoHideWalls = CType(NumberParser2.ParseNumericText(parts(index)), _YesNo)
            index += 1 : LightingScheme = CType(NumberParser2.ParseNumericText(parts(index)), ChartBuilder.LightingSchemeKind)
            index += 1 : UseCustomLightColor = CType(NumberParser2.ParseNumericText(parts(index)), _YesNo)
            index += 1 : CustomLightColor.Parse(parts(index))
            index += 1 : FillStrip(0).Deserialize(parts(index))
            index += 1 : FillStrip(1).Deserialize(parts(index))
            index += 1 : FillStrip(2).Deserialize(parts(index))
            index += 1 : Layout3D.ParseLine(parts(index))
            index += 1 : BarShape = CType(NumberParser2.ParseNumericText(parts(index)), BarShape)
            index += 1 : LineShape = CType(NumberParser2.ParseNumericText(parts(index)), LineSegmentShape)
        End Sub

        ''' <summary>
        ''' Joins the fields with GlobalSettings.LocalizedTextThirteen in the order LoadFromString
        ''' reads them, writing enums as integers. PlotType, plot size, extension lines,
        ''' BarFillDirection and BarReferenceValue are not written.
        ''' </summary>
        Friend Function SaveToString() As String
            Dim text As String,
            separator As String = GlobalSettings.LocalizedTextThirteen : text = Version.ToString : text &= separator & NumFactors.ToString : text &= separator & CInt(Formtype).ToString : text &= separator & NumSyms.ToString : text &= separator & Axis(0).Serialize()
            text &= separator & Axis(1).Serialize() : text &= separator & Axis(3).Serialize() : text &= separator & Axis(2).Serialize() : text &= separator & Axis(4).Serialize() : text &= separator & DataLabel.Serialize()
            text &= separator & DataLabelPosition.ToString : text &= separator & DataLabelOverrideColor.ToString : text &= separator & FrameDataLabels.ToString : text &= separator & WidthPercent.ToString
            text &= separator & DepthPercent.ToString : text &= separator & ReferenceValueFrame.Serialize() : text &= separator & CInt(UseCustomReferenceValue).ToString : text &= separator & ReferenceValueFill.Serialize()
            text &= separator & CInt(ShowReferenceValueFill).ToString : text &= separator & ReferenceValueFillTransparency.ToString : text &= separator & Labs.SerializeFiveTitles() : text &= separator & Legend.ToFingerprint() : text &= separator & PD.ToDelimitedString()
            text &= separator & Ex.Serialize() : text &= separator & BarS.Version.ToString : text &= separator & BarS.Active.ToString : text &= separator & BarS.ConnectBetweenMeans.Serialize() : text &= separator & BarS.ConnectWithinMeans.Serialize()
            text &= separator & BarS.PercentWidth.ToString : text &= separator & BarS.ShowBorder.ToString : text &= separator & BarS.ShowConnectBetweenMeans.ToString : text &= separator & BarS.ShowConnectWithinMeans.ToString : text &= separator & CInt(BarS.BarOrDot).ToString : text &= separator & BarS.ShowFill.ToString
            text &= separator & BarS.ShowLine.ToString : text &= separator & BarS.ShowSymbol.ToString : text &= separator & BarS.Stack.ToString : text &= separator & BarS.Border.Serialize() : text &= separator & BarS.FillGroups.Serialize()
            text &= separator & BarS.Line.Serialize() : text &= separator & BarS.SymGroups.Serialize() : text &= separator & Wall(0).Serialize() : text &= separator & Wall(1).Serialize() : text &= separator & Wall(3).Serialize() : text &= separator & Wall(2).Serialize()
            text &= separator & Wall(4).Serialize() : text &= separator & Wall(5).Serialize() : text &= separator & CInt(AutoHideWalls).ToString : text &= separator & CInt(LightingScheme).ToString : text &= separator & CInt(UseCustomLightColor).ToString : text &= separator & CustomLightColor.Serialize()
            text &= separator & FillStrip(0).Serialize() : text &= separator & FillStrip(1).Serialize() : text &= separator & FillStrip(2).Serialize() : text &= separator & Layout3D.ToDelimitedString() : text &= separator & CInt(BarShape).ToString : text &= separator & CInt(LineShape).ToString
            Return text
        End Function

    End Structure

End Module
End Namespace
