Namespace Reporting
Partial Module AxisHelper

    ''' <summary>
    ''' True when the segment (x1, y1)-(x2, y2) meets the segment (x3, y3)-(x4, y4), end points
    ''' included; the meeting point is then returned in crossing. Parallel segments never meet.
    ''' </summary>
    Friend Function SegmentIntersection(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double,
                                        ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double,
                                        ByRef crossing As PointF) As Boolean
        Dim denominator As Double = (x2 - x1) * (y4 - y3) - (y2 - y1) * (x4 - x3)
        If denominator = 0 Then Return False
        Dim t As Double = ((x3 - x1) * (y4 - y3) - (y3 - y1) * (x4 - x3)) / denominator
        Dim u As Double = ((x3 - x1) * (y2 - y1) - (y3 - y1) * (x2 - x1)) / denominator
        If t < 0 Or t > 1 Or u < 0 Or u > 1 Then Return False
        crossing = New PointF(CSng(x1 + t * (x2 - x1)), CSng(y1 + t * (y2 - y1)))
        Return True
    End Function

    ''' <summary>
    ''' The group whose format a numbered object takes: its own number while there are enough
    ''' groups, else counted round again from group 1 (group 7 of 5 takes group 2).
    ''' </summary>
    Friend Function GroupNum(ByVal groupIndex As Integer, ByVal numGroups As Integer) As Integer
        If numGroups <= 0 Or groupIndex <= numGroups Then Return groupIndex
        Return ((groupIndex - 1) Mod numGroups) + 1
    End Function

End Module
End Namespace
