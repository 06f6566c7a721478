Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>
    '''      This routine convert a value of Z to a value of t.
    ''' </summary>
    ''' <param name="ZValue"></param>
    ''' <param name="df"></param>
    ''' <returns></returns>
    Public Function ConvertZtoT(ZValue As Double, df As Double) As Double
        ' Markers return before the CDF step, so they pass through unchanged.
        If ZValue = -1.7E+308 Then
            Return -1.7E+308
        ElseIf ZValue = -_missingValue Then
            Return -_missingValue
        ElseIf ZValue = _missingValue Then
            Return _missingValue
        ElseIf OutputMode = 1 Then
            Return ZValue
        Else
            ' Match on the normal lower-tail probability, so the returned t value has the same
            ' tail area as Z at df degrees of freedom.
            Dim T As Double = DistributionFunctions.NormalCdf(ZValue)
            Return DistributionFunctions.ComputeQuantileLargeDf(T, df)
        End If
    End Function

End Class
End Namespace
