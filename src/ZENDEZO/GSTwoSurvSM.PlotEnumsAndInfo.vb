Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    ''' <summary>Set to 1 before each break pair's sample sizes.</summary>
    Private _censoredLevel As Integer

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

    ''' <summary>
    ''' Statistical information of the difference of two hazard rates from the observed events of
    ''' each group, 1 / (rate1^2/events1 + rate2^2/events2), the form that the stage table inverts
    ''' for the final sample sizes.
    ''' </summary>
    Private Function TwoSampleInfoCalc(ByVal rate1 As Double, ByVal rate2 As Double, ByVal events1 As Double, ByVal events2 As Double) As Double
        Return 1 / (rate1 * rate1 / events1 + rate2 * rate2 / events2)
    End Function

End Class
End Namespace
