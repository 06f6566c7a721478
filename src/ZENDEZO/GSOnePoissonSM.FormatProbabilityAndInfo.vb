
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' Formats one simulated probability cell of the conditional power table, as GSOneProp's
    ''' FormatCell does: looks up to the current look get an empty string, and a value of exactly
    ''' -1.7E+308 (missing) gives Nothing.
    ''' </summary>
    Private Function FormatProbability(ByRef look As Integer, ByRef curLook As Integer, ByRef value As Double, _
                                       ByRef format As String) As String
        If look <= curLook Then
            FormatProbability = ""
        ElseIf value <> -1.7E+308 Then
            FormatProbability = ListSamples.FormatNumberValue(value, format)
        End If
    End Function

    ''' <summary>
    ''' Statistical information of one Poisson rate with n subjects, n / rate, the form that the
    ''' stage table inverts for the final sample size (FinalN1 = info * rate).
    ''' </summary>
    Private Function SS(ByVal rate As Double, ByVal n As Double) As Double
        Return n / rate
    End Function

End Class
End Namespace
