' Supplies normal-distribution numerics for reporting: densities, lower-tail probabilities, a
' bivariate probability, quantiles, a robust variance ratio, critical values and plotting-position
' scores. NormalCdf uses ErrorFunction for moderate arguments and TailProbabilities beyond that,
' and the quantile routines, the bivariate routine and AdjustedPercentile all build on NormalCdf.
' NormalQuantile and NormalQuantileNewton start from InverseNormalApproximation and then refine
' its guess against NormalCdf. All state is local to each call, and the tolerances come from
' GlobalSettings.PlotRatio.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module DistributionFunctions

#Region "General Routines"

    ' ===================================================================================================
    ' NormalDensity(X)
    '   Computes the probability density function evaluated at X for the standard (Mean = 0, SD = 1) normal
    '   distribution.
    '
    '   |X| must be less than 1.7976X10^308
    '
    ' NormalCdf(Z)
    '   Computes the cumulative probability at Z for the standard normal distribution.

    Public Function NormalDensity(ByRef X As Double) As Double

        Dim Result As Double

        ' The constant is 1/sqrt(2π), and -X / 2 * X evaluates left to right as -X²/2, so at X = 0
        ' the result is about 0.3989.
        Result = 0.398942280401433 * Math.Exp(-X / 2 * X)

        NormalDensity = Result

    End Function

    Public Function ScaledNormalDensity(ByRef x As Double, ByRef Mean As Double, ByRef SD As Double) As Double

        Dim Result As Double
        ' When SD is zero or negative, Result keeps its default of 0 and that is returned.
        If (SD > 0) Then
            Dim X2 As Double
            X2 = (x - Mean) / SD
            ' This is the standard density formula evaluated at the standardized value X2, with no
            ' further division by SD.
            Result = 0.398942280401433 * Math.Exp(-X2 / 2 * X2)
        End If

        ScaledNormalDensity = Result

    End Function

    Public Function NormalCdf(ByRef Z As Double) As Double

        ' Local variable declarations
        Dim Result As Double
        Dim Lower As Double
        Dim Upper As Double
        Dim Upper2 As Double

        ' Inside |Z| < 6.2 the identity Φ(z) = (1 + erf(z/√2)) / 2 is used, so Z = 0 gives erf(0)
        ' = 0 and a result of 0.5. Outside it, the tail routine supplies the lower area directly.
        If Math.Abs(Z) < 6.2 Then
            Dim Z2 As Double
            Z2 = Z * 0.707106781186548   '  1 / sqrt(2)
            Lower = ErrorFunction(Z2)
            Result = (Lower + 1) / 2
        Else
            ' Only Lower is used here. Upper and Upper2 are discarded.
            TailProbabilities(Z, Lower, Upper, Upper2)   ' gets the lower and upper tail areas
            Result = Lower
        End If

        NormalCdf = Result

    End Function

    Public Function NormalCdfApproximation(ByRef Z As Double) As Double

        ' Local variable declarations
        Dim Result As Double

        Dim Upper As Double
        Dim Upper2 As Double
        Dim Lower As Double
        ' The polynomial form applies only inside |Z| < 7. Beyond that the same tail routine as
        ' NormalCdf is used.
        If Math.Abs(Z) < 7 Then  ' to avoid overflows, divides by zero

            Dim X As Double
            Dim T As Double
            Dim TX As Double
            Dim T2 As Double
            Dim T3 As Double
            Dim T4 As Double
            Dim T5 As Double
            Dim AbsZ As Double
            Dim Z2 As Double

            If Z >= 0 Then
                AbsZ = Z
            Else
                AbsZ = -Z
            End If

            ' Base Computation
            X = 0.2316419
            ' T maps |Z| into (0, 1], and the upper-tail area is the density times a fifth-degree
            ' polynomial in T. At Z = 0, T = 1, the polynomial sums to about 1.2533, and the
            ' product with 0.39894 gives about 0.5000.
            T = 1 / (1 + X * AbsZ)
            T2 = T * T
            T3 = T2 * T
            T4 = T3 * T
            T5 = T4 * T

            ' Z2 holds the standard normal density at Z, since the divisor is √(2π).
            Z2 = Math.Exp(-Z * Z / 2) / Math.Sqrt(6.28318530717958)

            TX = 0.31938153 * T - 0.356563782 * T2 + 1.781477937 * T3
            TX = TX - 1.821255978 * T4 + 1.330274429 * T5

            Upper = Z2 * TX

            ' Upper is the area above |Z|. A positive Z takes its complement, and a zero or
            ' negative Z uses it unchanged as the lower area.
            If Z > 0 Then
                Result = 1 - Upper
            Else
                Result = Upper
            End If

        Else
            TailProbabilities(Z, Lower, Upper, Upper2)   ' gets the lower and upper tail areas
            Result = Lower
        End If

        NormalCdfApproximation = Result

    End Function

    Public Sub TailProbabilities(ByRef Z As Double, ByRef Lower As Double, ByRef Upper As Double, ByRef Upper2 As Double)

        ' Routine to compute normal tail areas
        '
        ' INPUTS
        '            Z - standardized normal value at which to compute the tail areas
        '
        ' OUTPUTS
        '        Lower - area to the left of Z
        '        Upper - area to the right of Z
        '       Upper2 - exponent of the tail area beyond |Z| (area = 10^-Upper2)

        ' Local variable declarations
        Dim AbsZ As Double     ' The absolute value of Z
        Dim Y As Double        ' temporary variable
        Dim Y2 As Double       ' Y^2
        Dim Y3 As Double       ' Y^3
        Dim Y4 As Double       ' Y^4

        Dim DEXTRAL As Double  ' numerator polynomial
        Dim D As Double        ' denominator polynomial

        Const LTONE As Double = 7       ' lower bound of the middle approximation
        Const UTZERO As Double = 50     ' lower bound of the outer approximation
        Const UTMAX As Double = 500     ' beyond this the tail area is taken as zero

        Const ZERO As Double = 0
        Const HALF As Double = 0.5
        Const ONE As Double = 1
        Const TEN As Double = 10

        AbsZ = Math.Abs(Z)

        ' An argument of exactly 7 is nudged just above LTONE so it falls into the middle branch
        ' rather than the inner one.
        If AbsZ = LTONE Then
            AbsZ = 7.0000000000001
        End If

        ' Branches are tried from the largest bound down. Each polynomial branch evaluates a
        ' rational function of ln|Z|, exponentiates it to get Upper2, and sets Upper = 10^-Upper2.
        ' Zero, and any AbsZ that fails every comparison, reaches Case Else.
        Select Case AbsZ
            Case Is > UTMAX
                Lower = ONE
                Upper = ZERO
                ' Past UTMAX the tail is set to exactly zero, and Upper2 gets a large negative
                ' sentinel rather than a true exponent.
                Upper2 = -1.7E+308
            Case Is > UTZERO
                Y = Math.Log(AbsZ)
                Y2 = Y * Y
                Y3 = Y * Y2

                DEXTRAL = -1.52056762193485 + _
                         2.96773441213337 * Y - _
                         1.44382001779369 * Y2 + _
                         0.228231129168052 * Y3

                D = 1 - 0.634730983769162 * Y + _
                        0.114086977483865 * Y2 + _
                        0.00000203588440050383 * Y3

                Upper2 = Math.Exp(DEXTRAL / D)

                ' If the denominator polynomial is exactly zero, Upper is forced to one instead of
                ' using the exponent computed above.
                If D <> 0 Then
                    Upper = Math.Pow(TEN, -Upper2)
                Else
                    Upper = ONE
                End If

                Lower = ONE - Upper

            Case Is > LTONE
                Y = Math.Log(AbsZ)
                Y2 = Y * Y
                Y3 = Y * Y2
                Y4 = Y * Y3

                DEXTRAL = -0.273089962153085 + _
                          1.00464033418754 * Y - _
                          0.0307512469875223 * Y2 + _
                          0.260803832960317 * Y3

                D = 1 - 0.111851431336182 * Y + _
                        0.174148530126323 * Y2 - _
                        0.00498463216293608 * Y3 + _
                        0.00023362658518306 * Y4

                Upper2 = Math.Exp(DEXTRAL / D)

                If D <> 0 Then
                    Upper = Math.Pow(TEN, -Upper2)
                Else
                    Upper = ONE
                End If

                Lower = ONE - Upper
            Case Is > ZERO
                Y = Math.Log(AbsZ)
                Y2 = Y * Y
                Y3 = Y * Y2
                Y4 = Y * Y3

                DEXTRAL = -0.223702910773072 + _
                           0.920838419910944 * Y - _
                           0.0827689691222387 * Y2 + _
                           0.0238884507017728 * Y3

                D = 1 - 0.413183133693851 * Y + _
                        0.129619926254674 * Y2 - _
                        0.0151064724493717 * Y3 + _
                        0.000150258989122557 * Y4

                Upper2 = Math.Exp(DEXTRAL / D)

                If D <> 0 Then
                    Upper = Math.Pow(TEN, -Upper2)
                Else
                    Upper = ONE
                End If

                Lower = ONE - Upper

            Case Else
                Lower = HALF
                Upper = HALF
                ' At Z = 0 each tail is one half, and Upper2 is the negated SpecialFunctions.Log10
                ' of one half, consistent with area = 10^-Upper2.
                Upper2 = -SpecialFunctions.Log10(HALF)

        End Select

        ' All branches compute areas for |Z|, so a negative Z swaps Lower and Upper. Upper2 is
        ' left as is because it describes the tail beyond |Z|.
        If Z < 0 Then
            Y = Lower
            Lower = Upper
            Upper = Y
        End If

    End Sub

#End Region


#Region "Normal Probability Routines"

    Function StandardNormalCdf(ByRef x As Double) As Double

        StandardNormalCdf = NormalCdf(x)

    End Function

    Public Function BivariateNormalCdf(ByRef X As Double, ByRef Y As Double, ByRef Rho As Double) As Double

        Dim TwoPi As Double = 6.28318530717958
        Dim SumXY As Double
        Dim B As Double
        Dim GH As Double
        Dim GK As Double
        Dim RR As Double
        Dim SqrRR As Double
        Dim Con As Double
        Dim XY As Double
        Dim WH As Double
        Dim WK As Double
        Dim GW As Double
        Dim Sgn As Double
        Dim T As Double
        Dim CV As Double
        Dim G2 As Double
        Dim H2 As Double
        Dim A2 As Double
        Dim H4 As Double
        Dim EX As Double
        Dim W2 As Double
        Dim AP As Double
        Dim S1 As Double
        Dim S2 As Double
        Dim SN As Double
        Dim SP As Double
        Dim Conex As Double
        Dim Term As Double

        SumXY = X + Y
        B = 0

        ' GH and GK are half the upper-tail areas Φ(-X)/2 and Φ(-Y)/2. The rest of the routine
        ' combines these halves.
        GH = NormalCdf(-X) / 2
        GK = NormalCdf(-Y) / 2

        If Rho = 0 Then
            ' With no correlation the result is Φ(-X)·Φ(-Y). For X = Y = 0, GH = GK = 0.25 and B =
            ' 0.25.
            B = 4 * GH * GK
        Else
            RR = 1 - Rho * Rho
            ' When |Rho| > 1, RR is negative and the function returns 0 immediately, skipping the
            ' clamp below.
            If RR < 0 Then
                ' correlation outside [-1, 1]
                BivariateNormalCdf = 0
                Exit Function
            ElseIf RR = 0 Then
                ' For |Rho| = 1 the answer is closed form: a combination of the two single tails
                ' for Rho = -1 (zero unless X + Y < 0), and the smaller single tail for Rho = +1.
                If Rho < 0 Then
                    If SumXY < 0 Then
                        B = 2 * (GH + GK) - 1
                    End If
                ElseIf X - Y < 0 Then
                    B = GK + GK
                Else
                    B = GH + GH
                End If
            Else
                SqrRR = Math.Sqrt(RR)
                ' Con is π·1e-15, the absolute accuracy target that, divided by |WK|, stops the
                ' series below.
                Con = TwoPi * 0.000000000000001 / 2

                If X = 0 AndAlso Y = 0 Then
                    ' At the origin the result is ArcTan2(Rho, √(1-Rho²))/2π + 0.25. For Rho = 0
                    ' this gives back 0.25.
                    B = SpecialFunctions.ArcTan2(Rho, SqrRR) / TwoPi + 0.25
                Else
                    ' This seeds B from the half-tails, subtracting 0.5 when X and Y have opposite
                    ' signs. The two passes then add one correction term per nonzero argument.
                    If X <> 0 Then
                        B = GH
                        XY = X * Y
                        If XY < 0 Then
                            B -= 0.5
                        End If
                        If XY <> 0 Then
                            B += GK
                        End If
                    Else
                        B += GK
                    End If

                    ' Pass 1 handles X with slope (Y/X - Rho)/√RR, and pass 2 handles Y
                    ' symmetrically. A zero argument skips its pass because it has no slope to
                    ' define.
                    For Pass As Integer = 1 To 2

                        If Pass = 1 Then
                            If X = 0 Then Continue For
                            WH = -X
                            WK = (Y / X - Rho) / SqrRR
                            GW = GH + GH
                        Else
                            If Y = 0 Then Continue For
                            WH = -Y
                            WK = (X / Y - Rho) / SqrRR
                            GW = GK + GK
                        End If

                        Sgn = -1
                        T = 0

                        If WK <> 0 Then
                            CV = Math.Abs(WK) - 1
                            If CV = 0 Then
                                T = WK * GW * (1 - GW) / 2
                            Else
                                ' When |WK| > 1, the term is computed with the reciprocal slope
                                ' 1/WK and the scaled argument WH·WK, and B is adjusted to match.
                                ' This keeps |WK| < 1 so the alternating series converges, and the
                                ' sign flip makes T subtract instead of add.
                                If Not (CV < 0) Then
                                    Sgn = -Sgn
                                    WH *= WK
                                    G2 = NormalCdf(WH)
                                    WK = 1 / WK
                                    If WK < 0 Then
                                        B += 0.5
                                    End If
                                    B = B - (GW + G2) / 2 + GW * G2
                                End If

                                H2 = WH * WH
                                A2 = WK * WK
                                H4 = H2 / 2
                                EX = Math.Exp(-H4)
                                W2 = H4 * EX
                                AP = 1
                                S2 = AP - EX
                                SP = AP
                                S1 = 0
                                SN = S1
                                Conex = Math.Abs(Con / WK)

                                ' The series alternates in sign with powers of WK², and S2 and W2
                                ' track the truncated exponential sum. It stops once a term's
                                ' magnitude no longer exceeds Con/|WK|.
                                Term = AP * S2 / (SN + SP)
                                S1 += Term
                                Do While Math.Abs(Term) - Conex > 0
                                    SN = SP
                                    SP += 1
                                    S2 -= W2
                                    W2 = W2 * H4 / SP
                                    AP = -AP * A2
                                    Term = AP * S2 / (SN + SP)
                                    S1 += Term
                                Loop

                                T = (SpecialFunctions.ArcTan2(WK, 1) - WK * S1) / TwoPi
                            End If

                            B += Sgn * T
                        End If

                    Next
                End If
            End If
        End If

        ' Rounding in the series can push B slightly outside [0, 1], so it is clamped at both
        ' ends.
        If B < 0 Then
            B = 0
        End If
        If B - 1 > 0 Then
            B = 1
        End If

        BivariateNormalCdf = B

    End Function

    Public Function NormalQuantileNewton(ByRef P As Double) As Double

        Dim Iteration As Integer
        Dim MaxIterations As Integer = 100
        Dim Result As Double
        Dim Prob As Double
        Dim Density As Double
        ' The tolerance is PlotRatio but never larger than 1e-32. The loop therefore usually ends
        ' only when the residual is essentially exact or after 100 passes.
        Dim Tolerance As Double = GlobalSettings.PlotRatio

        If Tolerance > 1.0E-32 Then
            Tolerance = 1.0E-32
        End If

        Prob = P

        Dim CumProb As Double
        Dim Z As Double

        ' Probabilities at or outside the bounds map to ±9 rather than to infinity.
        If Prob >= 1 Then
            Result = 9
        ElseIf Prob <= 0 Then
            Result = -9
        Else
            InverseNormalApproximation(Prob, Z)
            Iteration = 0
            Dim AbsError As Double
            Do
                Iteration += 1
                CumProb = NormalCdf(Z)
                Dim Delta As Double
                Dim Term2 As Double
                Dim Term3 As Double
                Dim Ratio As Double
                Dim Diff As Double = P - CumProb
                ' Each pass is a higher-order Newton step. With r = (P - Φ(z))/φ(z), the step is
                ' r·(1 + r·(z + r·(2z² + 1)/3)/2), which reduces to plain Newton when r is small.
                Density = 0.398942280401433 * Math.Exp(-Z / 2 * Z)
                Ratio = Diff / Density
                Term3 = (2 * Z * Z + 1) * Ratio / 3
                Term2 = (Z + Term3) * Ratio / 2
                Delta = (Term2 + 1) * Ratio
                Z += Delta
                ' The stopping test uses the probability residual measured before this step, so
                ' the last step is still applied even when the test passes.
                AbsError = Math.Abs(Diff)
            Loop Until AbsError < Tolerance Or Iteration >= MaxIterations
            Result = Z
        End If

        NormalQuantileNewton = Result

    End Function

    Public Function NormalQuantile(ByRef P As Double) As Double

        Dim Iteration As Integer
        Dim MaxIterations As Integer = 100
        Dim Result As Double
        Dim Prob As Double
        Dim Density As Double
        ' Unlike NormalQuantileNewton, the PlotRatio tolerance is used as given, with no cap.
        Dim Tolerance As Double = GlobalSettings.PlotRatio

        Prob = P

        Dim CumProb As Double
        Dim Z As Double

        If Prob >= 1 Then
            Result = 9
        ElseIf Prob <= 0 Then
            Result = -9
        ElseIf Prob = 0.5 Then
            Result = 0
        Else
            InverseNormalApproximation(Prob, Z)
            Iteration = 0
            Dim AbsError As Double
            Do
                Iteration += 1
                CumProb = NormalCdf(Z)
                Dim Delta As Double
                Dim Term2 As Double
                Dim Term3 As Double
                Dim Ratio As Double
                Dim Diff As Double = P - CumProb
                Density = 0.398942280401433 * Math.Exp(-Z / 2 * Z)
                Ratio = Diff / Density
                Term3 = (2 * Z * Z + 1) * Ratio / 3
                Term2 = (Z + Term3) * Ratio / 2
                Delta = (Term2 + 1) * Ratio
                Z += Delta
                AbsError = Math.Abs(Diff)
            Loop Until AbsError < Tolerance Or Iteration >= MaxIterations
            Result = Z
        End If

        NormalQuantile = Result

    End Function

    Public Sub InverseNormalApproximation(ByRef P As Double, ByRef Z As Double)

        ' The Static locals are reassigned on every call before use, so nothing carries over
        ' between calls except storage.
        Static _sqrtTwoPi As Double
        Static _numerator1 As Double
        Static _numerator2 As Double
        Static _numerator3 As Double
        Static _numerator4 As Double
        Static _numerator5 As Double
        Static _numerator6 As Double
        Static _numerator7 As Double
        Static _denominator1 As Double
        Static _denominator2 As Double
        Static _denominator3 As Double
        Static _denominator4 As Double
        Static _denominator5 As Double
        Static _denominator6 As Double
        Static _workingOffset As Double
        Static _workingSquare As Double
        Static _workingValue As Double

        ' Probabilities within 1e-6 of either end return ±5.1 instead of evaluating the tail
        ' formula, and that value is only a starting guess for the Newton refinements.
        If P > 0.999999 Then
            Z = 5.1
            Exit Sub
        End If

        If P < 0.000001 Then
            Z = -5.1
            Exit Sub
        End If

        _sqrtTwoPi = 2.5066282
        _numerator3 = -18.6150006
        _numerator1 = 41.3911977
        _numerator2 = -25.4410605
        _denominator4 = -8.4735109
        _denominator3 = 23.0833674
        _denominator2 = -21.062241
        _denominator1 = 3.1308291
        _numerator5 = -2.7871893
        _numerator7 = -2.2979648
        _numerator4 = 4.8501413
        _numerator6 = 2.3212128
        _denominator5 = 3.5438892
        _denominator6 = 1.6370678

        ' central region
        _workingOffset = P - 0.5
        ' Both While loops run at most once. The central loop sets the offset to 0.5 to exit, and
        ' the tail loop sets it to 0. The offset is recomputed between them, so exactly one of the
        ' two regions produces Z.
        While Math.Abs(_workingOffset) <= 0.42
            _workingSquare = _workingOffset * _workingOffset
            ' For |P - 0.5| ≤ 0.42, Z is P - 0.5 times a ratio of polynomials in its square. For P
            ' = 0.5 this gives Z = 0.
            _workingValue = _workingOffset * (((_numerator2 * _workingSquare + _numerator1) * _workingSquare + _numerator3) * _workingSquare + _sqrtTwoPi)
            Z = _workingValue / ((((_denominator1 * _workingSquare + _denominator2) * _workingSquare + _denominator3) * _workingSquare + _denominator4) * _workingSquare + 1)
            _workingOffset = 0.5
        End While

        ' tails
        _workingOffset = P - 0.5
        While Math.Abs(_workingOffset) > 0.42
            _workingSquare = P
            If _workingOffset > 0 Then
                _workingSquare = 1 - P
            End If
            ' In the tails, r = √(-ln q), where q is the smaller of P and 1 - P. For P = 0.975, q
            ' = 0.025 and r ≈ 1.9206; the numerator is ≈ 27.13 and the denominator ≈ 13.85, giving
            ' Z ≈ 1.960.
            _workingSquare = Math.Sqrt(-Math.Log(_workingSquare))
            _workingValue = ((_numerator6 * _workingSquare + _numerator4) * _workingSquare + _numerator7) * _workingSquare + _numerator5
            Z = _workingValue / ((_denominator6 * _workingSquare + _denominator5) * _workingSquare + 1)
            ' The tail formula yields a positive value, so the lower tail takes the negative.
            If _workingOffset < 0 Then
                Z = -Z
            End If
            _workingOffset = 0
        End While

    End Sub

    ''' <summary>
    ''' Values, Deviations and Index are used from element 1 to N, and element 0 is ignored.
    ''' Estimate stays 0 when N &lt; 2, when the median absolute deviation is zero, or when the
    ''' weight sum is not positive.
    ''' </summary>
    Public Sub QnScaleEstimate(ByRef N As Integer, ByRef Values As Double(), ByRef Center As Double, ByRef Estimate As Double)

        Estimate = 0
        If N < 2 Then
            Exit Sub
        End If

        Dim MAD As Double
        Dim Denominator As Double
        Dim I As Integer
        Dim Numerator As Double
        Dim Ratio As Double
        Dim Index() As Integer
        Dim SumSquares As Double
        Dim W As Double
        Dim Factor As Double
        Dim Dev As Double
        Dim Deviations(N) As Double
        Index = New Integer(N) {}
        Dim U As Double

        For I = 1 To N
            Index(I) = I
            Deviations(I) = Math.Abs(Values(I) - Center)
        Next I

        ' Index is read as the ascending order of Deviations produced by
        ' ArraySorter.ArgSortDoubles, and Deviations itself is read through it.
        ArraySorter.ArgSortDoubles(N, Deviations, Index)

        ' These positions select the median. For N = 5, both Int(3.25) and Int(3.5) are 3. For N =
        ' 4, they are 2 and 3 and are averaged.
        MAD = (Deviations(Index(CInt(Int(0.5 * N + 0.75)))) + Deviations(Index(CInt(Int(0.5 * N + 1))))) / 2
        If MAD = 0 Then
            Exit Sub
        End If

        ' Scaled deviations U use nine times the median absolute deviation, so points beyond that
        ' distance get zero weight.
        MAD = 9 * MAD
        Numerator = 0
        Denominator = 0
        SumSquares = 0

        For I = 1 To N
            Dev = Values(I) - Center
            U = Dev / MAD
            Dev *= Dev
            SumSquares += Dev
            ' Only points with |U| < 1 contribute (1-U²)⁴-weighted squares to Numerator and
            ' (1-U²)(1-5U²) to Denominator. SumSquares, by contrast, includes every point.
            If Math.Abs(U) < 1 Then
                U *= U
                Factor = 1 - 5 * U
                W = 1 - U
                Numerator += Dev * W * W * W * W
                Denominator += W * Factor
            End If
        Next I

        If Denominator > 0 Then
            Ratio = N / Denominator
            ' Ratio is N·Numerator/Denominator², and the result is SumSquares/(N-1) divided by
            ' that ratio. This compares the ordinary variance about Center with the weighted one.
            Ratio = Math.Abs(Ratio * (Numerator / Denominator))
            Estimate = (N - 1) * Ratio
            If Estimate > 0 Then
                Estimate = SumSquares / Estimate
            Else
                Estimate = 0
            End If
        Else
            Estimate = 0
        End If

        ' Both work arrays are shrunk to one element before returning.
        ReDim Deviations(0)
        ReDim Index(0)

    End Sub

    Public Sub CriticalValueApproximation(ByRef N As Double, ByRef CriticalA As Double, ByRef CriticalB As Double)

        If N < 2 Then
            CriticalA = 1
            CriticalB = 1
            Exit Sub
        End If

        ' Dividing the natural log by about ln 10 gives log10(N - 1).
        Dim LogN As Double = Math.Log(N - 1) / 2.3025851

        ' Each value is 10 raised to a quadratic in log10(N - 1), plus 0.982. For N = 11, log10 is
        ' 1, so CriticalA = 10^-0.3893 + 0.982 ≈ 1.390 and CriticalB = 10^-0.0748 + 0.982 ≈ 1.824.
        CriticalA = 0.6376 - 1.1535 * LogN + 0.1266 * LogN * LogN
        CriticalA = 10 ^ CriticalA + 0.982

        ' CriticalB switches to a second quadratic from N = 50 upward, while CriticalA uses a
        ' single formula for all N.
        If N < 50 Then
            CriticalB = 1.9065 - 2.5465 * LogN + 0.5652 * LogN * LogN
        Else
            CriticalB = 0.7824 - 1.1021 * LogN + 0.1021 * LogN * LogN
        End If
        CriticalB = 10 ^ CriticalB + 0.982

    End Sub

    Public Function ErrorFunction(ByRef X As Double) As Double

        Dim Result As Double
        Dim Shape As Double
        Dim X2 As Double = X * X

        Shape = 0.5
        ' This uses erf(x) = P(1/2, x²), calling RegularizedGammaP with x² and shape 0.5. Because
        ' x² loses the sign, the sign is restored for negative X.
        Result = RegularizedGammaP(X2, Shape)
        If X < 0 Then
            Result = -Result
        End If

        ErrorFunction = Result

    End Function

    Public Function AdjustedPercentile(ByVal Method As Integer, ByVal Rank As Double, ByVal Count As Double) As Double

        Dim P As Double

        ' Each method turns a rank into a plotting probability. For Rank 1 of Count 4, method 2
        ' gives 0.625/4.25 ≈ 0.147. Any other Method leaves P at 0, which NormalQuantile maps to
        ' -9.
        Select Case Method
            Case 0
                P = Rank / (Count + 1)
            Case 1
                P = (Rank - 0.3175) / (Count + 0.365)
            Case 2
                P = (Rank - 0.375) / (Count + 0.25)
        End Select

        Return NormalQuantile(P)

    End Function

#End Region


End Module
End Namespace
