Namespace Reporting
Partial Module HistogramAxis

    ''' <summary>
    ''' Draws the density trace ComputeDensityTrace left in densities.XY (points 1 to numCalcs of
    ''' each group, on the histogram's own axes) inside the plot area: the area under each group's
    ''' trace filled with its fill when ActiveFill is set, and the trace in its line style when
    ''' ActiveLine is set.
    ''' </summary>
    Private Sub DensityTrace(ByVal numCalcs As Integer, ByVal traceStyle As LineFillType, ByVal parms As HistoParmsType, ByVal meta As LegendStructures.MetaType, ByVal densities As LegendStructures.DensityTraceType, ByRef g As Graphics)
        If densities.XY Is Nothing Then Exit Sub
        Dim points As Integer = Math.Min(numCalcs, densities.XY.GetUpperBound(1))
        If points < 2 Then Exit Sub
        Dim xSlope As Double = meta.Slope(meta.XAxisIndex)
        Dim xIntercept As Double = meta.Intercept(meta.XAxisIndex)
        Dim ySlope As Double = meta.Slope(meta.YAxisIndex)
        Dim yIntercept As Double = meta.Intercept(meta.YAxisIndex)
        Dim baseline As Single = CSng(yIntercept)

        Dim savedClip As Region = g.Clip
        g.SetClip(Rectangle.FromLTRB(Math.Min(meta.AxisLoc(0), meta.AxisLoc(1)), Math.Min(meta.AxisLoc(2), meta.AxisLoc(3)), Math.Max(meta.AxisLoc(0), meta.AxisLoc(1)), Math.Max(meta.AxisLoc(2), meta.AxisLoc(3))))
        Try
            Dim firstGroup As Integer = If(parms.NumGroups = 0, 0, 1)
            For group As Integer = firstGroup To Math.Min(parms.NumGroups, densities.XY.GetUpperBound(0))
                Dim trace(points - 1) As PointF
                For k As Integer = 1 To points
                    trace(k - 1) = New PointF(CSng(xIntercept + xSlope * densities.XY(group, k).knot), CSng(yIntercept + ySlope * densities.XY(group, k).sdens))
                Next k
                Dim styleGroup As Integer = Math.Max(1, group)
                If traceStyle.ActiveFill <> 0 Then
                    Dim area(points + 1) As PointF
                    area(0) = New PointF(trace(0).X, baseline)
                    trace.CopyTo(area, 1)
                    area(points + 1) = New PointF(trace(points - 1).X, baseline)
                    Dim fill As LegendStructures.FillFormatStructure = AxisHelper.SelectFillFormat(styleGroup, traceStyle.FillG)
                    Using brush As New SolidBrush(Color.FromArgb(PlotFormFactory.PercentToAlpha(fill.Transparency), PlotRenderer3.GetFillColor(fill.Fill)))
                        g.FillPolygon(brush, area)
                    End Using
                End If
                If traceStyle.ActiveLine <> 0 Then
                    Dim line As LegendStructures.LineStructure = AxisHelper.GetLineFormat(styleGroup, traceStyle.Border.Line)
                    Using pen As New Pen(Color.FromArgb(PlotFormFactory.PercentToAlpha(line.Transparency), PlotRenderer3.GetFillColor(line.Fill)), Math.Max(1, line.Style.Width))
                        g.DrawLines(pen, trace)
                    End Using
                End If
            Next group
        Finally
            g.Clip = savedClip
        End Try
    End Sub

End Module
End Namespace
