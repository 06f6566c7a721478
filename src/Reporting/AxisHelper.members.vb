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
End Module
End Namespace
