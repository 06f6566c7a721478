Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' The corners of a regular polygon of Sides corners around (CenterX, CenterY): corner i lies
    ''' at Rotation + i * 360 / Sides degrees, counted anticlockwise from the right on the screen.
    ''' </summary>
    Friend Sub CreatePolygonPoints(ByVal Sides As Integer, ByVal Rotation As Single, ByVal Radius As Single, ByVal CenterX As Single, ByVal CenterY As Single, ByRef Points As System.Drawing.PointF())
        Dim i As Integer
        Dim a As Double
        If Sides < 1 Then Sides = 1
        Points = New System.Drawing.PointF(Sides - 1) {}
        For i = 0 To Sides - 1
            a = (Rotation + i * 360.0 / Sides) * Math.PI / 180.0
            Points(i) = New System.Drawing.PointF(CSng(CenterX + Radius * Math.Cos(a)), CSng(CenterY - Radius * Math.Sin(a)))
        Next
    End Sub

    ' The pie chart's symbols call the same helper as BuildPolygonPoints.
    Friend Sub BuildPolygonPoints(ByVal Sides As Integer, ByVal Rotation As Single, ByVal Radius As Single, ByVal CenterX As Single, ByVal CenterY As Single, ByRef Points As System.Drawing.PointF())
        CreatePolygonPoints(Sides, Rotation, Radius, CenterX, CenterY, Points)
    End Sub

End Module
End Namespace
