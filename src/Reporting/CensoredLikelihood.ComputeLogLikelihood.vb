Namespace Reporting
    Partial Module CensoredLikelihood

        ''' <summary>
        ''' The log-likelihood of the censored regression at model.B, summed over the rows with a
        ''' positive weight. The response is already on the distribution's scale (FitCensoredRegression
        ''' sets it), the location is the design row times B(1..Nx1) and the scale is B(Nx1 + 1).
        ''' The standardized error is extreme-value for distributions 4, 5 and 8, logistic for 6
        ''' and 7, normal for 1, 2 and 3, as the residual report reads it. Row status (Column):
        ''' 1 failed (density), 0 right-censored (survival), 2 left-censored (distribution
        ''' function), 3 interval-censored between response and upperResponse.
        ''' </summary>
        Public Function ComputeLogLikelihood(ByRef model As AnalysisModels.CensorRegType, ByRef design(,) As Double, ByRef response() As Double, ByRef upperResponse() As Double, ByRef weights() As Double, ByRef observations() As AnalysisModels.CensorObservation) As Double
            Dim sigma As Double = model.B(model.Nx1 + 1)
            Dim total As Double = 0
            Dim location, z, zUpper, term As Double
            Dim obs, param As Integer

            If sigma <= 0 Then Return -1.7E+308
            For obs = 1 To model.N
                If weights(obs) > 0 Then
                    location = 0
                    For param = 1 To model.Nx1
                        location += design(param, obs) * model.B(param)
                    Next param
                    z = (response(obs) - location) / sigma
                    Select Case observations(obs).Column
                        Case 0
                            term = SafeLog(1 - ErrorCdf(model.distribution, z))
                        Case 2
                            term = SafeLog(ErrorCdf(model.distribution, z))
                        Case 3
                            zUpper = (upperResponse(obs) - location) / sigma
                            term = SafeLog(ErrorCdf(model.distribution, zUpper) - ErrorCdf(model.distribution, z))
                        Case Else
                            term = SafeLog(ErrorDensity(model.distribution, z)) - Math.Log(sigma)
                    End Select
                    total += weights(obs) * term
                End If
            Next obs
            Return total
        End Function

        ''' <summary>The distribution function of the standardized error of the given distribution.</summary>
        Private Function ErrorCdf(ByVal distribution As Integer, ByVal z As Double) As Double
            Select Case distribution
                Case 4, 5, 8
                    Return DistributionFunctions.GumbelCdf(z)
                Case 6, 7
                    Return DistributionFunctions.LogisticCdf(z)
                Case Else
                    Return DistributionFunctions.NormalCdf(z)
            End Select
        End Function

        ''' <summary>The density of the standardized error of the given distribution.</summary>
        Private Function ErrorDensity(ByVal distribution As Integer, ByVal z As Double) As Double
            Dim e As Double
            Select Case distribution
                Case 4, 5, 8
                    If z > 300 Then Return 0
                    Return Math.Exp(z - Math.Exp(z))
                Case 6, 7
                    e = Math.Exp(-Math.Abs(z))
                    Return e / ((1 + e) * (1 + e))
                Case Else
                    Return DistributionFunctions.NormalDensity(z)
            End Select
        End Function

        ''' <summary>Log of a probability, with a zero probability held at the smallest Double scale.</summary>
        Private Function SafeLog(ByVal p As Double) As Double
            Return Math.Log(Math.Max(p, 1.0E-300))
        End Function

    End Module
End Namespace
