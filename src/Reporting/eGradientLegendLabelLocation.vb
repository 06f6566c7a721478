Namespace Reporting
    ''' <summary>Where the gradient legend's labels stand against its colour bar.</summary>
    Public Enum eGradientLegendLabelLocation
        Inside = 0
        Outside = 1
        Centered = 2
    End Enum
End Namespace
