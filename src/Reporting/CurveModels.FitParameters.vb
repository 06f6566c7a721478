Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Module CurveModels

    Public Sub FitParameters(ByRef FC As RegressionModule.CFitType, ByRef FG As RegressionModule.CFGroupType, ByRef g As ZENDEZO.PanelFrm)
        Dim beta, del, t2, Dif, t1, T3, StepSize As Double
        Dim absNum, absDen, absNumLog, absDenLog, LOld As Double
        Dim nj, Counting, FieldType As Integer
        Dim c0 As String

        ReDim FG.CI(FC.MaxIters)
        FG.iter = 0

        'Initialize the FBeta and FBNd codes.  FBnd contains:
        '0-fixed
        '1-not at boundary.
        '-2-at lower boundary.
        '-1-at upper boundary.

        'If the starting value is fixed, reset the starting value to the lower bound.
        '   This does not have any effect.
        'When FBnd is -2, then the parameter had better be increasing.
        'When FBnd is -1, then the parameter had better be decreasing.
        'If the parameter is at a boundary, it is considered non-binding if it is moving to get far enough away.
        FG.NumParmsNM = FG.NumParms
        'Changed because there could be some parameters that were fixed
        For j = 1 To FG.NumParms
            ' NumParmsNM starts at NumParms and loses one for every parameter that is not fixed,
            ' so it ends up counting fixed parameters; NumParms - NumParmsNM is the number of
            ' movable ones that the stall check below compares against.
            If FG.FBnd(j) = 0 Then
            Else
                FG.FBnd(j) = 1
                FG.NumParmsNM = FG.NumParmsNM - 1
                If FG.Beta(j) <= FG.LBnd(j) Then
                    FG.Beta(j) = FG.LBnd(j)
                    FG.FBnd(j) = -2
                End If
                If FG.Beta(j) >= FG.UBnd(j) Then
                    ' A start at or below the lower bound that is also at or above the upper bound
                    ' means the bounds meet, so the parameter is treated as fixed and added back
                    ' to the fixed count.
                    If FG.FBnd(j) > -2 Then
                        FG.Beta(j) = FG.UBnd(j)
                        FG.FBnd(j) = -1
                    Else
                        FG.FBnd(j) = 0
                        FG.NumParmsNM = FG.NumParmsNM + 1
                    End If
                End If
            End If
            FG.FBeta(j) = FG.Beta(j)
        Next j
        'Location of the derivative stuff
        FG.NM = FG.NumParms * (FG.NumParms + 1) / 2
        ReDim FG.SSCP(FG.NM)
        ReDim FG.Jcb(FG.NM)
        ReDim FG.T(FG.NumParms)
        ReDim FG.Grad(FG.NumParms)
        ReDim FG.StdErr(FG.NumParms)


        'Initialize
        ComputeSumSquares(FC, FG)

        ' NumNmObs counts usable rows, not weighted counts.
        If FG.NumNmObs >= FG.NumParms Then
        Else

            FG.FormError = StringTable.ReadString(963635)
            Exit Sub
        End If

L0:
        Do
            'Reinitialize
            ChartHelpers.PollForCancel()
            ' Applied on every pass, including the first, while a rejected trial multiplies by
            ' LambdaIncrease; with LambdaDecrease 0.1 and LambdaIncrease 10, each accepted step
            ' starts the next pass at one hundredth of the Lambda last tried.
            FG.Lambda = FG.LambdaDecrease * FG.Lambda / FG.LambdaIncrease
            ' SumSquares is the sum of squares at the accepted point and is the value a trial must
            ' beat.
            FG.SumSquares = FG.SSError
            ReDim FG.Grad(FG.NumParms)
            ReDim FG.SSCP(FG.NM)
            FC.StorePred = 0 'Tell computation subroutine not to store pred/res
            FG.DerivStep = 10 * System.Math.Sqrt(FC.PrecDbl)

            For i = 1 To FG.NumObs
                If i Mod 100 = 0 Then ChartHelpers.PollForCancel()
                ' -1.7E+308 is the missing-value marker throughout. ResidTran must come from a
                ' ComputeSumSquares call at the current Beta, which holds because every accepted
                ' step jumps back here right after one.
                If FG.D(i).Cnt > 0 AndAlso FG.D(i).XTran <> -1.7E+308 AndAlso FG.D(i).ResidTran <> -1.7E+308 Then

                    For j = 1 To FG.NumParms
                        If FG.FBnd(j) = 0 Then Continue For 'Skip the rest of the loop
                        beta = FG.Beta(j)
                        ' Relative step, still nonzero when beta is 0. If PrecDbl is 1E-16,
                        ' DerivStep is 1E-7 and beta = 2 gives del of about 2E-7.
                        del = FG.DerivStep * (System.Math.Abs(beta) + FG.DerivStep)
                        FG.Beta(j) = FG.Beta(j) + del

                        'Observed data not predictions
                        EvaluateModel(FG.D(i).XTran, FC.FPT.ModelType, FG, t2)
                        If t2 <> -1.7E+308 Then
                            Dif = FG.D(i).YTran - t2
                            ' ResidTran - Dif equals model(beta+del) - model(beta), so this is the
                            ' forward-difference derivative for parameter j and StdErr is only
                            ' scratch space here. Fixed parameters never get one and keep the zero
                            ' from the ReDim.
                            FG.StdErr(j) = (FG.D(i).ResidTran - Dif) / del
                        Else
                            FG.StdErr(j) = 0
                        End If
                        FG.Beta(j) = beta
                    Next j

                    For j = 1 To FG.NumParms
                        'Need square because that term is eventually squared
                        FG.Grad(j) = FG.Grad(j) - FG.StdErr(j) * FG.D(i).ResidTran * FG.D(i).Cnt
                        ' Row j of the packed lower triangle starts after j(j-1)/2 entries, so
                        ' SSCP(nj+k) is element (j,k); for j=3 that is entries 4 to 6.
                        nj = j * (j - 1) / 2
                        For k = 1 To j 'This is for the Guass Newton approximation (Confidence limits)
                            FG.SSCP(nj + k) = FG.SSCP(nj + k) + FG.StdErr(j) * FG.StdErr(k) * FG.D(i).Cnt
                        Next k
                    Next j
                End If
            Next i

            FG.iter = FG.iter + 1

            StyleMapper.AppendLine(g.RichTextBox_Notes, StringTable.ReadString(963744) & FG.iter)
            ChartHelpers.PollForCancel()

            ' Jcb keeps the undamped matrix so every retry with a larger Lambda rebuilds SSCP from
            ' it rather than from a damped or factored copy.
            For j = 1 To FG.NM
                FG.Jcb(j) = FG.SSCP(j)
            Next j

            ' FBeta is the base point; every trial is FBeta + StepSize*T, so rejected trials never
            ' accumulate.
            For j = 1 To FG.NumParms
                FG.FBeta(j) = FG.Beta(j)
            Next j

            'Only look at FG.Grad terms for unbounded parameters
            '   should work just as well whether it is just looking at free
            '   parameters or the free parameters plus parameters at boundaries
            '   wanting to head away from boundaries.
            For j = 1 To FG.NumParms
                If FG.FBnd(j) < 0 Then
                    'If at the boundary and moving away then remove
                    'the bound, otherwise set FG.Grad(j) = 0 so that
                    'it doesn't affect the FG.Lambda  part of the calculation
                    If (FG.FBnd(j) + 1.5) * FG.Grad(j) > 0 Then
                        FG.FBnd(j) = 1
                    Else
                        FG.Grad(j) = 0
                    End If
                End If
            Next j


            Do
                For j = 1 To FG.NumParms
                    ' j(j+1)/2 is the diagonal entry of row j, e.g. 6 for j=3.
                    nj = j * (j + 1) / 2
                    ' The added NashPhi*Lambda term still damps a diagonal entry that is zero.
                    FG.SSCP(nj) = FG.Jcb(nj) * (1 + FG.Lambda) + FG.NashPhi * FG.Lambda
                    FG.T(j) = -FG.Grad(j)
                    'The method of Marquardt, and of Fletcher, for deciding when to stop trying
                    'to find a new direction.
                    If j <= 1 Then Continue For 'Skip to the next j
                    For k = 1 To j - 1
                        FG.SSCP(nj - k) = FG.Jcb(nj - k)
                        'nonzero values are filled above the diagonal
                    Next k
                Next j
                FG.CantCompute = 0
                FitRoutines.CholeskyDecompose(FG.NumParms, FG.CantCompute, t1, FG.FBnd, FG.SSCP)
                ' A failed factorization skips the step and falls through to a larger Lambda.
                If FG.CantCompute <> 0 Then
                    FG.FMessage = StringTable.ReadString(838457)
                Else
                    FitRoutines.SolveCholesky(FG.NumParms, FG.NM, t1, FG.FBnd, FG.SSCP, FG.T)
                    T3 = 0
                    For j = 1 To FG.NumParms
                        ' Parameters that are fixed or held at a bound get no step. T3 is Grad·T;
                        ' a trial is made only when it is not positive, otherwise Lambda grows and
                        ' the system is solved again.
                        If FG.FBnd(j) <> 1 Then FG.T(j) = 0
                        T3 = T3 + FG.Grad(j) * FG.T(j)
                    Next j

                    'This part of the program is to care for the drastic case
                    'that happened once.  Froup data part of selected data is constant
                    'that set beta(j) = beta(j), which produced an infinite loop
                    If T3 <= 0 Then
                        StepSize = 1

                        ' Shrinks StepSize from 1 so no free parameter passes its bound. The ratio
                        ' |bound - FBeta|/|T| is formed through logs, and anything over e^400 is
                        ' capped at 1.7E+308 so the division cannot overflow. Example: FBeta 1,
                        ' LBnd 0 and T -4 give 0.25, so the step lands exactly on the lower bound.
                        For j = 1 To FG.NumParms
                            LOld = StepSize
                            If FG.T(j) < 0 Then
                                absNum = System.Math.Abs(FG.LBnd(j) - FG.FBeta(j))
                                absDen = System.Math.Abs(FG.T(j))
                                If absNum = 0 Then
                                    LOld = 0
                                Else
                                    absNumLog = System.Math.Log(absNum)
                                    If absDen = 0 Then
                                        absDenLog = -1.7E+308
                                    Else
                                        absDenLog = System.Math.Log(absDen)
                                    End If

                                    If absNumLog - absDenLog < 400 Then
                                        LOld = System.Math.Exp(absNumLog - absDenLog)
                                    Else
                                        LOld = 1.7E+308
                                    End If
                                End If
                                ' The sign product is positive when the bound lies in the
                                ' direction of travel. A parameter sitting exactly on that bound
                                ' gives 0, and then nothing moves in this trial.
                                LOld = LOld * System.Math.Sign(FG.T(j)) * System.Math.Sign(FG.LBnd(j) - FG.FBeta(j))
                            ElseIf FG.T(j) > 0 Then
                                absNum = System.Math.Abs(FG.UBnd(j) - FG.FBeta(j))
                                absDen = System.Math.Abs(FG.T(j))
                                If absNum = 0 Then
                                    LOld = 0
                                Else
                                    absNumLog = System.Math.Log(absNum)
                                    If absDen = 0 Then
                                        absDenLog = -1.7E+308
                                    Else
                                        absDenLog = System.Math.Log(absDen)
                                    End If

                                    If absNumLog - absDenLog < 400 Then
                                        LOld = System.Math.Exp(absNumLog - absDenLog)
                                    Else
                                        LOld = 1.7E+308
                                    End If
                                End If
                                LOld = LOld * System.Math.Sign(FG.T(j)) * System.Math.Sign(FG.UBnd(j) - FG.FBeta(j))
                            End If
                            If StepSize < LOld Then
                            Else
                                StepSize = LOld
                            End If
                        Next j

                        Counting = 0
                        For j = 1 To FG.NumParms
                            If FG.FBnd(j) <> 0 Then
                                FG.Beta(j) = FG.FBeta(j) + StepSize * FG.T(j)
                                ' Counts movable parameters whose value did not change, including
                                ' steps too small to alter a Double.
                                If FG.Beta(j) = FG.FBeta(j) Then
                                    FG.Beta(j) = FG.FBeta(j)
                                    Counting = Counting + 1
                                End If
                            End If
                        Next j
                        ' When no movable parameter changed, the search stops; iter is stepped
                        ' back because this pass produced no new point.
                        If Counting <> FG.NumParms - FG.NumParmsNM Then
                        Else
                            FG.FMessage = StringTable.ReadString(838139)
                            FG.iter = FG.iter - 1
                            Exit Do 'Break Do-While
                        End If
                        ' CI was sized 0 to MaxIters and ComputeSumSquares writes CI(iter), so
                        ' iter must not pass MaxIters before that call.
                        If FG.iter <= FC.MaxIters Then
                        Else
                            For j = 1 To FG.NumParms
                                FG.Beta(j) = FG.FBeta(j)
                            Next j
                            FG.iter = FG.iter - 1
                            FG.FMessage = StringTable.ReadString(838192)
                            Exit Do 'Break Do-While
                        End If

                        ComputeSumSquares(FC, FG)
                        If FG.CantCompute = 0 Then
                        Else
                            FG.FormError = StringTable.ReadString(963785)
                            Exit Sub
                        End If

                        ' Only a strict decrease is accepted. Parameters now within relative
                        ' precision of a bound are marked as held there, and the outer loop
                        ' restarts with fresh derivatives and a smaller Lambda.
                        If FG.SSError < FG.SumSquares Then
                            For j = 1 To FG.NumParms
                                If FG.FBnd(j) <= 0 Then Continue For 'Skip to the next j
                                'Lower bound
                                If FG.Beta(j) - FG.LBnd(j) <= FC.PrecDbl * (System.Math.Abs(FG.LBnd(j)) + FC.PrecDbl) Then
                                    FG.FBnd(j) = -2
                                End If
                                'Upper bound
                                If FG.UBnd(j) - FG.Beta(j) <= FC.PrecDbl * (System.Math.Abs(FG.UBnd(j)) + FC.PrecDbl) Then
                                    FG.FBnd(j) = -1
                                End If
                            Next j
                            GoTo L0
                        End If
                    End If
                End If
                FG.Lambda = FG.Lambda * FG.LambdaIncrease
                ' A Lambda of zero would stay zero under multiplication, so it restarts at
                ' PrecDbl.
                If FG.Lambda > 0 Then
                Else
                    FG.Lambda = FC.PrecDbl
                End If
                ChartHelpers.PollForCancel()
            Loop
            ' The outer loop repeats only through GoTo L0; leaving the inner loop ends the search.
            Exit Do
        Loop

        FitRoutines.CholeskyDecompose(FG.NumParms, FG.CantCompute, t1, FG.FBnd, FG.SSCP)
        ChartHelpers.PollForCancel()

        FitRoutines.ComputeFitStatistics(FC, FG)

        ChartHelpers.PollForCancel()

        Dim OutLine2 As String
        'Res.txt outline for Beta(j)
        Dim outline As String
        'Res.txt outline for models
        OutLine2 = StringTable.ReadString(963844)
        outline = StringTable.ReadString(37525) & FC.FPT.LabTranX & StringTable.ReadString(37224)
        FG.Mdl = ListSamples.ReplaceWithMode(0, FG.Mdl, OutLine2, outline)
        ' Each parameter placeholder in Mdl is replaced by its fitted value, after the x label.
        For j = FG.NumParms To 1 Step -1
            OutLine2 = StringTable.ReadString(37525) & FG.BName(j) & StringTable.ReadString(37224)
            If FieldType = 2 Then
                c0 = Trim(CStr(CSng(FG.Beta(j))))
            Else
                c0 = Trim(CStr(FG.Beta(j)))
            End If
            c0 = StringTable.ReadString(37525) & c0 & StringTable.ReadString(37224)
            FG.Mdl = ListSamples.ReplaceWithMode(0, FG.Mdl, OutLine2, c0)
        Next j
        ChartHelpers.PollForCancel()
        c0 = ""
    End Sub

    Public Sub PredictValue(ByRef ModelType As Integer, ByRef Xhati As Double, ByRef FC As RegressionModule.CFitType, ByRef FG As RegressionModule.CFGroupType, ByRef sp As RegressionModule.PredValueType)
        Dim Xhat As Double
        Dim SE As Double

        Xhat = FitRoutines.ForwardTransformX(FC.FPT.XTransNo, Xhati)
        If Xhat = -1.7E+308 Then
            sp.Yhat = -1.7E+308
            sp.LCL = -1.7E+308
            sp.UCL = -1.7E+308
            Exit Sub
        End If

        ' Only ModelType 1 computes limits; for any other value LCL and UCL are left as passed in.
        If ModelType = 1 Then
            ComputeStdError(FC, FG, Xhat, sp.Yhat, SE)

            If sp.Yhat = -1.7E+308 Then
                sp.LCL = -1.7E+308
                sp.UCL = -1.7E+308
                Exit Sub
            End If
            ' Limits are built on the transformed scale and back-transformed one by one below.
            sp.LCL = sp.Yhat - FG.TV * SE
            sp.UCL = sp.Yhat + FG.TV * SE

        Else
            'SE TRANSFORMED TO BE CONSISTENT WITH THE RESIDUAL GRAPH AND ANOVA TABLE
            EvaluateModel(Xhat, FC.FPT.ModelType, FG, sp.Yhat)
        End If
        sp.Yhat = FitRoutines.BackTransformY(FC.FPT.YTransNo, sp.Yhat)
        If ModelType = 1 Then
            sp.LCL = FitRoutines.BackTransformY(FC.FPT.YTransNo, sp.LCL)
            sp.UCL = FitRoutines.BackTransformY(FC.FPT.YTransNo, sp.UCL)
        End If

        If FC.Bias Then sp.Yhat = FitRoutines.ApplyBiasTransform(FC.FPT.YTransNo, sp.Yhat, FG.Sgm2, FG.LogSgm2)
        If ModelType = 1 Then
            If FC.Bias Then sp.LCL = FitRoutines.ApplyBiasTransform(FC.FPT.YTransNo, sp.LCL, FG.Sgm2, FG.LogSgm2)
            If FC.Bias Then sp.UCL = FitRoutines.ApplyBiasTransform(FC.FPT.YTransNo, sp.UCL, FG.Sgm2, FG.LogSgm2)
        End If
        ' A decreasing back transform or bias adjustment reverses the limits, so they are put back
        ' in order.
        If sp.UCL < sp.LCL Then SpecialFunctions.Swap(sp.UCL, sp.LCL)
    End Sub

    ''' <summary>
    ''' Evaluates the current Beta over all rows, refreshes stored residuals and the sums of
    ''' squares, and records the point in CI(iter).
    ''' </summary>
    Public Sub ComputeSumSquares(ByRef FC As RegressionModule.CFitType, ByRef FG As RegressionModule.CFGroupType)
        'REPEAT ITERATIONS UNTIL STABLE PARAMETER VALUES ARE ACHIEVED
        'REPEAT COMPUTATIONS IN THIS SUBROUTINE EVERY TIME BETA IS DECREASED
        'BY ONE HALF UNTIL A SMALLER SUM OF SQUARES IS FOUND
        FG.SSError = 0
        FG.CantCompute = 0
        FG.NumNmObs = 0
        FG.SSTotal = 0
        FG.YTotal = 0
        FG.SumCnt = 0
        ' ComputeResidual writes PredVal only while StorePred is 1.
        FC.StorePred = 1 'Tell computation subroutine to store pred/res
        Dim d As Double
        Dim rr As Double
        For i = 1 To FG.NumObs
            With FG.D(i)
                ComputeResidual(i, FC, FG, d, rr)
                ' The 1E+150 limit keeps d*d from overflowing: 1E+150 squared is 1E+300, below the
                ' Double maximum of about 1.8E+308.
                If d <> -1.7E+308 And Math.Abs(d) < 1.0E+150 And .Cnt > 0 Then
                    FG.NumNmObs = FG.NumNmObs + 1
                    FG.SumCnt = FG.SumCnt + .Cnt
                    FG.SSError = FG.SSError + d * d * .Cnt

                    FG.YTotal = FG.YTotal + .YTran * .Cnt
                    FG.SSTotal = FG.SSTotal + .YTran * .YTran * .Cnt
                End If
            End With
        Next i

        ReDim FG.CI(FG.iter).Beta(FG.NumParms)
        FG.CI(FG.iter).SSError = FG.SSError
        FG.CI(FG.iter).SumObs = FG.SumCnt
        For j = 1 To FG.NumParms
            FG.CI(FG.iter).Beta(j) = FG.Beta(j)
        Next j

        FC.StorePred = 0
        ' With SumCnt = 0 these statistics keep their previous values. SSMean is the part due to
        ' the mean and SSModel works out to SSCTotal - SSError.
        If FG.SumCnt > 0 Then
            FG.SSCTotal = FG.SSTotal - FG.YTotal * FG.YTotal / FG.SumCnt
            FG.SSMean = FG.SSTotal - FG.SSCTotal
            FG.SSModel = FG.SSTotal - FG.SSError - FG.SSMean
            If FG.SSCTotal > 0 Then
                FG.R2 = FG.SSModel / FG.SSCTotal
                ' R2 is clipped at 0 when the fit is worse than the mean and set to the missing
                ' marker when y has no spread.
                If FG.R2 < 0 Then FG.R2 = 0
            Else
                FG.R2 = -1.7E+308
            End If
        End If
    End Sub

    Public Sub ComputeStdError(ByRef FC As RegressionModule.CFitType, ByRef FG As RegressionModule.CFGroupType, ByRef Xhat As Double, ByRef YHat As Double, ByRef SEm As Double)
        'Computes the mean predicted value and the standard error of the mean
        'of the dependent variable from the transform of the independent variable
        'and the model.  This is used for both the single I and predict I
        '
        '     NP     Number of parameters
        '     XHAT   Computed value for the x located at position I
        '     YHAT   Predicted value
        '     SEM    Standard error of a predicted value of the mean
        '
        'This does not use the weights. (Maybe it will have to be changed)

        Dim temp1, Temp2 As Double
        Dim spj As Double
        Dim j, k As Integer

        If FG.NumParms > 0 Then
            EvaluateModel(Xhat, FC.FPT.ModelType, FG, YHat)
            'Compute the gradient
            For j = 1 To FG.NumParms
                ' Grad is overwritten with the model's derivatives at Xhat, so this must not run
                ' while FitParameters relies on Grad. DerivStep is the value left by the fit.
                FG.Grad(j) = 0
                If FG.FBnd(j) = 0 Then Continue For
                If YHat = -1.7E+308 Then Continue For
                temp1 = FG.Beta(j)
                Temp2 = FG.DerivStep * (System.Math.Abs(temp1) + FG.DerivStep)
                FG.Beta(j) = FG.Beta(j) + Temp2
                'Observed data not predictions
                EvaluateModel(Xhat, FC.FPT.ModelType, FG, spj)
                If spj <> -1.7E+308 Then FG.Grad(j) = (spj - YHat) / Temp2
                FG.Beta(j) = temp1
            Next j
            'Pred std errors of the means
            SEm = 1
            For j = 1 To FG.NumParms
                For k = 1 To FG.NumParms
                    SEm = SEm + FG.Grad(k) * FG.Grad(j) * FG.CorrInv(j, k)
                Next k
            Next j
            SEm = FG.SdErr * System.Math.Sqrt(SEm)
        Else
            EvaluateModel(Xhat, FC.FPT.ModelType, FG, YHat)
            SEm = FG.SdErr
        End If
    End Sub

    Public Sub ComputeResidual(ByRef j As Integer, ByRef FC As RegressionModule.CFitType, ByRef FG As RegressionModule.CFGroupType, ByRef Ei As Double, ByRef t2 As Double)
        'Computes the raw and transformed residuals    EI and EI2
        '   The subroutine returns -infinity
        '   when either the response or the calulated response is
        '   infinity.
        'and from the transformed data YI, XI
        '
        '     I      Data value
        '     EI     Transformed residual
        '     EI2    Back transformed residual
        '     YI     Transformed response
        '     XI     Transformed predictor
        '
        '     NAOK      Action flag
        '     REPLACE   Replacement value for a missing or infinite value
        '     YBYT      Transformation code for the response
        '     XBXT      Transformation code for the predictor

        Dim T1 As Double

        With FG.D(j)
            ' A missing x marks the prediction and both residuals missing and returns before
            ' PredVal is touched.
            If .XTran = -1.7E+308 Then
                t2 = -1.7E+308
                Ei = -1.7E+308
                .ResidTran = -1.7E+308
                .ResidRaw = -1.7E+308
                .yraw = -1.7E+308
                Exit Sub
            End If

            'Move to the right transform below os the model computatio routine.
            EvaluateModel(.XTran, FC.FPT.ModelType, FG, t2)

            ' Either side missing makes both residuals missing; ResidRaw is also missing when
            ' either back transform fails.
            If .YTran = -1.7E+308 Or t2 = -1.7E+308 Then
                Ei = -1.7E+308
                .ResidRaw = -1.7E+308
                .ResidTran = -1.7E+308
            Else

                Ei = .YTran - t2
                .ResidTran = Ei
                T1 = FitRoutines.BackTransformY(FC.FPT.YTransNo, t2)
                .ResidRaw = -1.7E+308
                If T1 <> -1.7E+308 Then

                    .ResidRaw = T1

                    T1 = FitRoutines.BackTransformY(FC.FPT.YTransNo, .YTran)
                    If T1 <> -1.7E+308 Then
                        .ResidRaw = T1 - .ResidRaw
                    Else
                        .ResidRaw = -1.7E+308
                    End If
                End If
            End If

            If FC.StorePred = 1 Then
                .PredVal = FitRoutines.BackTransformY(FC.FPT.YTransNo, t2)
            End If

        End With
    End Sub

    Public Sub ComputePrediction(ByRef j As Integer, ByRef FC As RegressionModule.CFitType, ByRef FG As RegressionModule.CFGroupType, ByRef sp As RegressionModule.PredValueType)
        'Uses x,y and wis when z is zero.  Uses this information when
        'z is one.
        'The estimated root mean square conditional predicted error q is also stored in common.
        'A value of q^2 less than zero indicates that the data comes from a verly heterogeneous model.
        'q^2 is set equal to zero if the estimated value of q^2 is less than zero.
        sp.Y = FitRoutines.BackTransformY(FC.FPT.YTransNo, FG.D(j).YTran)

        Dim SE As Double
        Dim Xhat As Double
        Dim LC1, Tpnt As Double

        ' A missing transformed x leaves every output except Y missing.
        If FG.D(j).XTran <> -1.7E+308 Then

            ComputeStdError(FC, FG, FG.D(j).XTran, Tpnt, SE)
            'sp.Yhat contains the predicted value of the mean
            'SE contains the standard error of the predicted mean.
            sp.Yhat = Tpnt
            Xhat = FitRoutines.BackTransformY(FC.FPT.XTransNo, FG.D(j).XTran)

            If sp.Yhat <> -1.7E+308 Then
                LC1 = FG.TV * SE
                sp.UCL = sp.Yhat + LC1
                sp.LCL = sp.Yhat - LC1
                'the currentYRAW and LCL and UCL are in transformed units.
                'They must be converted to the raw units.
                sp.Yhat = FitRoutines.BackTransformY(FC.FPT.YTransNo, sp.Yhat)
                sp.LCL = FitRoutines.BackTransformY(FC.FPT.YTransNo, sp.LCL)
                sp.UCL = FitRoutines.BackTransformY(FC.FPT.YTransNo, sp.UCL)

                If FC.Bias Then
                    sp.Yhat = FitRoutines.ApplyBiasTransform(FC.FPT.YTransNo, sp.Yhat, FG.Sgm2, FG.LogSgm2)
                    sp.LCL = FitRoutines.ApplyBiasTransform(FC.FPT.YTransNo, sp.LCL, FG.Sgm2, FG.LogSgm2)
                    sp.UCL = FitRoutines.ApplyBiasTransform(FC.FPT.YTransNo, sp.UCL, FG.Sgm2, FG.LogSgm2)
                End If

                If sp.UCL < sp.LCL Then
                    SpecialFunctions.Swap(sp.UCL, sp.LCL)
                End If


                'assuming that residual are based on raw scale
                'Yhat and Y are both transformed values
                If sp.Y <> -1.7E+308 And sp.Yhat <> -1.7E+308 Then
                    sp.Resid = sp.Y - sp.Yhat
                Else
                    sp.Resid = -1.7E+308
                End If
            Else
                sp.Resid = -1.7E+308
                sp.UCL = -1.7E+308
                sp.LCL = -1.7E+308
            End If

        Else
            Xhat = -1.7E+308
            'Xhat = transformed x value,
            'Since Xhat is missing, we know they are no values in the data table for group j without missing x.
            sp.UCL = -1.7E+308
            sp.LCL = -1.7E+308
            sp.Resid = -1.7E+308
            sp.Yhat = -1.7E+308
        End If

    End Sub

    Public Sub ParseBound(ByRef ip As Integer, ByRef FC As RegressionModule.CFitType, ByRef jr As Integer, ByRef jc As Integer, ByRef Tables() As Reporting2.PanelObjType)
        Dim T2 As String
        Dim k As Integer
        Dim af() As String

        With FC.Bound(ip)
            .Parm = UCase(Trim(Tables(jr).V(0)))
            T2 = UCase(Trim(Tables(jc).V(0)))
            k = SeriesModule.NormalizeAndSplit(T2, af)
            ' The spec must split into exactly three parts, read as lower, start and upper from
            ' af(1) to af(3).
            If k <> 3 Then
                FC.FPT.FormError = StringTable.ReadString(963851) & .Parm
                Exit Sub
            End If
            If af(1) = StringTable.ReadString(951252) Then
                ' The two keywords map to the finite values -1E+9 and 1E+9.
                .Lower = -1000000000.0#
            ElseIf af(1) = StringTable.ReadString(2942) Then
                .Lower = 1000000000.0#
            Else
                .Lower = SpecialFunctions.ParseDouble(af(1))
            End If

            If af(3) = StringTable.ReadString(951252) Then
                .Upper = -1000000000.0#
            ElseIf af(3) = StringTable.ReadString(2942) Then
                .Upper = 1000000000.0#
            Else
                .Upper = SpecialFunctions.ParseDouble(af(3))
            End If

            ' Bounds are ordered before the start is checked, so the midpoint below uses them in
            ' order.
            If .Lower > .Upper Then SpecialFunctions.Swap(.Upper, .Lower)
            ' StartFlag 0 means no start value was given.
            If Trim(af(2)) = StringTable.ReadString(244240) Then
                .Start = 0
                .StartFlag = 0
            Else
                .Start = SpecialFunctions.ParseDouble(af(2))
                .StartFlag = 1
                ' A start outside the bounds becomes the midpoint; bounds 0 and 10 with start 15
                ' give 5.
                If .Start < .Lower Or .Start > .Upper Then .Start = (.Upper + .Lower) / 2
            End If

        End With
    End Sub

End Module
End Namespace
