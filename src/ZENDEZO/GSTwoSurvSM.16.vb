Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    ''' <summary>Set to 1 before each break pair's sample sizes.</summary>
    Private _callMode As Integer

    ''' <summary>
    ''' The plot settings the group sequential charts pass, with the values the sibling procedures
    ''' pass directly: plot type 3 against information and 4 against time, crossing lines 3 for
    ''' efficacy and 2 for futility.
    ''' </summary>
    Private Enum ZType As Integer
        ZBoundary = 3
        ZCalend = 4
    End Enum

    Private Enum CrossedType As Integer
        Failure = 2
        NoCross = 3
    End Enum

    Private Enum OverlayType As Integer
        No = 0
    End Enum

End Class
End Namespace
