' Turns contour polylines into drawn output on a Graphics surface; each polyline keeps its x
' values in Values and its y values in Weights, both read from index 1. MergePolylines joins two
' polylines end to end and compacts the set, and AreEqual compares coordinates with an absolute
' tolerance. DrawContourLines and ClipContourFills map data coordinates to screen points through
' the slope and intercept of the chosen X and Y axes, and they close the loop when a group is
' Enabled. DrawContourLabels chooses which polylines get a value label and anchors it at their
' first point. DrawLabel then formats, measures and nudges the text near the axis edges.
' ClipContourFills leaves the Graphics clip changed, so the order of calls around it matters.
Imports System.Drawing.Drawing2D
Imports System.Math

Namespace Reporting
Partial Module ContourRenderer

    ''' <summary>
    ''' Joins two polylines of the set into one and removes the other. The modes choose which
    ''' endpoints meet: Solid/Solid joins start to start, Solid/Hatched places the second before the
    ''' first, Hatched/Solid places the second after the first, and Hatched/Hatched joins end to end
    ''' by appending the second reversed. Every group after the removed one moves down one slot, so
    ''' any index the caller holds above removeIndex is off by one afterwards.
    ''' </summary>
    Private Sub MergePolylines(ByVal firstIndex As Integer, ByVal firstMode As MergeMode, ByVal secondIndex As Integer, ByVal secondMode As MergeMode, ByRef polylines As ContourPolylineSet)
        Dim pointIndex As Integer
        Dim removeIndex As Integer
        Dim original As ContourPolyline
        Dim reverseIndex As Integer
        Dim forwardIndex As Integer
        Dim appendIndex As Integer
        Dim joinIndex As Integer
        Dim backIndex As Integer
        Dim shiftIndex As Integer
        If firstMode = MergeMode.Solid And secondMode = MergeMode.Solid Then
            pointIndex = 0
            With polylines.Groups(firstIndex)
                ' The reversal overwrites .Values and .Weights in place, so it reads from this
                ' copy; reading the live arrays would pick up points already overwritten. Example:
                ' A1,A2,A3 joined with B1,B2 becomes A3,A2,A1,B1,B2 with GroupIndex 5.
                original = .Clone
                For reverseIndex = .GroupIndex To 1 Step -1
                    pointIndex = pointIndex + 1
                    .Values(pointIndex) = original.Values(reverseIndex)
                    .Weights(pointIndex) = original.Weights(reverseIndex)
                Next reverseIndex
                .GroupIndex = .GroupIndex + _
                polylines.Groups(secondIndex).GroupIndex
                ' GroupIndex is the point count and points start at index 1, so resizing to the
                ' new count keeps the existing points and makes room for the appended ones.
                ReDim Preserve .Values(.GroupIndex)
                ReDim Preserve .Weights(.GroupIndex)
                For forwardIndex = 1 To polylines.Groups(secondIndex).GroupIndex
                    pointIndex = pointIndex + 1
                    .Values(pointIndex) = _
                    polylines.Groups(secondIndex).Values(forwardIndex)
                    .Weights(pointIndex) = _
                    polylines.Groups(secondIndex).Weights(forwardIndex)
                Next forwardIndex
            End With
            removeIndex = secondIndex
        ElseIf firstMode = MergeMode.Solid And secondMode = MergeMode.Hatched Then
            With polylines.Groups(secondIndex)
                ' The first polyline's points follow the second's last point in their own order;
                ' the second group keeps the result and the first is removed.
                pointIndex = .GroupIndex
                .GroupIndex = .GroupIndex + _
                polylines.Groups(firstIndex).GroupIndex
                ReDim Preserve .Values(.GroupIndex)
                ReDim Preserve .Weights(.GroupIndex)
                For appendIndex = 1 To polylines.Groups(firstIndex).GroupIndex
                    pointIndex = pointIndex + 1
                    .Values(pointIndex) = polylines.Groups(firstIndex).Values(appendIndex)
                    .Weights(pointIndex) = polylines.Groups(firstIndex).Weights(appendIndex)
                Next appendIndex
            End With
            removeIndex = firstIndex
        ElseIf firstMode = MergeMode.Hatched And secondMode = MergeMode.Solid Then
            With polylines.Groups(firstIndex)
                ' The second polyline's points follow the first's last point in order; the first
                ' group keeps the result.
                pointIndex = .GroupIndex
                .GroupIndex = .GroupIndex + _
                polylines.Groups(secondIndex).GroupIndex
                ReDim Preserve .Values(.GroupIndex)
                ReDim Preserve .Weights(.GroupIndex)
                For joinIndex = 1 To polylines.Groups(secondIndex).GroupIndex
                    pointIndex = pointIndex + 1
                    .Values(pointIndex) = _
                    polylines.Groups(secondIndex).Values(joinIndex)
                    .Weights(pointIndex) = _
                    polylines.Groups(secondIndex).Weights(joinIndex)
                Next joinIndex
            End With
            removeIndex = secondIndex
        ElseIf firstMode = MergeMode.Hatched And secondMode = MergeMode.Hatched Then
            With polylines.Groups(firstIndex)
                pointIndex = .GroupIndex
                .GroupIndex = .GroupIndex + _
                polylines.Groups(secondIndex).GroupIndex
                ReDim Preserve .Values(.GroupIndex)
                ReDim Preserve .Weights(.GroupIndex)
                ' Walking the second polyline backwards places its last point next to the first
                ' polyline's last point.
                For backIndex = polylines.Groups(secondIndex).GroupIndex To 1 Step -1
                    pointIndex = pointIndex + 1
                    .Values(pointIndex) = polylines.Groups(secondIndex).Values(backIndex)
                    .Weights(pointIndex) = polylines.Groups(secondIndex).Weights(backIndex)
                Next backIndex
            End With
            removeIndex = secondIndex
        End If
        ' Compacts the array: each group above removeIndex is copied one slot down, then the count
        ' and array bound shrink by one, which drops the leftover top slot.
        For shiftIndex = removeIndex To polylines.Count - 1
            polylines.Groups(shiftIndex) = polylines.Groups(shiftIndex + 1).Clone
        Next shiftIndex
        polylines.Count = polylines.Count - 1
        ReDim Preserve polylines.Groups(polylines.Count)
    End Sub
    Private Function AreEqual(ByVal value1 As Double, ByVal value2 As Double) As Boolean
        ' The tolerance is an absolute 1e-10, whatever the magnitude. 0.1 + 0.2 and 0.3 differ by
        ' about 5.6e-17 and count as equal, while values near 1e6 must match to many more relative
        ' digits.
        If Abs(value1 - value2) < 0.0000000001 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Draws every polyline in ContourStyle as a stroked series. Each point goes from data to
    ''' screen as value * Slope + Intercept for the axis chosen by XAxisIndex or YAxisIndex. CInt
    ''' then rounds to the nearest integer, with halves going to even.
    ''' </summary>
    Private Sub DrawContourLines(ByRef plot As ContourPlotType, ByRef gr As Graphics)
        Dim lastIndex As Integer
        Dim pointIndex As Integer
        Dim minMax As LegendStructures.XYMinMaxType
        Dim lineIndex As Integer
        Dim points() As Point
        Dim screenX As Double
        Dim screenY As Double
        For lineIndex = 1 To plot.ContourStyle.Count
            With plot.ContourStyle.Groups(lineIndex)
                ' points starts at 0 while the polyline starts at 1, so point k lands in points(k
                ' - 1), and lastIndex is the upper bound, one less than the count.
                lastIndex = .GroupIndex - 1
                ReDim points(lastIndex)
                For pointIndex = 1 To .GroupIndex
                    screenX = .Values(pointIndex) * _
                    plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex)
                    screenY = .Weights(pointIndex) * _
                    plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex)
                    With points(pointIndex - 1)
                        Call ChartRenderer2.SetPoint(points(pointIndex - 1), False, CInt(screenX), CInt(screenY), minMax)
                    End With
                Next pointIndex
                ' Enabled groups are closed rings, so the first point is repeated at the end.
                ' Example: 4 points fill indices 0..3, and closing makes lastIndex 4 with
                ' points(4) equal to points(0).
                If .Enabled Then
                    lastIndex = lastIndex + 1
                    ReDim Preserve points(lastIndex)
                    screenX = .Values(1) * _
                    plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex)
                    screenY = .Weights(1) * _
                    plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex)
                    With points(lastIndex)
                        Call ChartRenderer2.SetPoint(points(lastIndex), False, CInt(screenX), CInt(screenY), minMax)
                    End With
                End If
                ' .Kind chooses the style entry in ContourLines.Line for this polyline; lastIndex
                ' is passed as the upper bound of points, not its length.
                Call AxisHelper.DrawPointSeries( _
                                                0, .Kind, _
                                                plot.ContourLines.Line, lastIndex, points, minMax, plot.Meta, gr _
                                                )
            End With
        Next lineIndex
    End Sub
    ''' <summary>
    ''' Labels each polyline with its contour level at its first point. Unless CustomLabel is Yes,
    ''' only the first polyline of each Kind gets a label, so a level split into several pieces
    ''' shows one label.
    ''' </summary>
    Private Sub DrawContourLabels(ByRef plot As ContourPlotType, ByRef gr As Graphics)
        Dim showLabel As Boolean
        Dim labels As LegendStructures.RefValsStructure
        Dim lineIndex As Integer
        Dim prevIndex As Integer
        With plot.ContourValLabs
            ' The location and colour below are written through labels for each polyline just
            ' before DrawLabel reads them, so each call sees the current polyline's values.
            labels = CType(.Clone, LegendStructures.RefValsStructure)
        End With

        For lineIndex = 1 To plot.ContourStyle.Count
            With plot.ContourStyle.Groups(lineIndex)
                showLabel = True
                If labels.RefVals(0).CustomLabel = ZENDEZO.Enums._YesNo.No Then
                    ' Scans all earlier polylines, and any earlier one with the same Kind hides
                    ' this label, so the work grows with the square of the polyline count.
                    For prevIndex = 1 To lineIndex - 1
                        If .Kind = _
                        plot.ContourStyle.Groups(prevIndex).Kind Then
                            showLabel = False
                        End If
                    Next prevIndex
                End If
                If showLabel Then
                    ' The anchor is in data coordinates, x from Values and y from Weights;
                    ' DrawLabel converts it to screen positions.
                    labels.RefVals(0).RefValTxt.LocationH(0) = .Values(1)
                    labels.RefVals(0).RefValTxt.LocationV(0) = .Weights(1)
                    ' With CustomFont Yes, the text takes the colour of the fill used for this
                    ' Kind's line style, so the label matches its contour.
                    If labels.RefVals(0).CustomFont = ZENDEZO.Enums._YesNo.Yes Then
                        labels.RefVals(0).RefValTxt.Color = _
                        AxisScaling.GetFillColor(plot.ContourLines.Line.Group( _
                                                 .Kind).Fill).ToArgb()
                    End If
                    Call DrawLabel( _
                                   .Level, labels, plot.Axis(3), plot.Axis(0), plot.ZAxis, _
                                   plot.Meta, gr _
                                   )
                End If
            End With
        Next lineIndex
    End Sub
    ''' <summary>
    ''' Draws one value label when both the labels block and its first text line are active. The
    ''' value is formatted with decimals worked out from the z axis range or taken from the custom
    ''' count, then measured. offsetH and offsetV start at 0, change only at the plot edges, and are
    ''' added to the configured shifts.
    ''' </summary>
    Private Sub DrawLabel(ByVal value As Double, ByVal labels As LegendStructures.RefValsStructure, ByVal xAxis As LegendStructures.AxisParmsType, ByVal yAxis As LegendStructures.AxisParmsType,
                          ByVal zAxis As LegendStructures.AxisParmsType, ByVal meta As LegendStructures.MetaType, ByRef gr As Graphics)
        Dim offsetH As Single
        Dim xMinPos As Integer
        Dim xMaxPos As Integer
        Dim labelX As Integer
        Dim yMaxPos As Integer
        Dim yMinPos As Integer
        Dim labelY As Integer
        Dim shiftH As Single
        Dim rotation As Integer
        Dim textLine As LegendStructures.TextLineStructure
        Dim labelText As String
        Dim textHeight As Single
        Dim textWidth As Single
        Dim offsetV As Single
        Dim shiftV As Single
        Dim locX As Double
        Dim locY As Double
        If labels.Active = ZENDEZO.Enums._YesNo.Yes Then
            With labels.RefVals(0)
                If .RefValTxt.Active = 1 Then
                    textLine = CType(labels.RefVals(0).RefValTxt.Clone, LegendStructures.TextLineStructure)
                    If labels.Format.DecimalsAuto Then
                        Call AxisHelper.SetAutoDecimals(zAxis.Ref.Minimum, zAxis.Ref.Maximum, labels.Format)
                    Else
                        labels.Format.NumDecimals = labels.Format.NumCustomDecimals
                    End If
                    Call labels.Format.cc26299d367de8f47318c7730249d78f1()
                    labelText = _
                    ListSamples.FormatVariant(value, labels.Format)
                    With textLine
                        .Text = labelText
                    End With
                    Call ChartRenderer2.MeasureTextLine(textLine, textWidth, textHeight, gr)
                    shiftV = labels.RefVals(0).RefValTxt.ShiftV(0)
                    shiftH = labels.RefVals(0).RefValTxt.ShiftH(0)
                    rotation = labels.RefVals(0).RefValTxt.Rotation(0)
                    locX = labels.RefVals(0).RefValTxt.LocationH(0)
                    locY = labels.RefVals(0).RefValTxt.LocationV(0)
                    xMinPos = _
                    CInt( _
                         ChartRenderer2.LinearValue _
                         (xAxis.Ref.Minimum, xAxis.Ref.Minimum, xAxis.Intercept, xAxis.Slope) _
                         )

                    xMaxPos = _
                    CInt( _
                         ChartRenderer2.LinearValue _
                         (xAxis.Ref.Maximum, xAxis.Ref.Maximum, xAxis.Intercept, xAxis.Slope) _
                         )

                    labelX = _
                    CInt( _
                         ChartRenderer2.LinearValue _
                         (locX, locX, xAxis.Intercept, xAxis.Slope) _
                         )

                    ' If the text would run past the screen position of the x-axis maximum, it
                    ' moves left by its own width so it ends at the anchor. Example: labelX 480,
                    ' width 40 and xMaxPos 500 give 520 > 500, so offsetH becomes -40.
                    If labelX + textWidth > xMaxPos Then
                        offsetH = -textWidth
                    End If
                    yMinPos = _
                    CInt( _
                         ChartRenderer2.LinearValue _
                         (yAxis.Ref.Minimum, yAxis.Ref.Minimum, yAxis.Intercept, yAxis.Slope) _
                         )

                    yMaxPos = _
                    CInt( _
                         ChartRenderer2.LinearValue _
                         (yAxis.Ref.Maximum, yAxis.Ref.Maximum, yAxis.Intercept, yAxis.Slope) _
                         )

                    labelY = _
                    CInt( _
                         ChartRenderer2.LinearValue _
                         (locY, locY, yAxis.Intercept, yAxis.Slope) _
                         )

                    ' When the anchor is at or beyond the screen position of the y-axis minimum,
                    ' the text moves vertically by its own height; which way that goes on screen
                    ' depends on the sign of yAxis.Slope.
                    If labelY >= yMinPos Then
                        offsetV = textHeight
                    End If
                    ' The edge offsets are added on top of the configured shifts and rounded to
                    ' whole units.
                    textLine.ShiftV(0) = CInt(shiftV + offsetV)
                    textLine.ShiftH(0) = CInt(shiftH + offsetH)
                    Call AxisHelper.DrawComment(False, textLine, yAxis, xAxis, meta, gr)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Fills contour regions group by group and builds up the clip as it goes. Groups run in
    ''' ascending order, and each pass fills only polylines whose Kind equals groupNumber + 1, so
    ''' NumGroups 3 fills Kinds 2, 3 and 4. After each polygon is filled it is excluded from the
    ''' clip, which keeps every later fill out of areas already painted.
    ''' </summary>
    Private Sub ClipContourFills(ByRef plot As ContourPlotType, ByRef gr As Graphics)
        Dim lastIndex As Integer
        Dim pointIndex As Integer
        Dim minMax As LegendStructures.XYMinMaxType
        Dim lineIndex As Integer
        Dim points() As Point
        Dim screenX As Double
        Dim screenY As Double
        Dim groupNumber As Integer
        Dim clipRegion As Region
        Dim path As Drawing2D.GraphicsPath
        Dim pointTypes() As Byte
        Dim typeIndex As Integer
        ' Starts from an unclipped surface. The exclusions added below stay on gr after return, so
        ' anything drawn on gr afterwards is clipped too until the clip is reset.
        gr.ResetClip()
        For groupNumber = 1 To plot.PlotData.NumGroups
            For lineIndex = 1 To plot.ContourStyle.Count
                With plot.ContourStyle.Groups(lineIndex)
                    If .Kind = groupNumber + 1 Then
                        lastIndex = .GroupIndex - 1
                        ReDim points(lastIndex)
                        For pointIndex = 1 To .GroupIndex
                            screenX = .Values(pointIndex) * _
                            plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex)
                            screenY = .Weights(pointIndex) * _
                            plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex)
                            With points(pointIndex - 1)
                                Call ChartRenderer2.SetPoint(points(pointIndex - 1), False, CInt(screenX), CInt(screenY), minMax)
                            End With
                        Next pointIndex
                        If .Enabled Then
                            lastIndex = lastIndex + 1
                            ReDim Preserve points(lastIndex)
                            screenX = .Values(1) * _
                            plot.Meta.Slope(plot.Meta.XAxisIndex) + plot.Meta.Intercept(plot.Meta.XAxisIndex)
                            screenY = .Weights(1) * _
                            plot.Meta.Slope(plot.Meta.YAxisIndex) + plot.Meta.Intercept(plot.Meta.YAxisIndex)
                            With points(lastIndex)
                                Call ChartRenderer2.SetPoint(points(lastIndex), False, CInt(screenX), CInt(screenY), minMax)
                            End With
                        End If
                        ' Type 1 is PathPointType.Line, so the path joins every point with
                        ' straight segments.
                        ReDim pointTypes(lastIndex)
                        For typeIndex = 0 To lastIndex
                            pointTypes(typeIndex) = 1
                        Next typeIndex

                        ' The fill is drawn before the exclusion below, so this polygon is painted
                        ' but clipped against every polygon excluded earlier.
                        Call LegendDrawing.DrawFilledPolygon(0, 0, plot.ContourLines.Line.Group(.Kind).Fill, lastIndex, points, minMax, gr)
                        path = New Drawing2D.GraphicsPath(points, pointTypes)
                        clipRegion = New Region(path)
                        gr.ExcludeClip(clipRegion)
                        ' The Region and GraphicsPath are only needed to build the clip, so they
                        ' are released right after ExcludeClip.
                        clipRegion.Dispose()
                        path.Dispose()
                    End If
                End With
            Next lineIndex
        Next groupNumber
    End Sub
End Module
End Namespace
