Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    ''' <summary>
    ''' Statistical information of the difference of two Poisson rates, 1 / (rate1/n1 + rate2/n2),
    ''' the form that the stage table inverts for the final sample sizes
    ''' (FinalN1 = info * (rate1 + rate2 * Ratio)).
    ''' </summary>
    Private Function TPInfoN(ByVal rate1 As Double, ByVal rate2 As Double, ByVal n1 As Double, ByVal n2 As Double) As Double
        Return 1 / (rate1 / n1 + rate2 / n2)
    End Function

End Class
End Namespace
