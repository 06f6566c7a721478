Namespace Reporting
Module BorderRenderer
    ''' <summary>
    ''' Appends one vertex to the outline of a margin histogram. Count is the index of the last
    ''' point already stored (-1 before the first); it is advanced and the point goes there. The
    ''' callers size Points ahead (four per bin) and trim it to Count before drawing.
    ''' </summary>
    Public Sub AddPolylinePoint(ByRef Count As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef Points() As Point)
        Count = Count + 1
        Points(Count) = New Point(X, Y)
    End Sub
End Module
End Namespace
