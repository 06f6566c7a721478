Namespace Reporting
Partial Module AxisScaling

    ''' <summary>The pens CreatePen has made, by number (from 1).</summary>
    Private ReadOnly _pens As New System.Collections.Generic.List(Of System.Drawing.Pen)

    ''' <summary>
    ''' Makes a pen of the colour (an ARGB value), dash pattern (a DashStyle number; 0 solid) and
    ''' width, and returns its number, which PenType.Pen keeps.
    ''' </summary>
    Public Function CreatePen(ByVal color As Integer, ByVal pattern As Integer, ByVal width As Integer) As Integer
        Dim pen As New System.Drawing.Pen(System.Drawing.Color.FromArgb(color), Math.Max(1, width))
        If pattern >= 0 And pattern <= 4 Then pen.DashStyle = CType(pattern, System.Drawing.Drawing2D.DashStyle)
        _pens.Add(pen)
        Return _pens.Count
    End Function

End Module
End Namespace
