Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI

    ''' <summary>
    ''' Statistical information of one proportion p with n subjects, n / (p(1 - p)), the form that
    ''' the stage table inverts for the final sample size (FinalN1 = info * p * (1 - p)).
    ''' </summary>
    Private Function CalcMaxInfo(ByVal p As Double, ByVal n As Double) As Double
        Return n / (p * (1 - p))
    End Function

End Class
End Namespace
