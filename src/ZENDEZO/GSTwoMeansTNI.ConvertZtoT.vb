Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

#Region "Converting to T"

    Public Function ConvertZtoT(ZValue As Double, df As Double) As Double

        Dim tValue As Double

        ' The -1.7E+308 value and the missing marker of either sign are returned unchanged, so
        ' sentinels never go through the distribution functions.
        If ZValue = -1.7E+308 Then
            tValue = -1.7E+308
        ElseIf ZValue = -_missingMarker Then
            tValue = -_missingMarker
        ElseIf ZValue = _missingMarker Then
            tValue = _missingMarker
        ElseIf _outputMode = 1 Then
            tValue = ZValue
        Else
            'For this df and ZValue we find the associated p value using the normal dist
            'For this df and pvalue we then solve for the t
            Dim pValue As Double = Reporting.DistributionFunctions.NormalCdf(ZValue)
            tValue = Reporting.DistributionFunctions.ComputeQuantileLargeDf(pValue, df)

        End If

        Return tValue


    End Function

#End Region


End Class
End Namespace
