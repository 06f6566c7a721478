Namespace Reporting
Partial Module AxisHelper
    ''' <summary>
    ''' Fills the rectangle between two horizontal and two vertical pixel positions with a fill
    ''' pattern at the given transparency, as FillEllipseBar fills its ellipse. Either pair may be
    ''' given in either order.
    ''' </summary>
    Friend Sub FillRectangle(ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByRef canvas As Graphics)
        Dim rectFill As LegendStructures.FillStructure = CType(fill.Clone(), LegendStructures.FillStructure)
        rectFill.IsColorBar = False
        rectFill.Bounds.X = CSng(Math.Min(left, right))
        rectFill.Bounds.Y = CSng(Math.Min(bottom, top))
        rectFill.Bounds.Width = CSng(Math.Abs(right - left))
        rectFill.Bounds.Height = CSng(Math.Abs(top - bottom))
        Dim fillBrush As Brush = New SolidBrush(Color.Wheat)
        PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(transparency), 0, rectFill, fillBrush)
        canvas.FillRectangle(fillBrush, New RectangleF(rectFill.Bounds.X, rectFill.Bounds.Y, rectFill.Bounds.Width, rectFill.Bounds.Height))
    End Sub
    ''' <summary>
    ''' Sets up or draws one part of a straight axis. Part -1 places the axis (AssignAxisLevels) and
    ''' computes TickInfo's major and minor tick positions, which the label writers read; parts 2 and
    ''' 3 draw the grid lines, 4 and 7 the axis line, 6 and 9 the tickmarks. The paint-order loops
    ''' use the first code of each pair for axes 2 and 3 and the second for axes 0 and 1. Axes 0 and
    ''' 2 sit at Level1, axes 1 and 3 at Level2.
    ''' </summary>
    Friend Sub DrawAxisPart(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim vertical As Boolean = (axis.WhichAxis < 2)
        Dim lineLoc As Integer = If(axis.WhichAxis Mod 2 = 0, axis.Level1, axis.Level2)
        Dim otherLoc As Integer = If(axis.WhichAxis Mod 2 = 0, axis.Level2, axis.Level1)
        Select Case part
            Case -1
                ChartRenderer2.AssignAxisLevels(axis, meta)
                lineLoc = If(axis.WhichAxis Mod 2 = 0, axis.Level1, axis.Level2)
                ReDim axis.TickInfo.MajorPositions(Math.Max(axis.Ref.MajorCount, 0))
                For i As Integer = 1 To axis.Ref.MajorCount
                    axis.TickInfo.MajorPositions(i) = AxisPoint(vertical, lineLoc, TickPixel(axis, i, axis.Ref.MajorCount, axis.Ref.RefValue))
                Next
                ReDim axis.TickInfo.MinorPositions(Math.Max(axis.Ref.MinorCount, 0))
                For i As Integer = 1 To axis.Ref.MinorCount
                    axis.TickInfo.MinorPositions(i) = AxisPoint(vertical, lineLoc, CInt(axis.Intercept + axis.Slope * axis.Ref.MinorValue(i)))
                Next
            Case 2, 3
                If axis.GridMajor.Active <> 0 Then DrawGridLines(vertical, axis.TickInfo.MajorPositions, axis.Ref.MajorCount, lineLoc, otherLoc, axis.GridMajor.Line, canvas)
                If axis.GridMinor.Active <> 0 Then DrawGridLines(vertical, axis.TickInfo.MinorPositions, axis.Ref.MinorCount, lineLoc, otherLoc, axis.GridMinor.Line, canvas)
            Case 4, 7
                If vertical Then
                    HistogramAxis.DrawLineSegment(lineLoc, axis.Begin, lineLoc, axis.EndPt, axis.Line, canvas)
                Else
                    HistogramAxis.DrawLineSegment(axis.Begin, lineLoc, axis.EndPt, lineLoc, axis.Line, canvas)
                End If
            Case 6, 9
                ' Outward is away from the opposite axis. Active 1 draws the tick outside, 2 inside
                ' and 3 across the line.
                Dim outward As Integer = If(lineLoc >= otherLoc, 1, -1)
                DrawTicks(vertical, axis.TickInfo.MajorPositions, axis.Ref.MajorCount, outward, axis.TickMajor, axis.Line, canvas)
                DrawTicks(vertical, axis.TickInfo.MinorPositions, axis.Ref.MinorCount, outward, axis.TickMinor, axis.Line, canvas)
        End Select
    End Sub

    ''' <summary>Pixel of major tick i: spaced evenly from Begin to EndPt on a probability scale, else mapped through the axis slope and intercept.</summary>
    Private Function TickPixel(ByRef axis As LegendStructures.AxisParmsType, ByVal i As Integer, ByVal count As Integer, ByVal values() As Double) As Integer
        If axis.ProbScale > 0 Then
            If count > 1 Then Return CInt(axis.Begin + (axis.EndPt - axis.Begin) * (i - 1) / (count - 1))
            Return axis.Begin
        End If
        Return CInt(axis.Intercept + axis.Slope * values(i))
    End Function

    Private Function AxisPoint(ByVal vertical As Boolean, ByVal lineLoc As Integer, ByVal pixel As Integer) As Point
        If vertical Then Return New Point(lineLoc, pixel)
        Return New Point(pixel, lineLoc)
    End Function

    Private Sub DrawGridLines(ByVal vertical As Boolean, ByVal positions() As Point, ByVal count As Integer, ByVal lineLoc As Integer, ByVal otherLoc As Integer, ByRef line As LegendStructures.LineGroupsStructure, ByRef canvas As Graphics)
        If positions Is Nothing Then Exit Sub
        For i As Integer = 1 To Math.Min(count, positions.GetUpperBound(0))
            If vertical Then
                HistogramAxis.DrawLineSegment(lineLoc, positions(i).Y, otherLoc, positions(i).Y, line, canvas)
            Else
                HistogramAxis.DrawLineSegment(positions(i).X, lineLoc, positions(i).X, otherLoc, line, canvas)
            End If
        Next
    End Sub

    Private Sub DrawTicks(ByVal vertical As Boolean, ByVal positions() As Point, ByVal count As Integer, ByVal outward As Integer, ByRef tick As LegendStructures.TickmarkStructure, ByRef line As LegendStructures.LineGroupsStructure, ByRef canvas As Graphics)
        If tick.Active = 0 OrElse positions Is Nothing Then Exit Sub
        Dim fromOffset As Integer = 0
        Dim toOffset As Integer = 0
        Select Case tick.Active
            Case 1
                toOffset = outward * tick.Length
            Case 2
                toOffset = -outward * tick.Length
            Case Else
                fromOffset = -outward * tick.Length \ 2
                toOffset = outward * tick.Length \ 2
        End Select
        Dim tickLine As LegendStructures.LineGroupsStructure = CType(line.Clone(), LegendStructures.LineGroupsStructure)
        If tickLine.Group IsNot Nothing AndAlso tickLine.Grp <= tickLine.Group.GetUpperBound(0) Then tickLine.Group(tickLine.Grp).Style.Width = tick.Width
        For i As Integer = 1 To Math.Min(count, positions.GetUpperBound(0))
            If vertical Then
                HistogramAxis.DrawLineSegment(positions(i).X + fromOffset, positions(i).Y, positions(i).X + toOffset, positions(i).Y, tickLine, canvas)
            Else
                HistogramAxis.DrawLineSegment(positions(i).X, positions(i).Y + fromOffset, positions(i).X, positions(i).Y + toOffset, tickLine, canvas)
            End If
        Next
    End Sub

    ''' <summary>The same axis routine under the names the plot writers call it by.</summary>
    Friend Sub DrawAxisElement(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub DrawAxisLayer(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub DrawAxis(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub PrintAxis(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub Plot1AxisLine(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub DrawAxisLine(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub DefineTickLabels(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub SAD_ColorSpecificationOrder(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub ComputeAxisSizes(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    Friend Sub GroupCount(ByVal part As Integer, ByRef axis As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawAxisPart(part, axis, meta, canvas)
    End Sub
    ''' <summary>
    ''' Automatic decimals for values running from minValue to maxValue: the decimals that
    ''' AxisScaling.GetDecimalPlaces finds for the two ends become format.NumDecimals.
    ''' </summary>
    Friend Sub SetAutoDecimals(ByVal minValue As Double, ByVal maxValue As Double, ByRef format As LegendStructures.NumberFormatStructure)
        format.NumDecimals = AxisScaling.GetDecimalPlaces(0, 2, New Double() {0, minValue, maxValue})
    End Sub
    Friend Sub DataDecimals(ByVal minValue As Double, ByVal maxValue As Double, ByRef format As LegendStructures.NumberFormatStructure)
        SetAutoDecimals(minValue, maxValue, format)
    End Sub
    ''' <summary>Automatic decimals for tick values(1 To count), through AxisScaling.GetDecimalPlaces.</summary>
    Friend Sub DecimalsCalc(ByVal count As Integer, ByVal values() As Double, ByRef format As LegendStructures.NumberFormatStructure)
        format.NumDecimals = AxisScaling.GetDecimalPlaces(0, count, values)
    End Sub
    Friend Sub SetAutoDecimals(ByVal count As Integer, ByVal values() As Double, ByRef format As LegendStructures.NumberFormatStructure)
        DecimalsCalc(count, values, format)
    End Sub
    Friend Sub AutoDecimals(ByVal minValue As Double, ByVal maxValue As Double, ByRef format As LegendStructures.NumberFormatStructure)
        SetAutoDecimals(minValue, maxValue, format)
    End Sub
    Friend Sub FillRect(ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByRef canvas As Graphics)
        FillRectangle(transparency, fill, left, right, bottom, top, canvas)
    End Sub
End Module
End Namespace
