' Maps a z-score through the normal CDF into a quantile for df degrees of freedom, passing
' sentinel inputs through unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

    Public Function ConvertZtoT(ZValue As Double, df As Double) As Double

        If (ZValue = -1.7E+308) Then
            Return -1.7E+308
        End If
        If (ZValue = -SentinelValue) Then
            Return -SentinelValue
        End If
        If (ZValue = SentinelValue) Then
            Return SentinelValue
        End If

        ' At detail level 1 the z-score is returned as is, so df is ignored.
        If (DetailLevel = 1) Then
            Return ZValue
        End If

        Dim Probability As Double = Reporting.DistributionFunctions.NormalCdf(ZValue)
        Return Reporting.DistributionFunctions.ComputeQuantileLargeDf(Probability, df)

    End Function

End Class
End Namespace
