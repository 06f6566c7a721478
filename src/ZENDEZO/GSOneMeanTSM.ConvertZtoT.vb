Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

    'Convert Z to T value, for non-normal case only 
    'Default value means the value is missing. 
    Function ConvertZtoT(ByVal ZValue As Double, ByVal df As Double) As Double
        ' The extreme bound and missing markers return unchanged, skipping conversion.
        If ZValue = -1.7E+308 Then Return -1.7E+308
        If ZValue = -Me.MissingValue Then Return -Me.MissingValue
        If ZValue = Me.MissingValue Then Return Me.MissingValue
        If Me._outputMode = 1 Then
            Return ZValue
        Else
            ' Take the normal cumulative probability, then the t value with that same area for df
            ' degrees of freedom.
            Dim dpval As Double = Reporting.DistributionFunctions.NormalCdf(ZValue)
            Return Reporting.DistributionFunctions.ComputeQuantileLargeDf(dpval, df)
        End If

    End Function
End Class
End Namespace
