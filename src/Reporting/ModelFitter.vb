' Fits a Poisson regression by iteratively reweighted least squares and derives dispersion and
' grouping statistics from the fit. BuildDesignMatrix has to run first, because it fills each
' observation's UpperBounds with one column per active model term, and FitPanelModel reads those
' columns through PRs.IXD. FitPanelModel then repeats two steps: it recomputes fitted means,
' residuals and statistics over the active observations, and it calls SolveNewtonStep, which
' replaces PRs.Beta with the next estimate. ComputeScore uses the Upper values left on the
' observations, and EstimateScale tests residuals across term groups.
Namespace Reporting
Module ModelFitter

    Sub FitPanelModel(ByRef ProjVars As AnalysisInput, ByRef PRs As ZENDEZO.PRSubModelType, ByRef Obs() As ReducedParams, ByRef frmpan As ZENDEZO.PanelFrm)
        'Purpose:	Calculates Poisson Regression

        ReDim PRs.Beta(PRs.NumActiveXs)
        Dim X() As Double
        Dim Chi(PRs.NumActiveXs) As Double
        Dim ilogd As Double
        Dim i, j, NumUnique As Integer
        Dim Yi(PRs.NumActiveXs) As Double
        Dim LogLike, popuyi, ActiveXs, Overdisp, SqrtP, Ni, ThetaX As Double
        Dim XX(,) As Double
        Dim XY(ProjVars.CountKind.Total) As Double
        ReDim XX(PRs.NumActiveXs, ProjVars.CountKind.Total)
        ReDim X(ProjVars.CountKind.Total)
        Dim tx As Double
        ' ProjVars.Dispersion is used here as the iteration cap. The check before each solve also
        ' exits once Iterations reaches it, so Dispersion 10 allows at most 10 Newton steps.
        Dim MaxIterations As Integer = CInt(ProjVars.Dispersion)
        PRs.Iterations = 0
        While PRs.Iterations <= MaxIterations
            ChartHelpers.PollForCancel()
            NumUnique = 0
            For i = 1 To PRs.NumActiveXs
                Yi(i) = PRs.Beta(i)
                Chi(i) = 0
            Next i
            Ni = 0
            LogLike = 0
            popuyi = 0
            ProjVars.Threshold = 0
            ProjVars.Exposure = 0
            For j = 1 To ProjVars.CountKind.Total
                ThetaX = 0
                ' Iteration 0 has no coefficients yet, so the fitted mean starts at
                ' (Margin+1)*Kappa for active rows. Rows where Group or Flag is nonzero get 1.
                If PRs.Iterations = 0 Then
                    If Obs(j).Group = 0 And Obs(j).Flag = 0 Then
                        Obs(j).Upper = (Obs(j).Margin + 1.0#) * Obs(j).Kappa
                    Else
                        Obs(j).Upper = 1.0#
                    End If
                Else
                    For i = 1 To PRs.NumActiveXs
                        ThetaX += (PRs.Beta(i) * Obs(j).UpperBounds(PRs.IXD(i)))
                    Next i
                    ' Exp overflows a Double near 709, so at 700 and above the mean is capped at
                    ' 1E+300 instead.
                    If ThetaX < 700.0# Then
                        Obs(j).Upper = System.Math.Exp(ThetaX) * Obs(j).Kappa
                    Else
                        Obs(j).Upper = 1.0E+300
                    End If
                End If
                SqrtP = System.Math.Sqrt(System.Math.Abs(Obs(j).Upper))
                ' Only rows with Group 0 and Flag 0 enter the fit. NumUnique packs them into
                ' consecutive columns of XX, XY and X.
                If Obs(j).Group = 0 And Obs(j).Flag = 0 Then
                    NumUnique += 1
                    If PRs.Iterations = 0 Then
                        ' Target is captured once as the row weight. Later iterations reuse it
                        ' through X.
                        X(NumUnique) = Obs(j).Target
                    End If
                    Obs(j).Rho = Obs(j).Margin - Obs(j).Upper
                    For i = 1 To PRs.NumActiveXs
                        tx = Obs(j).UpperBounds(PRs.IXD(i))
                        ' Scaling each covariate by sqrt(mean) here, and the working response by
                        ' the same factor below, makes SolveNewtonStep's Target-weighted
                        ' cross-products carry weight Target*Upper.
                        XX(i, NumUnique) = SqrtP * tx
                        ' Chi accumulates the weighted score, sum of Target*(y-mu)*x, for each
                        ' active term. Its largest magnitude is the convergence measure.
                        Chi(i) += (Obs(j).Rho * tx * Obs(j).Target)
                    Next i

                    If Obs(j).Upper > 0.0# Then
                        ' Gamma is the Pearson residual (y-mu)/sqrt(mu). Exposure sums its
                        ' weighted square to give the Pearson chi-square.
                        Obs(j).Gamma = Obs(j).Rho / SqrtP
                        ProjVars.Exposure += (Obs(j).Target * Obs(j).Rho * Obs(j).Rho / Obs(j).Upper)
                        Ni += Obs(j).Target
                        LogLike += (Obs(j).Target * Obs(j).Margin * System.Math.Log(Obs(j).Upper))
                        popuyi += (Obs(j).Target * Obs(j).Upper)
                        If Obs(j).Margin = 0.0# Then
                            ilogd = -Obs(j).Rho
                        Else
                            ' ilogd is half the Poisson deviance contribution. When y is 0 the
                            ' y*log(y/mu) term is taken as 0, leaving -Rho, which equals mu.
                            ilogd = Obs(j).Margin * System.Math.Log(Obs(j).Margin / Obs(j).Upper) - Obs(j).Rho
                        End If
                        ProjVars.Threshold += (Obs(j).Target * ilogd)
                        ' Center becomes the signed deviance residual sqrt(2*ilogd), carrying the
                        ' sign of Rho. Abs guards against small negative rounding.
                        Obs(j).Center = System.Math.Sqrt(System.Math.Abs(ilogd + ilogd))
                        If Obs(j).Rho < 0.0# Then Obs(j).Center = -Obs(j).Center
                        If PRs.Iterations > 0 Then
                            ' This is the working response eta + (y-mu)/mu, scaled by sqrt(mu).
                            ' For example, y=3, mu=2, eta=0.69 gives sqrt(2)*(0.5+0.69).
                            XY(NumUnique) = SqrtP * (Obs(j).Rho / Obs(j).Upper + ThetaX)
                        Else
                            ' On the first pass, the starting response is log((Margin+1)/Kappa).
                            XY(NumUnique) = SqrtP * System.Math.Log((Obs(j).Margin + 1.0#) / Obs(j).Kappa)
                        End If
                    Else
                        XY(NumUnique) = 0.0#
                    End If
                Else
                    ' Rows left out of the fit get -1.7E+308 in their residual fields, so they can
                    ' be recognised later.
                    Obs(j).Center = -1.7E+308
                    Obs(j).Gamma = -1.7E+308
                    Obs(j).Rho = -1.7E+308
                End If
            Next j
            ' The log-likelihood is sum Target*y*log(mu), minus sum Target*mu, minus
            ' ProjVars.Location.
            PRs.LogLike = LogLike - popuyi - ProjVars.Location
            StyleMapper.AppendLine(frmpan.RichTextBox_Notes, StringTable.ReadString(1028182) & CStr(PRs.Iterations) & StringTable.ReadString(1191970) & CStr(PRs.LogLike))
            ProjVars.Significance = 0.0#
            For i = 1 To PRs.NumActiveXs
                If System.Math.Abs(Chi(i)) > ProjVars.Significance Then ProjVars.Significance = System.Math.Abs(Chi(i))
            Next i
            ' Convergence requires more than two iterations, so at least three solves happen
            ' unless the cap is reached first.
            If (ProjVars.Significance < ProjVars.Shift And PRs.Iterations > 2) Or System.Math.Abs(PRs.Iterations - ProjVars.Dispersion) < 0.5 Then Exit While
            ' The column and vector sizes follow NumUnique, so entries past it from earlier rows
            ' are ignored.
            SolveNewtonStep(NumUnique, PRs.NumActiveXs, XY, XX, X, PRs.Beta, PRs.XXI, PRs.ier)
            PRs.Iterations += 1
        End While
        ActiveXs = PRs.NumActiveXs
        ' Overdispersion is Pearson chi-square over (total weight minus number of terms), and it
        ' falls back to 1 when there are no degrees of freedom. For example, 30/(20-5) gives 2,
        ' and Width 1 then yields Sensitivity 1/sqrt(2).
        If ActiveXs < Ni Then
            Overdisp = ProjVars.Exposure / (Ni - ActiveXs)
        Else
            Overdisp = 1.0#
        End If
        ProjVars.Eta = Overdisp
        If ProjVars.Width = 1 Then
            If ProjVars.Eta <= 0.0# Then
                ProjVars.Sensitivity = 1.0#
            Else
                ProjVars.Sensitivity = 1.0# / System.Math.Sqrt(ProjVars.Eta)
            End If
        Else
            ProjVars.Sensitivity = 1.0#
        End If
    End Sub

    ''' <summary>
    ''' Solves the weighted normal equations (X'WX)b = X'Wz, with yi as weights. The result is
    ''' written into bb, and xxi is left holding the inverse for later use.
    ''' </summary>
    Sub SolveNewtonStep(ByRef NumUnique As Integer, ByRef FileNXs As Integer, ByRef yy() As Double, ByRef xx(,) As Double, ByRef yi() As Double, ByRef bb() As Double, ByRef xxi(,) As Double, ByRef ier As Integer)
        ' Recopy X Matrix and find X'Y Matrix
        ier = 0
        ' ReDim zeroes xxi and bb, so the sums below start from zero and the previous coefficients
        ' are discarded.
        ReDim xxi(FileNXs, FileNXs)
        Dim Det As Double
        Dim iy, iRow, Col As Integer
        Dim xwy(FileNXs) As Double
        ReDim bb(FileNXs)
        For iy = 1 To NumUnique
            For iRow = 1 To FileNXs
                ' Only the lower triangle is accumulated. The loop that follows mirrors it, so the
                ' matrix is symmetric before inversion.
                For Col = 1 To iRow
                    xxi(iRow, Col) = xxi(iRow, Col) + yi(iy) * xx(iRow, iy) * xx(Col, iy)
                Next Col
                xwy(iRow) = xwy(iRow) + yi(iy) * xx(iRow, iy) * yy(iy)
            Next iRow
        Next iy
        For iRow = 1 To FileNXs
            For Col = 1 To iRow
                xxi(Col, iRow) = xxi(iRow, Col)
            Next Col
        Next iRow
        ' Do invert
        MatrixPrintHelpers.InvertWithDeterminant(xxi, FileNXs, Det, GlobalSettings.ChartScale)
        ' By now xxi holds the inverse, so this multiplication gives the new coefficients.
        MatrixRoutines.MultiplyMatrixVector(0, FileNXs, FileNXs, xxi, xwy, bb)
    End Sub

    ''' <summary>
    ''' When DerivStat is 1, returns the Pearson dispersion from the current fitted means; otherwise
    ''' it returns 1.
    ''' </summary>
    Function ComputeScore(ByRef DerivStat As Integer, ByRef ProjInfoTotal As Integer, ByRef NumVars As Integer, ByRef Obs() As ReducedParams) As Double
        Dim na As Integer
        Dim rr, sum, TX As Double
        If DerivStat = 1 Then
            sum = 0.0#
            Dim popul As Double
            popul = 0.0#
            For na = 1 To ProjInfoTotal
                If Obs(na).Group = 0 And Obs(na).Flag = 0 AndAlso Obs(na).Upper > 0.0# Then
                    sum += Obs(na).Target * (Obs(na).Margin - Obs(na).Upper) * (Obs(na).Margin - Obs(na).Upper) / Obs(na).Upper
                    popul += Obs(na).Target
                End If
            Next na
            rr = NumVars
            ' Zero or negative degrees of freedom give 0 instead of a division. For example,
            ' chi-square 12 with weight 10 and 4 variables gives 2.
            If rr < popul Then
                sum /= (popul - rr)
            Else
                sum = 0.0#
            End If
            TX = sum
        Else
            TX = 1.0#
        End If
        Return TX
    End Function

    ''' <summary>
    ''' Writes one design column per active term for every observation. Inactive terms are skipped,
    ''' so column k counts only the active terms.
    ''' </summary>
    Sub BuildDesignMatrix(ByRef ProjVars As AnalysisInput, ByRef Obs() As ReducedParams)
        If ProjVars.Model.NumXs = 0 Then
            Exit Sub
        End If
        Dim k, i, j, m, n As Integer
        Dim Value As Double
        Dim Contrast As Double
        For m = 1 To ProjVars.CountKind.Total
            ReDim Obs(m).UpperBounds(ProjVars.Model.NumXs)
            ' Stages counts observations and Risk sums their Target weights. Both add to whatever
            ' values they already hold.
            ProjVars.Stages += 1
            ProjVars.Risk += Obs(m).Target
            k = 0
            For i = 1 To ProjVars.Model.NumXs
                With ProjVars.Model.df(i)
                    If .Active = 1 Then
                        k += 1
                        If .NumVars = 0 Then
                            ' A term with no variables is the intercept column, which is 1.
                            Obs(m).UpperBounds(k) = 1.0#
                        Else
                            For j = 1 To .NumVars
                                n = .VarId(j)
                                ' Variables with at most one level use their raw value, offset by
                                ' Intercept. Categorical variables use the contrast for the term's
                                ' level at the observation's category. Multiplying the factors
                                ' builds an interaction, so 2.5 times contrast 1 gives 2.5.
                                If ProjVars.Model.Vars(n).NumLevels <= 1 Then
                                    If j = 1 Then
                                        Value = Obs(m).LowerBounds(n + ProjVars.Model.Intercept)
                                    Else
                                        Value *= Obs(m).LowerBounds(n + ProjVars.Model.Intercept)
                                    End If
                                Else
                                    Contrast = ProjVars.Model.Vars(n).Contrast(.Lvl(j), Obs(m).SampleSizes(n - ProjVars.Strata))
                                    If j = 1 Then
                                        Value = Contrast
                                    Else
                                        Value *= Contrast
                                    End If
                                End If
                            Next j
                            Obs(m).UpperBounds(k) = Value
                        End If
                    End If
                End With
            Next i
        Next m
    End Sub

    ''' <summary>
    ''' Compares residual sums across groups in TermCount against the residual mean square. TermSums
    ''' and TermCounts are added to, not reset, so the caller must pass them zeroed.
    ''' </summary>
    Sub EstimateScale(ByRef Resid() As Double, ByRef NumObs As Integer, ByRef Terms() As RegressionUtilities.TermInfo, ByRef NumTerms As Integer, ByRef TermSums() As Double, ByRef TermCounts() As Integer, ByRef FRatio As Double, ByRef Prob As Double)
        Dim r, x As Integer
        Dim MSE, SSB As Double
        Dim SSE As Double = 0.0#
        For x = 1 To NumObs
            If x Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            SSE += Resid(x) * Resid(x)
            TermSums(Terms(x).TermCount) = TermSums(Terms(x).TermCount) + Resid(x)
            TermCounts(Terms(x).TermCount) = TermCounts(Terms(x).TermCount) + 1
        Next x
        ' This mean square uses NumObs-1 degrees of freedom.
        MSE = SSE / (NumObs - 1)
        SSB = 0.0#
        For r = 1 To NumTerms
            If TermCounts(r) > 0 Then
                ' Each group adds sum squared over count. For example, residuals summing to 4
                ' across 2 observations add 8.
                SSB += TermSums(r) * TermSums(r) / TermCounts(r)
            End If
        Next r
        If MSE > 0.0# Then
            FRatio = SSB / MSE
            ' Prob is the upper tail of a chi-square with NumTerms-1 degrees of freedom, evaluated
            ' at FRatio.
            Prob = 1.0# - DistributionFunctions.ChiSquareCdf(FRatio, NumTerms - 1)
        Else
            FRatio = 0.0#
            Prob = 1.0#
        End If
    End Sub
End Module
End Namespace
