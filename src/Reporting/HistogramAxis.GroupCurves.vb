Namespace Reporting
Partial Module HistogramAxis

    ''' <summary>
    ''' Draws the frequency polygon of each group inside the plot area: its bins' heights (the
    ''' counts as ComputeHistogram scaled them) joined at the bin midpoints, closed down to zero
    ''' half a bin width before the first bin and after the last. The area under it takes the
    ''' group's fill when ActiveFill is set, the polygon its line style when ActiveLine is set.
    ''' </summary>
    Private Sub FrequencyPolygon(ByVal polygonStyle As LineFillType, ByVal parms As HistoParmsType, ByVal meta As LegendStructures.MetaType, ByRef g As Graphics)
        If parms.N < 1 OrElse parms.Bins Is Nothing OrElse parms.NumBins < 1 Then Exit Sub
        Dim firstGroup As Integer = If(parms.NumGroupsActive = 0, 0, 1)
        For group As Integer = firstGroup To Math.Min(parms.NumGroupsActive, parms.Bins.GetUpperBound(0))
            Dim bins As Integer = Math.Min(parms.NumBins, parms.Bins.GetUpperBound(1))
            Dim xs(bins + 1) As Double
            Dim ys(bins + 1) As Double
            For bin As Integer = 1 To bins
                With parms.Bins(group, bin)
                    xs(bin) = (.Lower + .Upper) / 2
                    ys(bin) = .Count
                End With
            Next bin
            Dim halfWidth As Double = (parms.Bins(group, 1).Upper - parms.Bins(group, 1).Lower) / 2
            xs(0) = parms.Bins(group, 1).Lower - halfWidth
            xs(bins + 1) = parms.Bins(group, bins).Upper + halfWidth
            DrawGroupCurve(Math.Max(1, group), polygonStyle, xs, ys, meta, g)
        Next group
    End Sub

    ''' <summary>
    ''' Draws the normal curve of each group with a standard deviation (Means and StdDevs from the
    ''' data), at numCalcs points (at least 20) across the X axis, at the height of the bars: its
    ''' peak is ScaleC (count times bin width over sd times the square root of two pi) in the scale
    ''' ScaleFactor gives the bars.
    ''' </summary>
    Private Sub NormalTrace(ByVal numCalcs As Integer, ByVal curveStyle As LineFillType, ByVal parms As HistoParmsType, ByVal meta As LegendStructures.MetaType, ByRef g As Graphics)
        If parms.N < 1 OrElse parms.Means Is Nothing OrElse parms.StdDevs Is Nothing OrElse parms.ScaleC Is Nothing Then Exit Sub
        Dim points As Integer = Math.Max(20, numCalcs)
        Dim low As Double = meta.Min(meta.XAxisIndex)
        Dim high As Double = meta.Max(meta.XAxisIndex)
        If high <= low Then Exit Sub
        Dim firstGroup As Integer = If(parms.NumGroupsActive = 0, 0, 1)
        For group As Integer = firstGroup To Math.Min(parms.NumGroupsActive, parms.StdDevs.GetUpperBound(0))
            Dim sd As Double = parms.StdDevs(group)
            If sd <= 0 OrElse parms.Means(group) = -1.7E+308 OrElse group > parms.ScaleC.GetUpperBound(0) Then Continue For
            Dim peak As Double = parms.ScaleC(group)
            If parms.ScaleFactor IsNot Nothing AndAlso group <= parms.ScaleFactor.GetUpperBound(0) Then peak *= parms.ScaleFactor(group)
            Dim xs(points - 1) As Double
            Dim ys(points - 1) As Double
            For k As Integer = 0 To points - 1
                xs(k) = low + (high - low) * k / (points - 1)
                Dim z As Double = (xs(k) - parms.Means(group)) / sd
                ys(k) = peak * Math.Exp(-0.5 * z * z)
            Next k
            DrawGroupCurve(Math.Max(1, group), curveStyle, xs, ys, meta, g)
        Next group
    End Sub

    ''' <summary>
    ''' Draws one group's curve from data values (xs, ys) on the histogram's axes, clipped to the
    ''' plot area: the area down to the zero line in the group's fill, then the curve in its line.
    ''' </summary>
    Private Sub DrawGroupCurve(ByVal styleGroup As Integer, ByVal curveStyle As LineFillType, ByVal xs() As Double, ByVal ys() As Double, ByVal meta As LegendStructures.MetaType, ByRef g As Graphics)
        Dim xSlope As Double = meta.Slope(meta.XAxisIndex)
        Dim xIntercept As Double = meta.Intercept(meta.XAxisIndex)
        Dim ySlope As Double = meta.Slope(meta.YAxisIndex)
        Dim yIntercept As Double = meta.Intercept(meta.YAxisIndex)
        Dim count As Integer = xs.Length
        If count < 2 Then Exit Sub
        Dim curve(count - 1) As PointF
        For k As Integer = 0 To count - 1
            curve(k) = New PointF(CSng(xIntercept + xSlope * xs(k)), CSng(yIntercept + ySlope * ys(k)))
        Next k
        Dim baseline As Single = CSng(yIntercept)
        Dim savedClip As Region = g.Clip
        g.SetClip(Rectangle.FromLTRB(Math.Min(meta.AxisLoc(0), meta.AxisLoc(1)), Math.Min(meta.AxisLoc(2), meta.AxisLoc(3)), Math.Max(meta.AxisLoc(0), meta.AxisLoc(1)), Math.Max(meta.AxisLoc(2), meta.AxisLoc(3))))
        Try
            If curveStyle.ActiveFill <> 0 Then
                Dim area(count + 1) As PointF
                area(0) = New PointF(curve(0).X, baseline)
                curve.CopyTo(area, 1)
                area(count + 1) = New PointF(curve(count - 1).X, baseline)
                Dim fill As LegendStructures.FillFormatStructure = AxisHelper.SelectFillFormat(styleGroup, curveStyle.FillG)
                Using brush As New SolidBrush(Color.FromArgb(PlotFormFactory.PercentToAlpha(fill.Transparency), PlotRenderer3.GetFillColor(fill.Fill)))
                    g.FillPolygon(brush, area)
                End Using
            End If
            If curveStyle.ActiveLine <> 0 Then
                Dim line As LegendStructures.LineStructure = AxisHelper.GetLineFormat(styleGroup, curveStyle.Border.Line)
                Using pen As New Pen(Color.FromArgb(PlotFormFactory.PercentToAlpha(line.Transparency), PlotRenderer3.GetFillColor(line.Fill)), Math.Max(1, line.Style.Width))
                    g.DrawLines(pen, curve)
                End Using
            End If
        Finally
            g.Clip = savedClip
        End Try
    End Sub

End Module
End Namespace
