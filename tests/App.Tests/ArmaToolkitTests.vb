''' <summary>
''' The forecast procedures fit their autoregressive part through ArmaToolkit: sample autocovariances,
''' then the Durbin recursion for the coefficients and the innovation variance. The ARIMA procedure
''' (procedure 34, ProfileCalculator) fits its model by least squares over the series and its
''' back-forecasts.
''' </summary>
Public Class ArmaToolkitTests

    <Fact>
    Public Sub FitsFirstOrderCoefficientFromAutocovariances()
        Dim series() As Double = {0, 1, 2, 3, 4}
        Dim variance, innovation As Double
        Dim autocovariances(1) As Double
        Dim coefficients(1) As Double
        Dim errorCode As Integer = -1
        ArmaToolkit.ComputeAutocovariance(4, 1, series, variance, autocovariances)
        ' (1 + 4 + 9 + 16) / 4 and (1*2 + 2*3 + 3*4) / 4: every lag divides by the full count.
        Assert.Equal(7.5, variance, 12)
        Assert.Equal(5.0, autocovariances(1), 12)
        ArmaToolkit.DurbinRecursion(1, variance, autocovariances, innovation, coefficients, errorCode)
        Assert.Equal(0, errorCode)
        Assert.Equal(-5.0 / 7.5, coefficients(1), 12)
        Assert.Equal(7.5 * (1 - (5.0 / 7.5) ^ 2), innovation, 12)
    End Sub

    <Fact>
    Public Sub StopsWhenTheRecursionLosesAllVariance()
        ' A lag-one autocovariance as large as the variance leaves nothing for the innovations.
        Dim autocovariances() As Double = {0, 2.0}
        Dim coefficients(1) As Double
        Dim innovation As Double
        Dim errorCode As Integer
        ArmaToolkit.DurbinRecursion(1, 2.0, autocovariances, innovation, coefficients, errorCode)
        Assert.Equal(1, errorCode)
        Assert.Equal(0.0, coefficients(1))
    End Sub

    <Fact>
    Public Sub MarksTheFailureWhenMovingAverageResidualsDiverge()
        ' MA(1) with coefficient 2 on 80 ones: each residual is 1 plus twice the one before, so it
        ' passes 1E+20 at t = 67 while every series value stays 1. The pass stops there and -100
        ' in the sum of squares marks the failure.
        Dim series(81), residuals(81), backcast(81) As Double
        For t As Integer = 1 To 80
            series(t) = 1
        Next
        Dim arCoefficients(0) As Double
        Dim maCoefficients() As Double = {0, 2.0}
        Dim sumOfSquares As Double
        ArmaToolkit.FilterResiduals(residuals, series, backcast, arCoefficients, maCoefficients, 0, 80, 80, 0, 0, 1, sumOfSquares)
        Assert.Equal(-100.0, sumOfSquares)
    End Sub

    <Fact>
    Public Sub ArimaFitsTheAutoregressiveCoefficientOnBackForecastSquares()
        ' AR(1) without a mean on 20 values. The sum of squares is that of the errors
        ' y(t) - phi y(t - 1) for t = 2 to 20 plus those of the first value and of four
        ' back-forecasts y(0 - k) = phi^(k + 1) y(1) before it, the last against 0:
        ' at phi = 0.1 this is 1240.84, and at the fitted 0.9677573 it is 68.65604 (the minimum,
        ' 68.65567, lies at 0.96816, within the relative tolerance 0.0001 of the search).
        Dim series() As Double = {5, 7, 6, 8, 9, 7, 6, 8, 10, 9, 8, 7, 9, 11, 10, 8, 9, 10, 12, 11}
        ProcedureRun.TypeColumns(series)
        ' The slots panel 34 (ScreenLayouts3) fills and its entry reads: the series, one
        ' autoregressive term and no other, no differences, no forecasts, at most 50 passes with
        ' tolerance 0.0001 and step 1, alpha 0.05 and the iteration and estimate sections.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(120)
        panel.PanelObjects(1).V(0) = "1"
        For Each count As Integer In {7, 8, 10, 11, 12, 13, 18}
            panel.PanelObjects(count).V(0) = "0"
        Next
        panel.PanelObjects(5).V(0) = "1"
        panel.PanelObjects(14).V(0) = "50"
        panel.PanelObjects(15).V(0) = "0.0001"
        panel.PanelObjects(16).V(0) = "1"
        panel.PanelObjects(19).V(0) = "0.05"
        panel.PanelObjects(20).V(0) = 1
        panel.PanelObjects(43).V(0) = 1

        Dim procId As Integer = 34
        Dim newProc As New ProfileCalculator
        newProc.LoadPanel(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: pass, sum of squares, step and coefficient, the first and last passes.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("01240.8410.1", report)
        Assert.Contains("68.65604", report)
        Assert.Contains("0.9677573", report)
    End Sub

    <Fact>
    Public Sub PureAutoregressionGivesItsInnovationVarianceAsTheNoiseVariance()
        ' AR(1) without a moving-average part on 1, 2, 3, 4: the Burg step gives the reflection
        ' -2 (1*2 + 2*3 + 3*4) / (2 * 30 - 1 - 16) = -40 / 43, and the variance 30 / 4 shrinks by
        ' 1 - (40 / 43)^2.
        Dim series() As Double = {0, 1, 2, 3, 4}
        Dim noiseVariance As Double = -1
        Dim arCoefficients(1), maCoefficients(0) As Double
        Dim errorCode As Integer = -1
        ArmaToolkit.FitArModel(4, 1, 0, 0, series, noiseVariance, arCoefficients, maCoefficients, errorCode)
        Assert.Equal(0, errorCode)
        Assert.Equal(-40.0 / 43.0, arCoefficients(1), 12)
        Assert.Equal(7.5 * (1 - (40.0 / 43.0) ^ 2), noiseVariance, 12)
    End Sub

End Class
