Namespace Reporting
Partial Module ChartRenderer2

    ''' <summary>
    ''' Stores the pixel (x, y) in point, swapped to (y, x) when the plot is rotated, and widens
    ''' bounds to take it in; the first point stored (NotFirst 0) sets the bounds.
    ''' </summary>
    Public Sub SetPoint(ByRef point As System.Drawing.Point, ByVal rotated As Boolean, ByVal x As Integer, ByVal y As Integer, ByRef bounds As LegendStructures.XYMinMaxType)
        If rotated Then
            point = New System.Drawing.Point(y, x)
        Else
            point = New System.Drawing.Point(x, y)
        End If
        If bounds.NotFirst = 0 Then
            bounds.XMin = point.X
            bounds.XMax = point.X
            bounds.YMin = point.Y
            bounds.YMax = point.Y
            bounds.NotFirst = 1
        Else
            If point.X < bounds.XMin Then bounds.XMin = point.X
            If point.X > bounds.XMax Then bounds.XMax = point.X
            If point.Y < bounds.YMin Then bounds.YMin = point.Y
            If point.Y > bounds.YMax Then bounds.YMax = point.Y
        End If
    End Sub

End Module
End Namespace
