' Fits a count regression by Newton-Raphson, builds weighted least-squares estimates, and fills
' the report row labels, all as members of GeoRegCode. FitNewtonRaphson keeps the dispersion in
' Beta(0) and the coefficients in Beta(1..NumActiveXs). Each pass copies BetaNew into Beta, walks
' every observation to write per-row residuals back into Obs and accumulate likelihood sums,
' gradient and Hessian, then inverts the Hessian and adds the step to BetaNew. Fit statistics in
' SubModel and RegSum are overwritten on every pass, so after the loop they describe the last Beta
' evaluated. BuildNormalEquations and InitializeLabels stand apart and share no working state with
' the fit.
Namespace ZENDEZO
    Partial Public NotInheritable Class GeoRegCode

        ''' <summary>
        ''' Obs rows are 1-based up to RegSum.NumRows.Total. Target weights each row, Margin is the
        ''' observed count, Sigma is an offset added to the linear predictor, and
        ''' UpperBounds(SubModel.IXD(j)) holds active predictor j. The method writes Upper, Rho,
        ''' Gamma and Delta back into every row.
        ''' </summary>
        Private Sub FitNewtonRaphson(ByRef RegSum As GeoRegSumType, ByRef SubModel As GeoSubModelType, ByRef Obs() As Reporting.ObservationRow, ByRef Panel As PanelFrm)
            Dim MaxIter As Integer
            Dim B As Integer
            Dim NumUniqueRows As Integer
            Dim L As Integer
            Dim Mu As Double
            Dim LL1 As Double
            Dim LLFactor As Double
            Dim SumLogFactY As Double
            Dim SumYLogMu As Double
            Dim SumY_MuD_Mu As Double
            Dim SumLogY_Less_YmnsD_Y As Double
            Dim SumY_LogY_Mu As Double
            Dim SumLogMu As Double
            Dim SumP As Double
            Dim Xsv As Double
            Dim X As Double
            Dim Inv_X As Double
            Dim c1 As Double
            Dim LogC1 As Double
            Dim XX1 As Double
            Dim XX2 As Double
            Dim Xprime As Double
            Dim J0 As Double
            Dim Z0 As Double
            Dim Z1 As Double
            Dim PX As Double
            Dim H1X As Double
            Dim ZX1 As Double
            Dim ZX2 As Double
            Dim Det As Double
            Dim I1 As Integer
            Dim I1X As Integer
            Dim I2X As Integer
            Dim JX As Integer
            Dim Alpha_New() As Double

            ' Both arrays run 0..NumActiveXs; index 0 is the dispersion and the rest are
            ' coefficients.
            ReDim SubModel.Beta(SubModel.NumActiveXs)
            ReDim SubModel.BetaNew(SubModel.NumActiveXs)
            Dim ObsWeight(RegSum.NumRows.Total) As Double
            ' Initialize
            For L = 0 To SubModel.NumActiveXs
                SubModel.Beta(L) = 0.0
                SubModel.BetaNew(L) = 0.0
            Next L
            ' Start values: when AlphaDispFlag is 1 the dispersion comes from RegSum.AlphaDisp and
            ' later stays fixed, otherwise it starts at 1.0. The first coefficient starts at 1.0
            ' and the others at zero.
            If RegSum.AlphaDispFlag = 1 Then
                SubModel.BetaNew(0) = RegSum.AlphaDisp
            Else
                SubModel.BetaNew(0) = 1.0
            End If
            If SubModel.NumActiveXs > 0 Then SubModel.BetaNew(1) = 1.0
            LL1 = 0.0
            SubModel.PctDiffLL = 0.0
            Dim FlagConverge As Boolean = False

            ' Makes at most MaxIterations + 1 passes, and Iterations records the pass index, so 0
            ' marks the first pass.
            For MaxIter = 0 To RegSum.MaxIterations
                SubModel.Iterations = MaxIter
                For L = 0 To SubModel.NumActiveXs
                    SubModel.Beta(L) = SubModel.BetaNew(L)
                Next L
                Reporting.ChartHelpers.PollForCancel()
                NumUniqueRows = 0
                ' Grad and Hess are reallocated each pass, so their sums never carry over from the
                ' previous Beta.
                ReDim SubModel.Grad(SubModel.NumActiveXs)
                ReDim SubModel.Hess(SubModel.NumActiveXs, SubModel.NumActiveXs)
                For L = 0 To SubModel.NumActiveXs
                    SubModel.Grad(L) = 0.0
                    For JX = 0 To SubModel.NumActiveXs
                        SubModel.Hess(L, JX) = 0.0
                    Next JX
                Next L

                SumLogFactY = SubModel.SumLogFactorialY
                SumYLogMu = 0.0
                SumY_MuD_Mu = 0.0
                SumY_LogY_Mu = 0.0
                SumLogY_Less_YmnsD_Y = 0.0
                SumLogMu = 0.0
                SumP = 0.0

                RegSum.DevP = 0.0
                RegSum.Pearson = 0.0

                ' X is 1/alpha and Inv_X is 1/alpha^2, so alpha 0.5 gives X = 2 and Inv_X = 4. A
                ' zero dispersion sets both to 0 instead of dividing, and J0 = log(alpha) is only
                ' taken for a positive alpha.
                Xsv = SubModel.Beta(0)
                If Xsv = 0.0 Then
                    X = 0.0
                    Inv_X = 0.0
                Else
                    X = (1.0) / Xsv
                    Inv_X = X * X
                End If
                J0 = 0.0
                If Xsv > 0.0 Then J0 = Math.Log(Xsv)
                ' *** START LOOPING THRU DATA ROWS ***
                For I1 = 1 To RegSum.NumRows.Total
                    Mu = 0.0
                    Mu = Obs(I1).Sigma
                    ' Check for Overflows
                    For JX = 1 To SubModel.NumActiveXs
                        Mu = Mu + SubModel.Beta(JX) * Obs(I1).UpperBounds(SubModel.IXD(JX))
                    Next JX
                    ' Exp overflows a Double just above 709, so a predictor of 700 or more is
                    ' capped at 1e300. A predictor of 2 gives Upper ≈ 7.389.
                    If Mu < 700 Then
                        Obs(I1).Upper = Math.Exp(Mu)
                    Else
                        Obs(I1).Upper = 1.0E+300
                    End If
                    ' Xprime is sqrt(mu + alpha*mu^2), the negative binomial standard deviation.
                    ' With mu ≈ 7.389 and alpha 0.5 it is about 5.89.
                    Xprime = Math.Sqrt(Math.Abs(Obs(I1).Upper + SubModel.Beta(0) * Obs(I1).Upper * Obs(I1).Upper))
                    ' Only rows with Group and Flag both 0 enter the sums. Every other row gets
                    ' the -1.7E+308 sentinel in its residual fields.
                    If Obs(I1).Group = 0 And Obs(I1).Flag = 0 Then
                        NumUniqueRows = NumUniqueRows + 1
                        ' ObsWeight is filled only on the first pass and is indexed by the running
                        ' count of included rows, not by I1.
                        If SubModel.Iterations = 0 Then ObsWeight(NumUniqueRows) = Obs(I1).Target
                        ' Rho is the raw residual y - mu, and Gamma divides it by Xprime. For y =
                        ' 3 and mu ≈ 7.389, Rho ≈ -4.389 and Gamma ≈ -0.745.
                        Obs(I1).Rho = Obs(I1).Margin - Obs(I1).Upper
                        If Obs(I1).Upper > 0.0 Then
                            ' SumP totals the weights of rows with a positive fitted value and
                            ' later serves as the sample size for AICn and the BIC values.
                            SumP = SumP + Obs(I1).Target
                            If Xprime > 0.0 Then
                                Obs(I1).Gamma = Obs(I1).Rho / Xprime
                            Else
                                Obs(I1).Gamma = Obs(I1).Rho
                            End If
                            ' c1 = 1 + alpha*mu, about 4.694 in the example. Its log is shared by
                            ' the likelihood and the dispersion gradient.
                            c1 = 1.0 + Xsv * Obs(I1).Upper
                            LogC1 = Math.Log(c1)
                            SumYLogMu = SumYLogMu + Obs(I1).Target * SumLogFactorial(Obs(I1).Margin, X)
                            SumY_MuD_Mu = SumY_MuD_Mu + Obs(I1).Target * (Obs(I1).Margin + X) * LogC1
                            ' Adding J0 makes y*(Mu + J0) equal y*log(alpha*mu).
                            SumY_LogY_Mu = SumY_LogY_Mu + Obs(I1).Target * Obs(I1).Margin * (Mu + J0)
                            If Obs(I1).Upper > 0.0 Then
                                ' XX1 = y/mu and XX2 = (1 + alpha*y)/c1 feed the deviance. The
                                ' positivity checks drop zero counts, whose y*log(y/mu) term
                                ' counts as 0.
                                XX1 = Obs(I1).Margin / Obs(I1).Upper
                                If (XX1) > 0.0 Then
                                    SumLogY_Less_YmnsD_Y = SumLogY_Less_YmnsD_Y + Obs(I1).Target * Obs(I1).Margin * Math.Log(XX1)
                                End If
                            End If
                            If c1 > 0.0 Then
                                XX2 = (1.0 + Xsv * Obs(I1).Margin) / (c1)
                                If XX2 > 0.0 Then
                                    SumLogMu = SumLogMu + Obs(I1).Target * (Obs(I1).Margin + X) * Math.Log(XX2)
                                End If
                            End If

                            ' Compute Gradient and Hessian
                            For JX = 0 To SubModel.NumActiveXs
                                I1X = JX
                                ' Index 0 is the dispersion. Z0 sums 1/(k + 1/alpha) for k =
                                ' 0..y-1, so y = 3 and alpha 0.5 give 1/2 + 1/3 + 1/4 ≈ 1.083.
                                ' Then Z1 ≈ 1.546 - 1.083 = 0.463 and PX = Z1*4 ≈ 1.852.
                                If I1X = 0 Then
                                    Z0 = 0.0
                                    If Obs(I1).Margin > 0.0 Then
                                        For I2X = 0 To Obs(I1).Margin - 1
                                            Z0 = Z0 + 1 / (I2X + X)
                                        Next I2X
                                    End If
                                    Z1 = LogC1 - Z0
                                    PX = Z1 * Inv_X
                                    If Xsv > 0.0 And c1 > 0.0 Then
                                        SubModel.Grad(0) = SubModel.Grad(0) + Obs(I1).Target * (PX + (Obs(I1).Margin - Obs(I1).Upper) / (Xsv * c1))
                                    End If
                                    H1X = PX * PX
                                    If c1 > 0.0 Then H1X = H1X + Obs(I1).Upper * Inv_X / c1
                                    SubModel.Hess(0, 0) = SubModel.Hess(0, 0) + Obs(I1).Target * H1X
                                Else
                                    ' Each coefficient adds w*x_j*(y - mu)/c1 to the gradient and
                                    ' w*x_j*x_k*mu/c1 to the Hessian. Only entries from I1X onward
                                    ' are computed, then mirrored, and the dispersion row and
                                    ' column get no cross terms.
                                    ZX1 = Obs(I1).UpperBounds(SubModel.IXD(I1X))
                                    SubModel.Grad(I1X) = SubModel.Grad(I1X) + Obs(I1).Target * ZX1 * ((Obs(I1).Margin - Obs(I1).Upper) / c1)
                                    For I2X = I1X To SubModel.NumActiveXs
                                        ZX2 = Obs(I1).UpperBounds(SubModel.IXD(I2X))
                                        If c1 > 0.0 Then
                                            SubModel.Hess(I1X, I2X) = SubModel.Hess(I1X, I2X) + Obs(I1).Target * ZX1 * ZX2 * Obs(I1).Upper / c1
                                            SubModel.Hess(I2X, I1X) = SubModel.Hess(I1X, I2X)
                                        End If
                                    Next I2X
                                End If
                            Next JX
                            ' Z1 is reused as the unit deviance y*log(y/mu) - (y - mu), which
                            ' reduces to mu when y = 0. DevP sums it weighted, and Delta is
                            ' sqrt(2*Z1) carrying the sign of Rho.
                            If Obs(I1).Margin = 0.0 Then
                                Z1 = -Obs(I1).Rho
                            Else
                                Z1 = Obs(I1).Margin * Math.Log(Obs(I1).Margin / Obs(I1).Upper) - Obs(I1).Rho
                            End If
                            RegSum.DevP = RegSum.DevP + Obs(I1).Target * Z1
                            Obs(I1).Delta = Math.Sqrt(Math.Abs(Z1 + Z1))
                            If Obs(I1).Rho < 0.0 Then Obs(I1).Delta = -Obs(I1).Delta
                        End If
                    Else
                        Obs(I1).Delta = -1.7E+308
                        Obs(I1).Gamma = -1.7E+308
                        Obs(I1).Rho = -1.7E+308
                    End If
                Next I1
                SubModel.LogLike = SumYLogMu - SumLogFactY - SumY_MuD_Mu + SumY_LogY_Mu
                ' The first pass only records a baseline. Later passes take |(previous -
                ' current)/current|, so moving from -100 to -99.95 gives 0.0005. A value below
                ' MinBetaChange sets FlagConverge, yet this pass's step is still applied before
                ' the loop exits. A log-likelihood of exactly 0 leaves PctDiffLL and LL1
                ' unchanged.
                If SubModel.Iterations = 0 Then
                    LL1 = SubModel.LogLike
                    SubModel.PctDiffLL = Math.Abs(SubModel.LogLike)
                ElseIf SubModel.LogLike <> 0.0 Then
                    SubModel.PctDiffLL = (LL1 - SubModel.LogLike) / SubModel.LogLike
                    SubModel.PctDiffLL = Math.Abs(SubModel.PctDiffLL)
                    If SubModel.PctDiffLL < RegSum.MinBetaChange Then FlagConverge = True
                    LL1 = SubModel.LogLike
                End If

                ' Deviance
                SubModel.Deviance = 2.0 * (SumLogY_Less_YmnsD_Y - SumLogMu)
                SubModel.LogLikeMax = -1.7E+308
                If (SubModel.Deviance <> -1.7E+308) And (SubModel.LogLike <> -1.7E+308) Then
                    SubModel.LogLikeMax = SubModel.Deviance / 2.0 + SubModel.LogLike
                    RegSum.LogLikeMax = SubModel.LogLikeMax
                End If

                ' NumActiveXs serves as the parameter count. When SumP is not positive, the
                ' criteria scaled by SumP get the sentinel instead.
                SubModel.AIC1 = -2.0 * (SubModel.LogLike - SubModel.NumActiveXs)
                If SumP > 0.0 Then
                    SubModel.AICn = SubModel.AIC1 / SumP
                    SubModel.BIC_R = SubModel.Deviance - (SumP - SubModel.NumActiveXs) * Math.Log(SumP)
                    SubModel.BIC_L = -2 * SubModel.LogLike + SubModel.NumActiveXs * Math.Log(SumP)
                    SubModel.BIC_Q = -2 * (SubModel.LogLike - SubModel.NumActiveXs * Math.Log(SubModel.NumActiveXs)) / SumP
                Else
                    SubModel.AICn = -1.7E+308
                    SubModel.BIC_R = -1.7E+308
                    SubModel.BIC_L = -1.7E+308
                    SubModel.BIC_Q = -1.7E+308
                End If

                ' Appends one line per pass with the iteration number and log-likelihood to the
                ' panel's notes.
                Reporting.StyleMapper.AppendLine(Panel.RichTextBox_Notes, Reporting.StringTable.ReadString(1028182) & SubModel.Iterations & Reporting.StringTable.ReadString(1113132) & SubModel.LogLike)

                ' Compute Covariance Matrix for Betas
                LLFactor = SumYLogMu - SumLogFactY - SumY_MuD_Mu + SumY_LogY_Mu
                ' Only the coefficient block is copied and row and column 0 are zeroed, so the
                ' dispersion is stepped separately from the coefficients. The block is passed to
                ' InvertWithDeterminant with size NumActiveXs.
                ReDim SubModel.HessInv(SubModel.NumActiveXs, SubModel.NumActiveXs)
                For JX = 1 To SubModel.NumActiveXs
                    SubModel.HessInv(JX, 0) = 0.0
                    SubModel.HessInv(0, JX) = 0.0
                    For I1X = 1 To SubModel.NumActiveXs
                        SubModel.HessInv(JX, I1X) = SubModel.Hess(JX, I1X)
                    Next I1X
                Next JX
                Reporting.MatrixPrintHelpers.InvertWithDeterminant(SubModel.HessInv, SubModel.NumActiveXs, Det, Reporting.GlobalSettings.ChartScale)

                ' If fixed dispersion, overwrite 1,1 with 0
                If RegSum.AlphaDispFlag <> 0 Then
                    If RegSum.AlphaDispFlag = 1 Then SubModel.HessInv(0, 0) = 0.0
                Else
                    If SubModel.Hess(0, 0) > 0.0 Then
                        SubModel.HessInv(0, 0) = (1.0) / SubModel.Hess(0, 0)
                    Else
                        SubModel.HessInv(0, 0) = 0.0
                    End If
                End If

                ' Compute New Beta; Note that Grad and HessInv contain
                ' current funcion values; the new Beta is obtained by
                ' using this inverse to multiply times the Gradient
                ' and adding it to the previous iteration's estimates.
                B = RegSum.AlphaDispFlag
                ' B is the first index stepped, so flag 1 skips the dispersion. With flag 0 the
                ' zeroed cross terms reduce its step to HessInv(0,0)*Grad(0).
                ReDim Alpha_New(SubModel.NumActiveXs)
                For I1X = B To SubModel.NumActiveXs
                    For I2X = B To SubModel.NumActiveXs
                        Alpha_New(I1X) = Alpha_New(I1X) + SubModel.HessInv(I1X, I2X) * SubModel.Grad(I2X)
                    Next I2X
                Next I1X
                If RegSum.AlphaDispFlag = 1 Then Alpha_New(0) = 0.0
                ' The step goes into BetaNew, and Beta only picks it up at the top of the next
                ' pass.
                For JX = 0 To SubModel.NumActiveXs
                    SubModel.BetaNew(JX) = SubModel.BetaNew(JX) + Alpha_New(JX)
                Next JX
                ' Convergence Control Both
                SubModel.BetaNew(0) = Math.Abs(SubModel.BetaNew(0))
                If FlagConverge = True Then Exit For
            Next MaxIter
        End Sub

        ''' <summary>
        ''' Builds and solves the weighted normal equations
        ''' </summary>
        Private Sub BuildNormalEquations(ByRef NumRows As Integer, ByRef NumVars As Integer, ByRef YVec() As Double, ByRef XMat(,) As Double, ByRef ObsWeights() As Double, ByRef BetaVec() As Double, ByRef CovMat(,) As Double, ByRef ModRank As Integer)
            Dim I0 As Integer
            Dim J1 As Integer
            Dim J2 As Integer

            ' ModRank is only reset here.
            ModRank = 0
            ' ReDim replaces the caller's arrays with zeroed ones indexed 0..NumVars. Index 0 is
            ' left out of the sums.
            ReDim CovMat(NumVars, NumVars)
            Dim Det As Double
            Dim CVec(NumVars) As Double
            ReDim BetaVec(NumVars)

            ' XMat is indexed (variable, row) and everything is 1-based. Only the lower triangle
            ' of the weighted cross-product is accumulated, alongside the weighted X'y vector.
            For I0 = 1 To NumRows
                For J1 = 1 To NumVars
                    For J2 = 1 To J1
                        CovMat(J1, J2) = CovMat(J1, J2) + ObsWeights(I0) * XMat(J1, I0) * XMat(J2, I0)
                    Next J2
                    CVec(J1) = CVec(J1) + ObsWeights(I0) * XMat(J1, I0) * YVec(I0)
                Next J1
            Next I0

            ' Mirrors the lower triangle so the matrix is symmetric before inversion.
            For J1 = 1 To NumVars
                For J2 = 1 To J1
                    CovMat(J2, J1) = CovMat(J1, J2)
                Next J2
            Next J1

            ' With one variable, unit weights, x = 1,2 and y = 2,4, the sums are 5 and 10, giving
            ' a coefficient of 2 once the 5 is inverted and multiplied by the vector.
            Reporting.MatrixPrintHelpers.InvertWithDeterminant(CovMat, NumVars, Det, Reporting.GlobalSettings.ChartScale)
            Reporting.MatrixRoutines.MultiplyMatrixVector(0, NumVars, NumVars, CovMat, CVec, BetaVec)
        End Sub

        ' Form Text for Documentation
        Private Sub InitializeLabels()
            ' Entries 0 and 29 through 34 stay Nothing, and 26 through 28 are fixed text rather
            ' than table lookups.
            ReDim ReportRowLabels(37)
            ReportRowLabels(1) = Reporting.StringTable.ReadString(1113169)
            ReportRowLabels(2) = Reporting.StringTable.ReadString(1113210)
            ReportRowLabels(3) = Reporting.StringTable.ReadString(891120)
            ReportRowLabels(4) = Reporting.StringTable.ReadString(891163)
            ReportRowLabels(5) = Reporting.StringTable.ReadString(891226)
            ReportRowLabels(6) = Reporting.StringTable.ReadString(889941)
            ReportRowLabels(7) = Reporting.StringTable.ReadString(891277)
            ReportRowLabels(8) = Reporting.StringTable.ReadString(891302)
            ReportRowLabels(9) = Reporting.StringTable.ReadString(891337)
            ReportRowLabels(10) = Reporting.StringTable.ReadString(882182)
            ReportRowLabels(11) = Reporting.StringTable.ReadString(579115)
            ReportRowLabels(12) = Reporting.StringTable.ReadString(891386)
            ReportRowLabels(13) = Reporting.StringTable.ReadString(822308)
            ReportRowLabels(14) = Reporting.StringTable.ReadString(891479)
            ReportRowLabels(15) = Reporting.StringTable.ReadString(889878)
            ReportRowLabels(16) = Reporting.StringTable.ReadString(680020)
            ReportRowLabels(17) = Reporting.StringTable.ReadString(891514)
            ReportRowLabels(18) = Reporting.StringTable.ReadString(587377)
            ReportRowLabels(19) = Reporting.StringTable.ReadString(14010)
            ReportRowLabels(20) = Reporting.StringTable.ReadString(655556)
            ReportRowLabels(21) = Reporting.StringTable.ReadString(655587)
            ReportRowLabels(22) = Reporting.StringTable.ReadString(891539)
            ReportRowLabels(23) = Reporting.StringTable.ReadString(660632)
            ReportRowLabels(24) = Reporting.StringTable.ReadString(771688)
            ReportRowLabels(25) = Reporting.StringTable.ReadString(368778)
            ReportRowLabels(26) = "Where b = lim (b1/b0) as b0 --> 0.0, J unknown"
            ReportRowLabels(27) = "Where b = lim (1/b1) as b1 --> 0, J unknown"
            ReportRowLabels(28) = "Where ln(Y+1) = a + e, J unknown"
            ReportRowLabels(35) = Reporting.StringTable.ReadString(883250)
            ReportRowLabels(36) = Reporting.StringTable.ReadString(891674)
            ReportRowLabels(37) = Reporting.StringTable.ReadString(1113283)
        End Sub

    End Class
End Namespace
