Namespace Reporting
Partial Friend NotInheritable Class BlandAltmanReport

    Private Sub ComputeInterval(ByVal confLevel As Double, ByVal count As Integer, ByVal mean As Double, ByVal variance As Double, ByRef stdDev As Double, _
        ByRef lowerLimit As Double, ByRef upperLimit As Double)

        'Returns the standard deviation and the limits of a confidence interval of the mean
        '   based on the t distribution.

        Dim alpha As Double, stdError As Double

        Dim tValue As Object
        Dim df As Double


        alpha = 1 - confLevel

        ' Below two observations df would be zero or less, so every output gets the -1.7E+308
        ' missing marker.
        If count < 2 Then
            lowerLimit = -1.7E+308
            upperLimit = -1.7E+308
            stdDev = -1.7E+308
            Exit Sub
        End If

        'Standard Deviation
        stdDev = Math.Sqrt(variance)

        'Standard error of the mean
        stdError = Math.Sqrt(variance / count)

        'tp
        '   (-tp) = t_{alpha/2,df} 
        '   tp = t_{1-alpha/2, df}
        '   where alpha == 1-conf.level 
        '   and alpha/2 = upper tail from t distribution

        '   or in left tail function notation:
        '       t_{1-alpha/2,n-1} = t.inv(1-alpha/2,n-1)

        df = count - 1

        ' The cap means 1001 observations use df 500, not 1000.
        df = If(df > 500, 500, df)

        ' With confLevel 0.95, alpha/2 is 0.025; Abs turns that lower-tail quantile into the
        ' positive multiplier for both limits.
        tValue = Math.Abs(DistributionFunctions.ComputeQuantile(alpha / 2, df))

        '   or equivalently, in Excel
        '       t.inv(1-alpha/2, n-1) = ttail.inv(alpha, n-1) 

        lowerLimit = mean - (tValue * stdError)
        upperLimit = mean + (tValue * stdError)

    End Sub

End Class
End Namespace
