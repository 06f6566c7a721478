' Fills an NChart with the series for a mean-per-group chart, drawn as bars or as dots joined by a
' line depending on BarS.BarOrDot. BuildBoxPlotSeries puts one point per row of the SPL table into
' a single series, while BuildGroupedBoxPlotSeries makes one series per Grp2 level and fills it
' with the matching rows in row order. Both clear the chart's series first, so each call replaces
' the previous build. Fill, border and symbol formats come from AxisHelper per row or per level,
' and a hidden element is given transparency 100 instead of being left out, so its points,
' categories and labels are still created. ApplyMeanPlanes separately marks each group's mean on
' the X, Y and depth axes of a 3D scatter plot.
Imports ZENDEZO.Enums

Imports Nevron.Chart
Imports Nevron.GraphicsCore

Imports Reporting.BarChart3DBuilder
Imports Reporting.LegendDrawing
Imports Reporting.LegendStructures
Imports Reporting.ScatterPlot3DModule

Namespace Reporting
Partial Module ChartBuilder

    ''' <summary>
    ''' Copies the symbol's shape, fill and border onto the marker; the border pattern is always
    ''' solid, whatever the symbol holds.
    ''' </summary>
    Public Sub ApplySymbolStyle(ByVal Symbol As SymbolStructure, ByRef MarkerStyle As NMarkerStyle)

        MarkerStyle.PointShape = ToPointShape(Symbol.Shape.Value)

        CreateColorFill(Symbol.Fill.SolidColor, Symbol.FillTransparency, MarkerStyle.FillStyle)
        CreateStrokeStyle(Symbol.BorderColor, Symbol.BorderColorTransparency, Symbol.BorderWidth, _3DPatternChoice.Solid, MarkerStyle.BorderStyle)

    End Sub

    ''' <summary>
    ''' This builds one category per row of BoxPlotIn.SPL. The first row becomes category index 0.
    ''' </summary>
    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub BuildBoxPlotSeries(ByRef BoxPlotIn As BoxPlotInStructure, ByVal BarChart As BarChart3DStructure, ByRef Chart As NChart)

        ' Clearing first guarantees that Chart.Series(0) near the end of the bar path is the bar
        ' series added below.
        Chart.Series.Clear()

        Select Case BarChart.BarS.BarOrDot

            Case _BarOrDot.Bar

                Dim BarSer As NBarSeries = CType(Chart.Series.Add(SeriesType.Bar), NBarSeries)
                BarSer.Name = "Bars"
                BarSer.DataLabelStyle.Visible = False

                BarSer.HasBottomEdge = False
                BarSer.HorizontalAxes = New Integer() {2, 3}
                BarSer.BarShape = BarChart.BarShape
                BarSer.WidthPercent = BarChart.WidthPercent
                BarSer.DepthPercent = BarChart.DepthPercent

                ' With a custom origin, bars grow from BarReferenceValue rather than from zero,
                ' e.g. a reference of 50 and a mean of 40 gives a bar that hangs 10 units below
                ' the reference.
                BarSer.OriginMode = SeriesOriginMode.CustomOrigin
                BarSer.Origin = BarChart.BarReferenceValue

                ' Rows are 1-based; with NumRows 0 the loop does not run and the series stays
                ' empty.
                For Row = 1 To BoxPlotIn.SPL.NumRows

                    Dim FillX As FillFormatStructure = AxisHelper.SelectFillFormat(Row, BarChart.BarS.FillGroups)
                    ' ShowFill 0 hides the fill by making it fully transparent, so the bar still
                    ' exists and keeps its category and label.
                    If BarChart.BarS.ShowFill = 0 Then FillX.Transparency = 100

                    Dim ColorFillStyle As NFillStyle
                    CreateColorFill(FillX.Fill.SolidColor, FillX.Transparency, ColorFillStyle)

                    Dim LineX As LineStructure = AxisHelper.GetLineFormat(Row, BarChart.BarS.Border.Line, BarChart.BarS.FillGroups)
                    If BarChart.BarS.ShowBorder = 0 Then LineX.Transparency = 100

                    Dim StrokeStyle As NStrokeStyle
                    CreateStrokeStyle(LineX, StrokeStyle)

                    ' The row's Y value becomes the bar height and its GroupName the category
                    ' label.
                    Dim DataPoint As New NDataPoint(CDbl(BoxPlotIn.XYData(Row).Y), BoxPlotIn.SPL.GroupName(Row), ColorFillStyle, StrokeStyle)
                    BarSer.AddDataPoint(DataPoint)

                    Dim DataLabelStyleX As New NDataLabelStyle
                    ConfigureDataLabelStyle(FillX.Fill.SolidColor, BarChart.DataLabelOverrideColor, BarChart.DataLabelPosition, BarChart.FrameDataLabels, BarChart.DataLabel, Grade.Poor, DataLabelStyleX, Chart)
                    ' DataLabelStyles is indexed by point position from 0, so row 1 maps to index
                    ' 0, row 2 to index 1, and so on.
                    BarSer.DataLabelStyles(Row - 1) = DataLabelStyleX

                Next Row

                ' Series(0) is BarSer, the only series added since the clear; empty values are
                ' drawn as zero instead of being skipped.
                Dim Series As NSeries = Chart.Series(0)
                Series.Values.EmptyDataPoints.ValueMode = EmptyDataPointsValueMode.Zero

            Case _BarOrDot.Dot

                ' Line Series for Connect-between-means

                Dim ConnectSer As NLineSeries = CType(Chart.Series.Add(SeriesType.Line), NLineSeries)
                ConnectSer.Name = "Connect"    ' "Connect"
                ConnectSer.DataLabelStyle.Visible = False
                ConnectSer.HorizontalAxes = New Integer() {2, 3}
                ConnectSer.MultiLineMode = MultiLineMode.Overlapped
                ConnectSer.LineSegmentShape = BarChart.LineShape
                ConnectSer.DepthPercent = BarChart.DepthPercent

                ' One line format is used for the whole connecting line, unlike bars, which take a
                ' format per row.
                Dim LineX As LineStructure = AxisHelper.GetLineFormat(BarChart.BarS.ConnectBetweenMeans.Line)
                If BarChart.BarS.ShowConnectBetweenMeans = 0 Then LineX.Transparency = 100

                Dim StrokeStyle As NStrokeStyle = Nothing
                CreateStrokeStyle(LineX, StrokeStyle)

                Dim FillStyle As NFillStyle = Nothing
                ' The points take their fill from the line's own colour and transparency, so
                ' hiding the line also hides the point fill.
                CreateColorFill(LineX.Fill.SolidColor, LineX.Transparency, FillStyle)

                For Row = 1 To BoxPlotIn.SPL.NumRows

                    Dim DataPoint1 As New NDataPoint(CDbl(BoxPlotIn.XYData(Row).Y), BoxPlotIn.SPL.GroupName(Row), FillStyle, StrokeStyle)
                    ConnectSer.AddDataPoint(DataPoint1)

                    ' The symbol is resolved even when markers are off, because the data label
                    ' colour below is taken from its fill.
                    Dim SymX As SymbolStructure = AxisHelper.FormatSymbol(Row, BarChart.BarS.SymGroups)

                    If BarChart.BarS.ShowSymbol Then
                        Dim SymbolStyle As New NMarkerStyle
                        SymbolStyle.Visible = True
                        ApplySymbolStyle(SymX, SymbolStyle)
                        ConnectSer.MarkerStyles(Row - 1) = SymbolStyle
                    End If

                    Dim DataLabelStyleX As New NDataLabelStyle
                    ConfigureDataLabelStyle(SymX.Fill.SolidColor, BarChart.DataLabelOverrideColor, BarChart.DataLabelPosition, BarChart.FrameDataLabels, BarChart.DataLabel, Grade.Poor, DataLabelStyleX, Chart)
                    ConnectSer.DataLabelStyles(Row - 1) = DataLabelStyleX

                    ' Line from vertical to mean for this group

                    If BarChart.BarS.ShowLine Then
                        ' Each row gets its own two-point line series from the mean down to the
                        ' reference value at the row's category position, e.g. row 3 with Y 12 and
                        ' reference 0 gives points (2, 12) and (2, 0).
                        Dim LineSer As New NLineSeries
                        LineSer.MultiLineMode = MultiLineMode.Overlapped
                        LineSer.Name = "NoLine" & CStr(Row)
                        LineSer.DataLabelStyle.Visible = False
                        LineSer.HorizontalAxes = New Integer() {2, 3}

                        ' X values are needed so both points sit at the same category position
                        ' instead of at consecutive indexes.
                        LineSer.UseXValues = True
                        LineSer.Values.Add(BoxPlotIn.XYData(Row).Y)
                        LineSer.XValues.Add(Row - 1)

                        LineSer.Values.Add(BarChart.BarReferenceValue)
                        LineSer.XValues.Add(Row - 1)

                        Dim PerpLineX As LineStructure = AxisHelper.ResolveLineFormat(Row, BarChart.BarS.Line.Line, BarChart.BarS.SymGroups)

                        Call CreateStrokeStyle(PerpLineX, LineSer.BorderStyle)

                        Dim n = Chart.Series.Add(LineSer)

                    End If

                Next Row

        End Select

    End Sub

    ''' <summary>
    ''' This builds one series per level of the second grouping factor. Each series takes only the
    ''' rows whose Grp2 equals that level, in row order.
    ''' </summary>
    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub BuildGroupedBoxPlotSeries(ByRef BoxPlotIn As BoxPlotInStructure, ByVal BarChart As BarChart3DStructure, ByRef Chart As NChart)

        Chart.Series.Clear()

        Select Case BarChart.BarS.BarOrDot

            Case _BarOrDot.Bar

                ' Levels run from 1 to NumGrp2s and are matched against each row's Grp2 value; a
                ' row whose Grp2 is outside that range appears in no series.
                For Row1 = 1 To BoxPlotIn.SPL.NumGrp2s

                    Dim RowX As Integer

                    Dim BarSer As New NBarSeries
                    BarSer.Name = "Bars"
                    BarSer.DataLabelStyle.Visible = False

                    BarSer.HasBottomEdge = False
                    BarSer.HorizontalAxes = New Integer() {2, 3}
                    BarSer.BarShape = BarChart.BarShape
                    BarSer.WidthPercent = BarChart.WidthPercent
                    BarSer.DepthPercent = BarChart.DepthPercent

                    BarSer.OriginMode = SeriesOriginMode.CustomOrigin
                    BarSer.Origin = BarChart.BarReferenceValue
                    ' Added 04/21/2022, Nevron doesn't show the 0 values
                    BarSer.Values.EmptyDataPoints.ValueMode = EmptyDataPointsValueMode.Zero

                    ' Stack values 0, 1 and 2 map to clustered, series and stacked bar modes; any
                    ' other value leaves the series' default mode.
                    Select Case BarChart.BarS.Stack

                        Case 0 ' Side by Side
                            BarSer.MultiBarMode = MultiBarMode.Clustered
                        Case 1 ' Stack on Top
                            BarSer.MultiBarMode = MultiBarMode.Series
                        Case 2 ' Stack in Middle
                            BarSer.MultiBarMode = MultiBarMode.Stacked
                    End Select


                    ' Formats are picked by level, so every bar in one series shares the same fill
                    ' and border.
                    Dim FillX As FillFormatStructure = AxisHelper.SelectFillFormat(Row1, BarChart.BarS.FillGroups)
                    If BarChart.BarS.ShowFill = 0 Then FillX.Transparency = 100

                    Dim ColorFillStyle As NFillStyle
                    CreateColorFill(FillX.Fill.SolidColor, FillX.Transparency, ColorFillStyle)

                    Dim LineX As LineStructure = AxisHelper.GetLineFormat(Row1, BarChart.BarS.Border.Line, BarChart.BarS.FillGroups)
                    If BarChart.BarS.ShowBorder = 0 Then LineX.Transparency = 100

                    Dim StrokeStyle As NStrokeStyle
                    CreateStrokeStyle(LineX, StrokeStyle)

                    Dim DataLabelStyleX As New NDataLabelStyle
                    ' A single label style object is built per level and assigned to every point
                    ' of that series.
                    ConfigureDataLabelStyle(FillX.Fill.SolidColor, BarChart.DataLabelOverrideColor, BarChart.DataLabelPosition, BarChart.FrameDataLabels, BarChart.DataLabel, Grade.Poor, DataLabelStyleX, Chart)

                    ' RowX counts the matches for this level and gives the zero-based point index
                    ' within the series, e.g. Grp2 values 1, 2, 1 put rows 1 and 3 of level 1 at
                    ' indexes 0 and 1.
                    RowX = 0
                    For Row = 1 To BoxPlotIn.SPL.NumRows
                        If Row1 = BoxPlotIn.XYData(Row).Grp2 Then
                            RowX = RowX + 1
                            ' Points get an empty label because one category position is shared by
                            ' the series of several levels.
                            Dim DataPoint As New NDataPoint(CDbl(BoxPlotIn.XYData(Row).Y), "", ColorFillStyle, StrokeStyle)
                            BarSer.AddDataPoint(DataPoint)
                            BarSer.DataLabelStyles(RowX - 1) = DataLabelStyleX
                        End If
                    Next Row

                    ' The series is added only after all its points and styles are set.
                    Chart.Series.Add(BarSer)

                Next Row1

                ' Series(0) is the level 1 series, since series are added in level order after the
                ' clear.
                Dim Series As NSeries = Chart.Series(0)
                Series.Values.EmptyDataPoints.ValueMode = EmptyDataPointsValueMode.Zero

            Case _BarOrDot.Dot
                ' The dot path also builds one line series per level, joining that level's means
                ' in row order.
                For Row1 = 1 To BoxPlotIn.SPL.NumGrp2s
                    Dim RowX As Integer

                    ' Line Series for Connect-between-means

                    Dim ConnectSer As New NLineSeries
                    ConnectSer.Name = "Connect"
                    ConnectSer.DataLabelStyle.Visible = False
                    ConnectSer.HorizontalAxes = New Integer() {2, 3}

                    ' Stack selects how the per-level lines relate, using the same 0, 1 and 2
                    ' codes as the bar path.
                    Select Case BarChart.BarS.Stack

                        Case 0 ' Side by Side
                            ConnectSer.MultiLineMode = MultiLineMode.Overlapped
                        Case 1 ' Stack on Top
                            ConnectSer.MultiLineMode = MultiLineMode.Series
                        Case 2 ' Stack in Middle
                            ConnectSer.MultiLineMode = MultiLineMode.Stacked
                    End Select

                    ConnectSer.LineSegmentShape = BarChart.LineShape
                    ConnectSer.DepthPercent = BarChart.DepthPercent

                    ' The connecting line's format is resolved per level from the symbol groups,
                    ' so each level's line can differ.
                    Dim LineX As LineStructure = AxisHelper.ResolveLineFormat(Row1, BarChart.BarS.ConnectBetweenMeans.Line, BarChart.BarS.SymGroups)
                    If BarChart.BarS.ShowConnectBetweenMeans = 0 Then LineX.Transparency = 100

                    Dim StrokeStyle As NStrokeStyle
                    CreateStrokeStyle(LineX, StrokeStyle)

                    Dim FillStyle As NFillStyle
                    CreateColorFill(LineX.Fill.SolidColor, LineX.Transparency, FillStyle)

                    RowX = 0

                    For Row = 1 To BoxPlotIn.SPL.NumRows
                        If Row1 = BoxPlotIn.XYData(Row).Grp2 Then


                            RowX = RowX + 1
                            Dim DataPoint1 As New NDataPoint(CDbl(BoxPlotIn.XYData(Row).Y), "", FillStyle, StrokeStyle)
                            ConnectSer.AddDataPoint(DataPoint1)

                            ' The symbol is chosen by level, not by row, so all markers in one
                            ' series look the same.
                            Dim SymX As SymbolStructure = AxisHelper.FormatSymbol(Row1, BarChart.BarS.SymGroups)

                            If BarChart.BarS.ShowSymbol Then
                                Dim SymbolStyle As New NMarkerStyle
                                SymbolStyle.Visible = True
                                ApplySymbolStyle(SymX, SymbolStyle)
                                ConnectSer.MarkerStyles(RowX - 1) = SymbolStyle
                            End If

                            Dim DataLabelStyleX As New NDataLabelStyle
                            ConfigureDataLabelStyle(SymX.Fill.SolidColor, BarChart.DataLabelOverrideColor, BarChart.DataLabelPosition, BarChart.FrameDataLabels, BarChart.DataLabel, Grade.Poor, DataLabelStyleX, Chart)
                            ConnectSer.DataLabelStyles(RowX - 1) = DataLabelStyleX

                            ' Each point also gets the line's fill and stroke, at the same RowX
                            ' index as its marker and label.
                            ConnectSer.FillStyles(RowX - 1) = FillStyle
                            ConnectSer.BorderStyles(RowX - 1) = StrokeStyle

                        End If

                    Next Row

                    Dim n = Chart.Series.Add(ConnectSer)

                    ' Dropping the local reference does not remove the series, which the chart's
                    ' collection still holds.
                    ConnectSer = Nothing

                Next Row1

        End Select

    End Sub
    ''' <summary>
    ''' For each axis whose mean plane has its line or fill active, marks every group's mean on that
    ''' axis: X uses the middle plane, Y the low plane and depth the highest plane. Stats is indexed
    ''' by group from 1 to NumGroups, so it must hold at least NumGroups + 1 entries; index 0 is
    ''' never read here.
    ''' </summary>
    Public Sub ApplyMeanPlanes(ByVal Plot As ScatterPlot3DType, ByVal Stats As LegendStructures.GroupStatistics(), ByRef Chart As NChart)

        ' The line is tested against 0 while the fill is tested against _YesNo.No; either being on
        ' is enough to draw the marker for every group.
        If Plot.MeanPlaneXLine.Active <> 0 Or Plot.MeanPlaneXFill.Active <> _YesNo.No Then
            For Group = 1 To Plot.PlotData.NumGroups

                Call ApplyMeanPlaneMarker(Group, AxisPlane.Middle, Plot, Stats(Group), Chart.Axes(StandardAxis.PrimaryX))

            Next
        End If

        If Plot.MeanPlaneYLine.Active <> 0 Or Plot.MeanPlaneYFill.Active <> _YesNo.No Then
            For Group = 1 To Plot.PlotData.NumGroups

                Call ApplyMeanPlaneMarker(Group, AxisPlane.Low, Plot, Stats(Group), Chart.Axes(StandardAxis.PrimaryY))

            Next
        End If

        If Plot.MeanPlaneZLine.Active <> 0 Or Plot.MeanPlaneZFill.Active <> _YesNo.No Then
            For Group = 1 To Plot.PlotData.NumGroups

                Call ApplyMeanPlaneMarker(Group, AxisPlane.Highest, Plot, Stats(Group), Chart.Axes(StandardAxis.Depth))

            Next
        End If

    End Sub

End Module
End Namespace
