Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

    ''' <summary>
    ''' Statistical information of one Poisson rate with n subjects, n / rate, the form that the
    ''' stage table inverts for the final sample size (FinalN1 = info * rate).
    ''' </summary>
    Private Function IMax(ByVal rate As Double, ByVal n As Double) As Double
        Return n / rate
    End Function

End Class
End Namespace
