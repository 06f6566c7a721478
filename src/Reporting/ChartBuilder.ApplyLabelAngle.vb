Namespace Reporting
Partial Module ChartBuilder

    ''' <summary>
    ''' Turns a scale title or label by the text line's rotation for its current layout (Rotation
    ''' is kept per LayType, as the plot forms write it).
    ''' </summary>
    Sub ApplyLabelAngle(ByVal textLine As LegendStructures.TextLineStructure, ByRef angle As Nevron.Chart.NScaleLabelAngle)
        If textLine.Rotation Is Nothing OrElse textLine.LayType < 0 OrElse textLine.LayType > UBound(textLine.Rotation) Then Exit Sub
        angle.CustomAngle = textLine.Rotation(textLine.LayType)
    End Sub

End Module
End Namespace
