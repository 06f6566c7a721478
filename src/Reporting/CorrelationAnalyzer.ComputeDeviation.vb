Namespace Reporting
Partial Class CorrelationAnalyzer

    ''' <summary>
    ''' The corrected sum of squares of the Style pair values, from their running sum (Gamma) and
    ''' sum of squares (Radius): Angle = Radius - Gamma * Gamma / Style. FillRatioReport prints it
    ''' and divides each stage's squared residual sum by it.
    ''' </summary>
    Private Sub ComputeDeviation()
        If Style > 0 Then
            Angle = Radius - Gamma * Gamma / Style
        Else
            Angle = 0.0
        End If
    End Sub

End Class
End Namespace
