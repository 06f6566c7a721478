' Renders a circular (rose) plot of angular data into a metafile. BuildPlotData fills an input
' structure with sample rows, one per group member. BuildRosePlot then validates the rows, sets
' the axis ranges, lays out the legend and frame, and derives the slopes and intercepts that map
' axis units to pixels. It then walks a drawing order and dispatches to routines for symbols, mean
' markers, petals or histogram bars, circles, ticks and labels. Every drawing routine finds the
' plot centre by mapping the logical point (50,50) through axis 2 (X) and axis 0 (Y). Cancellation
' is polled through the BackgroundWorker, and label text filled from templates is restored at the
' end, including on a cancelled run.
Option Strict Off
Option Explicit On
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module RosePlotRenderer

''' <summary>
''' Produces one row per (group, point) pair, numbered from 1, so index 0 of XYData and GroupName
''' stays empty. X is always 0, and only Y carries the value that later becomes the angle. Custom
''' input draws Y from the Y limits. Otherwise Y comes from a fixed formula that rises with the
''' group number and with the running row number.
''' </summary>
Public Sub BuildPlotData(ByRef cvtData As DataLimitsType, ByRef RosePlot As RosePlotInType)

Dim i As Integer
Dim NumPts As Integer
Dim XMin As Double, XMax As Double
Dim YMin As Double, YMax As Double
Dim j, k As Integer
Dim XInts, YInts As Integer
Dim iStartPtLoc As Integer
Dim Z As LabelSubstitutesType

' Loads the label substitutes into a local and stores a clone of them in the plot settings, which
' later template filling in BuildRosePlot reads through RosePlot.SPL.
Z.LoadLabels()
RosePlot.SPL.Labels = CType(Z.Clone, LabelSubstitutesType)

RosePlot.SPL.NumGroups = cvtData.NumGroups
' NumRows is the total row count, for example 3 groups of 4 points gives 12. The ReDim then yields
' indices 0 to 12, and filling starts at 1.
RosePlot.SPL.NumRows = cvtData.NumGroups * cvtData.NumPointsPerGroup
ReDim RosePlot.XYData(RosePlot.SPL.NumRows)

'Now make the data.

i = 0
XMin = cvtData.XMin
XMax = cvtData.XMax
YMin = cvtData.YMin
YMax = cvtData.YMax
XInts = cvtData.XIntsOnly
YInts = cvtData.YIntsOnly

ReDim RosePlot.SPL.GroupName(cvtData.NumGroups)

NumPts = 0
For j = 1 To cvtData.NumGroups
	' Each group name is a string-table prefix followed by the group number, so group 2 gets the
	' prefix with "2" appended.
	RosePlot.SPL.GroupName(j) = StringTable.ReadString(62041) & j.ToString()

	For k = 1 To cvtData.NumPointsPerGroup
		NumPts = NumPts + 1
		' NumPts is the running row index across all groups, so iStartPtLoc holds the row where
		' the current group begins, for example row 5 for group 2 when groups have 4 points.
		If k = 1 Then iStartPtLoc = NumPts

		With RosePlot.XYData(NumPts)
			.Group = j

			If cvtData.Custom Then
				' Random values stay within YMin to YMax. Whether YIntsOnly was nonzero is passed
				' as the third argument.
				.Y = PlotFormFactory.GenerateRandomValue(YMin, YMax, YInts <> 0)
			Else
				' The deterministic formula uses the running row counter, not k. With 2 groups of
				' 3 points the divisor is 6, so row 5, which is in group 2, gets Y = 2 * 5 * 567 /
				' 6 = 945.
				.Y = j * NumPts * 567 / (cvtData.NumGroups * cvtData.NumPointsPerGroup)
			End If

			' X is left at 0 for every row. BuildRosePlot still runs X through the axis 2
			' validation, and the drawing routines take position only from Y.
			.X = 0
		End With
	Next
Next

End Sub

''' <summary>
''' Runs the whole render in a fixed order. Axes are set up first, then the data is validated into
''' TempXData with its extremes recorded. Axis scales and label templates follow, then legend and
''' layout, then the slope and intercept of each axis. Only then are drawable pieces emitted in
''' Order sequence. Later steps read Meta and Axis fields written by earlier ones, so the order of
''' these blocks cannot be rearranged freely.
''' </summary>
Public Sub BuildRosePlot(ByRef RosePlot As RosePlotInType, ByRef RosePlotOut As RosePlotType, ByRef bw As System.ComponentModel.BackgroundWorker)

Dim Nmbr() As Integer
Dim iOrderLoc As Integer
Dim Active As Boolean
Dim temp2 As Double
Dim Valid1 As Boolean
Dim temp2a As Double
Dim TempXData() As PlotArrayType
Dim i, j, k As Integer
Dim S, P As Integer
Dim Xmin, xmax As Double
Dim YMax, YMin As Double
Dim ThisPlot, imshort As Integer
Dim XLo, XHi, YLo, YHi As Double
Dim Bottom, Top, Left, Right As Integer
Dim numData As Integer
Dim MyLab As String
Dim h As Integer

'Initialize the meta and the plot defaults
RosePlotOut.Meta.InitializeAxes(RosePlotOut.PlotData.Orientation)
RosePlotOut.PlotData.AllocateArrays()

' When IsEmptyName reports a nonzero result, a temporary file name is written into MetaFileName
' before it is copied to MFName. The metafile therefore always has a path to open.
If PathHelper.IsEmptyName(RosePlot.SPL.MetaFileName) <> 0 Then
    PathHelper.MakeTempFileName(RosePlot.SPL.MetaFileName)
End If

RosePlotOut.MFName = RosePlot.SPL.MetaFileName

' The Using blocks dispose both the metafile and its Graphics when the block is left, whether by
' reaching its end, by Exit Sub or by a GoTo to RestoreLabels.
Using A2 As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(RosePlotOut.MFName)

    ' Leaving here skips RestoreLabels, which is fine because no label template has been filled
    ' yet.
    If IsNothing(A2) Then Exit Sub

    Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(A2)
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = GlobalSettings.ResultPrecision

        'Assign the values for the axis
        AxisHelper.ApplyAxisLabels(RosePlotOut.Axis, RosePlot.SPL.Labels)

        ' The magnitude labels and the reference-circle labels both start from axis 3's number
        ' format. Their decimals are later adjusted separately in DrawMagnitudeLabels and
        ' DrawReferenceCircleLabels.
        RosePlotOut.MagnitudeLabelFormat.VarNo = RosePlotOut.Axis(3).Ref.Format.VarNo
        RosePlotOut.MagnitudeLabelFormat.VarDataType = RosePlotOut.Axis(3).Ref.Format.VarDataType
        RosePlotOut.MagnitudeLabelFormat.VarValueLabel = RosePlotOut.Axis(3).Ref.Format.VarValueLabel
        RosePlotOut.MagnitudeLabelFormat.VarFormat = RosePlotOut.Axis(3).Ref.Format.VarFormat

        RosePlotOut.ReferenceCircleLabelFormat.VarNo = RosePlotOut.Axis(3).Ref.Format.VarNo
        RosePlotOut.ReferenceCircleLabelFormat.VarDataType = RosePlotOut.Axis(3).Ref.Format.VarDataType
        RosePlotOut.ReferenceCircleLabelFormat.VarValueLabel = RosePlotOut.Axis(3).Ref.Format.VarValueLabel
        RosePlotOut.ReferenceCircleLabelFormat.VarFormat = RosePlotOut.Axis(3).Ref.Format.VarFormat

        'Set the log base information for each of the axes.
        PlotFormFactory.SyncOppositeAxes(RosePlotOut.Axis(2), RosePlotOut.Axis(0))
        ' Axes are paired 2 with 0 and 3 with 1 before each axis's parameters are loaded by its
        ' index. Axis 2 and axis 3 later share the X mapping, and axis 0 and axis 1 share the Y
        ' mapping.
        PlotFormFactory.SyncOppositeAxes(RosePlotOut.Axis(3), RosePlotOut.Axis(1))
        AxisScaling.LoadAxisParams(2, RosePlotOut.Axis(2))
        AxisScaling.LoadAxisParams(3, RosePlotOut.Axis(3))
        AxisScaling.LoadAxisParams(0, RosePlotOut.Axis(0))
        AxisScaling.LoadAxisParams(1, RosePlotOut.Axis(1))

        'Set number of groups
        RosePlotOut.PlotData.NumGroups = RosePlot.SPL.NumGroups

        'Get legend group names from labels
        h = SpecialFunctions.MinInt(GlobalSettings.DefaultStartIndex, RosePlotOut.PlotData.NumGroups)
        ' Legend text is copied only for the first h groups, where h is the smaller of
        ' DefaultStartIndex and the group count. Groups beyond that limit get no legend text here.
        For i = 1 To h
            RosePlotOut.Symbols.Group(i).Text = RosePlot.SPL.GroupName(i)

            ' When there are more groups than the limit, the last named group, at index
            ' DefaultStartIndex, gets an extra string-table suffix appended to its name.
            If RosePlotOut.PlotData.NumGroups > GlobalSettings.DefaultStartIndex AndAlso i = GlobalSettings.DefaultStartIndex Then
                With RosePlotOut.Symbols.Group(i)
                    .Text = .Text & StringTable.ReadString(393449)
                End With
            End If
        Next i

        'Dimension the types for the number of pairs of data.
        numData = 0
        ' TempXData is sized for every row but filled compactly from index 1 with valid rows only.
        ' It is trimmed to numData further down.
        ReDim TempXData(RosePlot.SPL.NumRows)

        'get the input values out of the dictionary to increase speed.
        ThisPlot = RosePlotOut.Axis(2).Scale
        ' ThisPlot and imshort hold the scale settings of axis 2 and axis 0. X is checked against
        ' axis 3's plot limits. Y is checked only against plus or minus 1.0E+308, so axis 0's plot
        ' limits do not reject any Y value here.
        imshort = RosePlotOut.Axis(0).Scale
        XLo = RosePlotOut.Axis(3).Ref.MinPlot
        YLo = RosePlotOut.Axis(0).Ref.MinPlot

        XHi = RosePlotOut.Axis(3).Ref.MaxPlot
        YHi = RosePlotOut.Axis(0).Ref.MaxPlot

        ' The extremes start at the opposite ends of the double range, so the first valid point
        ' replaces both its min and its max.
        Xmin = 1.0E+308
        xmax = -1.0E+308

        YMin = 1.0E+308
        YMax = -1.0E+308

        For k = 1 To RosePlot.SPL.NumRows

            'Transform the X and Y data.
            PlotRenderer3.ValidateBoundedValue(RosePlot.XYData(k).X, ThisPlot, XLo, XHi, temp2, Active)
            ' ValidateBoundedValue returns the transformed value in temp2 or temp2a and a validity
            ' flag in Active or Valid1. A row is kept only when both flags are true.
            PlotRenderer3.ValidateBoundedValue(RosePlot.XYData(k).Y, imshort, -1.0E+308, 1.0E+308, temp2a, Valid1)

            If Valid1 And Active Then
                numData = numData + 1

                With TempXData(numData)
                    .X = temp2
                    .Y = temp2a
                    .Group = RosePlot.XYData(k).Group
                End With

                'Save the extreme X min/max
                If temp2 > xmax Then xmax = temp2
                ' The X and Y extremes are taken over transformed values of the kept rows only.
                If temp2 < Xmin Then Xmin = temp2

                'Save the extreme YMin/Max
                If temp2a > YMax Then YMax = temp2a
                If temp2a < YMin Then YMin = temp2a

            End If

        Next

        'If there is no data, just set the X and Y values and
        'hope autoscaling works out
        If numData = 0 Then
            ' With no valid rows, each range is the last transformed value up to that value plus
            ' 1. When NumRows is 0, temp2 and temp2a are still 0, so both ranges become 0 to 1.
            Xmin = temp2
            xmax = temp2 + 1
            YMin = temp2a
            YMax = temp2a + 1
        End If

        ' Axes 2 and 3 receive the same X data range, and axes 0 and 1 the same Y data range,
        ' matching the pairing set up above.
        RosePlotOut.Axis(2).Ref.DataMax = xmax
        RosePlotOut.Axis(2).Ref.DataMin = Xmin
        RosePlotOut.Axis(3).Ref.DataMax = xmax
        RosePlotOut.Axis(3).Ref.DataMin = Xmin

        RosePlotOut.Axis(0).Ref.DataMax = YMax
        RosePlotOut.Axis(0).Ref.DataMin = YMin
        RosePlotOut.Axis(1).Ref.DataMax = YMax
        RosePlotOut.Axis(1).Ref.DataMin = YMin

        ' Cancelling here exits directly, because no label template has been filled yet and so
        ' there is nothing to restore.
        If bw.CancellationPending Then
            Exit Sub
        End If
        'Dim out all of the unused values
        ReDim Preserve TempXData(numData)

        'Order is important in this subroutine as it may change the coordinates of the panel
        AxisScaling.SetAxisLines(RosePlotOut)

        ' PointCount tells the drawing routines how many leading rows of TempXData to read. It
        ' must agree with the trimmed array, which holds numData rows after index 0.
        RosePlotOut.PlotData.PointCount = numData
        RosePlotOut.PlotData.LogScale(RosePlotOut.PlotData.IndexX) = RosePlotOut.Axis(2).Scale
        RosePlotOut.PlotData.LogScale(RosePlotOut.PlotData.IndexY) = RosePlotOut.Axis(0).Scale

        'Set the max/min values for the axes.
        PlotFormFactory.ApplyAxisScale(RosePlotOut.Axis(2), RosePlotOut.Axis(3), Xmin, xmax, False)
        ' Applies the measured X and Y extremes to each axis pair. Both calls pass False as the
        ' last argument.
        PlotFormFactory.ApplyAxisScale(RosePlotOut.Axis(0), RosePlotOut.Axis(1), YMin, YMax, False)

        'This sub only changes the axis labels, not the Autolabel fields.
        PlotRenderer3.FillTemplateText(RosePlotOut.Axis(2).Label, RosePlot.SPL)
        ' FillTemplateText rewrites label text in place. Every line filled here is put back by the
        ' matching RestoreTextLine call at RestoreLabels. Any label added to this list must also
        ' be added there.
        PlotRenderer3.FillTemplateText(RosePlotOut.Axis(3).Label, RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Axis(0).Label, RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Axis(1).Label, RosePlot.SPL)

        'Autolabel the Titles.
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title1(2), RosePlot.SPL)
        ' The four title slots are filled in pairs, with Title1 and Title2 for each of axes 2, 3,
        ' 0 and 1. The comments and both legend labels follow.
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title2(2), RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title1(3), RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title2(3), RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title1(0), RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title2(0), RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title1(1), RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Title2(1), RosePlot.SPL)

        For i = 1 To RosePlotOut.Labs.NumComments
            PlotRenderer3.FillTemplateText(RosePlotOut.Labs.Comments(i), RosePlot.SPL)
        Next i

        PlotRenderer3.FillTemplateText(RosePlotOut.Legend.Label, RosePlot.SPL)
        PlotRenderer3.FillTemplateText(RosePlotOut.Legend.Label2, RosePlot.SPL)

        ' From this point on, cancelling jumps to RestoreLabels instead of exiting, so the filled
        ' templates are always put back.
        If bw.CancellationPending Then
            GoTo RestoreLabels
        End If
        'This will zero Max and Min so must be done before get meta
        PlotRenderer3.ComputeAxisRange(RosePlotOut.Axis(0))
        ' The Minimum and Maximum fields that this step leaves on each axis are copied into Meta
        ' immediately afterwards.
        PlotRenderer3.ComputeAxisRange(RosePlotOut.Axis(1))
        PlotRenderer3.ComputeAxisRange(RosePlotOut.Axis(2))
        PlotRenderer3.ComputeAxisRange(RosePlotOut.Axis(3))

        'Save the intial min/max values
        RosePlotOut.Meta.Max(RosePlotOut.Meta.XAxisIndex) = RosePlotOut.Axis(2).Ref.Maximum
        ' Meta's X index takes its limits from axis 2 and its Y index from axis 0. These are the
        ' limits the slope and intercept calculation uses.
        RosePlotOut.Meta.Min(RosePlotOut.Meta.XAxisIndex) = RosePlotOut.Axis(2).Ref.Minimum

        RosePlotOut.Meta.Max(RosePlotOut.Meta.YAxisIndex) = RosePlotOut.Axis(0).Ref.Maximum
        RosePlotOut.Meta.Min(RosePlotOut.Meta.YAxisIndex) = RosePlotOut.Axis(0).Ref.Minimum

        ' An empty string is passed to every MeasureAxisLabels call below.
        MyLab = ""

        ' Axis label sizes are measured with the metafile Graphics so that layout reflects the
        ' real text extents.
        AxisScaling.MeasureAxisLabels(RosePlotOut.Axis(0), MyLab, g)
        AxisScaling.MeasureAxisLabels(RosePlotOut.Axis(1), MyLab, g)
        AxisScaling.MeasureAxisLabels(RosePlotOut.Axis(3), MyLab, g)
        AxisScaling.MeasureAxisLabels(RosePlotOut.Axis(2), MyLab, g)

        ' The extra lines are built from the first and second grid lines of both axis directions,
        ' at index 0 and index 1.
        PlotFormFactory.BuildExtraLines(RosePlotOut.NumExtraLines, RosePlotOut.ExtraLines, RosePlotOut.ExtraLineAddEnds, RosePlotOut.GridLine1(0), RosePlotOut.GridLine2(0), RosePlotOut.GridLine1(1), RosePlotOut.GridLine2(1))

        'Dimension the legend to show every group.
        LegendLayout.UpdateLegendVisibility(RosePlotOut.PlotData.NumGroups, RosePlotOut.Legend)

        ' The legend is processed in two passes. The Entry array is resized from NumEntries as it
        ' stands after the first pass, with ten spare slots, before the second DrawRoseLegend pass
        ' runs.
        LegendLayout.LayoutLegendTitles(1, RosePlotOut.Legend, g)
        LegendLayout.DrawRoseLegend(1, RosePlotOut, g)

        ReDim RosePlotOut.Legend.Entry(RosePlotOut.Legend.NumEntries + 10)
        LegendLayout.DrawRoseLegend(2, RosePlotOut, g)

        'Get the legend stuff before finding where screen is cut.
        LegendLayout.FitLegendLayout(RosePlotOut.PlotData.DataWidth, RosePlotOut.PlotData.DataHeight, RosePlotOut.Legend)

        ' This is the last cancellation check before layout and drawing start writing into the
        ' metafile.
        If bw.CancellationPending Then
            GoTo RestoreLabels
        End If
        ' This layout call sets the Meta edges and the AxisLoc values that the background, the
        ' interior rectangle and the slope calculation below rely on.
        ChartRenderer2.LayoutRosePlot(RosePlotOut, g)

        If RosePlotOut.PlotData.ShowBackgroundFill <> 0 Then
            ' The background fill and frame cover the whole area from 0 to RightEdge and from 0 to
            ' Bottom, not just the plot interior.
            AxisHelper.FillRectangle(RosePlotOut.PlotData.BackgroundTransparency, RosePlotOut.PlotData.BackgroundFill, 0, RosePlotOut.Meta.RightEdge, 0, RosePlotOut.Meta.Bottom, g)
        End If

        If RosePlotOut.PlotData.ShowBackgroundFrame <> 0 Then
            AxisHelper.DrawBoxOutline(RosePlotOut.PlotData.BackgroundFrame.Group(0).Transparency, RosePlotOut.PlotData.BackgroundFrame, 0, RosePlotOut.Meta.RightEdge, 0, RosePlotOut.Meta.Bottom, g)
        End If

        'Calculate the end points.
        Left = RosePlotOut.Meta.AxisLoc(0) - RosePlotOut.Meta.iExtend(0)
        ' The interior rectangle extends AxisLoc(0) and AxisLoc(1) by iExtend(0) and iExtend(1),
        ' and AxisLoc(2) and AxisLoc(3) by iExtend(3) and iExtend(2).
        Bottom = RosePlotOut.Meta.AxisLoc(1) + RosePlotOut.Meta.iExtend(1)

        Right = RosePlotOut.Meta.AxisLoc(2) - RosePlotOut.Meta.iExtend(3)
        Top = RosePlotOut.Meta.AxisLoc(3) + RosePlotOut.Meta.iExtend(2)

        'Draw the interior of the plot.
        If RosePlotOut.PlotData.ShowInteriorFill <> 0 Then
            AxisHelper.FillRectangle(RosePlotOut.PlotData.InteriorTransparency, RosePlotOut.PlotData.InteriorFill, Left, Bottom, Right, Top, g)
        End If

        ' The Y mapping is solved between AxisLoc(3) and AxisLoc(2), and the X mapping between
        ' AxisLoc(0) and AxisLoc(1). Each result goes into Meta's Intercept and Slope slots for
        ' that axis.
        ChartRenderer2.ComputeSlopeIntercept(RosePlotOut.Meta.Min(RosePlotOut.Meta.YAxisIndex), RosePlotOut.Meta.Max(RosePlotOut.Meta.YAxisIndex), RosePlotOut.Meta.AxisLoc(3), RosePlotOut.Meta.AxisLoc(2), RosePlotOut.Meta.Intercept(RosePlotOut.Meta.YAxisIndex), RosePlotOut.Meta.Slope(RosePlotOut.Meta.YAxisIndex))
        ChartRenderer2.ComputeSlopeIntercept(RosePlotOut.Meta.Min(RosePlotOut.Meta.XAxisIndex), RosePlotOut.Meta.Max(RosePlotOut.Meta.XAxisIndex), RosePlotOut.Meta.AxisLoc(0), RosePlotOut.Meta.AxisLoc(1), RosePlotOut.Meta.Intercept(RosePlotOut.Meta.XAxisIndex), RosePlotOut.Meta.Slope(RosePlotOut.Meta.XAxisIndex))

        ' Axes 3 and 2 both take the X mapping, and axes 0 and 1 the Y mapping. Every later
        ' LinearValue call, including the one that maps the centre (50,50), depends on these
        ' copies.
        RosePlotOut.Axis(3).Intercept = RosePlotOut.Meta.Intercept(RosePlotOut.Meta.XAxisIndex)
        RosePlotOut.Axis(3).Slope = RosePlotOut.Meta.Slope(RosePlotOut.Meta.XAxisIndex)

        RosePlotOut.Axis(2).Intercept = RosePlotOut.Meta.Intercept(RosePlotOut.Meta.XAxisIndex)
        RosePlotOut.Axis(2).Slope = RosePlotOut.Meta.Slope(RosePlotOut.Meta.XAxisIndex)

        RosePlotOut.Axis(0).Intercept = RosePlotOut.Meta.Intercept(RosePlotOut.Meta.YAxisIndex)
        RosePlotOut.Axis(0).Slope = RosePlotOut.Meta.Slope(RosePlotOut.Meta.YAxisIndex)

        RosePlotOut.Axis(1).Intercept = RosePlotOut.Meta.Intercept(RosePlotOut.Meta.YAxisIndex)
        RosePlotOut.Axis(1).Slope = RosePlotOut.Meta.Slope(RosePlotOut.Meta.YAxisIndex)

        If bw.CancellationPending Then
            GoTo RestoreLabels
        End If
        ' All four axes are drawn with the first argument -1, before any data layer is drawn.
        AxisHelper.DrawAxis(-1, RosePlotOut.Axis(0), RosePlotOut.Meta, g)
        AxisHelper.DrawAxis(-1, RosePlotOut.Axis(1), RosePlotOut.Meta, g)
        AxisHelper.DrawAxis(-1, RosePlotOut.Axis(2), RosePlotOut.Meta, g)
        AxisHelper.DrawAxis(-1, RosePlotOut.Axis(3), RosePlotOut.Meta, g)
        ' BuildOrderIndex returns the identity table 0 to 15, so P is simply the order code. Each
        ' Order(S) value must lie between 0 and 15, or the Nmbr lookup fails.
        BuildOrderIndex(iOrderLoc, Nmbr)
        For S = 0 To RosePlotOut.NumOrder

            If bw.CancellationPending Then
                GoTo RestoreLabels
            End If
            P = Nmbr(RosePlotOut.Order(S))
            ' Each case checks its own show flag or count and jumps to NextSequence when there is
            ' nothing to draw. The layers therefore appear in whatever sequence Order lists them,
            ' and later layers paint over earlier ones.
            Select Case P
            Case 5
                If RosePlotOut.Legend.ShowLegend = 0 Then
                    GoTo NextSequence
                End If
                LegendLayout.DrawRosePlotLegend(RosePlotOut, g)
            Case 2
                If RosePlotOut.NumLines <= 0 Then
                    GoTo NextSequence
                End If
                AxisHelper.DrawActiveLines(False, RosePlotOut.NumLines, RosePlotOut.Line, RosePlotOut.Meta, RosePlotOut.Axis(0), RosePlotOut.Axis(2), g)
            Case 3
                If RosePlotOut.ExtraSymbols.NumRefs <= 0 Then
                    GoTo NextSequence
                End If
                DrawExtraSymbols(RosePlotOut, g)
            Case 1
                If RosePlotOut.Symbols.ShowSymbols <> 1 Then
                    GoTo NextSequence
                End If
                ' P is passed through so that DrawDataSymbols knows it is drawing the symbol
                ' layer, which it draws only for code 1.
                DrawDataSymbols(P, TempXData, RosePlotOut, g, bw)
            Case 12
                If RosePlotOut.ShowMeanSymbols <> 1 Then
                    GoTo NextSequence
                End If
                ' Codes 12 and 11 share DrawMeanMarkers. P selects whether it draws mean symbols
                ' (12) or mean lines (11).
                DrawMeanMarkers(P, TempXData, RosePlotOut, g, bw)
            Case 11
                If RosePlotOut.ShowMeanLines <> 1 Then
                    GoTo NextSequence
                End If
                DrawMeanMarkers(P, TempXData, RosePlotOut, g, bw)
            Case 7
                If RosePlotOut.InteriorObjects = 0 Then
                    GoTo NextSequence
                End If
                ' Codes 7 and 10 share DrawInteriorObjects. Code 7 draws petals or bars, and code
                ' 10 draws only the magnitude labels, with the same computed maximum.
                DrawInteriorObjects(P, TempXData, RosePlotOut, g, bw)
            Case 10
                If RosePlotOut.ShowMagnitudeLabels <> 1 Then
                    GoTo NextSequence
                End If
                DrawInteriorObjects(P, TempXData, RosePlotOut, g, bw)
            Case 0
                ' Titles for axes 2 and 3 are drawn with the axis offset form. Titles for axes 0
                ' and 1 are placed from AxisLoc(2) and AxisLoc(3).
                PlotRenderer3.DrawTextLineOffset(RosePlotOut.Meta.AxisLoc(0), RosePlotOut.Meta.AxisLoc(1), RosePlotOut.Meta.iPlot(0), RosePlotOut.Meta.iPlot(1), RosePlotOut.Meta.Title1(2), 2, RosePlotOut.Labs.Title1(2), g)
                PlotRenderer3.DrawTextLineOffset(RosePlotOut.Meta.AxisLoc(0), RosePlotOut.Meta.AxisLoc(1), RosePlotOut.Meta.iPlot(0), RosePlotOut.Meta.iPlot(1), RosePlotOut.Meta.Title2(2), 2, RosePlotOut.Labs.Title2(2), g)
                PlotRenderer3.DrawTextLineOffset(RosePlotOut.Meta.AxisLoc(0), RosePlotOut.Meta.AxisLoc(1), RosePlotOut.Meta.iPlot(0), RosePlotOut.Meta.iPlot(1), RosePlotOut.Meta.Title1(3), 3, RosePlotOut.Labs.Title1(3), g)
                PlotRenderer3.DrawTextLineOffset(RosePlotOut.Meta.AxisLoc(0), RosePlotOut.Meta.AxisLoc(1), RosePlotOut.Meta.iPlot(0), RosePlotOut.Meta.iPlot(1), RosePlotOut.Meta.Title2(3), 3, RosePlotOut.Labs.Title2(3), g)
                PlotRenderer3.DrawTextLine(RosePlotOut.Meta.Title1(0), RosePlotOut.Meta.AxisLoc(2), RosePlotOut.Meta.AxisLoc(3), 0, RosePlotOut.Labs.Title1(0), g)
                PlotRenderer3.DrawTextLine(RosePlotOut.Meta.Title2(0), RosePlotOut.Meta.AxisLoc(2), RosePlotOut.Meta.AxisLoc(3), 0, RosePlotOut.Labs.Title2(0), g)
                PlotRenderer3.DrawTextLine(RosePlotOut.Meta.Title1(1), RosePlotOut.Meta.AxisLoc(2), RosePlotOut.Meta.AxisLoc(3), 1, RosePlotOut.Labs.Title1(1), g)
                PlotRenderer3.DrawTextLine(RosePlotOut.Meta.Title2(1), RosePlotOut.Meta.AxisLoc(2), RosePlotOut.Meta.AxisLoc(3), 1, RosePlotOut.Labs.Title2(1), g)
            Case 4
                For j = 1 To RosePlotOut.Labs.NumComments
                    AxisHelper.DrawComment(False, RosePlotOut.Labs.Comments(j), RosePlotOut.Axis(0), RosePlotOut.Axis(3), RosePlotOut.Meta, g)
                Next j
            Case 6
                If RosePlotOut.ShowReferenceCircle <> 1 Then
                    GoTo NextSequence
                End If
                RenderReferenceCircle(RosePlotOut, g, bw)
            Case 14
                If RosePlotOut.ShowReferenceCircleMajorTickmarks <> 1 Then
                    GoTo NextSequence
                End If
                ' The tick and label cases also require at least one major tick, because their
                ' angle formulas divide by the major tick count.
                If RosePlotOut.ReferenceCircleNumMajorTicks > 0 Then
                    RenderMajorTickmarks(RosePlotOut, g, bw)
                End If
            Case 15
                If RosePlotOut.ShowReferenceCircleMinorTickmarks <> 1 Then
                    GoTo NextSequence
                End If
                If RosePlotOut.ReferenceCircleNumMinorTicks > 0 Then
                    RenderMinorTickmarks(RosePlotOut, g, bw)
                End If
            Case 13
                If RosePlotOut.ShowReferenceCircleLabels <> 1 Then
                    GoTo NextSequence
                End If
                If RosePlotOut.ReferenceCircleNumMajorTicks > 0 Then
                    RenderReferenceCircleLabels(RosePlotOut, g, bw)
                End If
            Case 8
                If RosePlotOut.ShowMagnitudeCircles <> 1 Then
                    GoTo NextSequence
                End If
                RenderMagnitudeCircles(RosePlotOut, g, bw)
            Case 9
                ' Radial axes have no separate show flag. A positive axis count alone turns them
                ' on.
                If RosePlotOut.NumRadialAxes > 0 Then
                    RenderRadialAxes(RosePlotOut, g, bw)
                End If
            End Select
NextSequence:
        Next S

    End Using

End Using    'Dispose of the metafile

' Reached either after a full draw or by GoTo on cancellation. It undoes every FillTemplateText
' call made above, in the same set of lines, so the plot settings keep their template text for the
' next render.
RestoreLabels:
PlotRenderer3.RestoreTextLine(RosePlotOut.Axis(2).Label)
PlotRenderer3.RestoreTextLine(RosePlotOut.Axis(3).Label)
PlotRenderer3.RestoreTextLine(RosePlotOut.Axis(0).Label)
PlotRenderer3.RestoreTextLine(RosePlotOut.Axis(1).Label)
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title1(2))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title2(2))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title1(3))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title2(3))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title1(0))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title2(0))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title1(1))
PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Title2(1))

For i = 1 To RosePlotOut.Labs.NumComments
    PlotRenderer3.RestoreTextLine(RosePlotOut.Labs.Comments(i))
Next i
PlotRenderer3.RestoreTextLine(RosePlotOut.Legend.Label)
PlotRenderer3.RestoreTextLine(RosePlotOut.Legend.Label2)

End Sub

''' <summary>
''' Draws the extra reference symbols at positions given as data values. A reference is marked valid
''' only when both of its location fields pass IsNumeric. Each location is converted with the axis 2
''' or axis 0 scale settings and then mapped to pixels with that axis's slope and intercept.
''' </summary>
Public Sub DrawExtraSymbols(ByVal pov As RosePlotType, ByRef ig As System.Drawing.Graphics)
Dim i As Integer
Dim x, y As Double
Dim XLoc0 As Integer
Dim ysymbol As Integer

For i = 1 To pov.ExtraSymbols.NumRefs
    With pov.ExtraSymbols.Ref(i)

        .Valid = 0
        If IsNumeric(.LocationX) Then
            If IsNumeric(.LocationY) Then
                .Valid = 1
            End If
        End If

        'Only consider the extended symbols that are active and valid
        If .Active * .Valid <> 0 Then
            'First convert the X and Y to simple coordinates.
            x = PlotFormFactory.UnscaleValue(CDbl(.LocationX), pov.Axis(2).Scale, pov.Axis(2).LogBaseId)
            ' UnscaleValue uses each axis's Scale and LogBaseId, so the stored location is
            ' converted with the same axis settings used for the data.
            y = PlotFormFactory.UnscaleValue(CDbl(.LocationY), pov.Axis(0).Scale, pov.Axis(0).LogBaseId)

            'Get the X graphics coordinates
            XLoc0 = CInt(ChartRenderer2.LinearValue(x, x, pov.Axis(2).Intercept, pov.Axis(2).Slope))

            'Get the Y graphics coordinates
            ysymbol = CInt(ChartRenderer2.LinearValue(y, y, pov.Axis(0).Intercept, pov.Axis(0).Slope))

            ' CInt rounds the pixel positions to the nearest integer, with halves going to the
            ' even integer, before the symbol is drawn with the group format at index i.
            AxisHelper.DrawSymbol(pov.ExtraSymbols.Group(i), XLoc0, ysymbol, ig)
        End If
    End With
Next i

End Sub

''' <summary>
''' Draws one symbol per valid data point around the plot centre. Angles come from Y and are reduced
''' into 0 to 360. Points are then either counted into RawDataBins sectors and placed at each
''' sector's centre, or grouped by identical angle. Points in the same sector or angle are stacked
''' outward by group, so the fullest stack reaches RawDataWidth times the scale factor beyond the
''' symbol radius.
''' </summary>
Public Sub DrawDataSymbols(ByVal iPlotType As Integer, ByVal XData() As PlotArrayType, ByVal PlotOut As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)

Dim m, n As Single
Dim BinGroup() As Integer
Dim BinAngle() As Single
Dim MaxAngle, MinAngle As Single
Dim NormError, Valid As Boolean
Dim XHi, XLo, YHi, YLo As Double
Dim ExtraOffset As Single
Dim RadialOffset() As Single
Dim LevelGroup() As Integer
Dim LevelAngle() As Single
Dim AngleGroup() As Integer
Dim group, Check, ncor As Integer
Dim HiX, LoX, HiY, LoY As Integer
Dim iSS, TotalNumData, TotalNumGroups As Integer
Dim AngleData() As Double
Dim NumValid As Integer
Dim SymbolRadius As Integer
Dim tg() As GroupAccumulator
Dim Counter As GroupCounter
Dim dTestData As Double
Dim RadiusFactor As Single
Dim maxmag, minmag, maxdir, mindir As Double
Dim bUseBins As Boolean
Dim XSortData(), YSortData() As Double
Dim bSortX, bSortY As Boolean
Dim XSortIndex(), YSortIndex() As Integer
Dim OrderX(), OrderY() As Integer
Dim Left, Right, Bottom, Top As Integer
Dim X, Temp2 As Double
Dim BinCount, MaxBinCount, StackIndex, PointIndex As Integer
Dim BinWidth, BinStart, BinEnd, BinCenter As Single
Dim BinCounts(,) As Integer
Dim NumLevels, MaxLevelCount, LevelStack, LevelPoint As Integer
Dim LevelGroupCounts(,) As Integer
Dim LevelValues(), LevelCounts(), Weights() As Double
Dim TotalWeight, GroupWeight As Double
Dim GroupData(), GroupLevelValues(), GroupLevelCounts() As Double
Dim GroupLevels, GroupCount, MaxGroupCount, LevelIndex As Integer
Dim MaxGroup As Integer
Dim i, j, k, L As Integer
Dim CenterX, CenterY, XPixel, YPixel As Single
Dim XCenter, YCenter As Integer
Dim sngReturn As Single
Dim Line1, Line2, Line3, Line4 As LineGroupsStructure

'Set local values
TotalNumGroups = PlotOut.PlotData.NumGroups
' At least one group is assumed, so the accumulator array always has an index 1 for rows whose
' group is 0.
TotalNumData = PlotOut.PlotData.PointCount
If TotalNumGroups < 1 Then TotalNumGroups = 1

ReDim tg(TotalNumGroups)
iSS = 0

maxmag = PlotOut.Axis(3).Ref.Maximum
minmag = PlotOut.Axis(3).Ref.Minimum
maxdir = PlotOut.Axis(0).Ref.Maximum
mindir = PlotOut.Axis(0).Ref.Minimum

'Gather up the means and values at each X and Y.
For j = 0 To TotalNumGroups
	' Clears the per-group accumulators from index 0 up to the group count before summing.
	With tg(j)
		.ColumnCount = 0
		.MinScale = 0
		.MaxScale = 0
		.HyphenWidth = 0
		.LeadingValue = 0
		.SpaceBefore = 0
		.PageWidth = 0
		.PageHeight = 0
	End With
Next

bSortX = False
bSortY = False
NormError = False
Counter.Id2 = 0
If bSortX Then
    ReDim XSortData(TotalNumData)
    ReDim XSortIndex(TotalNumData)
End If
If bSortY Then
    ReDim YSortData(TotalNumData)
    ReDim YSortIndex(TotalNumData)
End If

If bw.CancellationPending Then
    Exit Sub
End If

'Add all of the data together while copying the valid points out of the data.
For i = 1 To TotalNumData
    ' Cancellation is polled only every 1000 points, which keeps the check cheap in long loops.
    If i Mod 1000 = 0 Then
        If bw.CancellationPending Then
            Exit Sub
        End If
    End If
    X = PlotFormFactory.UnscaleValue(XData(i).X, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)
    Temp2 = PlotFormFactory.UnscaleValue(XData(i).Y, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
    ' Negative group numbers are folded onto their absolute value, and 0 maps to 1. The resulting
    ' group must not exceed TotalNumGroups, or the tg lookup fails.
    group = Math.Abs(XData(i).Group)
    If group = 0 Then group = 1

    ' -1.7E+308 marks a missing value, and a point missing either coordinate is skipped entirely.
    If X <> -1.7E+308 And Temp2 <> -1.7E+308 Then
        Counter.Id2 = Counter.Id2 + 1
        If bSortX Then
            XSortData(Counter.Id2) = X
            XSortIndex(Counter.Id2) = i
        End If
        If bSortY Then
            YSortData(Counter.Id2) = Temp2
            YSortIndex(Counter.Id2) = i
        End If
        With tg(group)
            ' For each group, ColumnCount counts points, MinScale sums X and MaxScale sums Y.
            ' HyphenWidth sums X*Y, LeadingValue sums X squared and SpaceBefore sums Y squared.
            .ColumnCount = .ColumnCount + 1
            .MinScale = .MinScale + X
            .MaxScale = .MaxScale + Temp2
            .HyphenWidth = .HyphenWidth + X * Temp2
            .LeadingValue = .LeadingValue + X * X
            .SpaceBefore = .SpaceBefore + Temp2 * Temp2
        End With
    End If
Next

If bSortX Then
    ReDim OrderX(Counter.Id2)
    ArraySorter.ArgSortDoubles(Counter.Id2, XSortData, OrderX)
End If
If bSortY Then
    ReDim OrderY(Counter.Id2)
    ArraySorter.ArgSortDoubles(Counter.Id2, YSortData, OrderY)
End If

If bw.CancellationPending Then
    Exit Sub
End If

If bw.CancellationPending Then
    Exit Sub
End If

Valid = False
'Convert the XLo, XHi, YLo and YHi Graphic bounds to simple coordinates
YLo = PlotFormFactory.UnscaleValue(PlotOut.Axis(0).Ref.Minimum, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
' Converts the axis limits to plain values and then to pixels, giving the pixel bounds of the plot
' area for this routine.
XLo = PlotFormFactory.UnscaleValue(PlotOut.Axis(2).Ref.Minimum, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)
YHi = PlotFormFactory.UnscaleValue(PlotOut.Axis(0).Ref.Maximum, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
XHi = PlotFormFactory.UnscaleValue(PlotOut.Axis(2).Ref.Maximum, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)

'Get the graphics coordinates
LoY = CInt(ChartRenderer2.LinearValue(YLo, YLo, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope))
HiY = CInt(ChartRenderer2.LinearValue(YHi, YHi, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope))
LoX = CInt(ChartRenderer2.LinearValue(XLo, XLo, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope))
HiX = CInt(ChartRenderer2.LinearValue(XHi, XHi, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope))

Check = 0

If bw.CancellationPending Then
    Exit Sub
End If

Line1 = Nothing
Line2 = Nothing
Line3 = Nothing
Line4 = Nothing
ncor = 0

Left = LoX - PlotOut.Meta.iExtend(0)
Right = HiX + PlotOut.Meta.iExtend(1)
Bottom = HiY - PlotOut.Meta.iExtend(3)
Top = LoY + PlotOut.Meta.iExtend(2)

' The scale factor is the smaller plot dimension divided by 270. A 540 by 400 plot gives about
' 1.48, so a RawDataRadius of 60 becomes a symbol radius of CInt(88.9), which is 89.
RadiusFactor = GetScaleFactor(PlotOut.PlotData.DataWidth, PlotOut.PlotData.DataHeight)
SymbolRadius = CInt(RadiusFactor * PlotOut.RawDataRadius)

' With 0 and 360 as the range, ComputePetalOffset leaves the angle unscaled.
MinAngle = 0
MaxAngle = 360

MaxGroup = 0
NumValid = 0
ReDim AngleData(TotalNumData)
ReDim AngleGroup(TotalNumData)

'Get the valid angles reduced into 0 to 360
For i = 1 To TotalNumData
    ' Uses the raw Y value, not the unscaled one. A value of 725 reduces to 365 and then to 5, and
    ' -30 becomes 330. An angle of exactly 360 stays 360 and 0 stays 0.
    dTestData = XData(i).Y
    If dTestData <> -1.7E+308 Then
        NumValid = NumValid + 1
        If dTestData > 360 Then
            Do Until dTestData <= 360
                dTestData = dTestData - 360
            Loop
        End If
        If dTestData < 0 Then
            Do Until dTestData >= 0
                dTestData = dTestData + 360
            Loop
        End If
        AngleData(NumValid) = dTestData
        ' The raw Group is stored here without the 0-to-1 or absolute-value fold used above.
        ' MaxGroup is the largest raw group number seen, and it sizes the count tables.
        AngleGroup(NumValid) = XData(i).Group
        If XData(i).Group > MaxGroup Then
            MaxGroup = XData(i).Group
        End If
    End If
Next

' Trims the angle and group arrays to the valid count so later loops see only real points.
ReDim Preserve AngleData(NumValid)
ReDim Preserve AngleGroup(NumValid)

bUseBins = True
' A bin count of 0 switches to grouping by identical angle values instead of fixed sectors.
If PlotOut.RawDataBins = 0 Then
    bUseBins = False
End If

If bUseBins Then
    ' Each sector spans 360 divided by the bin count, and the first starts at BinOffsetData. With
    ' 8 bins and an offset of 350, the first bin runs from 350 to 395, which normalizes to 35, so
    ' that bin wraps past zero.
    BinWidth = 360 / PlotOut.RawDataBins
    BinCount = 0
    ReDim BinCounts(PlotOut.RawDataBins, MaxGroup)
    MaxBinCount = 0
    BinStart = PlotOut.BinOffsetData
    BinEnd = BinStart + BinWidth
    NormalizeAngle(BinEnd)

    'Count the points of each group in each bin
    For i = 1 To PlotOut.RawDataBins
        BinCount = 0
        ' In a sector that does not wrap, the first bin includes both edges, the last bin excludes
        ' both, and middle bins take values above the start and up to the end. A point exactly on
        ' a shared boundary therefore lands in the earlier bin.
        If BinEnd > BinStart Then
            For j = 1 To NumValid
                If i = 1 Then
                    If AngleData(j) >= BinStart Then
                        If AngleData(j) <= BinEnd Then
                            BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                            BinCount = BinCount + 1
                        End If
                    End If
                ElseIf i = PlotOut.RawDataBins Then
                    If AngleData(j) > BinStart Then
                        If AngleData(j) < BinEnd Then
                            BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                            BinCount = BinCount + 1
                        End If
                    End If
                ElseIf AngleData(j) > BinStart AndAlso AngleData(j) <= BinEnd Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                    BinCount = BinCount + 1
                End If
            Next
        Else
            ' In a sector that wraps, a point counts when it is at or past the start, or at or
            ' before the end. Both tests cannot hold for the same point because the end is below
            ' the start. With start 350 and end 35, an angle of 355 counts through the first test,
            ' 10 through the second, and 200 through neither.
            For j = 1 To NumValid
                If i = 1 Then
                    If AngleData(j) >= BinStart Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                        BinCount = BinCount + 1
                    End If
                    If AngleData(j) <= BinEnd Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                        BinCount = BinCount + 1
                    End If
                ElseIf i = PlotOut.RawDataBins Then
                    If AngleData(j) > BinStart Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                        BinCount = BinCount + 1
                    End If
                    If AngleData(j) < BinEnd Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                        BinCount = BinCount + 1
                    End If
                Else
                    If AngleData(j) > BinStart Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                        BinCount = BinCount + 1
                    End If
                    If AngleData(j) <= BinEnd Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                        BinCount = BinCount + 1
                    End If
                End If
            Next
        End If
        ' The next sector starts where this one ended, and its end is normalized again so that
        ' wrapping is detected for every sector.
        BinStart = BinEnd
        BinEnd = BinEnd + BinWidth
        NormalizeAngle(BinEnd)
        If BinCount > MaxBinCount Then
            MaxBinCount = BinCount
        End If
    Next

    'Stack the points of each bin outward from the center
    ReDim BinAngle(NumValid)
    ' Each point in a sector gets the sector's centre angle and a radial offset from its position
    ' in the stack. Groups are stacked in order from 1 to MaxGroup.
    ReDim BinGroup(NumValid)
    ReDim RadialOffset(NumValid)
    PointIndex = 0
    For i = 1 To PlotOut.RawDataBins
        StackIndex = 0
        For j = 1 To MaxGroup
            If BinCounts(i, j) >= 1 Then
                For k = 1 To BinCounts(i, j)
                    StackIndex = StackIndex + 1
                    PointIndex = PointIndex + 1
                    ' The centre is half a sector plus (i - 1) sectors plus the offset. With 8
                    ' bins and no offset, bin 3 is centred at 22.5 + 90 = 112.5.
                    BinCenter = 360 / (2 * PlotOut.RawDataBins) + (i - 1) * 360 / PlotOut.RawDataBins + PlotOut.BinOffsetData
                    NormalizeAngle(BinCenter)
                    BinAngle(PointIndex) = BinCenter
                    BinGroup(PointIndex) = j
                    If MaxBinCount > 1 Then
                        ' The offset steps evenly from 0 up to RadiusFactor * RawDataWidth for the
                        ' fullest sector. With a largest count of 5, a width of 40 and a factor of
                        ' 1, the offsets are 0, 10, 20, 30 and 40. When no sector has more than
                        ' one point, every offset is 0, which also avoids a division by zero.
                        RadialOffset(PointIndex) = (StackIndex - 1) * RadiusFactor * PlotOut.RawDataWidth / (MaxBinCount - 1)
                    Else
                        RadialOffset(PointIndex) = 0
                    End If
                Next
            End If
        Next
    Next
Else
    ' Every point gets weight 1 before the angles are aggregated. The returned level counts are
    ' then used as stack heights after conversion with CInt.
    NumLevels = 0
    ReDim LevelValues(0)
    ReDim LevelCounts(0)
    ReDim Weights(NumValid)
    For i = 1 To NumValid
        Weights(i) = 1
    Next
    ChartHelpers.AggregateWeightedValues(NumValid, AngleData, Weights, NumLevels, LevelValues, LevelCounts, TotalWeight)
    MaxLevelCount = CInt(LevelCounts.Max())
    ReDim LevelGroupCounts(NumLevels, MaxGroup)
    ' With several groups, each group is aggregated on its own, and its counts are placed in the
    ' overall level table by exact value match.
    If MaxGroup > 1 Then
        ReDim GroupData(NumValid)
        GroupLevels = 0
        ReDim GroupLevelValues(0)
        ReDim GroupLevelCounts(0)
        For j = 1 To MaxGroup
            ' Each group's angle and weight buffers are rebuilt from scratch so that no values
            ' from the previous group remain.
            ReDim GroupData(NumValid)
            ReDim Weights(NumValid)
            GroupCount = 0
            For i = 1 To NumValid
                If AngleGroup(i) = j Then
                    GroupCount = GroupCount + 1
                    GroupData(GroupCount) = AngleData(i)
                    Weights(GroupCount) = 1
                End If
            Next
            ReDim Preserve GroupData(GroupCount)
            ReDim Preserve Weights(GroupCount)
            ChartHelpers.AggregateWeightedValues(GroupCount, GroupData, Weights, GroupLevels, GroupLevelValues, GroupLevelCounts, GroupWeight)
            MaxGroupCount = CInt(GroupLevelCounts.Max())
            For k = 1 To NumLevels
                LevelIndex = Array.IndexOf(GroupLevelValues, LevelValues(k))
                ' Array.IndexOf returns -1 when the value is absent. Index 0 is the unused slot of
                ' the 1-based arrays, so only positive indices are copied.
                If LevelIndex > 0 Then
                    LevelGroupCounts(k, j) = CInt(GroupLevelCounts(LevelIndex))
                End If
            Next
        Next
    Else
        For k = 1 To NumLevels
            ' With a single group, the overall level counts go straight into column 1.
            LevelGroupCounts(k, 1) = CInt(LevelCounts(k))
        Next
    End If

    'Stack the points of each level outward from the center
    ReDim LevelAngle(NumValid)
    ' Stacking works as in the sector case, except that each point keeps its exact level angle
    ' instead of a sector centre.
    ReDim LevelGroup(NumValid)
    ReDim RadialOffset(NumValid)
    LevelPoint = 0
    For i = 1 To NumLevels
        LevelStack = 0
        For j = 1 To MaxGroup
            If LevelGroupCounts(i, j) >= 1 Then
                For k = 1 To LevelGroupCounts(i, j)
                    LevelStack = LevelStack + 1
                    LevelPoint = LevelPoint + 1
                    LevelAngle(LevelPoint) = LevelValues(i)
                    LevelGroup(LevelPoint) = j
                    If MaxLevelCount > 1 Then
                        RadialOffset(LevelPoint) = (LevelStack - 1) * RadiusFactor * PlotOut.RawDataWidth / (MaxLevelCount - 1)
                    Else
                        RadialOffset(LevelPoint) = 0
                    End If
                Next
            End If
        Next
    Next
End If

'Here all data points are drawn.
For L = 1 To NumValid
    ' Every placed point is drawn relative to the plot centre, which is the logical point (50,50)
    ' mapped through the axis 2 and axis 0 mappings.
    If L Mod 1000 = 0 Then
        If bw.CancellationPending Then
            Exit Sub
        End If
    End If
    X = 0
    If bUseBins Then
        Temp2 = BinAngle(L)
        group = BinGroup(L)
    Else
        Temp2 = LevelAngle(L)
        group = LevelGroup(L)
    End If
    ExtraOffset = RadialOffset(L)
    If group = 0 Then group = 1

    If X <> -1.7E+308 And Temp2 <> -1.7E+308 Then
        CenterX = 50
        CenterY = 50
        XPixel = ChartRenderer2.LinearValue(CenterX, CenterX, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope)
        YPixel = ChartRenderer2.LinearValue(CenterY, CenterY, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope)

        'Get the x and y positioned in this object
        sngReturn = ComputePetalOffset(m, n, CSng(Temp2), SymbolRadius, ExtraOffset, MinAngle, MaxAngle, PlotOut.Direction, PlotOut.ReferenceAngle)
        ' The petal offset uses the symbol radius plus the point's stacking offset, in the plot's
        ' direction and reference angle.
        XPixel = XPixel + m
        YPixel = YPixel + n
        XCenter = CInt(XPixel)
        YCenter = CInt(YPixel)

        ' The symbol is drawn only for the data-symbol layer (code 1) while symbols are switched
        ' on. Its format is chosen by group number.
        If iPlotType = 1 AndAlso PlotOut.Symbols.ShowSymbols = 1 Then
            AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(group, PlotOut.Symbols), XPixel, YPixel, g)
        End If
    End If
Next

End Sub

''' <summary>
''' Brings an angle into 0 to 360 inclusive. 725 becomes 5 and -30 becomes 330, while exactly 360 is
''' left unchanged because the loop stops at 360 or below.
''' </summary>
Public Sub NormalizeAngle(ByRef dAngle As Single)
    'Subtract 360's until you get to a number less than or equal to 360
    If dAngle >= 360 Then
        ' The loop runs only when the angle is 360 or more and stops once the angle is at most
        ' 360.
        Do Until dAngle <= 360
            dAngle = dAngle - 360
        Loop
    End If
    'Add 360's until you get to a number greater than or equal to 0.
    If dAngle < 0 Then
        Do Until dAngle >= 0
            dAngle = dAngle + 360
        Loop
    End If
End Sub

''' <summary>
''' Computes each group's mean direction from the unscaled Y values. It averages the sine and cosine
''' of each angle rather than the raw degrees. It then draws either a symbol (code 12) or a line
''' (code 11) at that direction, at a fixed radius from the plot centre. Groups with no valid point
''' are skipped.
''' </summary>
Public Sub DrawMeanMarkers(ByVal iPlotType As Integer, ByVal XData() As PlotArrayType, ByVal PlotOut As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)

Dim m, n As Single
Dim MaxAngle, MinAngle As Single
Dim NormError As Boolean
Dim XHi, XLo, YHi, YLo As Double
Dim ExtraOffset As Single
Dim group As Integer
Dim GroupCount() As Integer
Dim HiX, LoX, HiY, LoY As Integer
Dim MeanAngle() As Double
Dim TotalNumData, TotalNumGroups As Integer
Dim tg() As GroupAccumulator
Dim Counter As GroupCounter
Dim RadiusFactor As Single
Dim SinSum(), CosSum(), XSortData(), YSortData() As Double
Dim bSortX, bSortY As Boolean
Dim XSortIndex(), YSortIndex() As Integer
Dim Left, Right, Bottom, Top As Integer
Dim X, Temp2 As Double
Dim i, j, L As Integer
Dim SymbolRadius As Single
Dim XPixel, YPixel, CenterX, CenterY As Single
Dim InnerX, InnerY As Single
Dim LineX1, LineY1, LineX2, LineY2 As Single
Dim LineRadius As Single
Dim sngReturn As Single

'Set local values
TotalNumGroups = PlotOut.PlotData.NumGroups
' The group count is raised to at least 1, so the sums, counts and means have an index 1 for rows
' whose group is 0.
TotalNumData = PlotOut.PlotData.PointCount
If TotalNumGroups < 1 Then TotalNumGroups = 1

ReDim tg(TotalNumGroups)

For j = 0 To TotalNumGroups
	With tg(j)
		.ColumnCount = 0
		.MinScale = 0
		.MaxScale = 0
		.HyphenWidth = 0
		.LeadingValue = 0
		.SpaceBefore = 0
		.PageWidth = 0
		.PageHeight = 0
	End With
Next

ReDim SinSum(TotalNumGroups)
ReDim CosSum(TotalNumGroups)
ReDim GroupCount(TotalNumGroups)
ReDim MeanAngle(TotalNumGroups)

bSortX = False
bSortY = False
NormError = False
Counter.Id2 = 0
If bSortX Then
    ReDim XSortData(TotalNumData)
    ReDim XSortIndex(TotalNumData)
End If
If bSortY Then
    ReDim YSortData(TotalNumData)
    ReDim YSortIndex(TotalNumData)
End If

If bw.CancellationPending Then
    Exit Sub
End If

'Add all of the data together, including the sines and cosines of the angles.
For i = 1 To TotalNumData
    ' Points are summed per group with missing values skipped, and cancellation is checked every
    ' 1000 rows.
    If i Mod 1000 = 0 Then
        If bw.CancellationPending Then
            Exit Sub
        End If
    End If
    X = PlotFormFactory.UnscaleValue(XData(i).X, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)
    Temp2 = PlotFormFactory.UnscaleValue(XData(i).Y, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
    ' As in DrawDataSymbols, the group number is folded to its absolute value and 0 becomes 1. It
    ' must stay within the group count.
    group = Math.Abs(XData(i).Group)
    If group = 0 Then group = 1

    If X <> -1.7E+308 And Temp2 <> -1.7E+308 Then
        Counter.Id2 = Counter.Id2 + 1
        If bSortX Then
            XSortData(Counter.Id2) = X
            XSortIndex(Counter.Id2) = i
        End If
        If bSortY Then
            YSortData(Counter.Id2) = Temp2
            YSortIndex(Counter.Id2) = i
        End If
        With tg(group)
            .ColumnCount = .ColumnCount + 1
            .MinScale = .MinScale + X
            .MaxScale = .MaxScale + Temp2
            .HyphenWidth = .HyphenWidth + X * Temp2
            .LeadingValue = .LeadingValue + X * X
            .SpaceBefore = .SpaceBefore + Temp2 * Temp2
        End With
        ' 6.28318530717958 is two pi, so each angle is converted from degrees to radians before
        ' its sine and cosine are added.
        SinSum(group) = SinSum(group) + Math.Sin(6.28318530717958 * Temp2 / 360)
        CosSum(group) = CosSum(group) + Math.Cos(6.28318530717958 * Temp2 / 360)
        GroupCount(group) = GroupCount(group) + 1
    End If
Next

'Get the mean direction of each group in degrees
For L = 1 To TotalNumGroups
    ' Averaging unit vectors handles wrap-around. Angles of 350 and 10 give a mean sine of 0 and a
    ' mean cosine of about 0.985, a direction of 0 degrees rather than the arithmetic mean of 180.
    ' The result of Rect2Polar is converted back to degrees on the next line.
    If GroupCount(L) > 0 Then
        MeanAngle(L) = SpecialFunctions.Rect2Polar(SinSum(L) / GroupCount(L), CosSum(L) / GroupCount(L))
        MeanAngle(L) = 360 * MeanAngle(L) / 6.28318530717958
    Else
        ' Groups without valid points get the missing-value marker, and both drawing loops below
        ' skip them.
        MeanAngle(L) = -1.7E+308
    End If
Next

If bw.CancellationPending Then
    Exit Sub
End If

'Convert the XLo, XHi, YLo and YHi Graphic bounds to simple coordinates
YLo = PlotFormFactory.UnscaleValue(PlotOut.Axis(0).Ref.Minimum, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
' Converts the axis limits to plain values and then to pixels, as in DrawDataSymbols.
XLo = PlotFormFactory.UnscaleValue(PlotOut.Axis(2).Ref.Minimum, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)
YHi = PlotFormFactory.UnscaleValue(PlotOut.Axis(0).Ref.Maximum, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
XHi = PlotFormFactory.UnscaleValue(PlotOut.Axis(2).Ref.Maximum, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)

LoY = CInt(ChartRenderer2.LinearValue(YLo, YLo, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope))
HiY = CInt(ChartRenderer2.LinearValue(YHi, YHi, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope))
LoX = CInt(ChartRenderer2.LinearValue(XLo, XLo, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope))
HiX = CInt(ChartRenderer2.LinearValue(XHi, XHi, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope))

If bw.CancellationPending Then
    Exit Sub
End If

Left = LoX - PlotOut.Meta.iExtend(0)
Right = HiX + PlotOut.Meta.iExtend(1)
Bottom = HiY - PlotOut.Meta.iExtend(3)
Top = LoY + PlotOut.Meta.iExtend(2)

RadiusFactor = GetScaleFactor(PlotOut.PlotData.DataWidth, PlotOut.PlotData.DataHeight)
ExtraOffset = 0
MinAngle = 0
MaxAngle = 360

' The symbol for each group sits at MeanSymbolRadius times the scale factor from the centre, along
' that group's mean direction.
If iPlotType = 12 Then
    SymbolRadius = RadiusFactor * PlotOut.MeanSymbolRadius
    For L = 1 To TotalNumGroups
        If L Mod 1000 = 0 Then
            If bw.CancellationPending Then
                Exit Sub
            End If
        End If
        group = L
        If group = 0 Then group = 1
        If MeanAngle(L) <> -1.7E+308 Then
            CenterX = 50
            CenterY = 50
            XPixel = ChartRenderer2.LinearValue(CenterX, CenterX, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope)
            YPixel = ChartRenderer2.LinearValue(CenterY, CenterY, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope)

            'Get the x and y positioned in this object
            sngReturn = ComputePetalOffset(m, n, CSng(MeanAngle(L)), SymbolRadius, ExtraOffset, MinAngle, MaxAngle, PlotOut.Direction, PlotOut.ReferenceAngle)
            XPixel = XPixel + m
            YPixel = YPixel + n

            If PlotOut.ShowMeanSymbols = 1 Then
                AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(group, PlotOut.MeanSymbols), XPixel, YPixel, g)
            End If
        End If
    Next
End If

' A mean line runs outward along the mean direction to MeanLineRadius times the scale factor. It
' starts at the centre, or at the base circle when the interior objects are histograms.
If iPlotType = 11 Then
    LineRadius = RadiusFactor * PlotOut.MeanLineRadius
    For L = 1 To TotalNumGroups
        If L Mod 1000 = 0 Then
            If bw.CancellationPending Then
                Exit Sub
            End If
        End If
        group = L
        If group = 0 Then group = 1
        If MeanAngle(L) <> -1.7E+308 Then
            CenterX = 50
            CenterY = 50
            XPixel = ChartRenderer2.LinearValue(CenterX, CenterX, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope)
            YPixel = ChartRenderer2.LinearValue(CenterY, CenterY, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope)

            If PlotOut.InteriorObjects = 2 Then
                'Histograms start the line at the base circle
                sngReturn = ComputeHistogramOffset(PlotOut, m, n, InnerX, InnerY, CSng(MeanAngle(L)), LineRadius, ExtraOffset, MinAngle, MaxAngle, PlotOut.Direction, PlotOut.ReferenceAngle)
                ' The histogram offset also returns the base point on the same ray, so the line
                ' starts on the histogram's inner circle.
                LineX1 = XPixel + InnerX
                LineY1 = YPixel + InnerY
            Else
                ' For anything other than histograms, the line starts at the centre itself.
                sngReturn = ComputePetalOffset(m, n, CSng(MeanAngle(L)), LineRadius, ExtraOffset, MinAngle, MaxAngle, PlotOut.Direction, PlotOut.ReferenceAngle)
                LineX1 = XPixel
                LineY1 = YPixel
            End If

            LineX2 = XPixel + m
            LineY2 = YPixel + n

            If PlotOut.ShowMeanLines = 1 Then
                ' The line format is chosen by group from the mean-line settings before the line
                ' is drawn.
                DrawMeanLine(PlotOut, AxisHelper.GetLineFormat(group, PlotOut.MeanLines.Line), LineX1, LineY1, LineX2, LineY2, g)
            End If
        End If
    Next
End If

End Sub

''' <summary>
''' Counts each group's angles into InteriorObjectsBins sectors, optionally converting the counts to
''' percent of each group's total. It then finds the largest value to show, either per group or as a
''' stacked sum, and rounds it up unless a fixed maximum is set. Code 7 draws alternating sector
''' fills and then pie petals or histogram bars in side-by-side, stacked or overlaid layout. Code 10
''' draws the magnitude labels with the same maximum, so the labels match the petal lengths.
''' </summary>
Public Sub DrawInteriorObjects(ByVal iPlotType As Integer, ByVal XData() As PlotArrayType, ByVal PlotOut As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)

Dim Counter As GroupCounter
Dim BinSweep As Single
Dim XSortData(), YSortData() As Double
Dim XSortIndex(), YSortIndex() As Integer
Dim SliceWidth, PetalSlot, AltAngle, BinEnd, BinStart As Single
Dim BinCounts(,) As Single
Dim BinWidth As Single
Dim MaxAngle, MinAngle As Single
Dim NormError As Boolean
Dim XHi, XLo, YHi, YLo As Double
Dim AltStart, PetalStart As Single
Dim AngleGroup() As Integer
Dim group As Integer
Dim MaxCount As Single
Dim MaxGroup As Integer
Dim BaseRadius As Single
Dim Check, ncor As Integer
Dim AltBase, StartBase As Single
Dim HiX, LoX, HiY, LoY As Integer
Dim iSS, TotalNumData, TotalNumGroups As Integer
Dim AngleData() As Double
Dim NumValid As Integer
Dim PetalRadius As Single
Dim iRadius As Integer
Dim tg() As GroupAccumulator
Dim MaxValue As Single
Dim dTestData As Double
Dim RadiusFactor, CurrentAngle, PetalWidth, CenterX, CenterY As Single
Dim bUseBins As Boolean
Dim iFill As Integer
Dim CenterXIn, CenterYIn As Single
Dim bSortX, bSortY As Boolean
Dim Left, Right, Bottom, Top As Integer
Dim X, Temp2 As Double
Dim GroupTotals() As Single
Dim RowSum, StackSum As Single
Dim i, j, k As Integer
Dim Line1, Line2, Line3, Line4 As LineGroupsStructure

TotalNumGroups = PlotOut.PlotData.NumGroups
TotalNumData = PlotOut.PlotData.PointCount
If TotalNumGroups < 1 Then TotalNumGroups = 1

ReDim tg(TotalNumGroups)
iSS = 0

bSortX = False
bSortY = False
NormError = False
Counter.Id2 = 0
If bSortX Then
    ReDim XSortData(TotalNumData)
    ReDim XSortIndex(TotalNumData)
End If
If bSortY Then
    ReDim YSortData(TotalNumData)
    ReDim YSortIndex(TotalNumData)
End If

If bw.CancellationPending Then
    Exit Sub
End If

' Sums each group's values as in the other routines, skipping missing values and polling for
' cancellation every 1000 rows.
For i = 1 To TotalNumData
    If i Mod 1000 = 0 Then
        If bw.CancellationPending Then
            Exit Sub
        End If
    End If
    X = PlotFormFactory.UnscaleValue(XData(i).X, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)
    Temp2 = PlotFormFactory.UnscaleValue(XData(i).Y, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
    group = Math.Abs(XData(i).Group)
    If group = 0 Then group = 1

    If X <> -1.7E+308 And Temp2 <> -1.7E+308 Then
        Counter.Id2 = Counter.Id2 + 1
        If bSortX Then
            XSortData(Counter.Id2) = X
            XSortIndex(Counter.Id2) = i
        End If
        If bSortY Then
            YSortData(Counter.Id2) = Temp2
            YSortIndex(Counter.Id2) = i
        End If
        With tg(group)
            .ColumnCount = .ColumnCount + 1
            .MinScale = .MinScale + X
            .MaxScale = .MaxScale + Temp2
            .HyphenWidth = .HyphenWidth + X * Temp2
            .LeadingValue = .LeadingValue + X * X
            .SpaceBefore = .SpaceBefore + Temp2 * Temp2
        End With
    End If
Next

If bw.CancellationPending Then
    Exit Sub
End If

'Convert the XLo, XHi, YLo and YHi Graphic bounds to simple coordinates
YLo = PlotFormFactory.UnscaleValue(PlotOut.Axis(0).Ref.Minimum, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
XLo = PlotFormFactory.UnscaleValue(PlotOut.Axis(2).Ref.Minimum, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)
YHi = PlotFormFactory.UnscaleValue(PlotOut.Axis(0).Ref.Maximum, PlotOut.Axis(0).Scale, PlotOut.Axis(0).LogBaseId)
XHi = PlotFormFactory.UnscaleValue(PlotOut.Axis(2).Ref.Maximum, PlotOut.Axis(2).Scale, PlotOut.Axis(2).LogBaseId)

LoY = CInt(ChartRenderer2.LinearValue(YLo, YLo, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope))
HiY = CInt(ChartRenderer2.LinearValue(YHi, YHi, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope))
LoX = CInt(ChartRenderer2.LinearValue(XLo, XLo, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope))
HiX = CInt(ChartRenderer2.LinearValue(XHi, XHi, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope))

Check = 0

If bw.CancellationPending Then
    Exit Sub
End If

Line1 = Nothing
Line2 = Nothing
Line3 = Nothing
Line4 = Nothing
ncor = 0

Left = LoX - PlotOut.Meta.iExtend(0)
Right = HiX + PlotOut.Meta.iExtend(1)
Bottom = HiY - PlotOut.Meta.iExtend(3)
Top = LoY + PlotOut.Meta.iExtend(2)

iRadius = PlotOut.InteriorObjectsRadius
MinAngle = 0
MaxAngle = 360

MaxGroup = 0
NumValid = 0
ReDim AngleData(TotalNumData)
ReDim AngleGroup(TotalNumData)

'Get the valid angles reduced into 0 to 360
For i = 1 To TotalNumData
    ' Angles are reduced from raw Y into 0 to 360 exactly as in DrawDataSymbols, and MaxGroup is
    ' the largest raw group number seen.
    dTestData = XData(i).Y
    If dTestData <> -1.7E+308 Then
        NumValid = NumValid + 1
        If dTestData > 360 Then
            Do Until dTestData <= 360
                dTestData = dTestData - 360
            Loop
        End If
        If dTestData < 0 Then
            Do Until dTestData >= 0
                dTestData = dTestData + 360
            Loop
        End If
        AngleData(NumValid) = dTestData
        AngleGroup(NumValid) = XData(i).Group
        If XData(i).Group > MaxGroup Then
            MaxGroup = XData(i).Group
        End If
    End If
Next

ReDim Preserve AngleData(NumValid)
ReDim Preserve AngleGroup(NumValid)

' Sector setup matches DrawDataSymbols, but it starts at BinOffset instead of BinOffsetData.
bUseBins = True
BinWidth = 360 / PlotOut.InteriorObjectsBins
ReDim BinCounts(PlotOut.InteriorObjectsBins, MaxGroup)
BinStart = PlotOut.BinOffset
BinEnd = BinStart + BinWidth
NormalizeAngle(BinEnd)

'Count the points of each group in each bin
For i = 1 To PlotOut.InteriorObjectsBins
    ' The boundary rules are the same as for the raw-data sectors. Both edges are included in the
    ' first bin, both excluded in the last, a wrapped sector accepts values at or past its start
    ' or at or before its end, and middle bins take values above the start up to the end.
    For j = 1 To NumValid
        If BinEnd > BinStart Then
            If i = 1 Then
                If AngleData(j) >= BinStart Then
                    If AngleData(j) <= BinEnd Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                    End If
                End If
            ElseIf i = PlotOut.InteriorObjectsBins Then
                If AngleData(j) > BinStart Then
                    If AngleData(j) < BinEnd Then
                        BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                    End If
                End If
            ElseIf AngleData(j) > BinStart AndAlso AngleData(j) <= BinEnd Then
                BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
            End If
        Else
            If i = 1 Then
                If AngleData(j) >= BinStart Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                End If
                If AngleData(j) <= BinEnd Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                End If
            ElseIf i = PlotOut.InteriorObjectsBins Then
                If AngleData(j) > BinStart Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                End If
                If AngleData(j) < BinEnd Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                End If
            Else
                If AngleData(j) > BinStart Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                End If
                If AngleData(j) <= BinEnd Then
                    BinCounts(i, AngleGroup(j)) = BinCounts(i, AngleGroup(j)) + 1
                End If
            End If
        End If
    Next
    BinStart = BinEnd
    BinEnd = BinEnd + BinWidth
    NormalizeAngle(BinEnd)
Next

MaxCount = 0
'Convert the counts to percents of each group
If PlotOut.MagnitudeType = 1 Then
    ' Percent mode divides each cell by its group total. A group with counts 3, 1, 0 and 4 (total
    ' 8) becomes 37.5, 12.5, 0 and 50. A group with no points stays at 0.
    ReDim GroupTotals(MaxGroup)
    For i = 1 To MaxGroup
        For j = 1 To PlotOut.InteriorObjectsBins
            GroupTotals(i) = GroupTotals(i) + BinCounts(j, i)
        Next
    Next
    For i = 1 To PlotOut.InteriorObjectsBins
        For j = 1 To MaxGroup
            If GroupTotals(j) > 0 Then
                BinCounts(i, j) = 100 * BinCounts(i, j) / GroupTotals(j)
            Else
                BinCounts(i, j) = 0
            End If
        Next
    Next
End If

'Find the largest value to be plotted
Select Case PlotOut.GroupDisplay
' Side-by-side (0) and overlaid (2) layouts scale to the largest single cell. Every other layout
' stacks groups, so it scales to the largest sum over a sector. A sector with counts 3 and 4 gives
' 4 in the first case and 7 in the second.
Case 0, 2
    For i = 1 To PlotOut.InteriorObjectsBins
        For j = 1 To MaxGroup
            If BinCounts(i, j) > MaxCount Then
                MaxCount = BinCounts(i, j)
            End If
        Next
    Next
Case Else
    For i = 1 To PlotOut.InteriorObjectsBins
        RowSum = 0
        For j = 1 To MaxGroup
            RowSum = RowSum + BinCounts(i, j)
        Next
        If RowSum > MaxCount Then
            MaxCount = RowSum
        End If
    Next
End Select

' A maximum of 0 means automatic, and the largest value is rounded up to a round step, so 7 stays
' 7, 23 becomes 25 and 130 becomes 150. A nonzero setting fixes the outer radius to that value.
If PlotOut.InteriorObjectsMax = 0 Then
    MaxValue = RoundUpToNiceValue(MaxCount)
Else
    MaxValue = PlotOut.InteriorObjectsMax
End If

' GDI+ pie angles run clockwise from the positive x-axis, so starting at 360 minus ReferenceAngle
' puts the first sector at ReferenceAngle measured counter-clockwise. A reference angle of 90
' gives 270, which points straight up.
CurrentAngle = 360 - PlotOut.ReferenceAngle
StartBase = CurrentAngle
SliceWidth = 360 / PlotOut.InteriorObjectsBins
RadiusFactor = GetScaleFactor(PlotOut.PlotData.DataWidth, PlotOut.PlotData.DataHeight)
CenterXIn = 50
CenterYIn = 50
' The pixel centre comes from mapping the logical point (50,50) through axis 2 and axis 0, the
' same centre every other layer uses.
CenterX = ChartRenderer2.LinearValue(CenterXIn, CenterXIn, PlotOut.Axis(2).Intercept, PlotOut.Axis(2).Slope)
CenterY = ChartRenderer2.LinearValue(CenterYIn, CenterYIn, PlotOut.Axis(0).Intercept, PlotOut.Axis(0).Slope)

If iPlotType = 7 Then
    'Fill alternate bins
    If PlotOut.ShowAlternateBinFill <> 0 Then
        ' The sector fills alternate between two formats, starting with the first, and each covers
        ' one whole sector at full radius.
        AltAngle = 360 - PlotOut.ReferenceAngle
        AltBase = AltAngle
        iFill = 1
        For i = 1 To PlotOut.InteriorObjectsBins
            BinSweep = SliceWidth
            Select Case PlotOut.Direction
            Case 0
                ' Direction 0 mirrors each sector about the start angle. With a reference angle of
                ' 90 and 8 bins, the first sector starts at 2 * 270 - (270 + 45) = 225 and covers
                ' 225 to 270. The second starts at 180, so the sectors advance counter-clockwise.
                ' Any other direction starts at AltAngle plus the offset and advances clockwise.
                AltStart = 2 * AltBase - (AltAngle + BinSweep) - PlotOut.BinOffset
            Case Else
                AltStart = AltAngle + PlotOut.BinOffset
            End Select
            ' This is the same expression used for a pie petal with a count-to-maximum ratio of 1,
            ' so the alternating fills reach the outer edge of a full petal.
            PetalRadius = RadiusFactor * (PlotOut.InteriorObjectsRadius / 160) * 80.74
            DrawAlternateBinFill(iFill, PlotOut, CenterX, CenterY, AltStart, BinSweep, PetalRadius, g)
            If iFill = 1 Then
                iFill = 2
            Else
                iFill = 1
            End If
            AltAngle = AltAngle + BinSweep
        Next
    End If

    Select Case PlotOut.GroupDisplay
    Case 0
        'Groups side by side within each bin
        PetalSlot = SliceWidth / MaxGroup
        ' Side by side: each sector is split into one slot per group, and each petal is
        ' RosePetalWidth percent of its slot, centred in it. With 8 bins and 2 groups the slot is
        ' 22.5 degrees, and a width of 80 gives an 18-degree petal inset 2.25 degrees on each
        ' side.
        For i = 1 To PlotOut.InteriorObjectsBins
            For j = 1 To MaxGroup
                group = j
                If group = 0 Then group = 1
                BinSweep = PetalSlot
                PetalWidth = BinSweep * PlotOut.RosePetalWidth / 100
                Select Case PlotOut.Direction
                Case 0
                    PetalStart = 2 * StartBase - (CurrentAngle - (BinSweep - PetalWidth) / 2 + BinSweep) - PlotOut.BinOffset
                Case Else
                    PetalStart = CurrentAngle + (BinSweep - PetalWidth) / 2 + PlotOut.BinOffset
                End Select
                Select Case PlotOut.InteriorObjects
                ' InteriorObjects 0 draws nothing. With 1, pie petals have a radius proportional
                ' to count divided by MaxValue. With 2, histogram bars keep a fixed base share of
                ' HistogramBasePercent and scale only the remaining share by count divided by
                ' MaxValue.
                Case 0
                Case 1
                    PetalRadius = RadiusFactor * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * (BinCounts(i, j) / MaxValue)
                    ' Empty cells are skipped, so a zero count draws no petal.
                    If BinCounts(i, j) > 0 Then
                        DrawInteriorPie(PlotOut, group, CenterX, CenterY, PetalStart, PetalWidth, PetalRadius, g)
                    End If
                Case 2
                    BaseRadius = RadiusFactor * (PlotOut.HistogramBasePercent / 100) * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * 1.985
                    PetalRadius = RadiusFactor * (1 - PlotOut.HistogramBasePercent / 100) * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * (BinCounts(i, j) / MaxValue) * 1.985
                    If BinCounts(i, j) > 0 Then
                        DrawBinPolygon(PlotOut, group, CenterX, CenterY, PetalStart, PetalWidth, PetalRadius, BaseRadius, g)
                    End If
                End Select
                ' In this layout the angle advances once per group slot, so the next group's petal
                ' starts right after the previous one.
                CurrentAngle = CurrentAngle + BinSweep
            Next
        Next
    Case 1
        'Groups stacked within each bin
        PetalSlot = SliceWidth
        ' Stacked: groups are drawn from the highest number down, and each radius is the running
        ' sum of groups 1 to j. With counts 2 and 3 and a maximum of 10, group 2 is drawn at ratio
        ' 0.5 and group 1 over it at 0.2, so each group shows as a band.
        For i = 1 To PlotOut.InteriorObjectsBins
            For j = MaxGroup To 1 Step -1
                group = j
                If group = 0 Then group = 1
                BinSweep = PetalSlot
                PetalWidth = BinSweep * PlotOut.RosePetalWidth / 100
                Select Case PlotOut.Direction
                Case 0
                    PetalStart = 2 * StartBase - (CurrentAngle - (BinSweep - PetalWidth) / 2 + BinSweep) - PlotOut.BinOffset
                Case Else
                    PetalStart = CurrentAngle + (BinSweep - PetalWidth) / 2 + PlotOut.BinOffset
                End Select
                StackSum = 0
                For k = 1 To j
                    StackSum = StackSum + BinCounts(i, k)
                Next
                Select Case PlotOut.InteriorObjects
                Case 0
                Case 1
                    PetalRadius = RadiusFactor * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * (StackSum / MaxValue)
                    If StackSum > 0 Then
                        DrawInteriorPie(PlotOut, group, CenterX, CenterY, PetalStart, PetalWidth, PetalRadius, g)
                    End If
                Case 2
                    BaseRadius = RadiusFactor * (PlotOut.HistogramBasePercent / 100) * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * 1.985
                    PetalRadius = RadiusFactor * (1 - PlotOut.HistogramBasePercent / 100) * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * (StackSum / MaxValue) * 1.985
                    If StackSum > 0 Then
                        DrawBinPolygon(PlotOut, group, CenterX, CenterY, PetalStart, PetalWidth, PetalRadius, BaseRadius, g)
                    End If
                End Select
            Next
            ' Every group in a stacked sector shares the whole sector, so the angle advances once
            ' per sector.
            CurrentAngle = CurrentAngle + BinSweep
        Next
    Case Else
        'Groups overlaid within each bin
        PetalSlot = SliceWidth
        ' Overlaid: every group is drawn across the whole sector width in group order, and later
        ' groups paint over earlier ones.
        For i = 1 To PlotOut.InteriorObjectsBins
            For j = 1 To MaxGroup
                group = j
                If group = 0 Then group = 1
                BinSweep = PetalSlot
                PetalWidth = BinSweep * PlotOut.RosePetalWidth / 100
                Select Case PlotOut.Direction
                Case 0
                    PetalStart = 2 * StartBase - (CurrentAngle - (BinSweep - PetalWidth) / 2 + BinSweep) - PlotOut.BinOffset
                Case Else
                    PetalStart = CurrentAngle + (BinSweep - PetalWidth) / 2 + PlotOut.BinOffset
                End Select
                Select Case PlotOut.InteriorObjects
                Case 0
                Case 1
                    PetalRadius = RadiusFactor * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * (BinCounts(i, j) / MaxValue)
                    If BinCounts(i, j) > 0 Then
                        DrawInteriorPie(PlotOut, group, CenterX, CenterY, PetalStart, PetalWidth, PetalRadius, g)
                    End If
                Case 2
                    BaseRadius = RadiusFactor * (PlotOut.HistogramBasePercent / 100) * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * 1.985
                    PetalRadius = RadiusFactor * (1 - PlotOut.HistogramBasePercent / 100) * (PlotOut.InteriorObjectsRadius / 160) * 80.74 * (BinCounts(i, j) / MaxValue) * 1.985
                    If BinCounts(i, j) > 0 Then
                        DrawBinPolygon(PlotOut, group, CenterX, CenterY, PetalStart, PetalWidth, PetalRadius, BaseRadius, g)
                    End If
                End Select
            Next
            CurrentAngle = CurrentAngle + BinSweep
        Next
    End Select
End If

' The labels use the same MaxValue as the petals, so the label values line up with the petal
' radii.
If iPlotType = 10 Then
    DrawMagnitudeLabels(PlotOut, CenterX, CenterY, MaxValue, g)
End If

End Sub

''' <summary>
''' Draws one pie wedge centred on (dFX, dFY), starting at dAngleAt and sweeping sA degrees, with
''' fill and border formats chosen by group. The diameter is 60 * 1.1 * 0.012 * UpdateTimeoutSeconds
''' * dR, because SymbolSizeY is doubled and then multiplied by 30.
''' </summary>
Public Sub DrawInteriorPie(ByVal RosePlot As RosePlotType, ByVal iIndex As Integer, ByVal dFX As Single, ByVal dFY As Single, ByVal dAngleAt As Single, ByVal sA As Single, ByVal dR As Single, ByRef g As System.Drawing.Graphics)

Dim dScale As Single
Dim X5, Y15 As Integer
Dim FS1 As LineStructure
Dim dRadiusFactor As Single
Dim FirstFill As FillFormatStructure
Dim iCase1 As Integer = 1

'Get and set All pie petals
If RosePlot.ShowInteriorObjectsFills <> 0 Then
    ' The fill format is chosen for this group from the interior-object fills, and colour-bar mode
    ' is turned off for it.
    FirstFill = AxisHelper.SelectFillFormat(iIndex, RosePlot.InteriorObjectsFills)
    FirstFill.Fill.IsColorBar = False
End If

Dim SymbolSizeY, SymbolLineAdjY, SymYByTwo As Single
Dim T1Br As System.Drawing.Brush = Nothing
Dim A3 As Single
Dim Symbol_Size As Integer
Dim Symbol_HeightW, x4, sng1, Symbol_TopLW, sng2, sng3, Y4, Symbol_TopFW, sng4 As Single
Dim T1Pn As System.Drawing.Pen

' When the border takes its format per group, its fill colour comes from the interior fills. The
' base fill Group(0) is used when fills come from a single base. Otherwise the group's own fill is
' used, but only when the group index is at or below DefaultStartIndex.
If RosePlot.ShowInteriorObjectsBorders <> 0 Then
    FS1 = AxisHelper.GetLineFormat(iIndex, RosePlot.InteriorObjectsBorders.Line)
    If RosePlot.InteriorObjectsBorders.Line.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Group Then
        If RosePlot.InteriorObjectsFills.FormatSource = ZENDEZO.Enums._ObjectFormatSource.SingleBase Then
            FS1.Fill = CType(RosePlot.InteriorObjectsFills.Group(0).Fill.Clone, FillStructure)
        ElseIf iIndex <= GlobalSettings.DefaultStartIndex Then
            FS1.Fill = CType(RosePlot.InteriorObjectsFills.Group(iIndex).Fill.Clone, FillStructure)
        End If
    End If
    FS1.Fill.IsColorBar = False
End If

dScale = 1.1!
Symbol_Size = 5
X5 = 18
Y15 = 54
dRadiusFactor = 0.012!
SymbolLineAdjY = 2

If FirstFill.Fill.BrushType = 2 AndAlso FirstFill.Fill.GradientType = 7 Then iCase1 = 0

' The size scales linearly with dR. A size of zero or less is raised to 1, which gives a 60-unit
' diameter, although callers skip zero counts before calling.
SymbolSizeY = GlobalSettings.UpdateTimeoutSeconds * dScale
A3 = dR
SymbolSizeY = SymbolSizeY * A3 * dRadiusFactor
SymbolLineAdjY = SymbolLineAdjY * A3 * dRadiusFactor

If SymbolSizeY <= 0 Then SymbolSizeY = 1
SymYByTwo = SymbolSizeY + SymbolSizeY
x4 = dFX - SymbolSizeY
Y4 = dFY - SymbolSizeY
Symbol_HeightW = SymYByTwo * 30
Symbol_TopLW = dFX - Symbol_HeightW / 2
Symbol_TopFW = dFY - Symbol_HeightW / 2

' The fill bounds are set to the wedge's full bounding square so that a gradient brush spans the
' whole circle the wedge is cut from.
If RosePlot.ShowInteriorObjectsFills <> 0 Then
    With FirstFill.Fill
        .Bounds.Height = Symbol_HeightW
        .Bounds.Width = Symbol_HeightW
        .Bounds.X = Symbol_TopLW
        .Bounds.Y = Symbol_TopFW
    End With
    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(FirstFill.Transparency), 1, FirstFill.Fill, T1Br)
    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
    g.FillPie(T1Br, Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, Symbol_HeightW, dAngleAt, sA)
End If

' Border gradients of type 7, and non-gradient borders, use the bounding square. Other gradient
' types take their bounds from the four PieChartDrawing extents of this arc, so the gradient
' covers the drawn wedge.
If RosePlot.ShowInteriorObjectsBorders <> 0 Then
    If FS1.Fill.BrushType = 2 Then
        If FS1.Fill.GradientType = 7 Then
            FS1.Fill.Bounds.Height = Symbol_HeightW
            FS1.Fill.Bounds.Width = Symbol_HeightW
            FS1.Fill.Bounds.X = Symbol_TopLW
            FS1.Fill.Bounds.Y = Symbol_TopFW
        Else
            'Here we will fix gradient fills to make the rectangles fit.
            sng1 = PieChartDrawing.ArcMinX(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)
            sng2 = PieChartDrawing.GetArcMaxX(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)
            sng3 = PieChartDrawing.ArcMaxX(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)
            sng4 = PieChartDrawing.ArcMinY(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)

            FS1.Fill.Bounds.Height = sng3 - sng4
            FS1.Fill.Bounds.Width = sng2 - sng1
            FS1.Fill.Bounds.X = sng1
            FS1.Fill.Bounds.Y = sng4
        End If
    Else
        FS1.Fill.Bounds.Height = Symbol_HeightW
        FS1.Fill.Bounds.Width = Symbol_HeightW
        FS1.Fill.Bounds.X = Symbol_TopLW
        FS1.Fill.Bounds.Y = Symbol_TopFW
    End If

    ' The pen is built on the border brush with the line width and dash pattern. The pen is
    ' disposed by the Using block, and the brush after it.
    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(FS1.Transparency), 1, FS1.Fill, T1Br)
    T1Pn = New System.Drawing.Pen(T1Br, FS1.Style.Width)
    PlotRenderer3.ApplyDashPattern(FS1.Style.Pattern.PatternChoice, T1Pn)
    Using T1Pn
        g.DrawPie(T1Pn, Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, Symbol_HeightW, dAngleAt, sA)
    End Using
End If

If T1Br IsNot Nothing Then T1Br.Dispose()

End Sub

''' <summary>
''' Draws one histogram bar between the base radius dB and dR beyond it, centred on (dFX, dFY) and
''' covering the given start angle and sweep. The outline comes from BuildPolygonPoints. Fill and
''' border formats are chosen by group as in DrawInteriorPie, and the gradient bounds follow dR +
''' dB, which is the bar's outer extent.
''' </summary>
Public Sub DrawBinPolygon(ByVal RosePlot As RosePlotType, ByVal iIndex As Integer, ByVal dFX As Single, ByVal dFY As Single, ByVal dAngleAt As Single, ByVal sA As Single, ByVal dR As Single, ByVal dB As Single, ByRef g As System.Drawing.Graphics)

Dim dScale As Single
Dim X5, Y15 As Integer
Dim FS1 As LineStructure
Dim dRadiusFactor As Single
Dim FirstFill As FillFormatStructure
Dim iCase1 As Integer = 1

'Get and set all histogram bars
If RosePlot.ShowInteriorObjectsFills <> 0 Then
    FirstFill = AxisHelper.SelectFillFormat(iIndex, RosePlot.InteriorObjectsFills)
    FirstFill.Fill.IsColorBar = False
End If
If RosePlot.ShowInteriorObjectsBorders <> 0 Then
    FS1 = AxisHelper.GetLineFormat(iIndex, RosePlot.InteriorObjectsBorders.Line)
    FS1.Fill.IsColorBar = False
End If

dScale = 1.1!

Dim SymbolSizeY, SymbolLineAdjY, SymYByTwo As Single
Dim T1Br As System.Drawing.Brush = Nothing
Dim Norm As Single
Dim Symbol_Size As Integer = 5
X5 = 18
Y15 = 54
dRadiusFactor = 0.012!
SymbolLineAdjY = 2

If FirstFill.Fill.BrushType = 2 AndAlso FirstFill.Fill.GradientType = 7 Then iCase1 = 0

SymbolSizeY = GlobalSettings.UpdateTimeoutSeconds * dScale
' The brush bounds are sized from the base plus the bar length, so a gradient spans the whole bar
' rather than only its outer part.
Norm = dR + dB
SymbolSizeY = SymbolSizeY * Norm * dRadiusFactor
SymbolLineAdjY = SymbolLineAdjY * Norm * dRadiusFactor

If SymbolSizeY <= 0 Then SymbolSizeY = 1
SymYByTwo = SymbolSizeY + SymbolSizeY

Dim Symbol_HeightW As Single
Dim x4 As Single = dFX - SymbolSizeY
Dim sng1, Symbol_TopLW, sng2, sng3 As Single
Dim Y4 As Single = dFY - SymbolSizeY
Symbol_HeightW = SymYByTwo * 30
Symbol_TopLW = dFX - Symbol_HeightW / 2
Dim Symbol_TopFW As Single = dFY - Symbol_HeightW / 2
Dim sng4 As Single
Dim FillPoints() As System.Drawing.PointF = Nothing

If RosePlot.ShowInteriorObjectsFills <> 0 Then
    With FirstFill.Fill
        .Bounds.Height = Symbol_HeightW
        .Bounds.Width = Symbol_HeightW
        .Bounds.X = Symbol_TopLW
        .Bounds.Y = Symbol_TopFW
    End With
    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(FirstFill.Transparency), 1, FirstFill.Fill, T1Br)
    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
    ' The same point builder is called for the fill and for the border, so the outline matches the
    ' filled shape.
    BuildPolygonPoints(dAngleAt, sA, dR, dB, dFX, dFY, FillPoints)
    g.FillPolygon(T1Br, FillPoints)
End If

Dim T1Pk As System.Drawing.Pen
Dim BorderPoints() As System.Drawing.PointF = Nothing

' Border gradient bounds follow the same rules as in DrawInteriorPie. Type 7 uses the square,
' other gradients use the arc extents, and plain brushes use the square.
If RosePlot.ShowInteriorObjectsBorders <> 0 Then
    If FS1.Fill.BrushType = 2 Then
        If FS1.Fill.GradientType = 7 Then
            FS1.Fill.Bounds.Height = Symbol_HeightW
            FS1.Fill.Bounds.Width = Symbol_HeightW
            FS1.Fill.Bounds.X = Symbol_TopLW
            FS1.Fill.Bounds.Y = Symbol_TopFW
        Else
            'Here we will fix gradient fills to make the rectangles fit.
            sng1 = PieChartDrawing.ArcMinX(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)
            sng2 = PieChartDrawing.GetArcMaxX(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)
            sng3 = PieChartDrawing.ArcMaxX(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)
            sng4 = PieChartDrawing.ArcMinY(Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, dAngleAt, sA)

            FS1.Fill.Bounds.Height = sng3 - sng4
            FS1.Fill.Bounds.Width = sng2 - sng1
            FS1.Fill.Bounds.X = sng1
            FS1.Fill.Bounds.Y = sng4
        End If
    Else
        FS1.Fill.Bounds.Height = Symbol_HeightW
        FS1.Fill.Bounds.Width = Symbol_HeightW
        FS1.Fill.Bounds.X = Symbol_TopLW
        FS1.Fill.Bounds.Y = Symbol_TopFW
    End If

    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(FS1.Transparency), 1, FS1.Fill, T1Br)
    T1Pk = New System.Drawing.Pen(T1Br, FS1.Style.Width)
    PlotRenderer3.ApplyDashPattern(FS1.Style.Pattern.PatternChoice, T1Pk)
    Using T1Pk
        BuildPolygonPoints(dAngleAt, sA, dR, dB, dFX, dFY, BorderPoints)
        g.DrawPolygon(T1Pk, BorderPoints)
    End Using
End If

If T1Br IsNot Nothing Then T1Br.Dispose()

End Sub

''' <summary>
''' Returns the point at distance b from (OffX, OffY) along VecAng degrees. Each quadrant branch
''' reduces the angle to its reference angle and sets the signs, so the result equals adding cos and
''' sin of VecAng times b. For VecAng = 120 and b = 10 the reference angle is 60, giving OffX - 5
''' and OffY + 8.66, with Y rising as the angle grows.
''' </summary>
Public Sub PolarToOffset(ByVal OffX As Single, ByVal OffY As Single, ByVal VecAng As Single, ByVal b As Single, ByRef x As Single, ByRef y As Single)
Dim k As Single
Dim j As Single
Dim Molly As Single
Dim l As Single
Dim m As Single

' Angles of 270 or more, including values past 360, fall through to the last branch, and that
' branch's signs still give the cosine and sine of the original angle.
If VecAng < 90 Then
    Molly = 6.28318530717958 * VecAng / 360
    l = Math.Cos(Molly) * b
    k = l
    m = Math.Sin(Molly) * b
    j = m
ElseIf VecAng < 180 Then
    Molly = 6.28318530717958 * (180 - VecAng) / 360
    l = Math.Cos(Molly) * b
    k = -l
    m = Math.Sin(Molly) * b
    j = m
ElseIf VecAng < 270 Then
    Molly = 6.28318530717958 * (VecAng - 180) / 360
    l = Math.Cos(Molly) * b
    k = -l
    m = Math.Sin(Molly) * b
    j = -m
Else
    Molly = 6.28318530717958 * (360 - VecAng) / 360
    l = Math.Cos(Molly) * b
    k = l
    m = Math.Sin(Molly) * b
    j = -m
End If

' The offset is added to the origin, so the outputs are absolute positions, not offsets.
x = OffX + k
y = OffY + j
End Sub

''' <summary>
''' Fills one whole sector at radius dR with the first or second alternate fill format. It uses the
''' same size formula as DrawInteriorPie, so the fill lines up with full-length petals.
''' </summary>
Public Sub DrawAlternateBinFill(ByVal iFill As Integer, ByVal RosePlot As RosePlotType, ByVal dFX As Single, ByVal dFY As Single, ByVal dAngleAt As Single, ByVal sA As Single, ByVal dR As Single, ByRef g As System.Drawing.Graphics)

Dim dScale As Single
Dim X5, Y15 As Integer
Dim dRadiusFactor As Single
Dim FirstFill As FillStructure
Dim iCase1 As Integer = 1
Dim SymbolSizeY, SymbolLineAdjY, SymYByTwo As Single
Dim T1Br As System.Drawing.Brush = Nothing
Dim A3 As Single
Dim Symbol_Size As Integer
Dim Symbol_HeightW, x4, Symbol_TopLW, Y4, Symbol_TopFW As Single

' The fill format is cloned from the first or second alternate setting according to iFill, and
' colour-bar mode is turned off.
If RosePlot.ShowAlternateBinFill <> 0 Then
    If iFill = 1 Then
        FirstFill = CType(RosePlot.AlternateBinFill1.Clone, FillStructure)
    Else
        FirstFill = CType(RosePlot.AlternateBinFill2.Clone, FillStructure)
    End If
    FirstFill.IsColorBar = False
End If

dScale = 1.1!
Symbol_Size = 5
X5 = 18
Y15 = 54
dRadiusFactor = 0.012!
SymbolLineAdjY = 2

If FirstFill.BrushType = 2 AndAlso FirstFill.GradientType = 7 Then iCase1 = 0

SymbolSizeY = GlobalSettings.UpdateTimeoutSeconds * dScale
A3 = dR
SymbolSizeY = SymbolSizeY * A3 * dRadiusFactor
SymbolLineAdjY = SymbolLineAdjY * A3 * dRadiusFactor

If SymbolSizeY <= 0 Then SymbolSizeY = 1
SymYByTwo = SymbolSizeY + SymbolSizeY
x4 = dFX - SymbolSizeY
Y4 = dFY - SymbolSizeY
Symbol_HeightW = SymYByTwo * 30
Symbol_TopLW = dFX - Symbol_HeightW / 2
Symbol_TopFW = dFY - Symbol_HeightW / 2

If RosePlot.ShowAlternateBinFill <> 0 Then
    FirstFill.Bounds.Height = Symbol_HeightW
    FirstFill.Bounds.Width = Symbol_HeightW
    FirstFill.Bounds.X = Symbol_TopLW
    FirstFill.Bounds.Y = Symbol_TopFW
    ' 255 is passed directly where the other routines pass PercentToAlpha of a transparency
    ' setting, so these fills do not read any transparency field.
    PlotRenderer3.CreateFillBrush(255, 1, FirstFill, T1Br)
    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
    g.FillPie(T1Br, Symbol_TopLW, Symbol_TopFW, Symbol_HeightW, Symbol_HeightW, dAngleAt, sA)
End If

' This routine is called only from DrawInteriorObjects while ShowAlternateBinFill is nonzero, so
' the brush has been created by the time it is disposed here.
T1Br.Dispose()

End Sub

''' <summary>
''' Draws the reference circle outline at ReferenceCircleRadius times the scale factor around the
''' given centre, using the format of the first reference-circle group. A radius of zero or less
''' falls back to 20 pixels.
''' </summary>
Public Sub DrawReferenceCircle(ByVal RosePlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByRef g As System.Drawing.Graphics)
Dim FS1 As FillStructure
Dim Radius1 As Single
Dim Radius2 As Single
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pn As System.Drawing.Pen
Dim rectDim1 As System.Drawing.RectangleF
Dim RadiusFactor As Single
Dim Union1 As Integer
Dim X2, Y2 As Single

FS1 = CType(RosePlotOut.ReferenceCircle.Group(0).Fill.Clone, FillStructure)
Union1 = RosePlotOut.ReferenceCircle.Group(0).Style.Width
FS1.IsColorBar = False

RadiusFactor = GetScaleFactor(RosePlotOut.PlotData.DataWidth, RosePlotOut.PlotData.DataHeight)
Radius1 = RadiusFactor * Math.Abs(RosePlotOut.ReferenceCircleRadius)

' The sign of the radius is ignored because the absolute value is taken above, so only an exact 0
' reaches this fallback.
If Radius1 <= 0 Then Radius1 = 20
Radius2 = Radius1 + Radius1
X2 = GraphCenterX - Radius1
Y2 = GraphCenterY - Radius1

' The brush bounds are widened by the pen width so that a gradient covers the stroke on both sides
' of the circle. With a radius of 150 and a pen of 4, the bounds are 304 wide and start 2 pixels
' before the circle's box.
FS1.Bounds.Height = Radius2 + Union1
FS1.Bounds.Width = Radius2 + Union1
FS1.Bounds.X = X2 - Union1 / 2
FS1.Bounds.Y = Y2 - Union1 / 2

PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(RosePlotOut.ReferenceCircle.Group(0).Transparency), 1, FS1, T1Br)

g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
rectDim1 = New System.Drawing.RectangleF(X2, Y2, Radius2, Radius2)
T1Pn = New System.Drawing.Pen(T1Br, Union1)
PlotRenderer3.ApplyDashPattern(RosePlotOut.ReferenceCircle.Group(0).Style.Pattern.PatternChoice, T1Pn)
g.DrawEllipse(T1Pn, rectDim1)
' Dispose of all disposables
T1Br.Dispose()
T1Pn.Dispose()

End Sub

''' <summary>
''' Draws NumMagnitudeCircles concentric rings, evenly spaced from the centre, or from the histogram
''' base, out to the full interior radius, with the first magnitude-circle group's format. The radii
''' match the petal and bar scale used in DrawInteriorObjects, so the rings mark equal fractions of
''' the maximum.
''' </summary>
Public Sub DrawMagnitudeCircles(ByVal PlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByRef g As System.Drawing.Graphics)
Dim FS1 As FillStructure
Dim Radius1 As Single
Dim Radius2 As Single
Dim i As Integer
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pk As System.Drawing.Pen = Nothing
Dim RadiusFactor As Single
Dim my As Integer
Dim X2, Y2 As Single
Dim RectDim As System.Drawing.RectangleF

FS1 = CType(PlotOut.MagnitudeCircles.Group(0).Fill.Clone, FillStructure)
my = PlotOut.MagnitudeCircles.Group(0).Style.Width
FS1.IsColorBar = False

RadiusFactor = GetScaleFactor(PlotOut.PlotData.DataWidth, PlotOut.PlotData.DataHeight)

' The loop starts at 0. For pies, ring 0 has radius 0 and is skipped by the positive-radius test.
' For histograms, ring 0 is the base circle.
For i = 0 To PlotOut.NumMagnitudeCircles
    Select Case PlotOut.InteriorObjects
    Case 2
        ' Histogram rings start at the base share and add equal steps of the remaining share. With
        ' a 20 percent base, a radius of 100 and 4 rings, ring 2 sits at 20 + 0.5 * 80 = 60 before
        ' scaling.
        Radius1 = RadiusFactor * Math.Abs(PlotOut.HistogramBasePercent / 100 * PlotOut.InteriorObjectsRadius + i / PlotOut.NumMagnitudeCircles * (1 - PlotOut.HistogramBasePercent / 100) * PlotOut.InteriorObjectsRadius)
    Case Else
        Radius1 = RadiusFactor * Math.Abs(i / PlotOut.NumMagnitudeCircles * PlotOut.InteriorObjectsRadius)
    End Select

    If Radius1 > 0 Then
        Radius2 = Radius1 + Radius1

        X2 = GraphCenterX - Radius1
        Y2 = GraphCenterY - Radius1
        FS1.Bounds.Height = Radius2 + my
        FS1.Bounds.Width = Radius2 + my
        FS1.Bounds.X = X2 - my / 2
        FS1.Bounds.Y = Y2 - my / 2

        ' The previous ring's brush and pen are disposed before new ones are made, so only the
        ' last pair is still open after the loop.
        If T1Br IsNot Nothing Then T1Br.Dispose()
        If T1Pk IsNot Nothing Then T1Pk.Dispose()
        PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(PlotOut.MagnitudeCircles.Group(0).Transparency), 1, FS1, T1Br)

        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        RectDim = New System.Drawing.RectangleF(X2, Y2, Radius2, Radius2)
        T1Pk = New System.Drawing.Pen(T1Br, my)
        PlotRenderer3.ApplyDashPattern(PlotOut.MagnitudeCircles.Group(0).Style.Pattern.PatternChoice, T1Pk)

        g.DrawEllipse(T1Pk, RectDim)

    End If
Next i

' Dispose of all disposables
T1Br.Dispose()
T1Pk.Dispose()

End Sub

''' <summary>
''' Draws NumRadialAxes evenly spaced spokes from the centre, or from the histogram base circle, to
''' the full interior radius. Angles are counter-clockwise from the right on screen, starting one
''' step past ReferenceAngle. Arrowheads come from the begin and end caps of the first radial-axis
''' group.
''' </summary>
Public Sub DrawRadialAxes(ByVal PlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByRef g As System.Drawing.Graphics)
Dim MyAng As Single
Dim FS1 As FillStructure
Dim Radius1 As Single
Dim Radius2 As Single
Dim i As Integer
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pn As System.Drawing.Pen = Nothing
Dim RadiusFactor As Single
Dim my As Integer
Dim x1, x2, X3, y1, y2, Y3 As Single
Dim RectDim As System.Drawing.RectangleF

FS1 = CType(PlotOut.RadialAxesLine.Group(0).Fill.Clone, FillStructure)
my = PlotOut.RadialAxesLine.Group(0).Style.Width
FS1.IsColorBar = False

RadiusFactor = GetScaleFactor(PlotOut.PlotData.DataWidth, PlotOut.PlotData.DataHeight)

' With 4 axes, a reference angle of 0 and no offset, the spokes point at 90, 180, 270 and 360,
' which is up, left, down and right.
For i = 1 To PlotOut.NumRadialAxes
    Radius1 = RadiusFactor * Math.Abs(PlotOut.InteriorObjectsRadius)

    ' A radius of zero or less ends the whole routine, because every spoke shares the same radius.
    If Radius1 <= 0 Then Exit Sub
    Radius2 = Radius1 + Radius1
    X3 = GraphCenterX - Radius1
    Y3 = GraphCenterY - Radius1
    FS1.Bounds.Height = Radius2 + my
    FS1.Bounds.Width = Radius2 + my
    FS1.Bounds.X = X3 - my / 2
    FS1.Bounds.Y = Y3 - my / 2

    x1 = GraphCenterX
    y1 = GraphCenterY
    Select Case PlotOut.Direction
    Case 0
        ' Direction 0 adds the bin offset and other directions subtract it. Because the petals
        ' turn the other way in each case, the spokes stay on the same sector edges as the petals.
        MyAng = i / PlotOut.NumRadialAxes * 360 + PlotOut.ReferenceAngle + PlotOut.BinOffset
    Case Else
        MyAng = i / PlotOut.NumRadialAxes * 360 + PlotOut.ReferenceAngle - PlotOut.BinOffset
    End Select
    ' x1 and y1 are reset to the centre on every pass because ComputeRadialSegment moves them onto
    ' the base circle for histograms.
    ComputeRadialSegment(PlotOut, MyAng, Radius1, x1, y1, x2, y2)

    If T1Br IsNot Nothing Then T1Br.Dispose()
    If T1Pn IsNot Nothing Then T1Pn.Dispose()
    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(PlotOut.RadialAxesLine.Group(0).Transparency), 1, FS1, T1Br)

    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
    RectDim = New System.Drawing.RectangleF(X3, Y3, Radius2, Radius2)
    T1Pn = New System.Drawing.Pen(T1Br, my)
    PlotRenderer3.ApplyDashPattern(PlotOut.RadialAxesLine.Group(0).Style.Pattern.PatternChoice, T1Pn)
    PlotRenderer3.ApplyLineCap(0, PlotOut.RadialAxesLine.Group(0).Style.BeginArrow, T1Pn)
    PlotRenderer3.ApplyLineCap(1, PlotOut.RadialAxesLine.Group(0).Style.EndArrow, T1Pn)

    g.DrawLine(T1Pn, x1, y1, x2, y2)
Next i

' Dispose of all disposables
T1Br.Dispose()
T1Pn.Dispose()

End Sub

''' <summary>
''' Draws one tick per major division around the reference circle at ReferenceAngle plus i / N *
''' 360. The tick is placed inside, outside or across the circle according to Position. The fill
''' comes from the reference circle when the tick format's FillSource is Axis, and from the tick's
''' own fill otherwise.
''' </summary>
Public Sub DrawMajorTickmarks(ByVal RosePlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByRef g As System.Drawing.Graphics)
Dim MyAng As Single
Dim FS1 As FillStructure
Dim Radius1 As Single
Dim Radius2 As Single
Dim i As Integer
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pn As System.Drawing.Pen = Nothing
Dim X3, X4 As Single
Dim RadiusFactor As Single
Dim myw As Integer
Dim x1, x2, X5, y1, y2, Y5 As Single
Dim RectDim As System.Drawing.RectangleF

'Put the refcircle stuff here.
If RosePlotOut.ReferenceCircleMajorTickmarkFormat.FillSource = ZENDEZO.Enums._ObjectFormatSource.Axis Then
    FS1 = CType(RosePlotOut.ReferenceCircle.Group(0).Fill.Clone, FillStructure)
Else
    FS1 = CType(RosePlotOut.ReferenceCircleMajorTickmarkFormat.TickFill.Clone, FillStructure)
End If

myw = RosePlotOut.ReferenceCircleMajorTickmarkFormat.Width

FS1.IsColorBar = False 'No colorbar
RadiusFactor = GetScaleFactor(RosePlotOut.PlotData.DataWidth, RosePlotOut.PlotData.DataHeight)
For i = 1 To RosePlotOut.ReferenceCircleNumMajorTicks

    Radius1 = RadiusFactor * Math.Abs(RosePlotOut.ReferenceCircleRadius)
    If Radius1 <= 0 Then Exit Sub
    Radius2 = Radius1 + Radius1
    X5 = GraphCenterX - Radius1
    Y5 = GraphCenterY - Radius1
    FS1.Bounds.Height = Radius2 + RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
    FS1.Bounds.Width = Radius2 + RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
    FS1.Bounds.X = X5 - myw / 2
    FS1.Bounds.Y = Y5 - myw / 2

    ' Data types 5 and 6 shift every tick by 360 / 14 or 15 degrees. DrawReferenceCircleLabels
    ' applies the same shifts, so the ticks and labels stay aligned.
    MyAng = i / RosePlotOut.ReferenceCircleNumMajorTicks * 360 + RosePlotOut.ReferenceAngle
    If RosePlotOut.DataType = 5 Then
        MyAng = MyAng + 360 / 14
    End If
    If RosePlotOut.DataType = 6 Then
        MyAng = MyAng + 15
    End If
    ' Position 2 runs from Length inside the circle to Length outside it. Position 1 runs from
    ' Length inside up to the circle. Any other value runs from the circle to Length outside.
    Select Case RosePlotOut.ReferenceCircleMajorTickmarkFormat.Position
    Case 2
        X3 = -RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
        X4 = RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
    Case 1
        X3 = -RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
        X4 = 0!
    Case Else
        X3 = 0!
        X4 = RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
    End Select
    ' Both ends lie on the same ray, at the circle radius plus the inner or the outer extra
    ' length.
    ComputeRadialPoint(RosePlotOut, MyAng, Radius1, GraphCenterX, GraphCenterY, X3, x1, y1)
    ComputeRadialPoint(RosePlotOut, MyAng, Radius1, GraphCenterX, GraphCenterY, X4, x2, y2)
    If T1Br IsNot Nothing Then T1Br.Dispose()
    If T1Pn IsNot Nothing Then T1Pn.Dispose()
    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(RosePlotOut.ReferenceCircleMajorTickmarkFormat.Transparency), 1, FS1, T1Br)

    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
    RectDim = New System.Drawing.RectangleF(X5, Y5, Radius2, Radius2)
    T1Pn = New System.Drawing.Pen(T1Br, myw)

    g.DrawLine(T1Pn, x1, y1, x2, y2)
Next i

' Dispose of all disposables
T1Br.Dispose()
T1Pn.Dispose()

End Sub

''' <summary>
''' Draws NumMinorTicks evenly spaced ticks inside each major division, using the minor tick format
''' for position, width, fill and transparency. With 4 major and 2 minor ticks, the first division
''' gives minor ticks at 90 + 30 and 90 + 60, which is 120 and 150, plus the reference angle.
''' </summary>
Public Sub DrawMinorTickmarks(ByVal RosePlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByRef g As System.Drawing.Graphics)
Dim MyAng As Single
Dim FS1 As FillStructure
Dim Radius1 As Single
Dim Radius2 As Single
Dim i As Integer
Dim j As Integer
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pn As System.Drawing.Pen = Nothing
Dim Xtra1, Xtra2 As Single
Dim RadiusFactor As Single
Dim myw As Integer
Dim x1, x2, X5, y1, y2, Y5 As Single
Dim RectDim As System.Drawing.RectangleF

'Put the refcircle stuff here.
If RosePlotOut.ReferenceCircleMinorTickmarkFormat.FillSource = ZENDEZO.Enums._ObjectFormatSource.Axis Then
    FS1 = CType(RosePlotOut.ReferenceCircle.Group(0).Fill.Clone, FillStructure)
Else
    FS1 = CType(RosePlotOut.ReferenceCircleMinorTickmarkFormat.TickFill.Clone, FillStructure)
End If

myw = RosePlotOut.ReferenceCircleMinorTickmarkFormat.Width

FS1.IsColorBar = False 'No colorbar
RadiusFactor = GetScaleFactor(RosePlotOut.PlotData.DataWidth, RosePlotOut.PlotData.DataHeight)
' The outer loop visits every major division, so the minor ticks fill all the gaps around the
' circle.
For i = 1 To RosePlotOut.ReferenceCircleNumMajorTicks

    For j = 1 To RosePlotOut.ReferenceCircleNumMinorTicks
        Radius1 = RadiusFactor * Math.Abs(RosePlotOut.ReferenceCircleRadius)

        If Radius1 <= 0 Then Exit Sub
        Radius2 = Radius1 + Radius1
        X5 = GraphCenterX - Radius1
        Y5 = GraphCenterY - Radius1
        FS1.Bounds.Height = Radius2 + RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
        FS1.Bounds.Width = Radius2 + RosePlotOut.ReferenceCircleMajorTickmarkFormat.Length
        FS1.Bounds.X = X5 - myw / 2
        FS1.Bounds.Y = Y5 - myw / 2

        ' The division is split into NumMinorTicks + 1 equal parts, so the minor ticks never land
        ' on a major tick.
        MyAng = i / RosePlotOut.ReferenceCircleNumMajorTicks * 360 + j / (RosePlotOut.ReferenceCircleNumMinorTicks + 1) * (360 / RosePlotOut.ReferenceCircleNumMajorTicks) + RosePlotOut.ReferenceAngle
        If RosePlotOut.DataType = 5 Then
            MyAng = MyAng + 360 / 14
        End If
        If RosePlotOut.DataType = 6 Then
            MyAng = MyAng + 15
        End If
        Select Case RosePlotOut.ReferenceCircleMinorTickmarkFormat.Position
        Case 2
            Xtra1 = -RosePlotOut.ReferenceCircleMinorTickmarkFormat.Length
            Xtra2 = RosePlotOut.ReferenceCircleMinorTickmarkFormat.Length
        Case 1
            Xtra1 = -RosePlotOut.ReferenceCircleMinorTickmarkFormat.Length
            Xtra2 = 0!
        Case Else
            Xtra1 = 0!
            Xtra2 = RosePlotOut.ReferenceCircleMinorTickmarkFormat.Length
        End Select
        ComputeRadialPoint(RosePlotOut, MyAng, Radius1, GraphCenterX, GraphCenterY, Xtra1, x1, y1)
        ComputeRadialPoint(RosePlotOut, MyAng, Radius1, GraphCenterX, GraphCenterY, Xtra2, x2, y2)
        If T1Br IsNot Nothing Then T1Br.Dispose()
        If T1Pn IsNot Nothing Then T1Pn.Dispose()
        PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(RosePlotOut.ReferenceCircleMinorTickmarkFormat.Transparency), 1, FS1, T1Br)

        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        RectDim = New System.Drawing.RectangleF(X5, Y5, Radius2, Radius2)
        T1Pn = New System.Drawing.Pen(T1Br, myw)
        g.DrawLine(T1Pn, x1, y1, x2, y2)

    Next j

Next i

' Dispose of all disposables
T1Br.Dispose()
T1Pn.Dispose()

End Sub

''' <summary>
''' Returns the point at radius dRho + dGraphicRho along dTheta around (dOffsetX, dOffsetY). Angles
''' run counter-clockwise from the right on screen because Y is subtracted for the upper half. For a
''' centre of (200,200), an angle of 90, a radius of 100 and an extra of 10, the point is (200,90).
''' </summary>
Public Sub ComputeRadialPoint(ByVal RosePlot As RosePlotType, ByVal dTheta As Single, ByVal dRho As Single, ByVal dOffsetX As Single, ByVal dOffsetY As Single, ByVal dGraphicRho As Single, ByRef dNewX As Single, ByRef dNewY As Single)
' The angle is first reduced into 0 to 360. An angle of exactly 360 takes the last branch, where
' 360 - 360 = 0 gives a point on the right.
If dTheta > 360 Then
    Do Until dTheta <= 360
        dTheta = dTheta - 360
    Loop
End If

If dTheta < 0 Then
    Do Until dTheta >= 0
        dTheta = dTheta + 360
    Loop
End If

'Y polarity has to be reversed from x
If dTheta < 90 Then
    ' Each branch uses the angle's reference angle within its quadrant and sets the signs, which
    ' is equivalent to cos for X and minus sin for Y.
    dTheta = 6.28318530717958 * dTheta / 360
    dNewX = dOffsetX + Math.Cos(dTheta) * (dRho + dGraphicRho)
    dNewY = dOffsetY - Math.Sin(dTheta) * (dRho + dGraphicRho)
ElseIf dTheta < 180 Then
    dTheta = 6.28318530717958 * (180 - dTheta) / 360
    dNewX = dOffsetX - Math.Cos(dTheta) * (dRho + dGraphicRho)
    dNewY = dOffsetY - Math.Sin(dTheta) * (dRho + dGraphicRho)
ElseIf dTheta < 270 Then
    dTheta = 6.28318530717958 * (dTheta - 180) / 360
    dNewX = dOffsetX - Math.Cos(dTheta) * (dRho + dGraphicRho)
    dNewY = dOffsetY + Math.Sin(dTheta) * (dRho + dGraphicRho)
Else
    dTheta = 6.28318530717958 * (360 - dTheta) / 360
    dNewX = dOffsetX + Math.Cos(dTheta) * (dRho + dGraphicRho)
    dNewY = dOffsetY + Math.Sin(dTheta) * (dRho + dGraphicRho)
End If
End Sub

''' <summary>
''' Returns the spoke end at radius dRho in dNewX and dNewY. For histograms it also moves the ByRef
''' start point outward to the base circle, at HistogramBasePercent of dRho. Callers must pass a
''' copy of the centre, because the start point is overwritten.
''' </summary>
Public Sub ComputeRadialSegment(ByVal RosePlot As RosePlotType, ByVal dTheta As Single, ByVal dRho As Single, ByRef dOffsetX As Single, ByRef dOffsetY As Single, ByRef dNewX As Single, ByRef dNewY As Single)
If dTheta > 360 Then
    Do Until dTheta <= 360
        dTheta = dTheta - 360
    Loop
End If

If dTheta < 0 Then
    Do Until dTheta >= 0
        dTheta = dTheta + 360
    Loop
End If

'For histograms the segment starts at the base circle
If dTheta < 90 Then
    ' The end point is computed from the original centre before the start point is moved. With a
    ' 25 percent base, a radius of 100, an angle of 0 and a centre of (200,200), the end is
    ' (300,200) and the start becomes (225,200).
    dTheta = 6.28318530717958 * dTheta / 360
    dNewX = dOffsetX + Math.Cos(dTheta) * dRho
    dNewY = dOffsetY - Math.Sin(dTheta) * dRho
    ' For anything other than histograms, the start point is left at the centre.
    If RosePlot.InteriorObjects = 2 Then
        dOffsetX = dOffsetX + Math.Cos(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
        dOffsetY = dOffsetY - Math.Sin(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
    End If
ElseIf dTheta < 180 Then
    dTheta = 6.28318530717958 * (180 - dTheta) / 360
    dNewX = dOffsetX - Math.Cos(dTheta) * dRho
    dNewY = dOffsetY - Math.Sin(dTheta) * dRho
    If RosePlot.InteriorObjects = 2 Then
        dOffsetX = dOffsetX - Math.Cos(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
        dOffsetY = dOffsetY - Math.Sin(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
    End If
ElseIf dTheta < 270 Then
    dTheta = 6.28318530717958 * (dTheta - 180) / 360
    dNewX = dOffsetX - Math.Cos(dTheta) * dRho
    dNewY = dOffsetY + Math.Sin(dTheta) * dRho
    If RosePlot.InteriorObjects = 2 Then
        dOffsetX = dOffsetX - Math.Cos(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
        dOffsetY = dOffsetY + Math.Sin(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
    End If
Else
    dTheta = 6.28318530717958 * (360 - dTheta) / 360
    dNewX = dOffsetX + Math.Cos(dTheta) * dRho
    dNewY = dOffsetY + Math.Sin(dTheta) * dRho
    If RosePlot.InteriorObjects = 2 Then
        dOffsetX = dOffsetX + Math.Cos(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
        dOffsetY = dOffsetY + Math.Sin(dTheta) * dRho * RosePlot.HistogramBasePercent / 100
    End If
End If
End Sub

''' <summary>
''' Optionally draws the magnitude line along MagnitudeLabelAngle, then labels each magnitude ring
''' with the value it marks, at that ring's radius along the same angle. Values are fractions of
''' MaxRadius, the petal scale from DrawInteriorObjects, divided by 100 in percent mode. The
''' decimals are chosen from the spread of the values.
''' </summary>
Public Sub DrawMagnitudeLabels(ByVal RosePlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByVal MaxRadius As Single, ByRef g As System.Drawing.Graphics)

Dim MyAng As Single
Dim Radius1 As Single
Dim Radius2 As Single
Dim i As Integer
Dim x1, x2, y1, y2 As Single
Dim MaxVal, MinVal As Double
Dim RadiusFactor As Single
Dim StartLevel As Integer
Dim FS1 As TextLineStructure
Dim LabelHeight, LabelWidth As Single
Dim MagSum As Double
Dim OffsetX, X3, OffsetY, Y3 As Single
Dim FS2 As FillStructure
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pk As System.Drawing.Pen
Dim RectDim2 As System.Drawing.RectangleF
Dim MyX As Integer

FS1 = CType(RosePlotOut.MagnitudeLabelFont.Clone, TextLineStructure)
RadiusFactor = GetScaleFactor(RosePlotOut.PlotData.DataWidth, RosePlotOut.PlotData.DataHeight)

MyAng = RosePlotOut.MagnitudeLabelAngle
' The magnitude line uses the same spoke geometry as a radial axis, so for histograms it starts at
' the base circle.
If RosePlotOut.ShowMagnitudeLine = 1 Then
    FS2 = CType(RosePlotOut.MagnitudeLine.Group(0).Fill.Clone, FillStructure)
    MyX = RosePlotOut.MagnitudeLine.Group(0).Style.Width

    Radius1 = RadiusFactor * Math.Abs(RosePlotOut.InteriorObjectsRadius)

    If Radius1 <= 0 Then Exit Sub
    Radius2 = Radius1 + Radius1
    X3 = GraphCenterX - Radius1
    Y3 = GraphCenterY - Radius1
    FS2.Bounds.Height = Radius2 + MyX
    FS2.Bounds.Width = Radius2 + MyX
    FS2.Bounds.X = X3 - MyX / 2
    FS2.Bounds.Y = Y3 - MyX / 2

    x1 = GraphCenterX
    y1 = GraphCenterY
    ' x1 and y1 are set to the centre just before this call, because it can move them onto the
    ' base circle.
    ComputeRadialSegment(RosePlotOut, MyAng, Radius1, x1, y1, x2, y2)
    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(RosePlotOut.MagnitudeLine.Group(0).Transparency), 1, FS2, T1Br)
    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
    RectDim2 = New System.Drawing.RectangleF(X3, Y3, Radius2, Radius2)
    T1Pk = New System.Drawing.Pen(T1Br, MyX)
    PlotRenderer3.ApplyDashPattern(RosePlotOut.MagnitudeLine.Group(0).Style.Pattern.PatternChoice, T1Pk)
    PlotRenderer3.ApplyLineCap(0, RosePlotOut.MagnitudeLine.Group(0).Style.BeginArrow, T1Pk)
    PlotRenderer3.ApplyLineCap(1, RosePlotOut.MagnitudeLine.Group(0).Style.EndArrow, T1Pk)

    g.DrawLine(T1Pk, x1, y1, x2, y2)
    ' Dispose of all disposables
    T1Br.Dispose()
    T1Pk.Dispose()
End If

' Histograms label ring 0, the base circle, with the value 0. Pies start at ring 1 because ring 0
' there has zero radius.
If RosePlotOut.InteriorObjects = 2 Then
    StartLevel = 0
Else
    StartLevel = 1
End If

MinVal = 1.0E+308
MaxVal = -1.0E+308

' Percent mode divides by 100, so a MaxRadius of 25 with 5 rings gives labels from 0.05 to 0.25.
' Count mode with a MaxRadius of 40 and 4 rings gives 10, 20, 30 and 40.
For i = StartLevel To RosePlotOut.NumMagnitudeCircles
    If RosePlotOut.MagnitudeType = 1 Then
        MagSum = MaxRadius * i / RosePlotOut.NumMagnitudeCircles / 100
    Else
        MagSum = MaxRadius * i / RosePlotOut.NumMagnitudeCircles
    End If
    If MagSum > MaxVal Then MaxVal = MagSum
    If MagSum < MinVal Then MinVal = MagSum
Next

' Automatic decimals are set from the label range only when the range is nonzero. A single
' distinct value gets zero decimals. Custom decimals bypass this, and the format string is rebuilt
' either way.
If RosePlotOut.MagnitudeLabelFormat.DecimalsAuto Then
    If MaxVal > MinVal Then
        AxisHelper.SetAutoDecimals(MinVal, MaxVal, RosePlotOut.MagnitudeLabelFormat)
    Else
        RosePlotOut.MagnitudeLabelFormat.NumDecimals = 0
    End If
Else
    RosePlotOut.MagnitudeLabelFormat.NumDecimals = RosePlotOut.MagnitudeLabelFormat.NumCustomDecimals
End If

RosePlotOut.MagnitudeLabelFormat.BuildFormatString()

' Each label is formatted, measured, and then placed with its centre on the ring at the label
' angle, moved by the horizontal and vertical shifts.
For i = StartLevel To RosePlotOut.NumMagnitudeCircles
    If RosePlotOut.MagnitudeType = 1 Then
        FS1.Text = ListSamples.FormatVariant(MaxRadius * i / RosePlotOut.NumMagnitudeCircles / 100, RosePlotOut.MagnitudeLabelFormat)
    Else
        FS1.Text = ListSamples.FormatVariant(MaxRadius * i / RosePlotOut.NumMagnitudeCircles, RosePlotOut.MagnitudeLabelFormat)
    End If
    ChartRenderer2.MeasureTextLine(FS1, LabelWidth, LabelHeight, g)
    Select Case RosePlotOut.InteriorObjects
    Case 2
        Radius1 = RadiusFactor * Math.Abs(RosePlotOut.HistogramBasePercent / 100 * RosePlotOut.InteriorObjectsRadius + i / RosePlotOut.NumMagnitudeCircles * (1 - RosePlotOut.HistogramBasePercent / 100) * RosePlotOut.InteriorObjectsRadius)
    Case Else
        Radius1 = RadiusFactor * Math.Abs(i / RosePlotOut.NumMagnitudeCircles * RosePlotOut.InteriorObjectsRadius)
    End Select

    ' A radius of zero or less ends the routine, not just the current label, so no later ring is
    ' labelled.
    If Radius1 <= 0 Then Exit Sub
    Radius2 = Radius1 + Radius1
    X3 = GraphCenterX - Radius1
    Y3 = GraphCenterY - Radius1

    'Modify the X and Y position to readjust with regard to center
    ComputeLabelPosition(MyAng, Radius1, GraphCenterX, GraphCenterY, LabelWidth, LabelHeight, RosePlotOut.MagnitudeLabelShiftHorizontal, RosePlotOut.MagnitudeLabelShiftVertical, OffsetX, OffsetY)

    ' The label is drawn at the rounded top-left position computed from its measured width and
    ' height.
    PlotFormFactory.DrawTextLine(FS1, LabelWidth, LabelHeight, CInt(OffsetX), CInt(OffsetY), 1, g)
Next i

End Sub

''' <summary>
''' Labels each major division of the reference circle with a compass name or a number. The values
''' start at 0 and step by 360 / N, plus the data-type shift. When Direction is not 0, the printed
''' value is mirrored to 360 - v, except for 0. Positions are pushed outward by a size- and
''' angle-dependent offset so that labels clear the circle.
''' </summary>
Public Sub DrawReferenceCircleLabels(ByVal RosePlotOut As RosePlotType, ByVal GraphCenterX As Single, ByVal GraphCenterY As Single, ByRef g As System.Drawing.Graphics)

Dim ValueToPrint As Single
Dim AxisValue As Single
Dim XPrtValue As Single
Dim Radius1 As Single
Dim Radius2 As Single
Dim i As Integer
Dim MaxVal, MinVal As Double
Dim LabelOffset As Single
Dim RadiusFactor As Single
Dim FS1 As TextLineStructure
Dim LabelHeight, LabelWidth, x1, X3, y1, Y3 As Single

FS1 = CType(RosePlotOut.ReferenceCircleLabelFont.Clone, TextLineStructure)
RadiusFactor = GetScaleFactor(RosePlotOut.PlotData.DataWidth, RosePlotOut.PlotData.DataHeight)

MinVal = 1.0E+308
MaxVal = -1.0E+308

'Find the range of the numeric labels
For i = 1 To RosePlotOut.ReferenceCircleNumMajorTicks
    ' Label i sits at (i - 1) / N * 360. The ticks sit at i / N * 360, so both sets cover the same
    ' angles, because the last tick at 360 coincides with the first label at 0.
    ValueToPrint = 360 * (i - 1) / RosePlotOut.ReferenceCircleNumMajorTicks
    If RosePlotOut.DataType = 5 Then
        ValueToPrint = ValueToPrint + 360 / 14
    End If
    If RosePlotOut.DataType = 6 Then
        ValueToPrint = ValueToPrint + 15
    End If
    ' For directions other than 0, a division at 90 is printed as 270, so the printed values run
    ' the other way around the circle.
    Select Case RosePlotOut.Direction
    Case 0
        XPrtValue = ValueToPrint
    Case Else
        If ValueToPrint = 0 Then
            XPrtValue = ValueToPrint
        Else
            XPrtValue = 360 - ValueToPrint
        End If
    End Select
    ' Named data types (3, 5 and 6) are left out of the numeric range, so only numeric labels
    ' affect the decimals.
    Select Case RosePlotOut.DataType
    Case 3, 5, 6
        Continue For
    End Select
    AxisValue = ConvertAxisValue(RosePlotOut.DataType, XPrtValue)
    If AxisValue > MaxVal Then MaxVal = AxisValue
    If AxisValue < MinVal Then MinVal = AxisValue
Next

Select Case RosePlotOut.DataType
Case 3, 5, 6
Case Else
    If RosePlotOut.ReferenceCircleLabelFormat.DecimalsAuto Then
        If MaxVal > MinVal Then
            AxisHelper.SetAutoDecimals(MinVal, MaxVal, RosePlotOut.ReferenceCircleLabelFormat)
        Else
            RosePlotOut.ReferenceCircleLabelFormat.NumDecimals = 0
        End If
    Else
        RosePlotOut.ReferenceCircleLabelFormat.NumDecimals = RosePlotOut.ReferenceCircleLabelFormat.NumCustomDecimals
    End If
    RosePlotOut.ReferenceCircleLabelFormat.BuildFormatString()
End Select

' The second pass repeats the value calculation and produces the text, a direction name for types
' 3, 5 and 6 or a formatted number for the other types.
For i = 1 To RosePlotOut.ReferenceCircleNumMajorTicks
    ValueToPrint = 360 * (i - 1) / RosePlotOut.ReferenceCircleNumMajorTicks
    If RosePlotOut.DataType = 5 Then
        ValueToPrint = ValueToPrint + 360 / 14
    End If
    If RosePlotOut.DataType = 6 Then
        ValueToPrint = ValueToPrint + 15
    End If
    Select Case RosePlotOut.Direction
    Case 0
        XPrtValue = ValueToPrint
    Case Else
        If ValueToPrint = 0 Then
            XPrtValue = ValueToPrint
        Else
            XPrtValue = 360 - ValueToPrint
        End If
    End Select
    Select Case RosePlotOut.DataType
    Case 3, 5, 6
        FS1.Text = GetDirectionLabel(RosePlotOut.DataType, XPrtValue)
    Case Else
        AxisValue = ConvertAxisValue(RosePlotOut.DataType, XPrtValue)
        FS1.Text = ListSamples.FormatVariant(AxisValue, RosePlotOut.ReferenceCircleLabelFormat)
    End Select

    'Always horizontal and anchored in the center
    FS1.HortAlign(0) = 0
    FS1.VertAlign(0) = 0
    ChartRenderer2.MeasureTextLine(FS1, LabelWidth, LabelHeight, g)
    ' The outward offset depends on the label's size and its on-screen angle. That angle is
    ' mirrored to 360 - v plus the reference angle for directions other than 0.
    Select Case RosePlotOut.Direction
    Case 0
        LabelOffset = GetLabelOffset(ValueToPrint + RosePlotOut.ReferenceAngle, LabelWidth, LabelHeight)
    Case Else
        LabelOffset = GetLabelOffset(360 - ValueToPrint + RosePlotOut.ReferenceAngle, LabelWidth, LabelHeight)
    End Select
    ' The label radius is the circle radius plus the configured extra radius plus the size-based
    ' offset, all scaled together.
    Radius1 = RadiusFactor * Math.Abs(RosePlotOut.ReferenceCircleRadius + RosePlotOut.ReferenceCircleLabelRadiusAdd + LabelOffset)

    If Radius1 <= 0 Then Exit Sub
    Radius2 = Radius1 + Radius1
    X3 = GraphCenterX - Radius1
    Y3 = GraphCenterY - Radius1
    ' ComputeLabelPosition returns the top-left corner that centres the label on the chosen point,
    ' with no extra shift.
    ComputeLabelPosition(ValueToPrint + RosePlotOut.ReferenceAngle, Radius1, GraphCenterX, GraphCenterY, LabelWidth, LabelHeight, 0, 0, x1, y1)
    PlotFormFactory.DrawTextLine(FS1, LabelWidth, LabelHeight, CInt(x1), CInt(y1), 1, g)
Next i
End Sub

''' <summary>
''' Converts a degree value for display. Type 0 and unknown types keep degrees, type 2 halves the
''' value, type 1 gives radians and type 4 gives hours. An input of 90 gives 90, 45, about 1.5708
''' and 6 respectively.
''' </summary>
Public Function ConvertAxisValue(ByVal iDataType As Integer, ByVal dValue As Single) As Single
Dim dResult As Single
Select Case iDataType
Case 0
    dResult = dValue
Case 2
    dResult = dValue / 2
Case 1
    'Convert degrees to radians
    dResult = 6.28318530717958 * dValue / 360
Case 4
    'Convert degrees to hours
    dResult = dValue / 15
Case Else
    dResult = dValue
End Select
Return dResult
End Function

''' <summary>
''' Maps an angle to a direction name by band. Type 3 uses 16 bands of 22.5 degrees, type 6 uses 12
''' bands of 30, and type 5 uses 7 bands of 360 / 7. Any other type returns the number as text.
''' </summary>
Public Function GetDirectionLabel(ByVal iDataType As Integer, ByVal dValue As Single) As String
Dim sLabel As String
Select Case iDataType
' The type 3 bands are centred on multiples of 22.5. Values up to 11.25 and above 348.75 both get
' the first entry, so north-centred wrap-around is covered.
Case 3
    If dValue <= 11.25 Then
        sLabel = StringTable.ReadString(435369)
    ElseIf dValue <= 33.75 Then
        sLabel = StringTable.ReadString(570946)
    ElseIf dValue <= 56.25 Then
        sLabel = StringTable.ReadString(570953)
    ElseIf dValue <= 78.75 Then
        sLabel = StringTable.ReadString(570958)
    ElseIf dValue <= 101.25 Then
        sLabel = StringTable.ReadString(193410)
    ElseIf dValue <= 123.75 Then
        sLabel = StringTable.ReadString(570965)
    ElseIf dValue <= 146.25 Then
        sLabel = StringTable.ReadString(570972)
    ElseIf dValue <= 168.75 Then
        sLabel = StringTable.ReadString(570977)
    ElseIf dValue <= 191.25 Then
        sLabel = StringTable.ReadString(526926)
    ElseIf dValue <= 213.75 Then
        sLabel = StringTable.ReadString(570984)
    ElseIf dValue <= 236.25 Then
        sLabel = StringTable.ReadString(570991)
    ElseIf dValue <= 258.75 Then
        sLabel = StringTable.ReadString(570996)
    ElseIf dValue <= 281.25 Then
        sLabel = StringTable.ReadString(181898)
    ElseIf dValue <= 303.75 Then
        sLabel = StringTable.ReadString(571003)
    ElseIf dValue <= 326.25 Then
        sLabel = StringTable.ReadString(423047)
    ElseIf dValue <= 348.75 Then
        sLabel = StringTable.ReadString(571010)
    Else
        sLabel = StringTable.ReadString(435369)
    End If
' With 12 major ticks, the +15 shift puts the labels at 15, 45, 75 and so on, each in the middle
' of one 30-degree band, so every band name appears once.
Case 6
    If dValue <= 30 Then
        sLabel = StringTable.ReadString(526379)
    ElseIf dValue <= 60 Then
        sLabel = StringTable.ReadString(526394)
    ElseIf dValue <= 90 Then
        sLabel = StringTable.ReadString(526411)
    ElseIf dValue <= 120 Then
        sLabel = StringTable.ReadString(526422)
    ElseIf dValue <= 150 Then
        sLabel = StringTable.ReadString(526433)
    ElseIf dValue <= 180 Then
        sLabel = StringTable.ReadString(526440)
    ElseIf dValue <= 210 Then
        sLabel = StringTable.ReadString(526449)
    ElseIf dValue <= 240 Then
        sLabel = StringTable.ReadString(526458)
    ElseIf dValue <= 270 Then
        sLabel = StringTable.ReadString(526471)
    ElseIf dValue <= 300 Then
        sLabel = StringTable.ReadString(526490)
    ElseIf dValue <= 330 Then
        sLabel = StringTable.ReadString(526505)
    Else
        sLabel = StringTable.ReadString(526522)
    End If
' With 7 major ticks, the +360 / 14 shift lands each label mid-band, at about 25.7, 77.1 and so
' on, one label per name.
Case 5
    If dValue <= 51.42857142857143 Then
        sLabel = StringTable.ReadString(571017)
    ElseIf dValue <= 102.85714285714286 Then
        sLabel = StringTable.ReadString(571030)
    ElseIf dValue <= 154.28571428571428 Then
        sLabel = StringTable.ReadString(571045)
    ElseIf dValue <= 205.71428571428572 Then
        sLabel = StringTable.ReadString(571064)
    ElseIf dValue <= 257.14285714285717 Then
        sLabel = StringTable.ReadString(571081)
    ElseIf dValue <= 308.57142857142856 Then
        sLabel = StringTable.ReadString(571094)
    Else
        sLabel = StringTable.ReadString(571111)
    End If
' Other types fall back to CStr of the value.
Case Else
    sLabel = CStr(dValue)
End Select
Return sLabel
End Function

''' <summary>
''' Returns an outward push for a label at the given angle. Near-horizontal angles use a fraction of
''' the label width and near-vertical angles a fraction of its height, chosen in 15-degree bands. At
''' 0 degrees a 60-wide label gets 6, and at 90 degrees a 20-high label gets 2.
''' </summary>
Public Function GetLabelOffset(ByVal dAngle As Single, ByVal dWidth As Single, ByVal dHeight As Single) As Single
Dim sAngle As Single = dAngle
If sAngle > 360 Then
    Do Until sAngle <= 360
        sAngle = sAngle - 360
    Loop
End If
If sAngle < 0 Then
    Do Until sAngle >= 0
        sAngle = sAngle + 360
    Loop
End If

Dim Div9A As Single
Dim Div5A As Single = 5
Dim Div5B As Single = 5
Div9A = 9
Dim dOffset, Div12 As Single
Dim Div9B As Single = 9
Dim Div10 As Single = 10
Div12 = 12

' The bands are tested in order, so each angle takes the first band it falls below. An angle of
' exactly 360 stays 360 after normalization and takes the final branch, the same as 0.
If sAngle < 15 Then
    dOffset = dWidth / Div10
ElseIf sAngle < 30 Then
    dOffset = dWidth / Div9B
ElseIf sAngle < 45 Then
    dOffset = dWidth / (Div12 - 1)
ElseIf sAngle < 60 Then
    dOffset = dHeight / (Div9A - 1)
ElseIf sAngle < 75 Then
    dOffset = dHeight / Div9A
ElseIf sAngle < 90 Then
    dOffset = dHeight / (Div9A + 1)
ElseIf sAngle < 105 Then
    dOffset = dHeight / (Div9A + 1)
ElseIf sAngle < 120 Then
    dOffset = dHeight / Div9A
ElseIf sAngle < 135 Then
    dOffset = dHeight / (Div9A - 1)
ElseIf sAngle < 150 Then
    dOffset = dWidth / (Div12 - 1)
ElseIf sAngle < 165 Then
    dOffset = dWidth / Div9B
ElseIf sAngle < 180 Then
    dOffset = dWidth / (Div10 - 1)
ElseIf sAngle < 195 Then
    dOffset = dWidth / (Div10 - 1)
ElseIf sAngle < 210 Then
    dOffset = dWidth / Div9B
ElseIf sAngle < 225 Then
    dOffset = dWidth / Div10
ElseIf sAngle < 240 Then
    dOffset = dHeight / (Div5B + 1)
ElseIf sAngle < 255 Then
    dOffset = dWidth / (Div9B + 1)
ElseIf sAngle < 270 Then
    dOffset = dHeight / Div9A
ElseIf sAngle < 285 Then
    dOffset = dHeight / Div9A
ElseIf sAngle < 300 Then
    dOffset = dHeight / (Div5A + 1)
ElseIf sAngle < 315 Then
    dOffset = dHeight / (Div5B + 1)
ElseIf sAngle < 330 Then
    dOffset = dWidth / (Div10 - 1)
ElseIf sAngle < 345 Then
    dOffset = dWidth / Div9B
Else
    dOffset = dWidth / Div10
End If
' The offset is in pixels before scaling. DrawReferenceCircleLabels adds it to the radius and
' multiplies the sum by the scale factor.
Return dOffset
End Function

''' <summary>
''' Draws one mean line from (X1,Y1) to (X2,Y2) with the given line format, including its dash
''' pattern and arrow caps. MeanLineRadius is used only to size the gradient bounds around the start
''' point, and to skip the line when that radius is not positive.
''' </summary>
Public Sub DrawMeanLine(ByVal PlotOut As RosePlotType, ByVal DAY As LineStructure, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByRef g As System.Drawing.Graphics)
Dim FS1 As FillStructure
Dim Radius1, Radius2 As Single
Dim T1Br As System.Drawing.Brush = Nothing
Dim T1Pn As System.Drawing.Pen
Dim RectDim As System.Drawing.RectangleF
Dim RadiusFactor As Single
Dim my As Integer
Dim X3, Y3 As Single

FS1 = CType(DAY.Fill.Clone, FillStructure)
my = DAY.Style.Width
RadiusFactor = GetScaleFactor(PlotOut.PlotData.DataWidth, PlotOut.PlotData.DataHeight)
Radius1 = RadiusFactor * Math.Abs(PlotOut.MeanLineRadius)
' A zero mean-line radius draws nothing at all, because the routine exits before any brush or pen
' is created.
If Radius1 <= 0 Then Exit Sub
Radius2 = Radius1 + Radius1
X3 = X1 - Radius1
Y3 = Y1 - Radius1
' The brush bounds are centred on the start point and widened by the pen width, so a gradient
' spans the line's full reach.
FS1.Bounds.Height = Radius2 + my
FS1.Bounds.Width = Radius2 + my
FS1.Bounds.X = X3 - my / 2
FS1.Bounds.Y = Y3 - my / 2
PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(DAY.Transparency), 1, FS1, T1Br)
g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
RectDim = New System.Drawing.RectangleF(X3, Y3, Radius2, Radius2)
T1Pn = New System.Drawing.Pen(T1Br, my)
PlotRenderer3.ApplyDashPattern(DAY.Style.Pattern.PatternChoice, T1Pn)
PlotRenderer3.ApplyLineCap(0, DAY.Style.BeginArrow, T1Pn)
PlotRenderer3.ApplyLineCap(1, DAY.Style.EndArrow, T1Pn)
g.DrawLine(T1Pn, X1, Y1, X2, Y2)
' Dispose of all disposables
T1Br.Dispose()
T1Pn.Dispose()
End Sub

''' <summary>
''' Returns the top-left corner for a label whose centre sits on the circle of radius dRho at
''' dTheta, counter-clockwise on screen. For a centre of (200,200), a radius of 100, an angle of 0
''' and a 40 by 10 label, the point (300,200) becomes (280,195). A shift of (5,5) then gives
''' (285,190).
''' </summary>
Public Sub ComputeLabelPosition(ByVal dTheta As Single, ByVal dRho As Single, ByVal dOffsetX As Single, ByVal dOffsetY As Single, ByVal dWidth As Single, ByVal dHeight As Single, ByVal dShiftX As Single, ByVal dShiftY As Single, ByRef dNewX As Single, ByRef dNewY As Single)
If dTheta > 360 Then
    Do Until dTheta <= 360
        dTheta = dTheta - 360
    Loop
End If

If dTheta < 0 Then
    Do Until dTheta >= 0
        dTheta = dTheta + 360
    Loop
End If

If dTheta < 90 Then
    dTheta = 6.28318530717958 * dTheta / 360
    dNewX = dOffsetX + Math.Cos(dTheta) * dRho
    dNewY = dOffsetY - Math.Sin(dTheta) * dRho
ElseIf dTheta < 180 Then
    dTheta = 6.28318530717958 * (180 - dTheta) / 360
    dNewX = dOffsetX - Math.Cos(dTheta) * dRho
    dNewY = dOffsetY - Math.Sin(dTheta) * dRho
ElseIf dTheta < 270 Then
    dTheta = 6.28318530717958 * (dTheta - 180) / 360
    dNewX = dOffsetX - Math.Cos(dTheta) * dRho
    dNewY = dOffsetY + Math.Sin(dTheta) * dRho
Else
    dTheta = 6.28318530717958 * (360 - dTheta) / 360
    dNewX = dOffsetX + Math.Cos(dTheta) * dRho
    dNewY = dOffsetY + Math.Sin(dTheta) * dRho
End If

'Center the label on the point, then apply the shifts
dNewX = dNewX - dWidth / 2
' Half the label size is subtracted so that the label's centre, not its corner, lands on the
' computed point.
dNewY = dNewY - dHeight / 2
' A positive horizontal shift moves the label right. The vertical shift is subtracted, so a
' positive value moves it up on screen.
dNewX = dNewX + dShiftX
dNewY = dNewY - dShiftY
End Sub

''' <summary>
''' Returns the smallest round step at or above the value. Steps go by 1 up to 10, then 15 to 50 by
''' 5, then 60 to 100 by 10, and the same 1, 1.5, 2 pattern continues for each power of ten up to
''' 1,000,000. Values of 1 or less, including 0, give 1, so an automatic maximum is never zero.
''' </summary>
Public Function RoundUpToNiceValue(ByVal dValue As Single) As Single
Dim dResult As Single
Select Case dValue
Case Is <= 1 : dResult = 1
Case Is <= 2 : dResult = 2
Case Is <= 3 : dResult = 3
Case Is <= 4 : dResult = 4
Case Is <= 5 : dResult = 5
Case Is <= 6 : dResult = 6
Case Is <= 7 : dResult = 7
Case Is <= 8 : dResult = 8
Case Is <= 9 : dResult = 9
Case Is <= 10 : dResult = 10
Case Is <= 15 : dResult = 15
Case Is <= 20 : dResult = 20
Case Is <= 25 : dResult = 25
Case Is <= 30 : dResult = 30
Case Is <= 35 : dResult = 35
Case Is <= 40 : dResult = 40
Case Is <= 45 : dResult = 45
Case Is <= 50 : dResult = 50
Case Is <= 60 : dResult = 60
Case Is <= 70 : dResult = 70
Case Is <= 80 : dResult = 80
Case Is <= 90 : dResult = 90
Case Is <= 100 : dResult = 100
Case Is <= 150 : dResult = 150
Case Is <= 200 : dResult = 200
Case Is <= 250 : dResult = 250
Case Is <= 300 : dResult = 300
Case Is <= 350 : dResult = 350
Case Is <= 400 : dResult = 400
Case Is <= 450 : dResult = 450
Case Is <= 500 : dResult = 500
Case Is <= 600 : dResult = 600
Case Is <= 700 : dResult = 700
Case Is <= 800 : dResult = 800
Case Is <= 900 : dResult = 900
Case Is <= 1000 : dResult = 1000
Case Is <= 1500 : dResult = 1500
Case Is <= 2000 : dResult = 2000
Case Is <= 2500 : dResult = 2500
Case Is <= 3000 : dResult = 3000
Case Is <= 3500 : dResult = 3500
Case Is <= 4000 : dResult = 4000
Case Is <= 4500 : dResult = 4500
Case Is <= 5000 : dResult = 5000
Case Is <= 6000 : dResult = 6000
Case Is <= 7000 : dResult = 7000
Case Is <= 8000 : dResult = 8000
Case Is <= 9000 : dResult = 9000
Case Is <= 10000 : dResult = 10000
Case Is <= 15000 : dResult = 15000
Case Is <= 20000 : dResult = 20000
Case Is <= 25000 : dResult = 25000
Case Is <= 30000 : dResult = 30000
Case Is <= 35000 : dResult = 35000
Case Is <= 40000 : dResult = 40000
Case Is <= 45000 : dResult = 45000
Case Is <= 50000 : dResult = 50000
Case Is <= 60000 : dResult = 60000
Case Is <= 70000 : dResult = 70000
Case Is <= 80000 : dResult = 80000
Case Is <= 90000 : dResult = 90000
Case Is <= 100000 : dResult = 100000
Case Is <= 150000 : dResult = 150000
Case Is <= 200000 : dResult = 200000
Case Is <= 250000 : dResult = 250000
Case Is <= 300000 : dResult = 300000
Case Is <= 350000 : dResult = 350000
Case Is <= 400000 : dResult = 400000
Case Is <= 450000 : dResult = 450000
Case Is <= 500000 : dResult = 500000
Case Is <= 600000 : dResult = 600000
Case Is <= 700000 : dResult = 700000
Case Is <= 800000 : dResult = 800000
Case Is <= 900000 : dResult = 900000
Case Is <= 1000000 : dResult = 1000000
' Values above 1,000,000 are returned unchanged.
Case Else : dResult = dValue
End Select
Return dResult
End Function

''' <summary>
''' The scale factor is the smaller plot dimension divided by 270, computed in floating point. A 540
''' by 810 plot gives 2.0, so every radius setting is expressed in units of 1/270 of the short side.
''' </summary>
Public Function GetScaleFactor(ByVal DataWidth As Integer, ByVal DataHeight As Integer) As Single
Dim iMin As Integer
If DataWidth < DataHeight Then
    iMin = DataWidth
Else
    iMin = DataHeight
End If
' The integers are divided with the floating-point operator, so a plot 300 pixels across gives
' 1.111 rather than a truncated 1.
Return iMin / 270
End Function

''' <summary>
''' This uses the same rule as GetScaleFactor with a divisor of 500, so a 540 by 810 plot gives
''' 1.08.
''' </summary>
Public Function GetSmallScaleFactor(ByVal DataWidth As Integer, ByVal DataHeight As Integer) As Single
Dim iMin As Integer
If DataWidth < DataHeight Then
    iMin = DataWidth
Else
    iMin = DataHeight
End If
Return iMin / 500
End Function

''' <summary>
''' Each Render wrapper maps the logical centre (50,50) through the axis 2 and axis 0 slopes and
''' intercepts that BuildRosePlot set up. It then passes that pixel centre to the matching Draw
''' routine, so every ring, tick and label shares one centre.
''' </summary>
Public Sub RenderReferenceCircle(ByVal pov As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)
Dim x, y As Single
Dim XIn As Single = 50
Dim YIn As Single = 50
x = ChartRenderer2.LinearValue(XIn, XIn, pov.Axis(2).Intercept, pov.Axis(2).Slope)
y = ChartRenderer2.LinearValue(YIn, YIn, pov.Axis(0).Intercept, pov.Axis(0).Slope)
DrawReferenceCircle(pov, x, y, g)
End Sub

Public Sub RenderMagnitudeCircles(ByVal pov As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)
Dim x, y As Single
Dim XIn As Single = 50
Dim YIn As Single = 50
x = ChartRenderer2.LinearValue(XIn, XIn, pov.Axis(2).Intercept, pov.Axis(2).Slope)
y = ChartRenderer2.LinearValue(YIn, YIn, pov.Axis(0).Intercept, pov.Axis(0).Slope)
DrawMagnitudeCircles(pov, x, y, g)
End Sub

Public Sub RenderRadialAxes(ByVal pov As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)
Dim x, y As Single
Dim XIn As Single = 50
Dim YIn As Single = 50
x = ChartRenderer2.LinearValue(XIn, XIn, pov.Axis(2).Intercept, pov.Axis(2).Slope)
y = ChartRenderer2.LinearValue(YIn, YIn, pov.Axis(0).Intercept, pov.Axis(0).Slope)
DrawRadialAxes(pov, x, y, g)
End Sub

Public Sub RenderMajorTickmarks(ByVal pov As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)
Dim x, y As Single
Dim XIn As Single = 50
Dim YIn As Single = 50
x = ChartRenderer2.LinearValue(XIn, XIn, pov.Axis(2).Intercept, pov.Axis(2).Slope)
y = ChartRenderer2.LinearValue(YIn, YIn, pov.Axis(0).Intercept, pov.Axis(0).Slope)
DrawMajorTickmarks(pov, x, y, g)
End Sub

Public Sub RenderMinorTickmarks(ByVal pov As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)
Dim x, y As Single
Dim XIn As Single = 50
Dim YIn As Single = 50
x = ChartRenderer2.LinearValue(XIn, XIn, pov.Axis(2).Intercept, pov.Axis(2).Slope)
y = ChartRenderer2.LinearValue(YIn, YIn, pov.Axis(0).Intercept, pov.Axis(0).Slope)
' Minor ticks are skipped when there are no major ticks, because their angle formula divides by
' the major tick count.
If pov.ReferenceCircleNumMajorTicks > 0 Then
    DrawMinorTickmarks(pov, x, y, g)
End If
End Sub

Public Sub RenderReferenceCircleLabels(ByVal pov As RosePlotType, ByRef g As System.Drawing.Graphics, ByRef bw As System.ComponentModel.BackgroundWorker)
Dim x, y As Single
Dim XIn As Single = 50
Dim YIn As Single = 50
x = ChartRenderer2.LinearValue(XIn, XIn, pov.Axis(2).Intercept, pov.Axis(2).Slope)
y = ChartRenderer2.LinearValue(YIn, YIn, pov.Axis(0).Intercept, pov.Axis(0).Slope)
DrawReferenceCircleLabels(pov, x, y, g)
End Sub

''' <summary>
''' Returns in dX and dY the pixel offset from the centre for a data angle at radius dRadius +
''' dExtra. The angle is scaled by 360 over the range, negated for Direction 0, and reduced by the
''' reference angle. Screen Y points down, so with Direction 1 and a reference angle of 90, data 0
''' points up and data 90 points right.
''' </summary>
Public Function ComputePetalOffset(ByRef dX As Single, ByRef dY As Single, ByVal dAngle As Single, ByVal dRadius As Single, ByVal dExtra As Single, ByVal dMinAngle As Single, ByVal dMaxAngle As Single, ByVal iDirection As Integer, ByVal iRefAngle As Integer) As Single
Dim Molly As Single
Dim dRange As Double
Dim k, j As Single
Dim VecAng As Double = dAngle

'Scale the angle into a full circle
dRange = Math.Abs(dMaxAngle - dMinAngle)
' With a range of 0 to 360, the scaling factor is 1. A 0 to 180 range would double each angle so
' that it still covers a full turn.
VecAng = 360 * VecAng / dRange
' Direction 0 reverses the angle, so data angles advance counter-clockwise on screen instead of
' clockwise.
Select Case iDirection
Case 0
    VecAng = -VecAng
End Select
' Subtracting the reference angle rotates the zero point. With a reference angle of 90 and a data
' angle of 0, the result is -90, which normalizes to 270 and gives an offset of (0, -r), straight
' up.
VecAng = VecAng - iRefAngle
If VecAng > 360 Then
    Do Until VecAng <= 360
        VecAng = VecAng - 360
    Loop
End If
If VecAng < 0 Then
    Do Until VecAng >= 0
        VecAng = VecAng + 360
    Loop
End If

' Each branch produces cos and sin of the normalized angle times the radius. Y is not inverted
' here, so angles increase clockwise on screen.
If VecAng < 90 Then
    Molly = 6.28318530717958 * VecAng / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = k
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = j
ElseIf VecAng < 180 Then
    Molly = 6.28318530717958 * (180 - VecAng) / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = -k
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = j
ElseIf VecAng < 270 Then
    Molly = 6.28318530717958 * (VecAng - 180) / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = -k
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = -j
Else
    Molly = 6.28318530717958 * (360 - VecAng) / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = k
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = -j
End If
End Function

''' <summary>
''' Works like ComputePetalOffset and also returns in dBaseX and dBaseY the point on the histogram
''' base circle along the same direction. The base radius is the interior radius times
''' HistogramBasePercent, scaled by the plot factor. Mean lines use this base point as their start
''' for histograms.
''' </summary>
Public Function ComputeHistogramOffset(ByVal RosePlot As RosePlotType, ByRef dX As Single, ByRef dY As Single, ByRef dBaseX As Single, ByRef dBaseY As Single, ByVal dAngle As Single, ByVal dRadius As Single, ByVal dExtra As Single, ByVal dMinAngle As Single, ByVal dMaxAngle As Single, ByVal iDirection As Integer, ByVal iRefAngle As Integer) As Single
Dim Molly, BaseRadius As Single
Dim dRange As Double
Dim RadiusFactor, k, j As Single
Dim VecAng As Double = dAngle

RadiusFactor = GetScaleFactor(RosePlot.PlotData.DataWidth, RosePlot.PlotData.DataHeight)
'Scale the angle into a full circle
dRange = Math.Abs(dMaxAngle - dMinAngle)
VecAng = 360 * VecAng / dRange
Select Case iDirection
Case 0
    VecAng = -VecAng
End Select
VecAng = VecAng - iRefAngle
If VecAng > 360 Then
    Do Until VecAng <= 360
        VecAng = VecAng - 360
    Loop
End If
If VecAng < 0 Then
    Do Until VecAng >= 0
        VecAng = VecAng + 360
    Loop
End If

'The base of the histogram
BaseRadius = RadiusFactor * Math.Abs(RosePlot.InteriorObjectsRadius) * RosePlot.HistogramBasePercent / 100
' The base point uses the same signs as the main offset in every quadrant, so both points lie on
' one ray from the centre.
If VecAng < 90 Then
    Molly = 6.28318530717958 * VecAng / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = k
    dBaseX = Math.Cos(Molly) * BaseRadius
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = j
    dBaseY = Math.Sin(Molly) * BaseRadius
ElseIf VecAng < 180 Then
    Molly = 6.28318530717958 * (180 - VecAng) / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = -k
    dBaseX = -Math.Cos(Molly) * BaseRadius
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = j
    dBaseY = Math.Sin(Molly) * BaseRadius
ElseIf VecAng < 270 Then
    Molly = 6.28318530717958 * (VecAng - 180) / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = -k
    dBaseX = -Math.Cos(Molly) * BaseRadius
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = -j
    dBaseY = -Math.Sin(Molly) * BaseRadius
Else
    Molly = 6.28318530717958 * (360 - VecAng) / 360
    k = Math.Cos(Molly) * (dRadius + dExtra)
    dX = k
    dBaseX = Math.Cos(Molly) * BaseRadius
    j = Math.Sin(Molly) * (dRadius + dExtra)
    dY = -j
    dBaseY = -Math.Sin(Molly) * BaseRadius
End If
End Function

''' <summary>
''' Replaces the array with 16 entries, indices 0 to 15, each read from the string table. Any
''' earlier contents of the array are discarded by the ReDim.
''' </summary>
Public Sub LoadCompassNames(ByRef sNames() As String)
ReDim sNames(15)
sNames(0) = StringTable.ReadString(16507)
sNames(1) = StringTable.ReadString(9382)
sNames(2) = StringTable.ReadString(26792)
sNames(3) = StringTable.ReadString(26815)
sNames(4) = StringTable.ReadString(38132)
sNames(5) = StringTable.ReadString(24508)
sNames(6) = StringTable.ReadString(334187)
sNames(7) = StringTable.ReadString(571124)
sNames(8) = StringTable.ReadString(334503)
sNames(9) = StringTable.ReadString(571157)
sNames(10) = StringTable.ReadString(335050)
sNames(11) = StringTable.ReadString(335510)
sNames(12) = StringTable.ReadString(324126)
sNames(13) = StringTable.ReadString(323474)
sNames(14) = StringTable.ReadString(571180)
sNames(15) = StringTable.ReadString(571233)
End Sub

''' <summary>
''' Builds the identity table 0 to 15, so an order code maps to itself, and sets NumOrder to the
''' last index, 15.
''' </summary>
Public Sub BuildOrderIndex(ByRef NumOrder As Integer, ByRef Nmbr() As Integer)
Nmbr = New Integer(15) {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15}
NumOrder = Nmbr.Length - 1
End Sub

End Module

End Namespace
