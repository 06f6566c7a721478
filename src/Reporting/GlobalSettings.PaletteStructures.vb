Namespace Reporting
    Partial Module GlobalSettings

        ''' <summary>
        ''' The gradients of the fill picker, kept as text (PlotRenderer3 turns each into a fill
        ''' with NumberParser2.ParseFill): the stock gradients, the second set, and the two recent
        ''' lists, each read from 1.
        ''' </summary>
        Public Structure GradientTextList
            Public BaseCount As Integer
            Public MaxSaturationIndex As Integer
            Public MaxHueIndex As Integer
            Public PrimaryGradients() As String
            Public SecondaryGradients() As String
            Public SaturationRowCounts() As String
            Public HueRowCounts() As String
        End Structure

        Public GradientList As GradientTextList

        ''' <summary>
        ''' The entries of the colour list that the recent-colour code walks (NumberParser2): each
        ''' entry's kind (1 or 2) from 1 to ItemCount, and the counts of colour groups and of base
        ''' colours.
        ''' </summary>
        Public Structure PaletteLimitList
            Public ItemCount As Integer
            Public GroupCount As Integer
            Public BaseCount As Integer
            Public Items() As PaletteLimitItem
        End Structure

        Public Structure PaletteLimitItem
            Public Kind As Integer
        End Structure

        Public PaletteLimits As PaletteLimitList

    End Module
End Namespace
