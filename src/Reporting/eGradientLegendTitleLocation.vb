Namespace Reporting
    ''' <summary>Where the gradient legend's title stands against its colour bar.</summary>
    Public Enum eGradientLegendTitleLocation
        Inside = 0
    End Enum
End Namespace
