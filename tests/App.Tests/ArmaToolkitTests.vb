''' <summary>
''' The forecast procedures fit their autoregressive part through ArmaToolkit: sample autocovariances,
''' then the Durbin recursion for the coefficients and the innovation variance.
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

End Class
