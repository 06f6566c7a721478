Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

    ''' <summary>
    ''' Statistical information of the difference of two hazard rates from the observed events of
    ''' each group, 1 / (rate1^2/events1 + rate2^2/events2), the form that the stage table inverts
    ''' for the final sample sizes.
    ''' </summary>
    Private Function FindInfo(ByVal rate1 As Double, ByVal rate2 As Double, ByVal events1 As Double, ByVal events2 As Double) As Double
        Return 1 / (rate1 * rate1 / events1 + rate2 * rate2 / events2)
    End Function

End Class
End Namespace
