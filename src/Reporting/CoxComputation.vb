' Fits a weighted Cox proportional hazards model and derives baseline survival and residuals from
' it, over a 1-based array of observation records. SortByTime puts included rows first in
' ascending time order, with events ahead of censored rows within a tie, and stores each tie
' block's bounds in Row1/Row2 and its event weight in DT. Each later routine walks the data one
' block at a time by jumping to Row2. Its risk set is the non-excluded rows from the block start
' on whose entry time Time0 is not after the block time. BuildDesignMatrix fills XDiff, FitModel
' iterates through ComputeLikelihoodDerivatives, and ComputeResiduals reads the H0 values that
' ComputeBaselineHazard sets.
Namespace Reporting

    Module CoxComputation

        ' This subroutine computes the residuals
        Public Sub ComputeResiduals(ByRef Mc As CoxModels.AnalysisData, ByRef CData() As CoxModels.CoxRegDataType, ByRef Md As CoxModels.CoxModelType, ByRef Fs As ZENDEZO.PanelFrm)

            ' If there are no residuals, simply return
            If (Mc.ResidualsNeeded = 0) Then Return

            ' Locals
            Dim H As Double
            Dim I, ii, jj, jr, RowX, NumXD As Integer
            Dim Denom, Temp, W, X As Double
            Dim Xtemp() As Double

            ' Initialize variables
            RowX = Mc.EventColumn

            ' Set Variables
            NumXD = Md.NumActiveXs

            ' Allocate Memory For Storing Data
            ReDim Md.MaxResidS(NumXD)
            ' One running maximum per active covariate, indexed from 1 like ResidS and ResidSS.
            ReDim Md.MaxResidSS(NumXD)

            I = 0
            Do

                ' New time values only
                jr = I + 1
                ' Row2 is the last sorted row sharing this row's time, set by SortByTime, so each
                ' pass handles one whole tie block jr..I; a zero Row2 makes the row its own block.
                If (CData(jr).Row2 > 0) Then
                    I = CData(jr).Row2
                Else
                    I = jr
                End If

                ' Get time for this jump time
                X = CData(jr).Time
                ' Denom and Xtemp rebuild the same weighted risk-set sums as the Breslow pass of
                ' ComputeLikelihoodDerivatives, using the ExpXB values left by the last FitModel
                ' pass.
                Denom = 0.0#

                ' Allocate Memory For Storing Data
                ReDim Xtemp(NumXD)

                ' Calculate denominator for this time
                For ii = jr To RowX
                    With CData(ii)
                        ' A row is at risk at X when it is not excluded (Censor -1) and had
                        ' entered by X; rows before jr have smaller times in the sorted order and
                        ' are skipped.
                        If ((.Censor <> -1) AndAlso (.Time0 <= X)) Then

                            ' Calculate Denominator
                            Temp = (.ExpXB * .Weight)
                            Denom = Denom + Temp

                            ' Accumulate
                            For jj = 1 To NumXD
                                Xtemp(jj) = Xtemp(jj) + (.XDiff(Md.XDNum(jj)) * Temp)
                            Next jj
                        End If
                    End With
                Next ii

                ' With no row at risk, this routine leaves the residual fields of the whole block
                ' untouched.
                If (Denom > 0.0#) Then

                    ' Calculate all values for each X at this time
                    ' with the same death time
                    For ii = jr To I
                        With CData(ii)

                            ' Calculate Counting Martingale Residuals
                            ' Counting Process Formulation
                            .ResidC = .H0 * .ExpXB

                            ' ResidC above is the row's estimated cumulative hazard, the block's
                            ' baseline H0 from ComputeBaselineHazard times its relative risk, so
                            ' that routine must have run on the current ExpXB. H is the event
                            ' indicator, making ResidM the martingale residual: an event with
                            ' ResidC 0.3 gives 0.7, a censored row gives -0.3.
                            If (.Censor <> 0) Then
                                H = 1.0#
                            Else
                                H = 0.0#
                            End If
                            .ResidM = H - .ResidC

                            ' Track the largest absolute residuals
                            Dim X1 As Double
                            X1 = Math.Abs(.ResidC)
                            ModelFitting.UpdateMinMax(X1, Md.MaxResidC)

                            X1 = Math.Abs(.ResidM)
                            ModelFitting.UpdateMinMax(X1, Md.MaxResidM)

                            ' Compute deviance residuals
                            If (.ResidM = 0.0#) Then
                                .ResidD = 0.0#
                            Else
                                ' H - ResidM equals ResidC, so a non-positive cumulative hazard
                                ' gives a zero deviance residual and the logarithm is only taken
                                ' of a positive value. For an event with ResidC 0.5: ResidM 0.5,
                                ' 2*(0.5 + ln 0.5) = -0.386, absolute value 0.386, root 0.621,
                                ' positive sign, so ResidD is 0.621. For a censored row the log
                                ' term is multiplied by H = 0.
                                If ((H - .ResidM <= 0.0#)) Then
                                    .ResidD = 0.0#
                                Else

                                    ' Compute deviance residuals
                                    .ResidD = Math.Sign(.ResidM) _
                                        * Math.Sqrt(Math.Abs(2.0# * (.ResidM + H * Math.Log(Math.Abs(H - .ResidM)))))
                                End If
                            End If
                            X1 = Math.Abs(.ResidD)
                            ModelFitting.UpdateMinMax(X1, Md.MaxResidD)

                            ' Compute score residuals
                            If ((.Censor = 1) AndAlso (Mc.Retention > 0)) Then
                                ' Score residuals are built only for event rows and only when
                                ' Retention is positive; other rows keep whatever ResidS they
                                ' already had.
                                ReDim .ResidS(NumXD)
                                For jj = 1 To NumXD

                                    ' Compute Xi - Sum(Xi*exp(xi*b)) / Sum(exp(xi*b))
                                    W = Xtemp(jj) / Denom
                                    ' Each entry is the row's covariate minus its risk-weighted
                                    ' mean W over the risk set at this time; a covariate of 1 with
                                    ' Xtemp 3 and Denom 4 gives 1 - 0.75 = 0.25.
                                    Temp = (.XDiff(Md.XDNum(jj)) - W)
                                    .ResidS(jj) = Temp
                                    X1 = Math.Abs(Temp)
                                    ModelFitting.UpdateMinMax(X1, Md.MaxResidS(jj))
                                Next jj

                                ' Compute schenfeld residuals
                                If (Mc.Retention = 2) Then
                                    ' Retention 2 adds scaled residuals: the variance matrix Var
                                    ' from the last FitModel pass times ResidS, each entry then
                                    ' multiplied by Mc.Beta.
                                    ReDim .ResidSS(Md.NumActiveXs)
                                    Call MatrixRoutines.MultiplyMatrixVector(0, Md.NumActiveXs, Md.NumActiveXs, Md.Var, .ResidS, .ResidSS)
                                    For kk As Integer = 1 To Md.NumActiveXs
                                        .ResidSS(kk) *= Mc.Beta
                                        X1 = Math.Abs(.ResidSS(kk))
                                        ModelFitting.UpdateMinMax(X1, Md.MaxResidSS(kk))
                                    Next kk
                                End If
                            End If
                        End With
                    Next ii
                End If
            Loop While (I < RowX)

        End Sub

        ' This is the main subroutine for obtaining the Cox regression estimates.
        Public Sub FitModel(ByRef Mc As CoxModels.AnalysisData, ByRef Md As CoxModels.CoxModelType, ByRef CData() As CoxModels.CoxRegDataType, ByRef Fs As ZENDEZO.PanelFrm)

            ' X - Design Matrix (nxp)
            ' B - Coefficients to  be estimated
            ' Eventually, exp(XB)

            ' Set Variables
            With Md

                ' B is sized by the total term count NumXs, but only the first NumActiveXs entries
                ' are set here or used in XB.
                ReDim .B(Mc.ModelKind.NumXs)
                .Iterations = 1

                ' Code drives the loop: 0 while taking Newton steps, 1 for one last pass that
                ' recomputes ExpXB, likelihood, derivatives and Var at the accepted B without
                ' stepping, and 2 to leave.
                Dim J, I, K, Code, Rows As Integer
                Dim X, Det As Double
                ' Buffer picks the starting coefficients; a value outside 0 to 5 leaves B at the
                ' zeros ReDim gives it.
                Select Case Mc.Buffer
                    Case 0
                        ' General starting value given in Newton-Raphson method
                        For I = 1 To .NumActiveXs
                            .B(I) = 0
                        Next I
                    Case 1
                        ' General starting value given in logistic paper.
                        For I = 1 To .NumActiveXs
                            .B(I) = 0.3
                        Next I
                    Case 2
                        ' Uncommon - single start value
                        For I = 1 To .NumActiveXs
                            .B(I) = 1.0#
                        Next I
                    Case 3
                        ' General starting value given in logistic paper.
                        For I = 1 To .NumActiveXs
                            .B(I) = -0.3
                        Next I
                    Case 4
                        ' Uncommon - single start value
                        For I = 1 To .NumActiveXs
                            .B(I) = -1.0#
                        Next I
                    Case 5
                        ' Uncommon - multiple start values
                        Dim Codes() As String
                        ' Entries are read from index 1 up to Rows. A non-numeric entry, or any
                        ' coefficient past the entry count, reuses the last numeric value read, or
                        ' 0 if none has been read. If the entries split from Notes are 0.5 and a
                        ' non-numeric text, three active terms all start at 0.5.
                        Rows = SeriesModule.NormalizeAndSplit(Mc.Notes, Codes)
                        Dim Temp As Double = 0.0#
                        For I = 1 To .NumActiveXs
                            If (I <= Rows) Then
                                If (IsNumeric(Codes(I))) Then
                                    Temp = CDbl(Codes(I))
                                    .B(I) = Temp
                                Else
                                    .B(I) = Temp
                                End If
                            Else
                                .B(I) = Temp
                            End If
                        Next I
                End Select

                ' Start processing here
                Do

                    ' Tell them what model is being processed
                    If (Mc.TieBreakMethod = 0) Then
                        ' Progress lines are written only when TieBreakMethod is 0, giving the
                        ' model name and the current iteration count.
                        StyleMapper.AppendLine(Fs.RichTextBox_Notes, StringTable.ReadString(978653) + Mc.ModelKind.OutModel + StringTable.ReadString(978692) _
                                + CStr(.Iterations))
                    End If

                    ' Calculate exp(XB)
                    For K = 1 To Mc.EventColumn
                        If ((K Mod 100) = 0) Then
                            ChartHelpers.PollForCancel()
                        End If
                        With CData(K)
                            .Xb = 0.0#
                            For I = 1 To Md.NumActiveXs
                                .Xb += Md.B(I) * .XDiff(Md.XDNum(I))
                            Next I
                            ' Linear predictors of 690 or more are capped at exp(690), below the
                            ' point near exp(709.8) where a Double overflows, so single terms of
                            ' the risk-set sums stay finite.
                            If (.Xb < 690.0#) Then
                                .ExpXB = Math.Exp(.Xb)
                            Else
                                .ExpXB = Math.Exp(690.0#)
                            End If
                        End With
                    Next K

                    ' Compute Likelihood, order of risk, first and second derivatives
                    ComputeLikelihoodDerivatives(Mc, CData, Md, Fs)

                    ' With a nonzero Timeout and no active covariates the fit stops after one
                    ' likelihood pass, before LogLike0 and Var are set. Otherwise the first pass
                    ' stores LogLike0, the log-likelihood at the starting coefficients.
                    If (Mc.Timeout <> 0) And (Md.NumActiveXs = 0) Then Return

                    ' Store log-likelihood of the first iteration
                    If (Md.Iterations = 1) AndAlso (Code = 0) Then Md.LogLike0 = Md.LogLike

                    ' Compute Variance
                    ReDim Md.Var(Md.NumActiveXs, Md.NumActiveXs)
                    ' Var starts as a copy of the information matrix FPP and is passed to
                    ' InvertWithDeterminant; the result in Var serves as the inverse information
                    ' for the Newton step below and for ComputeResiduals.
                    For I = 1 To Md.NumActiveXs
                        For J = 1 To Md.NumActiveXs
                            Md.Var(I, J) = Md.FPP(I, J)
                        Next J
                    Next I
                    MatrixPrintHelpers.InvertWithDeterminant(Md.Var, Md.NumActiveXs, Det, GlobalSettings.ChartScale)

                    Select Case Code

                        Case 0

                            Dim Znew() As Double
                            ReDim Znew(Md.NumActiveXs)

                            ' Newton-Raphson step: Znew = Var * FP, the inverse information times
                            ' the score, which is then added to B.
                            For I = 1 To Md.NumActiveXs
                                For J = 1 To Md.NumActiveXs
                                    Znew(I) += Md.Var(I, J) * Md.FP(J)
                                Next J
                            Next I

                            ' Max stays 1 (converged) unless a tested coefficient fails. Only
                            ' coefficients larger in size than ChartScale are tested, and none
                            ' after the first failure. A coefficient passes when its step is below
                            ' Confidence times its new size: B of 2.0 after a step of 0.001 with
                            ' Confidence 0.0001 needs a step below 0.0002, so it fails.
                            ' Convergence holds the relative change of the last coefficient
                            ' tested.
                            Dim Max As Integer = 1
                            For I = 1 To Md.NumActiveXs
                                Md.B(I) += Znew(I)
                                X = Md.B(I)
                                If (Math.Abs(X) > GlobalSettings.ChartScale) Then
                                    If (Max = 1) Then
                                        If (Math.Abs(Md.B(I)) > 0.0#) Then
                                            Md.Convergence = Math.Abs(Znew(I)) / Math.Abs(X)
                                        Else
                                            Md.Convergence = 0.0#
                                        End If
                                        Dim Test As Double = Math.Abs(X) * Mc.Confidence
                                        If (Math.Abs(Znew(I)) < Test) Then
                                            Max = 1
                                        Else
                                            Max = 0
                                        End If
                                    End If
                                End If
                            Next I
                            If (Max = 1) Then

                                ' Convergence
                                Code = 1
                            Else

                                ' Not converged if at max interations
                                Md.Iterations += 1
                                ' Iterations grows only on steps that did not converge; reaching
                                ' Step also ends the stepping, and either way Code 1 still runs
                                ' the final pass at the current B.
                                If (Md.Iterations >= Mc.Step) Then
                                    Code = 1
                                End If
                            End If

                        Case 1

                            ' The final pass has already refreshed ExpXB, ExpXBR, LogLike, FP, FPP
                            ' and Var for the accepted B, so the loop ends here.
                            Code = 2

                    End Select

                    ' Finished after the final pass
                Loop While (Code <= 1)

            End With

            Return
        End Sub

        ' This computes the components of Counting Martingale residuals and
        ' baseline survival at the same time
        Public Sub ComputeBaselineHazard(ByRef Mc As CoxModels.AnalysisData, ByRef CData() As CoxModels.CoxRegDataType, ByRef Md As CoxModels.CoxModelType, ByRef Fs As ZENDEZO.PanelFrm)

            Dim TD, Denom As Double
            Dim jr, I, RowX As Integer
            Dim At, F, S0, H0 As Double
            Dim N As Integer = Mc.EventColumn

            ' Initialize variables
            RowX = 0
            ' S0 is the running product of per-block survival factors and H0 = -ln S0 the
            ' cumulative baseline hazard. Both carry from block to block, so the data must be in
            ' SortByTime order.
            S0 = 1.0#
            H0 = 0.0#

            Dim H, TempD As Double
            Do

                ' New time values only
                jr = RowX + 1
                If (CData(jr).Row2 > 0) Then
                    RowX = CData(jr).Row2
                Else
                    RowX = jr
                End If

                ' Get the denominator for this time
                TD = CData(jr).ExpXBR
                ' TD is the risk-set sum of weight times exp(XB) that ComputeLikelihoodDerivatives
                ' stored on the block's first row. At is the block's conditional survival factor
                ' and stays 0 when no estimate is made.
                At = 0.0#

                ' Estimate the baseline survival
                If ((TD > 0.0#)) Then

                    ' Case time has no ties
                    If (CData(jr).DT = 1.0#) Then

                        ' A DT of exactly 1 is found only on an event row, since SortByTime gives
                        ' censored rows 0. This case uses the closed form (1 -
                        ' exp(XB)/TD)^(1/exp(XB)): exp(XB) 1 and TD 4 give 0.75.
                        At = 1.0# - (CData(jr).ExpXB / TD)

                        ' Get to the power
                        If (CData(jr).ExpXB > 0.0#) Then At = At ^ (1 / CData(jr).ExpXB)

                        ' Store Alpha
                        CData(jr).Alpha = At
                    ElseIf (CData(jr).DT > 1.0#) Then

                        ' Solve for At using Newton-Raphson
                        If (Math.Abs(TD) > 0.0#) Then
                            ' Tied or weighted events: At solves the sum over the block's events
                            ' of weight*exp(XB)/(1 - At^exp(XB)) = TD by Newton's method, starting
                            ' from exp(-DT/TD).
                            At = Math.Exp(-CData(jr).DT / TD)
                        Else
                            At = 0.0#
                        End If

                        ' Max iterations = 10
                        For jj As Integer = 1 To 10

                            H = 0.0#
                            TempD = 0.0#

                            For I = jr To RowX
                                With CData(I)
                                    If (.Censor = 1) Then

                                        Denom = At ^ .ExpXB
                                        If (Denom <> 1.0#) Then H = H + .ExpXB / (1.0# - Denom) * .Weight

                                        ' Adds in contribution of current obs
                                        Dim Temp As Double = (1.0# - Denom) * (1.0# - Denom)
                                        ' TempD is the derivative of H with respect to At,
                                        ' weight*exp(XB)^2*At^(exp(XB)-1)/(1 - At^exp(XB))^2,
                                        ' written with Denom = At^exp(XB); the guards skip terms
                                        ' that would divide by zero.
                                        If (Math.Abs(At * Temp) > 1.0E-20) Then
                                            TempD = TempD + ((Denom * .ExpXB * .ExpXB / (At * Temp)) * .Weight)
                                        End If
                                    End If
                                End With
                            Next I
                            If (Math.Abs(TempD) > 1.0E-20) Then
                                ' Newton step on H(At) - TD; when the derivative is near zero a
                                ' step of 1e-8 is taken, which is under the 1e-4 tolerance and so
                                ' ends the iteration.
                                F = (H - TD) / TempD
                            Else

                                ' Some estimate of step
                                F = 0.00000001
                            End If
                            At = At - F

                            ' (make sure that At does not go below 0)
                            If (At < 0.0#) Then At = 0.0#
                            ' The search stops after a step no larger than 1e-4 or after 10 steps;
                            ' At is clamped at 0 before this test.
                            If Math.Abs(F) <= 0.0001 Then Exit For

                        Next jj

                    End If
                End If

                ' Compute the survival and cumulative hazard estimates
                If ((At > 0.0#)) Then
                    ' A block with DT below 1, such as one with only censored rows, or with no
                    ' risk set, keeps At at 0, so S0 and H0 carry over unchanged. With At 0.75 and
                    ' S0 1, S0 becomes 0.75 and H0 = -ln 0.75, about 0.288.
                    S0 = S0 * At
                    H0 = -Math.Log(S0)
                End If

                ' Compute components of Counting Martingle residuals and baseline survival
                For I = jr To RowX
                    With CData(I)

                        ' Extract information
                        .Alpha = At
                        ' Every row of the block, events and censored alike, gets the block's At,
                        ' H0 and S0, the values ComputeResiduals later reads.
                        .H0 = H0
                        .S0 = S0

                        If (.Censor <> 0) Then
                            H = 1.0#
                        Else
                            H = 0.0#
                        End If

                        ' ComputeLikelihoodDerivatives sets Priority to 2 around its
                        ' first-iteration call, so there ResidM0 is built from the starting
                        ' coefficients and its range goes into Mc.ResidualRange.
                        If (Mc.Priority = 2) Then
                            .ResidM0 = H - (H0 * .ExpXB)

                            ' Track the largest absolute residual
                            Dim X As Double
                            X = Math.Abs(.ResidM0)
                            ModelFitting.UpdateMinMax(X, Mc.ResidualRange)
                        End If
                    End With
                Next I
            Loop While (RowX < N)

        End Sub

        ' This computes relevant components used in getting the MLE's
        ' It also computes the log-likelihood and first and second derivatives
        Public Sub ComputeLikelihoodDerivatives(ByRef Mc As CoxModels.AnalysisData, ByRef CData() As CoxModels.CoxRegDataType, ByRef Md As CoxModels.CoxModelType, ByRef Fs As ZENDEZO.PanelFrm)

            Dim AB, X, XX, C, D, V, S, JD, T0, DT, Score As Double
            Dim AA(), AC(), J3() As Double
            Dim DX(,), ZTemp(,) As Double
            Dim I3 As Double
            Dim KY, RowX, I, J, K, CVal As Integer
            Dim N As Integer = Mc.EventColumn
            Dim NN As Integer = Md.NumActiveXs

            ' Allocate arrays
            ReDim Md.FP(NN)
            ReDim Md.FPP(NN, NN)

            ' Intialize variables
            Md.LogLike = 0.0#
            RowX = 0

            ' Breslow method
            If (Mc.Mark = 0) Then
                ' Mark 0 selects the Breslow treatment of ties, where every tied event shares the
                ' full risk-set sum.
                Do
                    KY = RowX + 1
                    If (CData(KY).Row2 > 0) Then
                        RowX = CData(KY).Row2
                    Else
                        RowX = KY
                    End If

                    ' Get the time for this risk set
                    T0 = CData(KY).Time

                    ' Determine the size of the arrays
                    S = 0.0#
                    ReDim AA(NN)
                    ReDim DX(NN, NN)

                    ' Calaculate the weighted sums
                    For I = KY To N
                        With CData(I)
                            ' A row is at risk at T0 when it is not excluded and its entry time
                            ' Time0 is not after T0; scanning from KY relies on the ascending
                            ' sort, since earlier rows have smaller times.
                            If ((.Censor <> -1) AndAlso (.Time0 <= T0)) Then

                                ' Calculate denominator
                                AB = (.ExpXB * .Weight)
                                S = S + AB

                                ' Accumulate
                                For J = 1 To NN
                                    X = (.XDiff(Md.XDNum(J)) * AB)
                                    AA(J) = AA(J) + X
                                    For K = 1 To Md.NumActiveXs
                                        DX(J, K) = DX(J, K) + X * .XDiff(Md.XDNum(K))
                                    Next K
                                Next J
                            End If
                        End With
                    Next I
                    ' The risk-set sum is stored on the block's first row as ExpXBR for
                    ' ComputeBaselineHazard.
                    CData(KY).ExpXBR = S

                    If (S > 0.0#) Then
                        Dim LLXX2 As Double = Math.Log(S)
                        ' For each event of weight w: LL gains w*(XB - ln S), the score gains w*(x
                        ' - AA/S), and the information gains w*(DX/S - (AA/S)(AA/S)'), the
                        ' risk-weighted covariance of x.
                        For I = KY To RowX
                            With CData(I)
                                If (.Censor = 1) Then

                                    ' LL
                                    Md.LogLike += .Weight * (.Xb - LLXX2)

                                    ' Score
                                    For J = 1 To NN
                                        D = AA(J) / S
                                        Score = .XDiff(Md.XDNum(J)) - D

                                        Md.FP(J) += (.Weight * Score)

                                        ' Hessian - Information matrix
                                        For K = 1 To NN
                                            Md.FPP(J, K) += ((.Weight * (DX(J, K) - D * AA(K))) / S)
                                        Next K
                                    Next J
                                End If
                            End With
                        Next I
                    End If
                Loop While (RowX < N)
            Else '       Efron method
                ' Efron treatment of ties: the tied events' share of the risk set is removed in DT
                ' equal steps.
                Do
                    KY = RowX + 1

                    With CData(KY)

                        ' Number of tied events at this time
                        DT = .DT
                        If (.Row2 > 0) Then
                            RowX = .Row2
                        Else
                            RowX = KY
                        End If
                        T0 = .Time
                    End With

                    ' Determine the size of the arrays
                    S = 0.0#
                    JD = 0.0#
                    ReDim ZTemp(NN, NN)
                    ReDim DX(NN, NN)
                    ReDim AC(NN)
                    ReDim AA(NN)

                    ' Calculate denominator for this time
                    For I = KY To N
                        With CData(I)
                            If (.Censor <> -1) Then

                                ' Build statistics
                                If ((I <= RowX) And (.Censor = 1)) Then CVal = 1 Else CVal = 0
                                If (.Time0 <= T0) Then

                                    ' Calculate denominator
                                    AB = (.ExpXB * .Weight)
                                    S = S + AB

                                    ' Risk time sets
                                    If (CVal = 0) Then

                                        ' Risk set without events at this time
                                        For J = 1 To NN

                                            ' Information Matrix - d2LL / (dBj dBk)
                                            X = (.XDiff(Md.XDNum(J)) * AB)
                                            AA(J) += X
                                            For K = 1 To Md.NumActiveXs
                                                DX(J, K) += (X * .XDiff(Md.XDNum(K)))
                                            Next K
                                        Next J
                                    Else

                                        ' Events at this time
                                        JD += AB
                                        ' Event rows add their weighted XB and covariates to LL
                                        ' and score here, with denominators subtracted once per
                                        ' tie step below. JD, AC and ZTemp hold the tied events'
                                        ' own sums of weight*exp(XB) and of that times x and times
                                        ' x x'.
                                        Md.LogLike += (.Xb * .Weight)
                                        For J = 1 To NN

                                            X = (.XDiff(Md.XDNum(J)) * AB)
                                            AA(J) += X
                                            AC(J) += X

                                            ' Score
                                            Md.FP(J) += (.Weight * .XDiff(Md.XDNum(J)))
                                            For K = 1 To NN

                                                ' Information Matrix
                                                XX = X * .XDiff(Md.XDNum(K))
                                                DX(J, K) += XX
                                                ZTemp(J, K) += XX
                                            Next K
                                        Next J
                                    End If
                                End If
                            End If
                        End With
                    Next I

                    ' Denominator for this time
                    CData(KY).ExpXBR = S

                    If (S > 0.0#) Then
                        ReDim J3(NN)
                        ' The loop runs I3 from 1 up to DT, so DT 2 gives two terms with C = 0 and
                        ' 0.5, denominators S and S - JD/2; a fractional DT such as 2.5 also gives
                        ' two terms, and a DT below 1 none.
                        For I3 = 1.0# To DT
                            C = (I3 - 1.0#) / DT
                            D = S - C * JD
                            If (D > 0.0#) Then

                                ' Add in correction term for tied events
                                Md.LogLike -= Math.Log(Math.Abs(D))
                                For J = 1 To NN
                                    ' J3 is the risk-weighted mean of x over this step's reduced
                                    ' risk set; FPP gains (DX - C*ZTemp)/D - J3 J3', its weighted
                                    ' covariance.
                                    J3(J) = (AA(J) - C * AC(J)) / D
                                    Md.FP(J) -= J3(J)
                                Next J
                                For J = 1 To NN
                                    For K = 1 To NN
                                        V = DX(J, K) - C * ZTemp(J, K)
                                        Md.FPP(J, K) = Md.FPP(J, K) + V / D - J3(J) * J3(K)
                                    Next K
                                Next J
                            End If
                        Next I3

                    End If
                Loop While (RowX < N)
            End If

            ' Compute the baseline hazard on the first iteration
            If (Md.Iterations = 1) And (Mc.Priority = 0) Then
                ' Priority 0 marks baseline work not yet done: switching to 2 makes
                ' ComputeBaselineHazard also build ResidM0, and 1 afterwards keeps later calls,
                ' including a final pass still on iteration 1, from repeating it.
                Mc.Priority = 2
                ComputeBaselineHazard(Mc, CData, Md, Fs)
                Mc.Priority = 1
            End If

        End Sub

        ' This subroutine computes the X values for this problem.
        ' Each continuous variable is represented by a single columns
        ' Each factor variable represented by as many columns as is
        ' necessary to represent the # of levels.  For a k-level factor,
        ' there are k-1 columns.
        Public Sub BuildDesignMatrix(ByRef Mc As CoxModels.AnalysisData, ByRef CData() As CoxModels.CoxRegDataType)

            ' With no model terms the summary arrays and the rows are left untouched.
            If (Mc.ModelKind.NumXs = 0) Then Return

            ' Variables
            Dim ColNum, I, J, K, NV As Integer
            Dim T As Double
            Dim TD As Double
            Dim S1X As Integer
            Dim SDWX, STX As Integer

            ' This is the column # of the time column = 1 + NumXs
            S1X = Mc.ModelKind.NumXs + 1

            ' Define Columns
            SDWX = Mc.ModelKind.NumXs + 2
            ' The summary arrays have one slot per term plus slots for time (NumXs+1), entry time
            ' (NumXs+2) and weight (NumXs+4).
            STX = Mc.ModelKind.NumXs + 4

            ReDim Mc.Gradients(STX)
            ReDim Mc.Hessians(STX)
            ReDim Mc.Coefficients(STX)
            Dim BTX As Integer = Mc.ModelKind.NumXs + 4
            ' Hessians starts near the largest Double and Coefficients near its negative, so the
            ' first value seen replaces both; Hessians ends as each slot's minimum, Coefficients
            ' as its maximum and Gradients as its weighted sum.
            For I = 1 To BTX
                Mc.Hessians(I) = 1.7E+308
                Mc.Coefficients(I) = -1.7E+308
                Mc.Gradients(I) = 0.0#
            Next I

            ' We have to expand the X's if there are any factor variables
            For ColNum = 1 To Mc.EventColumn
                With CData(ColNum)
                    ReDim .Xd(Mc.ModelKind.NumXs)
                    ReDim .XDiff(Mc.ModelKind.NumXs)
                    ' Offset adds each row's weight to whatever it held on entry.
                    Mc.Offset = Mc.Offset + .Weight

                    ' Case the X values as required by the user and formula.
                    K = 0
                    ' K counts active terms only, so Xd is packed: the k-th active term lands in
                    ' Xd(k) and slots past the active count stay 0.
                    For J = 1 To Mc.ModelKind.NumXs
                        With Mc.ModelKind.df(J)
                            If (.Active = 1) Then

                                ' This model term is active.  Potentially add more columns for it.
                                K = (K + 1)
                                ' A term with no variables is the constant column 1.
                                If (.NumVars = 0) Then

                                    ' This term includes the intercept term
                                    CData(ColNum).Xd(K) = 1.0#
                                Else

                                    ' Loop through the variables in this model term, multipling them
                                    For I = 1 To .NumVars
                                        NV = .VarId(I)
                                        ' Terms are products: a continuous variable gives its raw
                                        ' value, a factor (NumLevels above 1) the contrast entry
                                        ' for the term's level Lvl(I) and the row's category CI,
                                        ' indexed after subtracting Version. Age 50 times a
                                        ' contrast entry of 1 gives 50.
                                        If (Mc.ModelKind.Vars(NV).NumLevels <= 1) Then
                                            ' Continuous variable
                                            If (I = 1) Then
                                                T = CData(ColNum).X(NV)
                                            Else
                                                T = (T * CData(ColNum).X(NV))
                                            End If
                                        Else
                                            ' Categorical variable
                                            TD = Mc.ModelKind.Vars(NV).Contrast(.Lvl(I), CData(ColNum).CI(NV - Mc.Version))
                                            If (I = 1) Then
                                                T = TD
                                            Else
                                                T = (T * TD)
                                            End If
                                        End If
                                    Next I

                                    ' Enter value into array
                                    CData(ColNum).Xd(K) = T
                                End If
                            End If
                        End With
                    Next J

                    ' Calculate sum of X*WT for all the variables
                    With CData(ColNum)
                        For J = 1 To Mc.ModelKind.NumXs
                            ' Sums, maxima and minima run over all NumXs slots, including the zero
                            ' slots past the active count.
                            Mc.Gradients(J) = (Mc.Gradients(J) + (.Weight * .Xd(J)))

                            ' Min and max X values
                            If (.Xd(J) > Mc.Coefficients(J)) Then Mc.Coefficients(J) = .Xd(J)
                            If (.Xd(J) < Mc.Hessians(J)) Then Mc.Hessians(J) = .Xd(J)
                        Next J
                        Mc.Gradients(S1X) = Mc.Gradients(S1X) + (.Weight * .Time)

                        ' Max and Min time
                        If (.Time > Mc.Coefficients(S1X)) Then Mc.Coefficients(S1X) = .Time
                        If (.Time < Mc.Hessians(S1X)) Then Mc.Hessians(S1X) = .Time

                        ' Entry-time statistics are gathered only when LineWidth is positive,
                        ' weight statistics only when ColumnCount is positive.
                        If (Mc.LineWidth > 0) Then
                            Mc.Gradients(SDWX) = (Mc.Gradients(SDWX) + (.Time0 * .Weight))

                            ' MAX VALUES
                            If (.Time0 > Mc.Coefficients(SDWX)) Then Mc.Coefficients(SDWX) = .Time0
                            If (.Time0 < Mc.Hessians(SDWX)) Then Mc.Hessians(SDWX) = .Time0
                        End If

                        If (Mc.ColumnCount > 0) Then
                            Mc.Gradients(STX) = Mc.Gradients(STX) + .Weight

                            ' max values
                            If (.Weight > Mc.Coefficients(STX)) Then Mc.Coefficients(STX) = .Weight
                            If (.Weight < Mc.Hessians(STX)) Then Mc.Hessians(STX) = .Weight
                        End If
                    End With
                End With
            Next ColNum

            ' Compute the means
            For J = 1 To Mc.ModelKind.NumXs
                ' Only the term slots become means, divided by Delta; the time, entry-time and
                ' weight slots keep their sums.
                Mc.Gradients(J) = Mc.Gradients(J) / Mc.Delta
            Next J

            ' Center the X values about their means if requested
            Select Case Mc.ThreadCount
                ' ThreadCount 1 centres each column on its mean, so XDiff holds deviations; any
                ' other value copies Xd unchanged. The fitting and residual routines read XDiff,
                ' not Xd.
                Case 1

                    For ColNum = 1 To Mc.EventColumn
                        With CData(ColNum)
                            For J = 1 To Mc.ModelKind.NumXs
                                .XDiff(J) = (.Xd(J) - Mc.Gradients(J))
                            Next J
                        End With
                    Next ColNum

                Case Else

                    For ColNum = 1 To Mc.EventColumn
                        With CData(ColNum)
                            For J = 1 To Mc.ModelKind.NumXs
                                .XDiff(J) = .Xd(J)
                            Next J
                        End With
                    Next ColNum

            End Select

            Return
        End Sub

        ' This subroutine sorts the data into order by time.  Tied times are
        ' ordered by censor status and excluded observations are placed at the end.
        Public Sub SortByTime(ByRef NN As Integer, ByRef MM As Integer, ByRef CData() As CoxModels.CoxRegDataType)
            ' Work arrays are sized NN+1 and used from index 1.
            Dim CENS(NN) As Integer
            Dim T1(NN) As Double
            Dim JND(NN) As Integer
            Dim CCC(NN) As CoxModels.CoxRegDataType
            Dim C() As Integer

            Dim I, J As Integer

            ' Copy data into a data array and sort by censor
            MM = 0
            Dim K As Integer
            Dim NNN As Integer = (NN + 1)
            For I = 1 To NN
                ' Included rows fill CCC from the front in input order and excluded rows (Censor
                ' -1) from the back, so the first excluded row sits at NN. CENS holds the negated
                ' censor, so an ascending sort puts events (-1) before censored rows (0).
                If (CData(I).Censor <> -1) Then
                    MM = MM + 1
                    CCC(MM) = CType(CData(I).Clone(), CoxModels.CoxRegDataType)
                    T1(MM) = CData(I).Time
                    CENS(MM) = -CData(I).Censor
                Else
                    NNN = NNN - 1
                    CCC(NNN) = CType(CData(I).Clone(), CoxModels.CoxRegDataType)
                End If
            Next I

            ' Done if no noncensored observations.
            If (MM = 0) Then Return

            ' Sort by time.
            Dim IND() As Integer
            ReDim IND(MM)
            ' IND receives the positions of the included rows in ascending time order.
            ArraySorter.ArgSortDoubles(MM, T1, IND)

            ' Rearrange by time
            Dim J1, J2, J3 As Integer
            Dim J4() As Integer
            Dim TI, FreqToBreslow As Double
            Dim I1 As Integer
            ' Walking IND in time order, J1..J2 spans the current block of equal times and
            ' FreqToBreslow adds up the weights of its events. A block is written out when a new
            ' time appears, and the last one after the final row.
            For I = 1 To MM
                I1 = IND(I)
                If (I = 1) Then
                    TI = CCC(I1).Time
                    If (CCC(I1).Censor = 1) Then
                        FreqToBreslow = CCC(I1).Weight
                    Else
                        FreqToBreslow = 0.0#
                    End If
                    J1 = 1
                    J2 = 1
                    JND(1) = CENS(I1)
                ElseIf (CCC(I1).Time = TI) Then

                    ' Count the frequencies of the same time
                    If (CCC(I1).Censor = 1) Then
                        FreqToBreslow += CCC(I1).Weight
                    End If
                    J2 = I
                    ' JND holds the negated censor of each block member in block order from index
                    ' 1, the key for ordering rows within the block.
                    JND(J2 - J1 + 1) = CENS(I1)
                Else

                    ' Put tied items in order.
                    J3 = J2 - J1 + 1
                    K = 0
                    ' C gives the within-block order over JND, which is mapped back through IND
                    ' into J4 and written over the block's slice of IND.
                    ArraySorter.ArgSortInts(K, J3, JND, C)
                    ReDim J4(J3)
                    For J = 1 To J3
                        J4(J) = IND(J1 + C(J) - 1)
                    Next J

                    ' Store the reordered indices and tie information
                    For J = J1 To J2
                        IND(J) = J4(J - J1 + 1)
                        With CCC(IND(J))
                            ' Events get DT equal to the block's total event weight and censored
                            ' rows 0; every row gets the block's first and last sorted positions.
                            ' Times 3, 5, 5 with weights 1, where the 5s are an event and a
                            ' censored row, give Row1 2, Row2 3 and DT 1 on the event.
                            If (.Censor = 1) Then
                                .DT = FreqToBreslow
                            Else
                                .DT = 0.0#
                            End If
                            .Row1 = J1
                            .Row2 = J2
                        End With
                    Next J

                    ' Start a new time value
                    If (CCC(I1).Censor = 1) Then
                        FreqToBreslow = CCC(I1).Weight
                    Else
                        FreqToBreslow = 0.0#
                    End If
                    J1 = I
                    J2 = I
                    TI = CCC(I1).Time
                    JND(1) = CENS(I1)
                End If
                ' The last row closes its own block here, since no later time will trigger the
                ' write above.
                If (I = MM) Then

                    ' Put tied items in order.
                    J3 = J2 - J1 + 1
                    K = 0
                    ArraySorter.ArgSortInts(K, J3, JND, C)
                    ReDim J4(J3)
                    For J = 1 To J3
                        J4(J) = IND(J1 + C(J) - 1)
                    Next J

                    ' Store the reordered indices and tie information
                    For J = J1 To J2
                        IND(J) = J4(J - J1 + 1)
                        With CCC(IND(J))
                            If (.Censor = 1) Then
                                .DT = FreqToBreslow
                            Else
                                .DT = 0.0#
                            End If
                            .Row1 = J1
                            .Row2 = J2
                        End With
                    Next J
                End If
            Next I

            ' Get back original data
            For I = 1 To MM
                ' Sorted rows are copied back into positions 1..MM, so Row1 and Row2 become direct
                ' indices into CData.
                CData(I) = CType(CCC(IND(I)).Clone(), CoxModels.CoxRegDataType)
                CData(I).Order = CCC(I).Row
            Next I

            ' Store the order of the sorted observations
            For I = 1 To MM
                CData(IND(I)).Order = I
            Next I

            ' Put excluded data on the end
            J = 0
            ' Excluded rows are read back from CCC(NN) downwards, restoring their input order
            ' after the MM included rows: with NN 5 and rows 2 and 4 excluded, positions 4 and 5
            ' receive rows 2 and 4.
            For I = MM + 1 To NN
                J = (J + 1)
                CData(I) = CType(CCC(NN + 1 - J).Clone(), CoxModels.CoxRegDataType)
                CData(I).Order = I
            Next I

            ' Release memory
            ReDim CCC(1)
            Return
        End Sub

        ' ---------------------------------------------------------------- 
        ' Routine: ComputePValue
        '     Computes the normal percentile for the given probability.
        ' ---------------------------------------------------------------- 
        Public Sub ComputePValue(ByRef Prob As Double, ByRef DF As Integer, ByRef PER As Double)
            ' DF 0 takes the one-sided normal quantile of 1 - Prob and any other value the
            ' two-sided quantile of 1 - Prob/2, so Prob 0.05 gives about 1.645 or 1.960. PER holds
            ' a quantile, not a probability.
            If (DF = 0) Then
                ' One-sided
                PER = DistributionFunctions.NormalQuantile(1.0# - Prob)
            Else
                ' Two-sided
                PER = DistributionFunctions.NormalQuantile(1.0# - (Prob / 2.0#))
            End If
            Return
        End Sub

    End Module

End Namespace
