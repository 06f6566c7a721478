Namespace Reporting
Partial Module RosePlotRenderer

    ''' <summary>
    ''' The outline of one rose histogram bar: the ring sector around (centerX, centerY) between
    ''' the base circle of radius baseRadius and the radius baseRadius + length, from startAngle
    ''' over sweep degrees (GDI+ angles, clockwise from the positive x axis). The outer arc runs
    ''' forwards and the inner arc back; with no base the inner arc is the centre.
    ''' </summary>
    Private Sub BuildPolygonPoints(ByVal startAngle As Single, ByVal sweep As Single, ByVal length As Single, ByVal baseRadius As Single,
                                   ByVal centerX As Single, ByVal centerY As Single, ByRef points As System.Drawing.PointF())
        Dim steps As Integer = Math.Max(2, CInt(Math.Ceiling(Math.Abs(sweep) / 2)))
        Dim outer As Double = baseRadius + length
        Dim inner As Double = Math.Max(baseRadius, 0)
        Dim list As New List(Of System.Drawing.PointF)
        Dim i As Integer
        Dim a As Double
        For i = 0 To steps
            a = (startAngle + sweep * i / steps) * Math.PI / 180.0
            list.Add(New System.Drawing.PointF(CSng(centerX + outer * Math.Cos(a)), CSng(centerY + outer * Math.Sin(a))))
        Next i
        If inner > 0 Then
            For i = steps To 0 Step -1
                a = (startAngle + sweep * i / steps) * Math.PI / 180.0
                list.Add(New System.Drawing.PointF(CSng(centerX + inner * Math.Cos(a)), CSng(centerY + inner * Math.Sin(a))))
            Next i
        Else
            list.Add(New System.Drawing.PointF(centerX, centerY))
        End If
        points = list.ToArray()
    End Sub

End Module
End Namespace
