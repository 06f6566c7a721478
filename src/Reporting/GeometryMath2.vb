Namespace Reporting
''' <summary>
''' The statistics of one point of a correspondence analysis on one axis.
''' </summary>
Module GeometryMath2

    ''' <summary>
    ''' For a point of mass Mass at squared distance Distance2 from the centroid, with coordinate
    ''' Coord on an axis of principal inertia AxisInertia, and TotalInertia the sum of the axes'
    ''' inertias: Inertia is the point's share of the total inertia, Correlation the squared cosine
    ''' between point and axis, Contribution the point's share of the axis' inertia, and Angle the
    ''' angle in degrees between the point and the axis.
    ''' </summary>
    Public Sub ComputeSectionRatios(ByVal Mass As Double, ByVal Distance2 As Double, ByVal Coord As Double, ByVal AxisInertia As Double, ByVal TotalInertia As Double, ByRef Inertia As Double, ByRef Correlation As Double, ByRef Contribution As Double, ByRef Angle As Double)
        If TotalInertia > 0 Then Inertia = Mass * Distance2 / TotalInertia Else Inertia = 0
        If Distance2 > 0 Then Correlation = Math.Min(1.0, Coord * Coord / Distance2) Else Correlation = 0
        If AxisInertia > 0 Then Contribution = Mass * Coord * Coord / AxisInertia Else Contribution = 0
        Angle = Math.Acos(Math.Sqrt(Correlation)) * 180.0 / Math.PI
    End Sub

End Module
End Namespace
