' Fits a negative binomial regression by maximum likelihood using a Fisher-scoring style loop, and
' also holds a weighted least squares solver and a label-table loader for the same class.
' FitLogLikelihood repeatedly evaluates the log-likelihood, gradient and Hessian over the
' frequency-weighted rows of ObsData. It writes each row's fitted mean and residuals back into
' that row, then steps the parameters. It stops when the relative change in log-likelihood falls
' below MinBetaChange or after MaxIterations + 1 passes. On every pass it writes the deviance and
' the AIC and BIC variants into Model and Modeldata, and appends the log-likelihood to the notes
' box of PFrm.
Option Strict Off
Option Explicit On

Imports ZENDEZO
Imports System.Math
Imports VB = Microsoft.VisualBasic
Namespace Reporting

    Partial Friend NotInheritable Class NegBinomialFitter

#Region " Reports_Blocks "

        '
        '           Fit a negative binomial regression model by maximum likelihood.
        '           Calculate Loglikelihood and its first and second derivatives with respect to parameters
        '
        '   LL , GRAD, HESS get updated recursively
        '

        Private Sub FitLogLikelihood(ByRef Modeldata As NBRegSumType, ByRef Model As NBSubModelType, ByRef ObsData As ModelRow(), ByRef PFrm As PanelFrm)

            ' Beta holds the parameters used in the current pass and BetaNew the proposed next
            ' ones. Slot 0 is the dispersion Lambda, and slots 1..NumActiveXs are the coefficients
            ' for the columns picked through IXD.
            ReDim Model.Beta(Model.NumActiveXs), Model.BetaNew(Model.NumActiveXs)
            Dim PctResp(Modeldata.NumRows.Total) As Double
            Dim NUsed As Integer

            Dim Iter As Integer
            Dim IConverged As Boolean

            Dim LLoldIter As Double
            Dim K, K1, K2, K3, K4, K5 As Integer
            Dim Eta As Double
            Dim DLLA, DLLB, D2LLA, Lambda, InvLambda, InvLambda2, LogLambda As Double
            Dim LLk, LL1, LL2, LL3, LL5, DevPk, StdDev, dfactor, LogDfactor As Double
            Dim i, IX As Integer
            Dim SumY As Double
            Dim DevA, DevB, Ratio1, Ratio2, DigammaSum, Xj, Xk As Double
            Dim Det As Double
            Dim Start As Integer
            Dim Delta() As Double

            For K = 0 To Model.NumActiveXs
                Model.Beta(K) = 0.0
                Model.BetaNew(K) = 0.0
            Next

            ' When AlphaDispFlag is 1 the dispersion is fixed at AlphaDisp and the scoring step
            ' never moves it; otherwise it starts at 1.
            If Modeldata.AlphaDispFlag = 1 Then
                Model.BetaNew(0) = Modeldata.AlphaDisp
            Else
                Model.BetaNew(0) = 1
            End If

            ' The first coefficient starts at 1 and the rest at 0, so the first pass already has a
            ' nonzero linear predictor whenever any column is active.
            If Model.NumActiveXs > 0 Then
                Model.BetaNew(1) = 1
            End If

            LLoldIter = 0.0
            Model.PctDiffLL = 0.0
            IConverged = False
            '-----------------------------------------------------------------------------------

            For Iter = 0 To Modeldata.MaxIterations
                '-----------------------------------------------------------------------------------
                Model.Iterations = Iter

                ' Each pass is evaluated at the parameters proposed by the previous pass.
                For IX = 0 To Model.NumActiveXs
                    Model.Beta(IX) = Model.BetaNew(IX)
                Next

                ChartHelpers.PollForCancel()
                NUsed = 0

                '    Re-Dim the gradient and Hessian matrices
                '
                ReDim Model.Grad(Model.NumActiveXs)
                ' Gradient and Hessian are rebuilt from zero every pass because the row loop only
                ' adds to them.
                ReDim Model.Hess(Model.NumActiveXs, Model.NumActiveXs)
                For K1 = 0 To Model.NumActiveXs
                    Model.Grad(K1) = 0.0
                    For K2 = 0 To Model.NumActiveXs
                        Model.Hess(K1, K2) = 0.0
                    Next
                Next

                ' LLk starts at the stored sum of log factorials of Y, which is subtracted when
                ' the total log-likelihood is formed.
                LLk = Model.SumLogFactorialY
                LL1 = 0.0
                LL2 = 0.0
                LL3 = 0.0
                DevA = 0.0
                DevB = 0.0
                SumY = 0.0
                Modeldata.DevP = 0.0
                Modeldata.Pearson = 0.0

                ' A zero Lambda sets its inverses to 0 instead of dividing by zero, and LogLambda
                ' stays 0 unless Lambda is positive.
                Lambda = Model.Beta(0)
                If Lambda = 0.0 Then
                    InvLambda = 0.0
                    InvLambda2 = 0.0
                Else
                    InvLambda = 1.0 / Lambda
                    InvLambda2 = InvLambda * InvLambda
                End If
                LogLambda = 0.0
                If Lambda > 0.0 Then
                    LogLambda = Log(Lambda)
                End If

                ' Rows are 1-based. Rows flagged by YFlag or TFlag are left out of every sum, and
                ' their residuals get the -1.7E+308 marker.
                For i = 1 To Modeldata.NumRows.Total
                    Eta = 0.0
                    With ObsData(i)
                        Eta = .LogT
                        For K3 = 1 To Model.NumActiveXs
                            Eta += Model.Beta(K3) * .Xe(Model.IXD(K3))
                        Next
                        ' Exp overflows a Double just above 709, so any Eta of 700 or more caps Mu
                        ' at 1E+300; for example, Eta 710 gives Mu 1E+300 rather than infinity.
                        If Eta < 700.0 Then
                            .Mu = Exp(Eta)
                        Else
                            .Mu = 1.0E+300
                        End If
                        ' Square root of the negative binomial variance Mu + Lambda*Mu^2, used to
                        ' scale the Pearson residual; for example, Mu 2 and Lambda 0.5 give
                        ' sqrt(4) = 2.
                        StdDev = Sqrt(Abs(.Mu + Model.Beta(0) * .Mu * .Mu))

                        If .YFlag = 0 And .TFlag = 0 Then
                            NUsed += 1
                            If Model.Iterations = 0 Then
                                PctResp(NUsed) = .F
                            End If
                            .Residual = .Y - .Mu
                            ' F acts as a frequency weight on every sum. SumY accumulates F, not
                            ' Y, and later serves as the sample size in the information criteria.
                            If .Mu > 0.0 Then
                                SumY += .F
                                If StdDev > 0.0 Then
                                    .PearsonResid = .Residual / StdDev
                                Else
                                    .PearsonResid = .Residual
                                End If
                                ' With dfactor = 1 + Lambda*Mu, LL2 collects (Y +
                                ' 1/Lambda)*log(dfactor) and LL3 collects Y*log(Lambda*Mu). Both
                                ' are weighted by F.
                                dfactor = 1.0 + Lambda * .Mu
                                LogDfactor = Log(dfactor)
                                LL1 += .F * LogFactorialSum(.Y, InvLambda)
                                LL2 += .F * (.Y + InvLambda) * LogDfactor
                                LL3 += .F * .Y * (Eta + LogLambda)
                                If .Mu > 0.0 Then
                                    ' DevA and DevB are the two halves of the deviance:
                                    ' Y*log(Y/Mu) and (Y + 1/Lambda)*log((1 + Lambda*Y)/dfactor).
                                    ' A term with a non-positive ratio, such as Y = 0 in DevA, is
                                    ' left out.
                                    Ratio1 = .Y / .Mu
                                    If Ratio1 > 0.0 Then
                                        DevA += .F * .Y * Log(Ratio1)
                                    End If
                                End If
                                If dfactor > 0.0 Then
                                    Ratio2 = (1.0 + Lambda * .Y) / dfactor
                                    If Ratio2 > 0.0 Then
                                        DevB += .F * (.Y + InvLambda) * Log(Ratio2)
                                    End If
                                End If

                                ' Slot 0 takes the dispersion score and curvature. The other slots
                                ' take the coefficient scores and the expected information
                                ' F*x_j*x_k*Mu/dfactor. Hess(0,K) is never filled, so the
                                ' dispersion and the coefficients form separate blocks.
                                For K = 0 To Model.NumActiveXs
                                    Select Case K
                                        Case 0
                                            ' DigammaSum adds 1/(k + 1/Lambda) for k from 0 to
                                            ' Y-1, treating Y as a whole count. Example: Y 3,
                                            ' Lambda 0.5, Mu 2 give DigammaSum 0.5+0.333+0.25 =
                                            ' 1.083 and DLLB = log 2 - 1.083 = -0.390. Then DLLA =
                                            ' -1.561, and the row adds -1.561 + 1/(0.5*2) = -0.561
                                            ' to Grad(0).
                                            DigammaSum = 0.0
                                            If .Y > 0.0 Then
                                                For K4 = 0 To CInt(.Y - 1.0)
                                                    DigammaSum += 1.0 / (K4 + InvLambda)
                                                Next
                                            End If
                                            DLLB = LogDfactor - DigammaSum
                                            DLLA = DLLB * InvLambda2
                                            If Lambda > 0.0 And dfactor > 0.0 Then
                                                Model.Grad(0) += .F * (DLLA + (.Y - .Mu) / (Lambda * dfactor))
                                            End If
                                            ' The dispersion curvature is the squared score part
                                            ' plus Mu/(Lambda^2*dfactor), weighted by F.
                                            D2LLA = DLLA * DLLA
                                            If dfactor > 0.0 Then
                                                D2LLA += .Mu * InvLambda2 / dfactor
                                            End If
                                            Model.Hess(0, 0) += .F * D2LLA
                                        Case Else
                                            Xj = .Xe(Model.IXD(K))
                                            Model.Grad(K) += .F * Xj * ((.Y - .Mu) / dfactor)
                                            ' Only the upper triangle is computed, and each entry
                                            ' is mirrored at once into the lower one.
                                            For K5 = K To Model.NumActiveXs
                                                Xk = .Xe(Model.IXD(K5))
                                                If dfactor > 0.0 Then
                                                    Model.Hess(K, K5) += .F * Xj * Xk * .Mu / dfactor
                                                    Model.Hess(K5, K) = Model.Hess(K, K5)
                                                End If
                                            Next
                                    End Select
                                Next

                                ' For Y = 0 the Y*log term is taken as 0. The signed square root
                                ' of twice this piece is the deviance residual, negative when the
                                ' raw residual is.
                                If .Y = 0.0 Then
                                    DevPk = -.Residual
                                Else
                                    DevPk = .Y * Log(.Y / .Mu) - .Residual
                                End If
                                Modeldata.DevP = Modeldata.DevP + .F * DevPk
                                .DevianceResid = Sqrt(Abs(DevPk + DevPk))
                                If .Residual < 0.0 Then
                                    .DevianceResid = -.DevianceResid
                                End If
                            End If
                        Else
                            .DevianceResid = -1.7E+308
                            .PearsonResid = -1.7E+308
                            .Residual = -1.7E+308
                        End If
                    End With
                Next

                Model.LogLike = LL1 - LLk - LL2 + LL3

                ' The first pass only records a baseline. Later passes converge when |old -
                ' new|/|new| drops below MinBetaChange; for example, going from -120.0 to -119.9
                ' gives 0.00083. A zero log-likelihood skips the test.
                If Model.Iterations = 0 Then
                    LLoldIter = Model.LogLike
                    Model.PctDiffLL = Abs(Model.LogLike)
                ElseIf Model.LogLike <> 0.0 Then
                    Model.PctDiffLL = Abs((LLoldIter - Model.LogLike) / Model.LogLike)
                    If Model.PctDiffLL < Modeldata.MinBetaChange Then
                        IConverged = True
                    End If
                    LLoldIter = Model.LogLike
                End If

                ' Deviance/2 + LogLike gives the saturated-model log-likelihood. It is only set
                ' when neither value equals the -1.7E+308 marker.
                Model.Deviance = 2 * (DevA - DevB)
                Model.LogLikeMax = -1.7E+308
                If Model.Deviance <> -1.7E+308 And Model.LogLike <> -1.7E+308 Then
                    Model.LogLikeMax = Model.Deviance / 2 + Model.LogLike
                    Modeldata.LogLikeMax = Model.LogLikeMax
                End If
                ' The criteria count NumActiveXs parameters and use SumY as the sample size. With
                ' no weighted rows they are all set to the -1.7E+308 marker.
                Model.AIC1 = -2 * (Model.LogLike - Model.NumActiveXs)
                If SumY > 0.0 Then
                    Model.AICn = Model.AIC1 / SumY
                    Model.BIC_R = Model.Deviance - (SumY - Model.NumActiveXs) * Log(SumY)
                    Model.BIC_L = -2 * Model.LogLike + Model.NumActiveXs * Log(SumY)
                    Model.BIC_Q = -2 * (Model.LogLike - Model.NumActiveXs * Log(Model.NumActiveXs)) / SumY
                Else
                    Model.AICn = -1.7E+308
                    Model.BIC_R = -1.7E+308
                    Model.BIC_L = -1.7E+308
                    Model.BIC_Q = -1.7E+308
                End If

                ' Iteration History

                StyleMapper.AppendLine(PFrm.RichTextBox_Notes, StringTable.ReadString(1028182) + CStr(Model.Iterations) _
                    + StringTable.ReadString(1113132) + CStr(Model.LogLike))

                LL5 = LL1 - LLk - LL2 + LL3

                '...Get the Inverse of the Hessian (information matrix)
                ReDim Model.HessInv(Model.NumActiveXs, Model.NumActiveXs)
                ' The coefficient block of the Hessian is copied into HessInv with row and column
                ' 0 zeroed, then inverted over NumActiveXs slots.
                For K1 = 1 To Model.NumActiveXs
                    Model.HessInv(K1, 0) = 0.0
                    Model.HessInv(0, K1) = 0.0
                    For K2 = 1 To Model.NumActiveXs
                        Model.HessInv(K1, K2) = Model.Hess(K1, K2)
                    Next
                Next
                MatrixPrintHelpers.InvertWithDeterminant(Model.HessInv, Model.NumActiveXs, Det, (GlobalSettings.ChartScale))

                ' The dispersion is inverted on its own as a scalar. When it is free (flag 0) its
                ' entry becomes 1/Hess(0,0), or 0 if that curvature is not positive; when it is
                ' fixed (flag 1) the entry is 0.
                Select Case Modeldata.AlphaDispFlag
                    Case 0
                        If Model.Hess(0, 0) > 0.0 Then
                            Model.HessInv(0, 0) = 1.0 / Model.Hess(0, 0)
                        Else
                            Model.HessInv(0, 0) = 0.0
                        End If
                    Case 1
                        Model.HessInv(0, 0) = 0.0
                End Select

                ' Scoring step for the parameters
                Start = Modeldata.AlphaDispFlag
                ' Delta = HessInv * Grad, starting from a freshly zeroed array each pass. Start
                ' skips slot 0 when the dispersion is fixed, and Delta(0) is forced to 0 in that
                ' case as well.
                ReDim Delta(Model.NumActiveXs)
                For K1 = Start To Model.NumActiveXs
                    For K2 = Start To Model.NumActiveXs
                        Delta(K1) += Model.HessInv(K1, K2) * Model.Grad(K2)
                    Next
                Next
                If Modeldata.AlphaDispFlag = 1 Then
                    Delta(0) = 0.0
                End If
                ' BetaNew still equals Beta at this point, so this moves each parameter by exactly
                ' its step.
                For K = 0 To Model.NumActiveXs
                    Model.BetaNew(K) += Delta(K)
                Next
                ' Abs keeps the dispersion non-negative for the next pass's Log(Lambda) and
                ' 1/Lambda.
                Model.BetaNew(0) = Abs(Model.BetaNew(0))

                ' The step is applied before exiting, so on convergence BetaNew is one step past
                ' the Beta that the reported LogLike belongs to.
                If IConverged Then
                    Exit For
                End If
            Next

        End Sub

        ''' <summary>
        ''' Forms X'WX and X'WY over rows 1..N and predictors 1..NX, with X indexed as X(predictor,
        ''' row), then sets Beta = (X'WX)^-1 * X'WY. Index 0 of each array is left at zero.
        ''' </summary>
        Private Sub AccumulateNormalEquations(ByRef N As Integer, ByRef NX As Integer, ByRef Y() As Double, ByRef X(,) As Double,
                                             ByRef Wt() As Double, ByRef Beta() As Double, ByRef XtWX(,) As Double, ByRef IErr As Integer)

            ' Weighted least squares: Beta = Inverse(X'WX) * X'WY
            IErr = 0
            ReDim XtWX(NX, NX)
            Dim Det As Double
            Dim XtWY(NX) As Double
            ReDim Beta(NX)
            Dim i, j, k As Integer

            ' Only the lower triangle k <= j is summed. The loop after it mirrors that triangle so
            ' the matrix is symmetric before inversion.
            For i = 1 To N
                For j = 1 To NX
                    For k = 1 To j
                        XtWX(j, k) = XtWX(j, k) + Wt(i) * X(j, i) * X(k, i)
                    Next
                    XtWY(j) = XtWY(j) + Wt(i) * X(j, i) * Y(i)
                Next
            Next

            For j = 1 To NX
                For k = 1 To j
                    XtWX(k, j) = XtWX(j, k)
                Next
            Next

            ' After this call XtWX is used as the inverse in the product below, and that is what
            ' the caller receives back through the ByRef argument.
            MatrixPrintHelpers.InvertWithDeterminant(XtWX, NX, Det, (GlobalSettings.ChartScale))
            MatrixRoutines.MultiplyMatrixVector(0, NX, NX, XtWX, XtWY, Beta)

        End Sub

        ''' <summary>
        ''' Fills the label table from StringTable by numeric keys. Slots 26 to 28 become empty
        ''' strings, while slots 0 and 29 to 34 stay Nothing after the ReDim.
        ''' </summary>
        Private Sub InitializeMessageTable()
            ReDim _labelTexts(37)
            _labelTexts(1) = StringTable.ReadString(1276188)
            _labelTexts(2) = StringTable.ReadString(1276245)
            _labelTexts(3) = StringTable.ReadString(891120)
            _labelTexts(4) = StringTable.ReadString(891163)
            _labelTexts(5) = StringTable.ReadString(891226)
            _labelTexts(6) = StringTable.ReadString(889941)
            _labelTexts(7) = StringTable.ReadString(891277)
            _labelTexts(8) = StringTable.ReadString(891302)
            _labelTexts(9) = StringTable.ReadString(891337)
            _labelTexts(10) = StringTable.ReadString(882182)
            _labelTexts(11) = StringTable.ReadString(579115)
            _labelTexts(12) = StringTable.ReadString(891386)
            _labelTexts(13) = StringTable.ReadString(822308)
            _labelTexts(14) = StringTable.ReadString(891479)
            _labelTexts(15) = StringTable.ReadString(889878)
            _labelTexts(16) = StringTable.ReadString(680020)
            _labelTexts(17) = StringTable.ReadString(891514)
            _labelTexts(18) = StringTable.ReadString(587377)
            _labelTexts(19) = StringTable.ReadString(14010)
            _labelTexts(20) = StringTable.ReadString(655556)
            _labelTexts(21) = StringTable.ReadString(655587)
            _labelTexts(22) = StringTable.ReadString(891539)
            _labelTexts(23) = StringTable.ReadString(660632)
            _labelTexts(24) = StringTable.ReadString(771688)
            _labelTexts(25) = StringTable.ReadString(368778)
            _labelTexts(26) = ""
            _labelTexts(27) = ""
            _labelTexts(28) = ""
            _labelTexts(35) = StringTable.ReadString(883250)
            _labelTexts(36) = StringTable.ReadString(891674)
            _labelTexts(37) = StringTable.ReadString(1113283)
        End Sub

#End Region
    End Class

End Namespace
