''' <summary>
''' The exponential-smoothing forecasts choose their smoothing constant by the one-step-ahead error
''' that ForecastErrors.SimpleSmoothingError totals under the chosen criterion.
''' </summary>
Public Class ForecastErrorsTests

    <Fact>
    Public Sub TotalsOneStepErrorsUnderEachCriterion()
        ' With alpha = 1 the backcast starts at the first value and each forecast is the last value
        ' seen, so the errors are 0, 1 and 1.
        Dim values() As Double = {0, 1, 2, 3}
        Assert.Equal(2.0, ForecastErrors.SimpleSmoothingError(1, 1.0, 3, values), 12)
        Assert.Equal(2.0, ForecastErrors.SimpleSmoothingError(2, 1.0, 3, values), 12)
        ' Percent errors: 0, 100 * 1 / 2 and 100 * 1 / 3.
        Assert.Equal(50.0 + 100.0 / 3.0, ForecastErrors.SimpleSmoothingError(3, 1.0, 3, values), 9)
    End Sub

    <Fact>
    Public Sub RejectsASmoothingConstantOutsideZeroToOne()
        Dim values() As Double = {0, 1, 2, 3}
        Assert.Equal(1.7E+308, ForecastErrors.SimpleSmoothingError(1, 1.5, 3, values))
    End Sub

End Class
