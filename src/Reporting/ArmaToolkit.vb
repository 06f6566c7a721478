' Estimates autoregressive-moving-average models from series held in 1-based arrays, and derives
' quantities from the fitted coefficients. FitArModel fits the autoregressive part with the
' Burg-style recursion in LevinsonDurbin and forms residuals from it. It then passes the residuals
' to ApplyPredictionFilter, which fits a long autoregression and then a short one to that
' autoregression's own coefficients to get the moving-average part. ComputePredictorCoefficients
' chains ComputeAutocovariance into DurbinRecursion, FilterResiduals backcasts pre-sample values
' to return a residual sum of squares, and ComputeImpulseResponse expands coefficients into
' response weights. Results and status codes return through ByRef arguments, with 0 meaning
' success.
Namespace Reporting
Module ArmaToolkit
	''' <summary>
	''' When arOrder is zero or negative it returns at once and leaves noiseVariance and
	''' maCoefficients untouched. errorCode 1 comes from a breakdown in LevinsonDurbin, and 5 from a
	''' failed moving-average step.
	''' </summary>
	Sub FitArModel(ByRef seriesLength As Integer, ByRef arOrder As Integer, ByRef maOrder As Integer, ByRef horizon As Integer, ByRef series() As Double, ByRef noiseVariance As Double, ByRef arCoefficients() As Double, ByRef maCoefficients() As Double, ByRef errorCode As Integer)
	errorCode = 0
	Dim residualLength As Integer
	residualLength = seriesLength - arOrder
	' The buffer takes the larger of the residual count and horizon + arOrder - maOrder; for
	' example, 100 points with arOrder 2 give 98 slots unless the horizon term is bigger.
	If horizon + arOrder - maOrder > residualLength Then residualLength = horizon + arOrder - maOrder
	Dim lag As Integer
	Dim filterStatus As Integer
	Dim t As Integer
	Dim residualCount As Integer
	Dim innovationVariance As Double
	Dim longOrder As Integer
	Dim workspace(horizon) As Double
	Dim residual As Double
	Dim residuals(residualLength) As Double
	If arOrder <= 0 Then Return
	LevinsonDurbin(seriesLength, arOrder, series, innovationVariance, arCoefficients, errorCode)
	If errorCode <> 0 Then Return
	For t = arOrder + 1 To seriesLength
		residual = series(t)
		For lag = 1 To arOrder
			' Coefficients are added, not subtracted, so each residual is the series value plus
			' the weighted lags; residuals are stored from index 1.
			residual += arCoefficients(lag) * series(t - lag)
		Next
		residuals(t - arOrder) = residual
	Next
	' noiseVariance takes the innovation variance of the long autoregression on the residuals,
	' or without a moving-average part that of the autoregression itself.
	If maOrder > 0 Then
		residualCount = seriesLength - arOrder
		' Because longOrder is four times maOrder, ApplyPredictionFilter's requirement that
		' maOrder be below longOrder always holds here.
		longOrder = 4 * maOrder
		ApplyPredictionFilter(residualCount, maOrder, longOrder, residuals, noiseVariance, maCoefficients, filterStatus)
		If filterStatus <> 0 Then
			errorCode = 5
		End If
	Else
		noiseVariance = innovationVariance
	End If
End Sub
''' <summary>
''' Index 0 of both coefficient arrays is overwritten as a side effect, and series, backcast and
''' residuals must cover offset - backcastCount through offset + count.
''' </summary>
Sub FilterResiduals(ByRef residuals() As Double, ByRef series() As Double, ByRef backcast() As Double, ByRef arCoefficients() As Double, ByRef maCoefficients() As Double, ByRef offset As Integer, ByRef count As Integer, ByRef length As Integer, ByRef backcastCount As Integer, ByRef arOrder As Integer, ByRef maOrder As Integer, ByRef sumOfSquares As Double)
	arCoefficients(0) = -1.0
	maCoefficients(0) = -1.0
	Dim label As String
	Dim index As Integer
	Dim lagIndex As Integer
	Dim k As Integer
	Dim t As Integer
	' The descending loop is needed because each backcast value reads later positions (index + k)
	' that must already be filled.
	For t = count - arOrder To 1 Step -1
		index = t + offset
		backcast(index) = series(index)
		For k = 1 To arOrder
			backcast(index) = backcast(index) - arCoefficients(k) * series(index + k)
		Next
		For k = 1 To maOrder
			backcast(index) = backcast(index) + maCoefficients(k) * backcast(index + k)
		Next
	Next
	' Fills backcastCount + 1 pre-sample slots at offset and below, each one built from the later
	' values that were just computed.
	For t = 0 To 0 - backcastCount Step -1
		index = t + offset
		series(index) = backcast(index)
		For k = 1 To arOrder
			series(index) += arCoefficients(k) * series(index + k)
		Next
		For k = 1 To maOrder
			series(index) = series(index) - maCoefficients(k) * backcast(index + k)
		Next
	Next
	sumOfSquares = 0.0
	For t = 1 - backcastCount To count
		index = t + offset
		residuals(index) = series(index)
		label = ""
		For k = 1 To arOrder
			lagIndex = index - k
			' Lags whose array index is zero or below are treated as zero instead of being read.
			If lagIndex > 0 Then
				residuals(index) = residuals(index) - arCoefficients(k) * series(lagIndex)
			End If
		Next
		For k = 1 To maOrder
			lagIndex = index - k
			If lagIndex > 0 Then
				residuals(index) = residuals(index) + maCoefficients(k) * residuals(lagIndex)
			End If
		Next
		' A residual above 1e20 in magnitude stops the pass and sets sumOfSquares to -100, a
		' negative sentinel that no real sum of squares can equal.
		If System.Math.Abs(residuals(index)) > 1.0E+20 Then
			sumOfSquares = -1.0E+02
			Return
		End If
		' Pre-sample residuals feed later residuals but are kept out of the sum.
		If t > 0 Then
			sumOfSquares += residuals(index) * residuals(index)
		End If
	Next
End Sub
''' <summary>
''' Burg-style recursion: each reflection comes from the forward and backward prediction errors, and
''' coefficients(1..order) are rewritten in place at every stage.
''' </summary>
Sub LevinsonDurbin(ByRef count As Integer, ByRef order As Integer, ByRef series() As Double, ByRef variance As Double, ByRef coefficients() As Double, ByRef errorCode As Integer)
	Dim denominator As Double
	Dim backward() As Double
	Dim forward(count) As Double
	ReDim backward(count)
	errorCode = 0
	variance = 0.0
	Dim t As Integer
	Dim k As Integer
	Dim mirror As Integer
	Dim half As Integer
	Dim numerator As Double
	Dim reflection As Double
	Dim saved As Double
	Dim factor As Double
	For t = 1 To count
		variance += series(t) * series(t)
	Next
	denominator = 2.0 * variance
	' variance starts as the raw mean square, with no mean removed, while denominator keeps twice
	' the raw sum of squares for the first stage.
	variance = variance / count
	If order = 0 Then Return
	For t = 1 To count
		forward(t) = series(t)
		backward(t) = series(t)
	Next
	factor = 1.0
	k = 0
	Do
		k += 1
		numerator = 0.0
		For t = k + 1 To count
			numerator += forward(t) * backward(t - 1)
		Next
		denominator = factor * denominator - System.Math.Pow(forward(k), 2.0) - System.Math.Pow(backward(count), 2.0)
		reflection = -2.0 * numerator / denominator
		factor = 1.0 - System.Math.Pow(reflection, 2.0)
		variance = variance * factor
		' A reflection of magnitude 1 or more makes factor non-positive; errorCode 1 is returned
		' with coefficients still holding the previous stage.
		If factor <= 0.0 Then
			errorCode = 1
			Return
		Else
			coefficients(k) = reflection
			If k <> 1 Then
				' Updates the pairs (t, k - t) together so each old value is read before it is
				' overwritten; for k = 4 the pairs are (1,3) and then 2 alone, which the t <>
				' mirror test updates only once.
				half = CInt(Int(k / 2.0))
				For t = 1 To half
					mirror = k - t
					saved = coefficients(t)
					coefficients(t) = saved + reflection * coefficients(mirror)
					If t <> mirror Then
						coefficients(mirror) = coefficients(mirror) + reflection * saved
					End If
				Next
			End If
		End If
		If k = order Then Return
		' Running t downward keeps backward(t - 1) at its old value while forward(t) and
		' backward(t) are updated.
		For t = count To k + 1 Step -1
			saved = forward(t)
			forward(t) = saved + reflection * backward(t - 1)
			backward(t) = backward(t - 1) + reflection * saved
		Next
	Loop
End Sub
''' <summary>
''' Every lag is divided by count, not by count - lag, and no mean is removed; for the series 1, 2,
''' 3 this gives variance 14/3 and a lag-1 value of 8/3.
''' </summary>
Sub ComputeAutocovariance(ByRef count As Integer, ByRef maxLag As Integer, ByRef series() As Double, ByRef variance As Double, ByRef autocovariances() As Double)
' AUTOCOVARIANCE calculates sample autocovariances.
    Dim t As Integer
    Dim lag As Integer
    t = 0
    For lag = 0 To maxLag
        Dim total As Double
        total = 0.0
        For t = 1 To count - lag
            total += series(t + lag) * series(t)
        Next
        If lag = 0 Then
            variance = total / count
        Else
            autocovariances(lag) = total / count
        End If
    Next
End Sub
''' <summary>
''' Continuing the 1, 2, 3 example with order 1: the reflection is -(8/3)/(14/3) = -4/7, and the
''' variance drops to 14/3 × 33/49 = 22/7.
''' </summary>
Sub DurbinRecursion(ByRef order As Integer, ByRef initialVariance As Double, ByRef autocovariances() As Double, ByRef variance As Double, ByRef coefficients() As Double, ByRef errorCode As Integer)
    variance = initialVariance
    errorCode = 0
    If order = 0 Then Return
    Dim k As Integer
    Dim lag As Integer
    Dim half As Integer
    Dim reflection As Double
    Dim total As Double
    lag = 0
    Do
        lag += 1
        total = autocovariances(lag)
        If lag <> 1 Then
            For k = 1 To lag - 1
                total += coefficients(k) * autocovariances(lag - k)
            Next
        End If
        reflection = -total / variance
        variance = variance * (1 - reflection * reflection)
        If variance <= 0.0 Then
            errorCode = 1
            Return
        Else
            coefficients(lag) = reflection
            If lag <> 1 Then
                half = CInt(Int(lag / 2.0))
                Dim mirror As Integer
                For k = 1 To half
                    mirror = lag - k
                    total = coefficients(k)
                    coefficients(k) = total + reflection * coefficients(mirror)
                    If k <> mirror Then
                        coefficients(mirror) = coefficients(mirror) + reflection * total
                    End If
                Next
            End If
        End If
    Loop While lag < order
End Sub
''' <summary>
''' Returns with every output untouched unless 0 &lt; maOrder &lt; longOrder. variance gets the long
''' autoregression's innovation variance, and the second fit's variance is discarded.
''' </summary>
Sub ApplyPredictionFilter(ByRef count As Integer, ByRef maOrder As Integer, ByRef longOrder As Integer, ByRef series() As Double, ByRef variance As Double, ByRef maCoefficients() As Double, ByRef errorCode As Integer)
Dim k As Integer
Dim extendedCount As Integer
Dim filterVariance As Double
Dim longCoefficients((longOrder + 1)) As Double
If maOrder <= 0 Or maOrder >= longOrder Then
Return
End If
ComputePredictorCoefficients(count, longOrder, 1, series, variance, longCoefficients, errorCode)
If errorCode <> 0 Then
Return
End If
' Shifting the coefficients up one place and putting 1.0 at index 1 gives the sequence 1, a1, ...,
' aL, which the second fit treats as a series of length longOrder + 1.
For k = longOrder To 1 Step (-1)
longCoefficients((k + 1)) = longCoefficients(k)
Next
longCoefficients(1) = 1.0
extendedCount = longOrder + 1
ComputePredictorCoefficients(extendedCount, maOrder, 1, longCoefficients, filterVariance, maCoefficients, errorCode)
End Sub
''' <summary>
''' weights must start at zero for indices 1 to count, because each weight is added onto its current
''' value.
''' </summary>
Sub ComputeImpulseResponse(ByRef count As Integer, ByRef arOrder As Integer, ByRef maOrder As Integer, ByRef arCoefficients() As Double, ByRef maCoefficients() As Double, ByRef weights() As Double)
    Dim coefficient As Double
    Dim previous As Double
    Dim k As Integer
    Dim lag As Integer
    arCoefficients(0) = 1.0
    maCoefficients(0) = 1.0
    weights(0) = 1.0
    For k = 1 To count
        For lag = 1 To arOrder
            If lag > 0 And lag <= arOrder Then
                coefficient = arCoefficients(lag)
            Else
                coefficient = 0.0
            End If
            If k - lag >= 0 Then
                previous = weights(k - lag)
            Else
                previous = 0.0
            End If
            ' For example, arOrder 1 with coefficient 0.5 and maOrder 1 with coefficient 0.2 give
            ' the weights 1, 0.3, 0.15.
            weights(k) = weights(k) + coefficient * previous
        Next
        If k > 0 And k <= maOrder Then
            weights(k) -= maCoefficients(k)
        End If
    Next
End Sub
''' <summary>
''' Fits an autoregression of the given order through sample autocovariances; errorCode is passed
''' straight through from DurbinRecursion.
''' </summary>
Sub ComputePredictorCoefficients(ByRef count As Integer, ByRef order As Integer, ByRef reserved As Integer, ByRef series() As Double, ByRef variance As Double, ByRef coefficients() As Double, ByRef errorCode As Integer)
	Dim autocovariances((order)) As Double
	Dim initialVariance As Double
	ComputeAutocovariance(count, order, series, initialVariance, autocovariances)
	Dim startVariance As Double
	startVariance = initialVariance
	DurbinRecursion(order, startVariance, autocovariances, variance, coefficients, errorCode)
End Sub
End Module
End Namespace
