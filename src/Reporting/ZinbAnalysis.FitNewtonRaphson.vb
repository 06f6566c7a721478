' Fits a zero-inflated negative binomial regression by Newton-Raphson and fills the caption
' strings for its report. The fit uses one parameter vector: index 0 is the dispersion alpha,
' indices 1..RegNG are the count-model coefficients and RegNG+1..RegNG+RegNE are the logit
' coefficients of the zero-inflation model. Each iteration makes one weighted pass over the rows
' to build the log-likelihood, gradient and Hessian, and writes fitted values and residuals back
' into the row arrays. It then inverts the negated Hessian and takes one step. Results stay in the
' sub-model and summary records passed by reference.
Imports ZENDEZO
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class ZinbAnalysis

        ''' <summary>
        ''' Rows are read from index 1 to Models(0).NumRows.Total in both arrays. datNeg supplies
        ''' the inflation offset and covariates. zdatNeg supplies the count offset and covariates,
        ''' the response (Margin) and the row weight (Target). Both arrays receive the fitted
        ''' inflation odds (Epsilon) and count mean (Xi).
        ''' </summary>
        Private Sub FitNewtonRaphson(ByRef defRegSummary As ZINBRegSumType, ByRef defSubModel As ZINBSubModelType, ByRef zdatNeg() As ObservationRow2, ByRef datNeg() As ObservationRow2, ByRef panFrm As PanelFrm)

            'This routine runs the NR-algorithm until it converges or the number of
            '  iterations is reached.  It returns BetaNew and all the factors needed
            '  to do inference
            Dim J As Integer
            Dim K As Integer
            Dim J1 As Integer
            Dim K1 As Integer
            Dim I As Integer
            Dim Iter As Integer
            Dim JX As Integer
            Dim RegNG As Integer
            Dim RegNE As Integer
            Dim NGE As Integer
            Dim StartIdx As Integer
            Dim PrevLogLike As Double
            Dim Converged As Boolean

            Dim Alpha As Double
            Dim theta As Double
            Dim LgAlpha As Double
            Dim AlphaSq As Double
            Dim AlphaMu As Double
            Dim OnePlusAlphaMu As Double
            Dim PowTheta As Double
            Dim ProbZeroNB As Double
            Dim LogOnePlusAlphaMu As Double
            Dim InflateTerm As Double
            Dim IY As Double
            Dim EtaInflate As Double
            Dim MuInflate As Double
            Dim EtaCount As Double
            Dim Mu As Double
            Dim DTrig As Double
            Dim XB2 As Double
            Dim XB3 As Double
            Dim SumExposure As Double
            Dim LLZeroObs As Double
            Dim LLLogGamma As Double
            Dim LLCountObs As Double
            Dim LLInflate As Double

            Dim GradMuZero As Double
            Dim HessMuNum As Double
            Dim HessMuDen As Double
            Dim HessMuZero As Double
            Dim GradInflZero As Double
            Dim HessInflNum As Double
            Dim HessInflDen As Double
            Dim HessInflZero As Double
            Dim CrossNum As Double
            Dim CrossZero As Double
            Dim AlphaMuTerm As Double
            Dim AlphaMuNum As Double
            Dim AlphaMuDen As Double
            Dim AlphaMuZero As Double
            Dim AlphaInflNum As Double
            Dim AlphaInflDen As Double
            Dim AlphaInflZero As Double
            Dim AlphaAlphaNum1 As Double
            Dim AlphaAlphaNum2 As Double
            Dim AlphaAlphaNum3 As Double
            Dim AlphaAlphaDen As Double

            Dim SumFac As Double
            Dim SumLogTerms As Double
            Dim SumDiff As Double
            Dim JJ As Double
            Dim LgFact As Double
            Dim GradMuNonZero As Double
            Dim HessMuNonZero As Double
            Dim AlphaNZNum As Double
            Dim AlphaNZDen As Double
            Dim AlphaNZ As Double

            Dim XValDat() As Double
            Dim XVal() As Double
            Dim DeltaBeta() As Double

            ' NGE is the number of regression coefficients, so the loops below treat parameters as
            ' indices 0..NGE, with alpha first.
            RegNG = defRegSummary.Models(0).NumXs
            RegNE = defRegSummary.Models(1).NumXs
            NGE = RegNG + RegNE

            'Set all elements of the parameter vector and hessian
            'Array to zero
            ReDim defSubModel.Beta(defSubModel.NumActiveXs)
            ReDim defSubModel.BetaNew(defSubModel.NumActiveXs)
            ReDim defSubModel.Hess(defSubModel.NumActiveXs, defSubModel.NumActiveXs)

            For J = 0 To defSubModel.NumActiveXs
                defSubModel.Beta(J) = 0.0
                defSubModel.BetaNew(J) = 0.0
                For K = 0 To defSubModel.NumActiveXs
                    defSubModel.Hess(J, K) = 0.0
                Next K
            Next J

            'Set the starting value for the alpha parameter
            'Set the initial values for the intercepts
            If defRegSummary.AlphaDispFlag = 1 Then
                ' With AlphaDispFlag = 1 the given dispersion is used and held fixed for the whole
                ' fit; otherwise alpha starts at 0.2 and is estimated.
                defSubModel.BetaNew(0) = defRegSummary.AlphaDisp
            Else
                defSubModel.BetaNew(0) = 0.2
            End If

            ' Only the first coefficient of each block starts at 0.5; every other coefficient
            ' starts at 0.
            If RegNG > 0 Then defSubModel.BetaNew(1) = 0.5
            If RegNE > 0 Then defSubModel.BetaNew(RegNG + 1) = 0.5

            ' PrevLogLike is only read after pass 0 has replaced it, so its starting 0 never
            ' enters a convergence test.
            PrevLogLike = 0.0
            defSubModel.PctDiffLL = 0.0

            'Initialize error-managment-variables
            Converged = False

            'Start the iterations
            For Iter = 0 To CInt(defRegSummary.MaxIterations)

                ' The upper bound is inclusive, so up to MaxIterations+1 passes run. Iterations
                ' keeps the 0-based pass index.
                defSubModel.Iterations = Iter

                ' Beta is the point where this pass evaluates derivatives. BetaNew is the point
                ' the step below advances, so the two are equal at this moment.
                For J = 0 To defSubModel.NumActiveXs
                    defSubModel.Beta(J) = defSubModel.BetaNew(J)
                Next J

                ' Polled once per pass, before the row loop.
                ChartHelpers.PollForCancel()

                'Initialize the gradient vector and hessian matrix to zero before
                'calculating the first and second order partials
                ReDim defSubModel.Grad(defSubModel.NumActiveXs)
                ReDim defSubModel.Hess(defSubModel.NumActiveXs, defSubModel.NumActiveXs)
                For J = 0 To defSubModel.NumActiveXs
                    defSubModel.Grad(J) = 0.0
                    For K = 0 To defSubModel.NumActiveXs
                        defSubModel.Hess(J, K) = 0.0
                    Next K
                Next J

                SumExposure = 0.0
                defRegSummary.DevP = 0.0
                defRegSummary.Pearson = 0.0

                ' Negative alpha cannot come from the step, because BetaNew(0) is forced
                ' non-negative at the end of each pass. The only non-positive case here is exactly
                ' 0.
                Alpha = defSubModel.Beta(0)
                ' Guards the division when alpha is 0. PowTheta then takes its limit exp(mu), so
                ' the NegBin zero probability is the Poisson exp(-mu).
                If Alpha = 0.0 Then
                    theta = 0.0
                Else
                    theta = 1.0 / Alpha
                End If
                LgAlpha = 0.0
                ' LgAlpha stays 0 when alpha is not positive. In the count log-likelihood it then
                ' multiplies nothing useful, and the Poisson branch takes over.
                If Alpha > 0.0 Then LgAlpha = Log(Alpha)

                LLZeroObs = 0.0
                LLLogGamma = 0.0
                LLCountObs = 0.0
                LLInflate = 0.0

                ' Target weights every likelihood, gradient and Hessian contribution of a row.
                ' SumExposure totals these weights for AICn.
                For I = 1 To defRegSummary.Models(0).NumRows.Total
                    SumExposure = SumExposure + datNeg(I).Target

                    'Linear predictor of the zero-inflation model
                    EtaInflate = datNeg(I).Sigma
                    ' The inflation predictor is the datNeg offset plus Beta(RegNG+J) times the
                    ' covariate that IndexMap(J) selects from datNeg. XValDat keeps these values
                    ' for the derivative loops.
                    ReDim XValDat(RegNE)
                    For J = 1 To RegNE
                        XValDat(J) = datNeg(I).UpperBounds(defSubModel.IndexMap(J))
                        EtaInflate = EtaInflate + defSubModel.Beta(J + RegNG) * XValDat(J)
                    Next J
                    'Check for overflow before computing exp(EtaInflate)
                    If EtaInflate < 700.0 Then
                        ' Exp overflows Double just above 709, so the value is capped at 1E+300
                        ' from 700 up. For example, EtaInflate = 800 gives MuInflate = 1E+300
                        ' rather than infinity.
                        MuInflate = Exp(EtaInflate)
                    Else
                        MuInflate = 1.0E+300
                    End If

                    ' MuInflate is the odds exp(eta) of a structural zero, not a probability. The
                    ' logistic probability is derived from it below.
                    zdatNeg(I).Epsilon = MuInflate
                    datNeg(I).Epsilon = MuInflate

                    'Linear predictor of the NegBin model
                    EtaCount = zdatNeg(I).Sigma
                    ' The count predictor is the zdatNeg offset plus Beta(J) times covariates read
                    ' through the same IndexMap. XVal keeps them for the derivatives.
                    ReDim XVal(RegNG)
                    For J = 1 To RegNG
                        XVal(J) = zdatNeg(I).UpperBounds(defSubModel.IndexMap(J))
                        EtaCount = EtaCount + defSubModel.Beta(J) * XVal(J)
                    Next J
                    'Check for overflow before computing exp(EtaCount)
                    If EtaCount < 700.0 Then
                        Mu = Exp(EtaCount)
                    Else
                        Mu = 1.0E+300
                    End If

                    zdatNeg(I).Xi = Mu
                    datNeg(I).Xi = Mu

                    ' PowTheta is (1+alpha*mu)^(1/alpha), so ProbZeroNB is the negative binomial
                    ' probability of a zero count. InflateTerm, odds*PowTheta+1, is the common
                    ' denominator of the zero-row derivatives.
                    AlphaSq = Alpha * Alpha
                    AlphaMu = Alpha * Mu
                    OnePlusAlphaMu = 1.0 + AlphaMu
                    PowTheta = If(Alpha = 0.0, Exp(Mu), OnePlusAlphaMu ^ theta)
                    ProbZeroNB = 1.0 / PowTheta
                    LogOnePlusAlphaMu = Log(Abs(OnePlusAlphaMu))
                    InflateTerm = MuInflate * PowTheta + 1.0
                    ' -1.7E+308 in Margin marks a missing response. In that case the residuals
                    ' below get the same marker.
                    IY = zdatNeg(I).Margin

                    'Inflation probability, conditional mean, variance and residuals
                    With zdatNeg(I)
                        ' Eta is the inflation probability and Zeta the ZINB mean mu*(1-pi). Psi
                        ' is its variance and Gamma the Pearson residual. Example: odds 1 gives
                        ' Eta 0.5; mu 2 gives Zeta 1; alpha 0.2 gives Psi = 1*(1+2*(0.5+0.2)) =
                        ' 2.4.
                        .Eta = .Epsilon / (1.0 + .Epsilon)
                        .Zeta = .Xi * (1.0 - .Eta)
                        .Psi = .Zeta * (1.0 + .Xi * (.Eta + defSubModel.Beta(0)))
                        .Omega = Sqrt(Abs(.Psi))
                        If IY <> -1.7E+308 Then
                            .Rho = IY - .Zeta
                            If .Omega > 0.0 Then
                                .Gamma = .Rho / .Omega
                            Else
                                .Gamma = -1.7E+308
                            End If
                        Else
                            .Rho = -1.7E+308
                            .Gamma = -1.7E+308
                        End If
                    End With

                    DTrig = (MuInflate + 1.0) * (MuInflate + 1.0)
                    ' Every row pays -log(1+odds), which is log(1-pi) for a count row and the
                    ' shared denominator for a zero row. LLInflate is therefore subtracted once at
                    ' the end.
                    LLInflate = LLInflate + zdatNeg(I).Target * Log(1.0 + MuInflate)
                    'Find derivatives wrt the zero-inflation coefficients
                    XB2 = MuInflate / (MuInflate + 1.0)
                    For J1 = 1 To RegNE
                        K = J1 + RegNG 'Adjust index of beta vector
                        defSubModel.Grad(K) = defSubModel.Grad(K) - zdatNeg(I).Target * XB2 * XValDat(J1)
                    Next J1
                    XB3 = MuInflate / DTrig
                    For J1 = 1 To RegNE
                        J = J1 + RegNG 'Adjust index of beta vector
                        For K1 = 1 To RegNE
                            K = K1 + RegNG 'Adjust index of beta vector
                            defSubModel.Hess(J, K) = defSubModel.Hess(J, K) - zdatNeg(I).Target * XValDat(J1) * XValDat(K1) * XB3
                        Next K1
                    Next J1

                    ' A zero count adds log(odds + p0). Together with the shared -log(1+odds) this
                    ' gives log(pi + (1-pi)*p0). Example: odds 1, mu 2, alpha 0.2 give p0 =
                    ' 1/1.4^5 ≈ 0.186, so the net term is log(1.186/2) = log(0.593).
                    If IY = 0.0 Then
                        LLZeroObs = LLZeroObs + zdatNeg(I).Target * Log(MuInflate + ProbZeroNB)
                        ' This is the alpha score of a zero row. It is added even when alpha is
                        ' fixed, because the step discards the alpha component in that case.
                        defSubModel.Grad(0) = defSubModel.Grad(0) + zdatNeg(I).Target * (OnePlusAlphaMu * LogOnePlusAlphaMu - AlphaMu) / (OnePlusAlphaMu * (MuInflate * PowTheta + 1.0) * AlphaSq)

                        'Find derivatives wrt the NegBin coefficients
                        GradMuZero = -Mu * ProbZeroNB / OnePlusAlphaMu / (MuInflate + ProbZeroNB)
                        HessMuNum = Mu * ((Mu - 1.0) * MuInflate * PowTheta - 1.0)
                        HessMuDen = (OnePlusAlphaMu * InflateTerm) ^ 2.0
                        HessMuZero = HessMuNum / HessMuDen
                        ' The chain rule through log(mu) = eta makes each count coefficient's
                        ' contribution the scalar derivative times its covariate, XVal(J), or
                        ' XVal(J)*XVal(K) for the Hessian.
                        For J = 1 To RegNG
                            defSubModel.Grad(J) = defSubModel.Grad(J) + zdatNeg(I).Target * GradMuZero * XVal(J)
                            For K = 1 To RegNG
                                defSubModel.Hess(J, K) = defSubModel.Hess(J, K) + zdatNeg(I).Target * XVal(J) * XVal(K) * HessMuZero
                            Next K
                        Next J

                        'Find derivatives wrt the zero-inflation coefficients
                        GradInflZero = MuInflate / (MuInflate + ProbZeroNB)
                        ' These terms are added on top of the all-row -p*x terms above, giving the
                        ' full inflation derivatives for a zero row.
                        HessInflNum = MuInflate * PowTheta
                        HessInflDen = InflateTerm ^ 2.0
                        HessInflZero = HessInflNum / HessInflDen
                        For J = 1 To RegNE
                            J1 = J + RegNG 'Adjust index of beta vector
                            defSubModel.Grad(J1) = defSubModel.Grad(J1) + zdatNeg(I).Target * GradInflZero * XValDat(J)
                            For K = 1 To RegNE
                                K1 = K + RegNG 'Adjust index of beta vector
                                defSubModel.Hess(J1, K1) = defSubModel.Hess(J1, K1) + zdatNeg(I).Target * XValDat(J) * XValDat(K) * HessInflZero
                            Next K
                        Next J

                        'Cross derivatives of the two sets of coefficients
                        CrossNum = Mu * MuInflate * PowTheta / OnePlusAlphaMu
                        CrossZero = CrossNum / InflateTerm ^ 2.0
                        ' Each mixed count/inflation entry is mirrored right after it is updated,
                        ' so both triangles of Hess stay equal.
                        For J = 1 To RegNG
                            For K = 1 To RegNE
                                K1 = K + RegNG 'Adjust index of beta vector
                                defSubModel.Hess(J, K1) = defSubModel.Hess(J, K1) + zdatNeg(I).Target * XVal(J) * XValDat(K) * CrossZero
                                defSubModel.Hess(K1, J) = defSubModel.Hess(J, K1)
                            Next K
                        Next J

                        'Cross derivatives of alpha and the NegBin coefficients
                        AlphaMuTerm = Alpha * MuInflate * PowTheta + MuInflate * PowTheta + Alpha
                        ' Only zero rows produce a nonzero count/inflation cross term. For count
                        ' rows, the log(1-pi) piece does not depend on the count coefficients.
                        AlphaMuNum = Alpha * Mu * AlphaMuTerm - MuInflate * OnePlusAlphaMu ^ (1.0 + theta) * LogOnePlusAlphaMu
                        AlphaMuDen = AlphaSq * OnePlusAlphaMu * OnePlusAlphaMu * (MuInflate * PowTheta + 1.0) ^ 2.0
                        AlphaMuZero = AlphaMuNum / AlphaMuDen
                        For J = 1 To RegNG
                            defSubModel.Hess(J, 0) = defSubModel.Hess(J, 0) + zdatNeg(I).Target * XVal(J) * Mu * AlphaMuZero
                            defSubModel.Hess(0, J) = defSubModel.Hess(J, 0)
                        Next J

                        'Cross derivatives of alpha and the zero-inflation coefficients
                        AlphaInflNum = MuInflate * OnePlusAlphaMu ^ (theta - 1.0) * (OnePlusAlphaMu * LogOnePlusAlphaMu - Alpha * Mu)
                        AlphaInflDen = AlphaSq * (MuInflate * PowTheta + 1.0) ^ 2.0
                        AlphaInflZero = AlphaInflNum / AlphaInflDen
                        For J = 1 To RegNE
                            J1 = J + RegNG 'Adjust index of beta vector
                            ' This contribution is subtracted, unlike the count/alpha cross term
                            ' above. The mirrored copy keeps Hess symmetric.
                            defSubModel.Hess(J1, 0) = defSubModel.Hess(J1, 0) - zdatNeg(I).Target * XValDat(J) * AlphaInflZero
                            defSubModel.Hess(0, J1) = defSubModel.Hess(J1, 0)
                        Next J

                        'Second derivative wrt alpha
                        AlphaAlphaNum1 = AlphaSq * Mu * (2.0 * MuInflate * PowTheta + Mu * MuInflate * PowTheta + 3.0 * Alpha * Mu * (MuInflate * PowTheta + 1.0) + 2.0)
                        AlphaAlphaNum2 = MuInflate * OnePlusAlphaMu ^ (2.0 + theta) * (LogOnePlusAlphaMu * LogOnePlusAlphaMu)
                        AlphaAlphaNum3 = 2.0 * Alpha * OnePlusAlphaMu * LogOnePlusAlphaMu * (MuInflate * PowTheta + Mu * MuInflate * PowTheta + Alpha * Mu * (MuInflate * PowTheta + 1.0) + 1.0)
                        AlphaAlphaDen = AlphaSq * AlphaSq * OnePlusAlphaMu * OnePlusAlphaMu * (MuInflate * PowTheta + 1.0) ^ 2.0
                        defSubModel.Hess(0, 0) = defSubModel.Hess(0, 0) + zdatNeg(I).Target * (AlphaAlphaNum1 + AlphaAlphaNum2 - AlphaAlphaNum3) / AlphaAlphaDen
                    Else
                        ' SumFac and SumDiff hold the first and second alpha derivatives of the
                        ' lgamma difference that SumLogTerms accumulates. SumFac is -sum
                        ' 1/(alpha*(1+alpha*j)) and SumDiff is sum
                        ' (2*alpha*j+1)/(alpha*(1+alpha*j))^2.
                        SumFac = 0.0
                        SumLogTerms = 0.0
                        SumDiff = 0.0
                        ' Runs y times and, unless alpha is 0, adds log(j+theta) for j = 0..y-1, which equals
                        ' lgamma(y+theta) - lgamma(theta). For example, y=3 and theta=2 give log 2
                        ' + log 3 + log 4. CInt rounds, so y is treated as a whole count.
                        For JX = 0 To CInt(IY - 1.0)
                            JJ = AlphaSq * JX + Alpha
                            SumFac = SumFac - 1.0 / JJ
                            If Alpha <> 0.0 Then SumLogTerms = SumLogTerms + Log(JX + theta)
                            SumDiff = SumDiff + (2.0 * Alpha * JX + 1.0) / (JJ * JJ)
                        Next JX
                        'Find summation of the log of the factorial of y
                        LgFact = 0.0
                        ' LgFact is log(y!); for example y = 3 gives log 1 + log 2 + log 3 = log
                        ' 6.
                        For JX = 1 To CInt(IY)
                            LgFact = LgFact + Log(JX)
                        Next JX
                        LLLogGamma = LLLogGamma + zdatNeg(I).Target * SumLogTerms
                        ' These are the remaining negative binomial log-pmf terms: y*log(alpha*mu)
                        ' - (y+theta)*log(1+alpha*mu) - log(y!). When alpha is 0 the theta term is
                        ' replaced by -mu, the Poisson form.
                        LLCountObs = LLCountObs + zdatNeg(I).Target * (IY * LgAlpha + IY * EtaCount - IY * LogOnePlusAlphaMu - If(Alpha = 0.0, Mu, theta * LogOnePlusAlphaMu) - LgFact)
                        'Calculate Derivatives of the log-likelihood
                        'wrt the regression coeff.
                        defSubModel.Grad(0) = defSubModel.Grad(0) + zdatNeg(I).Target * (LogOnePlusAlphaMu / AlphaSq + SumFac + (IY - Mu) / (Alpha * OnePlusAlphaMu))

                        ' For a positive count the count score is (y-mu)/(1+alpha*mu) per
                        ' covariate. The curvature is mu*(1+alpha*y)/(1+alpha*mu)^2, subtracted in
                        ' the loop.
                        GradMuNonZero = (IY - Mu) / OnePlusAlphaMu
                        HessMuNonZero = Mu * (1.0 + Alpha * IY) / (OnePlusAlphaMu * OnePlusAlphaMu)
                        For J = 1 To RegNG
                            defSubModel.Grad(J) = defSubModel.Grad(J) + zdatNeg(I).Target * GradMuNonZero * XVal(J)
                            defSubModel.Hess(J, 0) = defSubModel.Hess(J, 0) + zdatNeg(I).Target * XVal(J) * Mu * (Mu - IY) / (OnePlusAlphaMu * OnePlusAlphaMu)
                            defSubModel.Hess(0, J) = defSubModel.Hess(J, 0)
                            For K = 1 To RegNG
                                defSubModel.Hess(J, K) = defSubModel.Hess(J, K) - zdatNeg(I).Target * XVal(J) * XVal(K) * HessMuNonZero
                            Next K
                        Next J

                        ' The closed-form alpha curvature of the count row plus SumDiff gives the
                        ' full d2/dalpha2 of the row's log-likelihood.
                        AlphaNZNum = Alpha * ((2.0 - 2.0 * Alpha * IY) * Mu + 3.0 * Alpha * Mu * Mu - IY) - 2.0 * (OnePlusAlphaMu * OnePlusAlphaMu) * LogOnePlusAlphaMu
                        AlphaNZDen = Alpha * Alpha * Alpha * OnePlusAlphaMu * OnePlusAlphaMu
                        AlphaNZ = AlphaNZNum / AlphaNZDen
                        defSubModel.Hess(0, 0) = defSubModel.Hess(0, 0) + zdatNeg(I).Target * (AlphaNZ + SumDiff)
                    End If
                Next I

                'Prepare the Hessian for inversion
                For J = 0 To NGE
                    For K = 0 To NGE
                        defSubModel.Hess(J, K) = -defSubModel.Hess(J, K)
                    Next K
                Next J
                'Hold alpha fixed when the dispersion is given
                If defRegSummary.AlphaDispFlag = 1 Then
                    ' When alpha is fixed, its row and column are cleared and the diagonal set to
                    ' 1. The matrix stays invertible, and alpha does not affect the other
                    ' coefficients' step or variances.
                    For J = 1 To NGE
                        defSubModel.Hess(J, 0) = 0.0
                        defSubModel.Hess(0, J) = 0.0
                    Next J
                    defSubModel.Hess(0, 0) = 1.0
                End If
                'Calculate the inverse of the Hessian matrix. This
                'matrix contains the regression coeff. variance-covariance
                'matrix as well as the variance of the dispersion parameter.
                ShiftAndInvertMatrix(NGE, defSubModel.Hess, defSubModel.HessInv)

                'Calculate the log likelihood function
                defSubModel.LogLike = LLZeroObs + LLLogGamma + LLCountObs - LLInflate

                ' Pass 0 only records the baseline. Later passes compare the relative change, e.g.
                ' -100 then -99 gives |(-100+99)/-99| ≈ 0.0101, against MinBetaChange. An exactly
                ' zero log-likelihood skips the test and leaves PrevLogLike unchanged.
                If defSubModel.Iterations = 0 Then
                    PrevLogLike = defSubModel.LogLike
                    defSubModel.PctDiffLL = Abs(defSubModel.LogLike)
                ElseIf defSubModel.LogLike <> 0.0 Then
                    defSubModel.PctDiffLL = Abs((PrevLogLike - defSubModel.LogLike) / defSubModel.LogLike)
                    If defSubModel.PctDiffLL < defRegSummary.MinBetaChange Then Converged = True
                    'Store the current LL in PrevLogLike to test next time.
                    PrevLogLike = defSubModel.LogLike
                End If

                'Calculate some global information
                defSubModel.AIC1 = -2.0 * (defSubModel.LogLike - defSubModel.NumActiveXs)
                ' AIC1 uses NumActiveXs as its parameter penalty. AICn scales it per unit of total
                ' weight and is set to the -1.7E+308 marker when the weights do not sum to a
                ' positive value.
                If SumExposure > 0.0 Then
                    defSubModel.AICn = defSubModel.AIC1 / SumExposure
                Else
                    defSubModel.AICn = -1.7E+308
                End If

                ' Each pass appends its index and log-likelihood to the notes box as a progress
                ' line.
                StyleMapper.AppendLine(panFrm.RichTextBox_Notes, StringTable.ReadString(1028182) & defSubModel.Iterations & StringTable.ReadString(1191970) & defSubModel.LogLike)

                'This is the NR algorithm
                StartIdx = defRegSummary.AlphaDispFlag

                ' ReDim gives a fresh zero-filled step vector, so entries the loop skips stay 0.
                ReDim DeltaBeta(defSubModel.NumActiveXs)

                ' StartIdx is 1 when alpha is fixed, so the alpha row and column of HessInv are
                ' left out of the step entirely.
                For J = StartIdx To defSubModel.NumActiveXs
                    For K = StartIdx To defSubModel.NumActiveXs
                        DeltaBeta(J) = DeltaBeta(J) + defSubModel.HessInv(J, K) * defSubModel.Grad(K)
                    Next K
                Next J
                If defRegSummary.AlphaDispFlag = 1 Then
                    DeltaBeta(0) = 0.0
                End If

                ' BetaNew still equals Beta at this point, so this sets BetaNew to Beta plus the
                ' Newton step.
                For J = 0 To defSubModel.NumActiveXs
                    defSubModel.BetaNew(J) = defSubModel.BetaNew(J) + DeltaBeta(J)
                Next J

                'Use abs value
                defSubModel.BetaNew(0) = Abs(defSubModel.BetaNew(0))

                ' The exit comes after the step, so on convergence BetaNew is one step past the
                ' Beta at which Hess, HessInv and LogLike were computed.
                If Converged Then Exit For

            Next Iter

        End Sub

#Region " Help Text "

        ''' <summary>
        ''' _outputHeaders is resized to 0..37 and filled at indices 1..28 and 35..37 only. Index 0
        ''' and 29..34 are left as Nothing for other code to fill or skip.
        ''' </summary>
        Private Sub InitCaptions()
            ReDim _outputHeaders(37)
            _outputHeaders(1) = StringTable.ReadString(1412196)
            _outputHeaders(2) = StringTable.ReadString(1276245)
            _outputHeaders(3) = StringTable.ReadString(891120)
            _outputHeaders(4) = StringTable.ReadString(891163)
            _outputHeaders(5) = StringTable.ReadString(891226)
            _outputHeaders(6) = StringTable.ReadString(889941)
            _outputHeaders(7) = StringTable.ReadString(891277)
            _outputHeaders(8) = StringTable.ReadString(891302)
            _outputHeaders(9) = StringTable.ReadString(891337)
            _outputHeaders(10) = StringTable.ReadString(882182)
            _outputHeaders(11) = StringTable.ReadString(579115)
            _outputHeaders(12) = StringTable.ReadString(891386)
            _outputHeaders(13) = StringTable.ReadString(822308)
            _outputHeaders(14) = StringTable.ReadString(891479)
            _outputHeaders(15) = StringTable.ReadString(889878)
            _outputHeaders(16) = StringTable.ReadString(680020)
            _outputHeaders(17) = StringTable.ReadString(891514)
            _outputHeaders(18) = StringTable.ReadString(769760)
            _outputHeaders(19) = StringTable.ReadString(1412281)
            _outputHeaders(20) = StringTable.ReadString(1412306)
            _outputHeaders(21) = StringTable.ReadString(770339)
            _outputHeaders(22) = StringTable.ReadString(660632)
            _outputHeaders(23) = StringTable.ReadString(655556)
            _outputHeaders(24) = StringTable.ReadString(655587)
            _outputHeaders(25) = StringTable.ReadString(1412337)
            _outputHeaders(26) = StringTable.ReadString(368778)
            ' This literal and the next continue a formula text built from the preceding entries.
            ' The vbLf ends this line of the formula.
            _outputHeaders(27) = "              phi)*Log(mu(i)+phi), if y(i) > 0" & vbLf
            _outputHeaders(28) = "where eta(i) and p(i) are functions of data and regression coefficients and xx = phi/(phi+mu(i))."
            _outputHeaders(35) = StringTable.ReadString(883250)
            _outputHeaders(36) = StringTable.ReadString(891674)
            _outputHeaders(37) = StringTable.ReadString(1113283)
        End Sub

#End Region

    End Class

End Namespace
