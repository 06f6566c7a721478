' Converts a z value to the quantile, for df, at the same cumulative normal probability.
Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansT

        Public Function ConvertZtoT(ZValue As Double, df As Double) As Double
            ' The -1.7E+308 and ±_epsilon values come back unchanged rather than being converted.
            If ZValue = -1.7E+308 Then
                ConvertZtoT = -1.7E+308
            ElseIf ZValue = -_epsilon Then
                ConvertZtoT = -_epsilon
            ElseIf ZValue = _epsilon Then
                ConvertZtoT = _epsilon
            ElseIf _reportMode = 1 Then
                ConvertZtoT = ZValue
            Else
                ' For example, z = 0 gives a probability of 0.5.
                Dim x As Double = Reporting.DistributionFunctions.NormalCdf(ZValue)

                Return Reporting.DistributionFunctions.ComputeQuantileLargeDf(x, df)
            End If
        End Function
    End Class
End Namespace
