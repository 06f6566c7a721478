Namespace Reporting
Partial Module AxisHelper

    ''' <summary>
    ''' Adds the pixel point (x, y) to the clipped result. A point that does not continue the
    ''' current run (connected False) opens a new series, numbered from 1; connected is then set
    ''' so the following points join it. The series grows as needed and its bounds take in the
    ''' point.
    ''' </summary>
    Friend Sub AddClipPoint(ByVal x As Integer, ByVal y As Integer, ByRef connected As Boolean, ByVal meta As LegendStructures.MetaType, ByRef result As ClipResult)
        If Not connected Or result.SeriesCount < 1 Then
            result.SeriesCount += 1
            ReDim Preserve result.Series(result.SeriesCount)
            result.Series(result.SeriesCount).Initialize()
            connected = True
        End If
        With result.Series(result.SeriesCount)
            If .PointCount > .Capacity Then
                .Capacity = 2 * .Capacity + 1
                ReDim Preserve .Points(.Capacity)
                ReDim Preserve .PointsF(.Capacity)
            End If
            .Points(.PointCount) = New Point(x, y)
            .PointsF(.PointCount) = New PointF(x, y)
            .PointCount += 1
            If x < .Bounds.XMin Then .Bounds.XMin = x
            If x > .Bounds.XMax Then .Bounds.XMax = x
            If y < .Bounds.YMin Then .Bounds.YMin = y
            If y > .Bounds.YMax Then .Bounds.YMax = y
        End With
    End Sub

    ''' <summary>
    ''' Fills the rectangle between left and right and between bottom and top (pixels), cut to
    ''' the plot area of meta. Nothing is drawn when no part of it lies inside.
    ''' </summary>
    Friend Sub FillClippedRectangle(ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim area As New Rectangle(Math.Min(left, right), Math.Min(bottom, top), Math.Abs(right - left), Math.Abs(top - bottom))
        Dim inside As Rectangle = ComputeBounds(area, meta)
        If inside.Width <= 0 Or inside.Height <= 0 Then Exit Sub
        FillRectangle(transparency, fill, inside.Left, inside.Right, inside.Top, inside.Bottom, canvas)
    End Sub

End Module
End Namespace
