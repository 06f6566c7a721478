Namespace Reporting
    ''' <summary>
    ''' The double dendrogram's gradient range choice, as its form stores it from the three radio
    ''' buttons; 2 is the custom range, the one that enables the custom panel.
    ''' </summary>
    Public Enum eDoubleDendroGradientRange
        Mean = 0
        MinandMax = 1
        Custom = 2
    End Enum
End Namespace
