Namespace Reporting
    ''' <summary>
    ''' The recursions of the seasonal ARIMA model ProfileCalculator fits: the model is
    ''' phi(B) Phi(B^s) w(t) = theta(B) Theta(B^s) a(t), each polynomial written 1 - c1 B - c2 B^2 ...,
    ''' with the coefficient arrays read from index 1.
    ''' </summary>
    Module RecursiveSmoother

        ''' <summary>
        ''' Multiplies out the model: base(1..rowTotal) gets the coefficients of the full
        ''' autoregressive side phi(B) Phi(B^s) (1 - B)^d (1 - B^s)^sd, so that
        ''' w(t) = sum base(i) w(t - i) + a(t) - sum acc(j) a(t - j), acc(1..columnCount) those of
        ''' theta(B) Theta(B^s) (zero past its degree), and psi(1..dimension) the first weights of
        ''' the model's moving-average form, psi(k) = sum base(i) psi(k - i) - acc(k) with psi(0) = 1,
        ''' from which the forecast limits widen.
        ''' </summary>
        Public Sub RunArimaPipeline(ByVal dimension As Integer, ByVal p As Integer, ByVal seasonalP As Integer, ByVal d As Integer, ByVal seasonalD As Integer, ByVal season As Integer, ByVal q As Integer, ByVal seasonalQ As Integer, ByVal rowTotal As Integer, ByVal columnTotal As Integer, ByRef phi() As Double, ByRef seasonalPhi() As Double, ByRef theta() As Double, ByRef seasonalTheta() As Double, ByRef psi() As Double, ByRef base() As Double, ByRef acc() As Double)
            Dim arSide() As Double = ExpandPolynomial(phi, p, seasonalPhi, seasonalP, season)
            Dim maSide() As Double = ExpandPolynomial(theta, q, seasonalTheta, seasonalQ, season)
            Dim k, i As Integer

            For k = 1 To d
                arSide = MultiplyPolynomials(arSide, New Double() {1, -1})
            Next k
            If season > 0 Then
                Dim seasonalDifference(season) As Double
                seasonalDifference(0) = 1
                seasonalDifference(season) = -1
                For k = 1 To seasonalD
                    arSide = MultiplyPolynomials(arSide, seasonalDifference)
                Next k
            End If

            ReDim base(rowTotal)
            ReDim acc(columnTotal)
            For k = 1 To Math.Min(rowTotal, UBound(arSide))
                base(k) = -arSide(k)
            Next k
            For k = 1 To Math.Min(columnTotal, UBound(maSide))
                acc(k) = -maSide(k)
            Next k

            ReDim psi(dimension)
            Dim weights(dimension) As Double
            weights(0) = 1
            For k = 1 To dimension
                Dim value As Double = 0
                For i = 1 To Math.Min(k, rowTotal)
                    value += base(i) * weights(k - i)
                Next i
                If k <= columnTotal Then value -= acc(k)
                weights(k) = value
                psi(k) = value
            Next k
        End Sub

        ''' <summary>
        ''' The residuals a(t) of the model at the given coefficients, by back-forecasting: the
        ''' series w sits in series(offset + 1 .. offset + n) with room for block values before it;
        ''' a backward pass gives the backward residuals (work) and the back-forecasts of the block
        ''' values before the series, which are put in series; a forward pass from there gives the
        ''' residuals in residuals(offset - block + 1 .. offset + n), zero elsewhere. sumSquares gets
        ''' the sum of their squares, or -100 when the recursion does not give a finite value.
        ''' </summary>
        Public Sub SmoothAndMeasure(ByRef residuals() As Double, ByRef series() As Double, ByRef work() As Double, ByRef phi() As Double, ByRef seasonalPhi() As Double, ByRef theta() As Double, ByRef seasonalTheta() As Double, ByVal season As Integer, ByVal offset As Integer, ByVal n As Integer, ByVal size As Integer, ByVal block As Integer, ByVal p As Integer, ByVal q As Integer, ByVal seasonalP As Integer, ByVal seasonalQ As Integer, ByRef sumSquares As Double)
            Dim arSide() As Double = ExpandPolynomial(phi, p, seasonalPhi, seasonalP, season)
            Dim maSide() As Double = ExpandPolynomial(theta, q, seasonalTheta, seasonalQ, season)
            Dim arDegree As Integer = UBound(arSide)
            Dim maDegree As Integer = UBound(maSide)
            Dim first As Integer = Math.Max(1, offset - block + 1)
            Dim last As Integer = offset + n
            Dim t, i As Integer
            Dim value As Double

            If n <= 0 Or last > UBound(series) Then
                sumSquares = -100
                Exit Sub
            End If
            ReDim residuals(size)
            ReDim work(size)

            ' Backward pass: e(t) = w(t) + sum arSide(i) w(t + i) - sum maSide(j) e(t + j), zero
            ' past the end of the series.
            For t = last To offset + 1 Step -1
                value = series(t)
                For i = 1 To arDegree
                    If t + i <= last Then value += arSide(i) * series(t + i)
                Next i
                For i = 1 To maDegree
                    If t + i <= last Then value -= maSide(i) * work(t + i)
                Next i
                work(t) = value
            Next t
            ' Back-forecasts of the values before the series, with e(t) = 0 there.
            For t = offset To first Step -1
                value = 0
                For i = 1 To arDegree
                    If t + i <= last Then value -= arSide(i) * series(t + i)
                Next i
                For i = 1 To maDegree
                    If t + i <= last And t + i > offset Then value += maSide(i) * work(t + i)
                Next i
                series(t) = value
                work(t) = 0
            Next t
            For t = 1 To first - 1
                series(t) = 0
            Next t

            ' Forward pass: a(t) = w(t) + sum arSide(i) w(t - i) - sum maSide(j) a(t - j).
            sumSquares = 0
            For t = first To last
                value = series(t)
                For i = 1 To arDegree
                    If t - i >= first Then value += arSide(i) * series(t - i)
                Next i
                For i = 1 To maDegree
                    If t - i >= first Then value -= maSide(i) * residuals(t - i)
                Next i
                residuals(t) = value
                sumSquares += value * value
            Next t

            If Double.IsNaN(sumSquares) Or Double.IsInfinity(sumSquares) Then sumSquares = -100
        End Sub

        ''' <summary>
        ''' The polynomial (1 - sum c(i) B^i)(1 - sum sc(j) B^(season j)) as its coefficients from
        ''' degree 0, for c(1..order) and sc(1..seasonalOrder).
        ''' </summary>
        Private Function ExpandPolynomial(ByVal c() As Double, ByVal order As Integer, ByVal sc() As Double, ByVal seasonalOrder As Integer, ByVal season As Integer) As Double()
            Dim regular(order) As Double
            regular(0) = 1
            For i As Integer = 1 To order
                regular(i) = -c(i)
            Next i
            If seasonalOrder <= 0 Or season <= 0 Then Return regular
            Dim seasonal(seasonalOrder * season) As Double
            seasonal(0) = 1
            For j As Integer = 1 To seasonalOrder
                seasonal(j * season) = -sc(j)
            Next j
            Return MultiplyPolynomials(regular, seasonal)
        End Function

        ''' <summary>The product of two polynomials given by their coefficients from degree 0.</summary>
        Private Function MultiplyPolynomials(ByVal a() As Double, ByVal b() As Double) As Double()
            Dim product(UBound(a) + UBound(b)) As Double
            For i As Integer = 0 To UBound(a)
                For j As Integer = 0 To UBound(b)
                    product(i + j) += a(i) * b(j)
                Next j
            Next i
            Return product
        End Function

    End Module
End Namespace
