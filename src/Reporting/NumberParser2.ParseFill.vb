Namespace Reporting
Partial Module NumberParser2

    ''' <summary>
    ''' A fill that paints the gradient, set up as ApplyGradientToButton sets its fill: BrushType 2,
    ''' GradientType 0 and a copy of the gradient.
    ''' </summary>
    Public Function GradientToFill(ByVal gradient As LegendStructures.GradientStructure) As LegendStructures.FillStructure
        Dim fill As LegendStructures.FillStructure
        fill.BrushType = 2
        fill.GradientType = 0
        fill.Gradient = CType(gradient.Clone, LegendStructures.GradientStructure)
        Return fill
    End Function

    ''' <summary>
    ''' Gradients kept as text: loads the gradient from its text and turns it into a fill.
    ''' </summary>
    Public Function ParseFill(ByVal text As String) As LegendStructures.FillStructure
        Dim gradient As LegendStructures.GradientStructure
        gradient.LoadFromString(text)
        Return GradientToFill(gradient)
    End Function

End Module
End Namespace
