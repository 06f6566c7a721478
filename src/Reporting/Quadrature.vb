' Integrates a density over an interval with an adaptive integrator, where -1.7E+308 in any
' optional argument marks a value that was not supplied. IntegrateDensity packs the kind and
' parameters into an IntegralEvaluator and calls IntegrateBetween. IntegrateBetween turns missing
' limits into infinities, puts the limits in order and integrates NormalRangeDensity.
' IntegrateWithRetry repeats the whole-line integral until the result is not NaN.
Namespace Reporting
    Module Quadrature
        ''' <summary>
        ''' IntegrateBetween tests only Normal, and every kind, listed here or not, ends up
        ''' integrating NormalRangeDensity.
        ''' </summary>
        Friend Enum DensityKind
            [Default] = 0
            Unit = 1
            Normal = 30
            Decade = 10
            Dozen = 12
            Twenty = 20
            TwentyOne = 21
            TwentyTwo = 22
            TwentyThree = 23

        End Enum
        Public Function IntegrateDensity _
            (ByVal kind As DensityKind, _
            ByVal lowerLimit As Double, _
            ByVal upperLimit As Double, _
            Optional ByVal shape As Double = -1.7E+308, _
            Optional ByVal mean As Double = -1.7E+308, _
            Optional ByVal factor As Double = -1.7E+308, _
            Optional ByVal offset As Double = -1.7E+308, _
            Optional ByVal scale As Double = -1.7E+308, _
            Optional ByVal threshold As Double = -1.7E+308, _
            Optional ByVal weight As Double = -1.7E+308) _
            As Object

            Dim evaluator As New IntegralEvaluator(kind, shape, mean, factor, offset, scale, threshold, weight)
            Return evaluator.IntegrateBetween(lowerLimit, upperLimit)
        End Function
        ''' <summary>
        ''' Both limits are passed as the sentinel, so each attempt integrates over the whole real
        ''' line. Counter starts at 1 and is checked after each call, so there are at most 101
        ''' calls, and the last result is returned even if it is still NaN.
        ''' </summary>
        Public Function IntegrateWithRetry(ByVal shape As Double, ByVal mean As Double) As Double
            Dim counter As Integer = 1
            Dim result As Double
            Do
                result = IntegrateDensity(DensityKind.Normal, _
                                   -1.7E+308, _
                                   -1.7E+308, shape, mean)
                If counter > 100 Then Return result
                If Not Double.IsNaN(result) Then Return result
                counter += 1
            Loop
        End Function

        Friend NotInheritable Class IntegralEvaluator
            ''' <summary>
            ''' Shape and Mean are read by NormalRangeDensity as the count n and the shift w.
            ''' </summary>
            Friend Kind As DensityKind
            Friend Shape As Double
            Friend Mean As Double
            Friend Factor As Double
            Friend Offset As Double
            Friend Scale As Double
            Friend Threshold As Double
            Friend Weight As Double

            Friend Sub New _
              (ByVal densityKind As DensityKind, _
               Optional ByVal shapeValue As Double = -1.7E+308, _
               Optional ByVal meanValue As Double = -1.7E+308, _
               Optional ByVal factorValue As Double = -1.7E+308, _
               Optional ByVal offsetValue As Double = -1.7E+308, _
               Optional ByVal scaleValue As Double = -1.7E+308, _
               Optional ByVal thresholdValue As Double = -1.7E+308, _
               Optional ByVal weightValue As Double = -1.7E+308)
                '-------------------------------------------------------------------------
                Kind = densityKind
                Shape = shapeValue
                Mean = meanValue
                Factor = factorValue
                Offset = offsetValue
                Scale = scaleValue
                Threshold = thresholdValue
                Weight = weightValue

            End Sub

            Friend Function IntegrateBetween _
              (Optional ByVal lowerLimit As Double = -1.7E+308, _
               Optional ByVal upperLimit As Double = -1.7E+308) As Double
                '-------------------------------------------------------------------------
                Dim integrator As New Extreme.Mathematics.Calculus.AdaptiveIntegrator
                Dim lower As Double
                Dim upper As Double
                Dim result As Double
                Try
                    ' A sentinel lower limit becomes negative infinity for every kind, since the
                    ' Select has only Case Else; a sentinel upper limit likewise becomes positive
                    ' infinity.
                    If lowerLimit = -1.7E+308 Then
                        Select Case Kind

                            Case Else
                                lower = Double.NegativeInfinity
                        End Select
                    Else
                        lower = lowerLimit
                    End If
                    If upperLimit = -1.7E+308 Then
                        upper = Double.PositiveInfinity
                    Else
                        upper = upperLimit
                    End If
                    ' Ordering the limits lets callers give them either way round, so reversed
                    ' limits do not produce a negated integral.
                    If lower > upper Then SpecialFunctions.Swap(lower, upper)
                    Dim integrand As Func(Of Double, Double)
                    integrand = AddressOf NormalRangeDensity
                    Select Case Kind
                        Case DensityKind.Normal : integrand = AddressOf NormalRangeDensity
                    End Select
                    result = integrator.Integrate(integrand, lower, upper)
                Catch ex As Exception
                    ' Any exception from the integrator or the integrand comes back as -1.7E+308,
                    ' the same value used to mark missing arguments, and is not rethrown.
                    result = -1.7E+308
                End Try
                Return result
            End Function

            ''' <summary>
            ''' Returns n·φ(x)·(Φ(x) − Φ(x − w))^(n − 1), with n from Shape, w from Mean and Φ from
            ''' DistributionFunctions.NormalCdf. If NormalCdf is the standard normal CDF, the
            ''' integral of this over the whole line is the probability that the range of n standard
            ''' normal draws is at most w. For example, with n = 1 the power is 0, leaving φ(x),
            ''' whose integral is 1.
            ''' </summary>
            Private Function NormalRangeDensity _
                           (ByVal x As Double) As Double

                Dim sampleCount As Double = Me.Shape
                Dim width As Double = Me.Mean
                Dim normConst As Double
                Dim difference As Double
                Dim cdfUpper As Double
                Dim cdfLower As Double
                Dim pdf As Double
                ' 0.3989422804014327 is 1/√(2π), so the next line gives the standard normal
                ' density φ(x).
                normConst = 0.3989422804014327
                pdf = normConst * Math.Exp(-(x ^ 2) / 2)
                cdfUpper = DistributionFunctions.NormalCdf(x)
                cdfLower = DistributionFunctions.NormalCdf(x - width)
                difference = cdfUpper - cdfLower
                Return sampleCount * pdf * difference ^ (sampleCount - 1)
            End Function
        End Class
    End Module
End Namespace
