Namespace Reporting
Partial Module AxisHelper

    ''' <summary>
    ''' Fills the polygon points(0 To lastIndex) with the fill at the given transparency, the brush
    ''' made as FillRectangle makes it, over the polygon's bounds.
    ''' </summary>
    Friend Sub FillPolygonPoints(ByVal style As Integer, ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal lastIndex As Integer, ByVal points() As Point, ByVal bounds As LegendStructures.XYMinMaxType, ByRef canvas As Graphics)
        If points Is Nothing OrElse lastIndex < 2 Then Exit Sub
        Dim polygon(Math.Min(lastIndex, points.GetUpperBound(0))) As Point
        Array.Copy(points, polygon, polygon.Length)
        Dim polygonFill As LegendStructures.FillStructure = CType(fill.Clone(), LegendStructures.FillStructure)
        polygonFill.IsColorBar = False
        polygonFill.Bounds.X = CSng(Math.Min(bounds.XMin, bounds.XMax))
        polygonFill.Bounds.Y = CSng(Math.Min(bounds.YMin, bounds.YMax))
        polygonFill.Bounds.Width = CSng(Math.Abs(bounds.XMax - bounds.XMin))
        polygonFill.Bounds.Height = CSng(Math.Abs(bounds.YMax - bounds.YMin))
        Dim fillBrush As Brush = New SolidBrush(Color.Wheat)
        PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(transparency), 0, polygonFill, fillBrush)
        canvas.FillPolygon(fillBrush, polygon)
    End Sub

End Module
End Namespace
