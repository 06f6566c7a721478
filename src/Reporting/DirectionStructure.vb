Namespace Reporting
    ''' <summary>
    ''' Axis directions for a plot's Meta.HortDirection and Meta.VertDirection; the same numbers the
    ''' other plot builders set by hand (3 across, 5 upward; swapped when the plot is rotated).
    ''' </summary>
    Public Enum DirectionStructure
        LeftToRight = 3
        BottomToTop = 5
    End Enum
End Namespace
