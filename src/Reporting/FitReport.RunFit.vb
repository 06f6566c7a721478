' Fits a bounded nonlinear regression by damped Gauss-Newton (Marquardt-style) steps, then builds
' the function and residual scatter plots from the same fit structure. RunFit estimates
' derivatives row by row with forward differences and accumulates a gradient and a packed
' lower-triangle cross-product matrix. It then damps the diagonal, solves by Cholesky, clips the
' step at parameter bounds and accepts the step only when the sum of squares drops. Parameter
' states live in FixedBound: 0 never moves, 1 is free, -2 sits at the lower bound and -1 at the
' upper bound. The plot routines read Beta-independent arrays (XRaw, YRaw, YTran, ResidRaw) and
' panel settings from _panelObjects, then hand labelled data to the chart renderers.
Namespace Reporting
    Partial Friend NotInheritable Class FitReport

#Region " RENLEVO @ NLIN"
        ''' <summary>
        ''' Runs until convergence, the iteration limit or an error; the outer loop rebuilds
        ''' derivatives at each accepted point, and the inner loop retries with larger lambda until
        ''' a trial step lowers the sum of squares.
        ''' </summary>
        Private Sub RunFit(ByRef fit As RegressionModule.CFitType)

            Dim parmNo, pos As Integer
            Dim savedResidTran, savedResidRaw As Double
            Dim stepLimit As Double

            ' NumEqTests serves twice: it scales the finite-difference step below, and it is the
            ' shift added before the single-precision equality test on parameter changes.
            fit.NumEqTests = 10

            ' Size of a packed lower triangle; for 3 parameters this is 3*4/2 = 6 cells. The
            ' product n(n+1) is always even, so the division is exact.
            fit.FPT.NM = CInt(fit.FPT.NumParms * (fit.FPT.NumParms + 1) / 2)

            ' All loops below index from 1, so element 0 of each array is left unused.
            ReDim fit.SSCP(fit.FPT.NM)
            ReDim fit.Jacobian(fit.FPT.NM)
            ReDim fit.T0(fit.FPT.NumParms)
            ReDim fit.FPT.Gradient(fit.FPT.NumParms)
            ReDim fit.StdErr(fit.FPT.NumParms)

            ' Sets SSError at the starting Beta; it becomes the first baseline copied into
            ' SumSquares.
            ComputeResidualSummary(fit)

            ' Fewer usable observations than parameters cannot determine the fit, so the run stops
            ' with message 588.
            If fit.FPT.NumNmObs < fit.FPT.NumParms Then
                fit.FormError = GlobalSettings.UpdateMessages(588)
                Exit Sub
            End If

' The GoTo after an accepted step jumps back here, leaving both loops at once and restarting with
' a smaller lambda.
NextNLINControl:
            Do While True

                ChartHelpers.PollForCancel()

                ' Lambda shrinks by LambdaDecrease/LambdaIncrease on every pass, including the
                ' first; with 0.4 and 10, a lambda of 1 becomes 0.04.
                fit.Lambda = fit.LambdaDecrease * fit.Lambda / fit.LambdaIncrease

                ChartHelpers.PollForCancel()

                ' SumSquares holds the sum of squares at the accepted point, and each trial step
                ' is judged against it.
                fit.FPT.SumSquares = fit.FPT.SSError

                ' The iteration record stores the iteration count in Step, the sum of squares in
                ' Lambda3 and lambda in Error.
                If fit.ShowIters = 1 Then
                    AppendIterationLine(fit)
                    With fit.Iter(fit.NumIterLines)
                        .Iteration2 = 0
                        .Step = fit.Iteration
                        .Lambda3 = fit.FPT.SumSquares
                        .Error = fit.Lambda
                        ReDim .Values(fit.FPT.NumParms)
                        For parmNo = 1 To fit.FPT.NumParms
                            .Values(parmNo) = fit.FPT.Beta(parmNo)
                        Next parmNo
                    End With
                End If

                ' ReDim without Preserve zeroes both arrays, so each pass accumulates gradient and
                ' cross-products from scratch.
                ReDim fit.FPT.Gradient(fit.FPT.NumParms)
                ReDim fit.SSCP(fit.FPT.NM)

                fit.StorePred = 0
                ' Fills the per-row residuals at the current Beta, so the values saved in the next
                ' loop are unperturbed ones.
                For fit.Row = 1 To fit.FPT.NumObs
                    If fit.Row Mod 100 = 0 Then ChartHelpers.PollForCancel()

                    ComputeResidualAtRow(fit)
                Next

                ' For example, PrecDbl = 1E-16 gives DerivStep = 10 * 1E-8 = 1E-7.
                fit.FPT.DerivStep = fit.NumEqTests * Math.Sqrt(fit.PrecDbl)

                For fit.Row = 1 To fit.FPT.NumObs

                    If fit.Row Mod 50 = 0 Then ChartHelpers.PollForCancel()

                    ' Perturbing a parameter recomputes this row's residuals, so the base values
                    ' are kept here and restored after all parameters are done.
                    savedResidTran = fit.ResidTran(fit.Row)
                    savedResidRaw = fit.ResidRaw(fit.Row)

                    For parmNo = 1 To fit.FPT.NumParms
                        ' Parameters with FixedBound 0 are skipped, so their entry in StdErr stays
                        ' at the zero from the ReDim at the top.
                        If fit.FPT.FixedBound(parmNo) <> 0 Then
                            Dim savedBeta = fit.FPT.Beta(parmNo)
                            ' The step scales with the parameter's size: Beta = 2 with DerivStep
                            ' 1E-7 gives a delta of about 2E-7, while Beta = 0 still gets 1E-14.
                            Dim delta = fit.FPT.DerivStep * (Math.Abs(savedBeta) + fit.FPT.DerivStep)
                            fit.FPT.Beta(parmNo) = fit.FPT.Beta(parmNo) + delta
                            ComputeResidualAtRow(fit)
                            ' -1.7E+308 marks a missing residual; if either value is missing, the
                            ' derivative is taken as 0.
                            If (fit.ResidTran(fit.Row) <> -1.7E+308 And savedResidTran <> -1.7E+308) Then
                                ' StdErr here is scratch space holding this row's derivative
                                ' vector, computed as the residual change divided by delta.
                                fit.StdErr(parmNo) = (savedResidTran - fit.ResidVal) / delta
                            Else
                                fit.StdErr(parmNo) = 0
                            End If
                            ' Each parameter is put back before the next is perturbed, so every
                            ' derivative is taken from the same base point.
                            fit.FPT.Beta(parmNo) = savedBeta
                        End If
                    Next

                    ' ResidVal must hold the unperturbed residual because the gradient update
                    ' below multiplies by it.
                    fit.ResidVal = savedResidTran
                    fit.ResidTran(fit.Row) = savedResidTran
                    fit.ResidRaw(fit.Row) = savedResidRaw
                    If (fit.ResidTran(fit.Row) <> -1.7E+308) Then

                        For parmNo = 1 To fit.FPT.NumParms
                            ' Gradient accumulates minus the derivative times the residual over
                            ' all rows with a residual present.
                            fit.FPT.Gradient(parmNo) = fit.FPT.Gradient(parmNo) - fit.StdErr(parmNo) * fit.ResidVal

                            ' Row p of the packed triangle starts after p(p-1)/2 cells; for p = 2
                            ' the offset is 1, so cells 2 and 3 hold (2,1) and (2,2).
                            pos = CInt(parmNo * (parmNo - 1) / 2)

                            For col = 1 To parmNo
                                fit.SSCP(pos + col) = fit.SSCP(pos + col) + fit.StdErr(parmNo) * fit.StdErr(col)
                            Next
                        Next
                    End If
                Next

                fit.Iteration = fit.Iteration + 1
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, (GlobalSettings.UpdateMessages(589) & Space(5) & CStr(fit.Iteration)))

                ChartHelpers.PollForCancel()

                ' Keeps the undamped cross-products, because each inner retry overwrites the
                ' diagonal of SSCP with damped values.
                For parmNo = 1 To fit.FPT.NM
                    fit.Jacobian(parmNo) = fit.SSCP(parmNo)
                Next

                ' FBeta is the accepted point; every trial step is measured from it, and it is
                ' restored if the iteration limit is hit.
                For parmNo = 1 To fit.FPT.NumParms
                    fit.FBeta(parmNo) = fit.FPT.Beta(parmNo)
                Next

                ' A parameter held at a bound is released when the step would move it back into
                ' the interior; otherwise its gradient is zeroed so it stays put.
                For parmNo = 1 To fit.FPT.NumParms
                    If fit.FPT.FixedBound(parmNo) < 0 Then
                        ' For -2 (lower), (-2+1.5) * g > 0 needs g < 0; for -1 (upper), (-1+1.5) *
                        ' g > 0 needs g > 0. In each case the negated gradient points away from
                        ' that bound.
                        If (fit.FPT.FixedBound(parmNo) + 1.5) * fit.FPT.Gradient(parmNo) > 0 Then
                            fit.FPT.FixedBound(parmNo) = 1
                            If (fit.ShowIters = 1) Then
                                AppendIterationLine(fit)
                                With fit.Iter(fit.NumIterLines)
                                    .Iteration2 = 1
                                    .Label = Space(15) & GlobalSettings.UpdateMessages(590) & fit.BetaName(parmNo)
                                End With
                            End If
                        Else
                            ' A zero gradient gives this parameter a zero right-hand side, so the
                            ' solve does not push it past the bound.
                            fit.FPT.Gradient(parmNo) = 0
                        End If
                    End If
                Next

                ' Retries from the same Jacobian and gradient with lambda raised after each failed
                ' trial. It leaves only through Exit Sub or the GoTo taken when a step improves
                ' the fit.
                Do While True
                    ChartHelpers.PollForCancel()

                    For parmNo = 1 To fit.FPT.NumParms

                        ' Position of diagonal cell (p,p) in the packed triangle, e.g. 6 for p =
                        ' 3.
                        pos = CInt(parmNo * (parmNo + 1) / 2)

                        ' Marquardt damping plus a NashPhi * lambda floor; with a diagonal of 4,
                        ' lambda 0.5 and NashPhi 1, the cell becomes 4*1.5 + 0.5 = 6.5.
                        fit.SSCP(pos) = fit.Jacobian(pos) * (1 + fit.Lambda) + fit.NashPhi * fit.Lambda

                        fit.T0(parmNo) = -fit.FPT.Gradient(parmNo)

                        If parmNo > 1 Then
                            Dim lastCol = parmNo - 1
                            For col = 1 To lastCol
                                ' Off-diagonal cells (p, p-col) sit just before the diagonal; they
                                ' are refreshed from the undamped copy on every retry.
                                fit.SSCP(pos - col) = fit.Jacobian(pos - col)
                            Next
                        End If
                    Next

                    fit.FPT.CantCompute = 0
                    ' CantCompute is cleared first, so a nonzero value afterwards signals that
                    ' this damped matrix could not be factored.
                    FitRoutines.CholeskyDecompose(fit.FPT.NumParms, fit.FPT.CantCompute, fit.S, fit.FPT.FixedBound, fit.SSCP)

                    ' A failed factorisation falls through to the lambda increase, so the next
                    ' retry uses a more diagonal-heavy matrix.
                    If fit.FPT.CantCompute <> 0 Then
                        If (fit.ShowIters = 1) Then
                            AppendIterationLine(fit)
                            With fit.Iter(fit.NumIterLines)
                                .Iteration2 = 1
                                .Label = Space(15) & GlobalSettings.UpdateMessages(591)
                            End With
                        End If
                    Else
                        '   If getting here then the matrix is torsinable

                        FitRoutines.SolveCholesky(fit.FPT.NumParms, fit.FPT.NM, fit.S, fit.FPT.FixedBound, fit.SSCP, fit.T0)

                        ' After SolveCholesky, T0 holds the step. This sum is the gradient's dot
                        ' product with the step, taken only over free parameters.
                        Dim gradDotStep As Double = 0
                        For parmNo = 1 To fit.FPT.NumParms
                            ' Only parameters with FixedBound 1 may move; all others get a zero
                            ' step.
                            If fit.FPT.FixedBound(parmNo) <> 1 Then fit.T0(parmNo) = 0

                            gradDotStep = gradDotStep + fit.FPT.Gradient(parmNo) * fit.T0(parmNo)
                        Next

                        ' A positive product means the step does not head downhill, so it is
                        ' rejected and lambda is raised.
                        If gradDotStep <= 0 Then
                            ' The full step has length 1; alphc2 is shrunk to the smallest
                            ' fraction that keeps every moving parameter inside its bounds.
                            fit.StepSize = 1
                            Dim alphc2 = fit.StepSize

                            For parmNo = 1 To fit.FPT.NumParms
                                If fit.T0(parmNo) < 0 Then
                                    Dim distance = Math.Abs(fit.LowerBound(parmNo) - fit.FBeta(parmNo))
                                    Dim absStep = Math.Abs(fit.T0(parmNo))
                                    ' A parameter already on the bound it is heading toward limits
                                    ' the step to 0.
                                    If distance = 0 Then
                                        stepLimit = 0
                                    Else
                                        ' The ratio distance/|step| is formed through logarithms
                                        ' and capped at 1.7E+308 once it exceeds e^400, so the
                                        ' division cannot overflow.
                                        Dim logDistance = Math.Log(distance)
                                        Dim logStep As Double
                                        If absStep = 0 Then
                                            logStep = -1.7E+308
                                        Else
                                            logStep = Math.Log(absStep)
                                        End If
                                        Dim logRatio = logDistance - logStep
                                        If logRatio < 400 Then
                                            stepLimit = Math.Exp(logRatio)
                                        Else
                                            stepLimit = 1.7E+308
                                        End If
                                    End If
                                    ' The sign product is +1 when the bound lies in the step's
                                    ' direction. Example: FBeta 5, lower bound 2, T0 -6 gives 3/6
                                    ' = 0.5, so the step lands exactly on 2.
                                    stepLimit = stepLimit * Math.Sign(fit.T0(parmNo)) * Math.Sign(fit.LowerBound(parmNo) - fit.FBeta(parmNo))
                                ElseIf fit.T0(parmNo) > 0 Then
                                    Dim distance = Math.Abs(fit.UpperBound(parmNo) - fit.FBeta(parmNo))
                                    Dim absStep = Math.Abs(fit.T0(parmNo))
                                    If distance = 0 Then
                                        stepLimit = 0
                                    Else
                                        Dim logDistance = Math.Log(distance)
                                        Dim logStep As Double
                                        If absStep = 0 Then
                                            logStep = -1.7E+308
                                        Else
                                            logStep = Math.Log(absStep)
                                        End If
                                        Dim logRatio = logDistance - logStep
                                        If logRatio < 400 Then
                                            stepLimit = Math.Exp(logRatio)
                                        Else
                                            stepLimit = 1.7E+308
                                        End If
                                    End If
                                    stepLimit = stepLimit * Math.Sign(fit.T0(parmNo)) * Math.Sign(fit.UpperBound(parmNo) - fit.FBeta(parmNo))
                                End If

                                ' stepLimit is declared outside the loop, so the T0 <> 0 guard
                                ' stops a zero-step parameter from reusing the previous
                                ' parameter's limit.
                                If fit.T0(parmNo) <> 0 AndAlso alphc2 >= stepLimit Then alphc2 = stepLimit
                            Next
                            ' Logs the shortened step fraction when a bound cut the step below 1.
                            If alphc2 < fit.StepSize Then
                                If (fit.ShowIters = 1) Then
                                    AppendIterationLine(fit)
                                    With fit.Iter(fit.NumIterLines)
                                        .Iteration2 = 1
                                        .Label = Space(15) & GlobalSettings.UpdateMessages(592) & CStr(CSng(alphc2)) & GlobalSettings.UpdateMessages(593)
                                    End With
                                End If
                            End If
                            Dim NumFB = 0

                            For parmNo = 1 To fit.FPT.NumParms
                                If fit.FPT.FixedBound(parmNo) <> 0 Then
                                    ' Trial point along the clipped step from the accepted point.
                                    fit.FPT.Beta(parmNo) = fit.FBeta(parmNo) + alphc2 * fit.T0(parmNo)
                                    ' Adding 10 before rounding to Single treats changes below
                                    ' about seven significant digits of (value + 10) as no change.
                                    ' For example, 1 + 1E-7 and 1 both round to 11, so such a
                                    ' parameter is reset and counted.
                                    If (CSng(fit.FPT.Beta(parmNo) + fit.NumEqTests) = CSng(fit.FBeta(parmNo) + fit.NumEqTests)) Then
                                        fit.FPT.Beta(parmNo) = fit.FBeta(parmNo)
                                        NumFB = NumFB + 1
                                    End If
                                End If
                            Next

                            'Frozen equations ??

                            If NumFB = fit.FPT.NumParms - fit.FPT.NumParmsNotMasked Then

                                ' Reached when the count of unchanged parameters equals NumParms
                                ' minus NumParmsNotMasked; the run ends as converged with message
                                ' 594 and a blank line.
                                If fit.ShowIters = 1 Then
                                    AppendIterationLine(fit)
                                    With fit.Iter(fit.NumIterLines)
                                        .Iteration2 = 1
                                        .Label = Space(15) & GlobalSettings.UpdateMessages(594)
                                    End With
                                    AppendIterationLine(fit)
                                    With fit.Iter(fit.NumIterLines)
                                        .Iteration2 = 1
                                        .Label = Space(5)
                                    End With
                                End If
                                ' The counter was incremented before this step was tried, and the
                                ' step made no change, so the count is taken back.
                                fit.Iteration = fit.Iteration - 1

                                Exit Sub
                            End If


                            ' Past the limit, the trial point is discarded: Beta returns to the
                            ' last accepted values and the counter is stepped back before exit.
                            If fit.Iteration > fit.MaxIters Then
                                For parmNo = 1 To fit.FPT.NumParms
                                    fit.FPT.Beta(parmNo) = fit.FBeta(parmNo)
                                Next
                                fit.Iteration = fit.Iteration - 1
                                If fit.ShowIters = 1 Then
                                    AppendIterationLine(fit)
                                    With fit.Iter(fit.NumIterLines)
                                        .Iteration2 = 1
                                        .Label = Space(15) & GlobalSettings.UpdateMessages(595)
                                    End With
                                    AppendIterationLine(fit)
                                    With fit.Iter(fit.NumIterLines)
                                        .Iteration2 = 1
                                        .Label = Space(5)
                                    End With
                                End If
                                Exit Sub
                            End If

                            ' Evaluates the sum of squares at the trial Beta into SSError.
                            ComputeResidualSummary(fit)

                            ' A nonzero CantCompute at this point ends the fit with message 590 in
                            ' FormError.
                            If fit.FPT.CantCompute <> 0 Then
                                fit.FormError = GlobalSettings.UpdateMessages(590)
                                Exit Sub
                            End If

                            ' Only a strict decrease accepts the step; ties and increases fall
                            ' through to a larger lambda.
                            If fit.FPT.SSError < fit.FPT.SumSquares Then
                                For parmNo = 1 To fit.FPT.NumParms
                                    If fit.FPT.FixedBound(parmNo) > 0 Then
                                        ' Within a relative tolerance of the lower bound, the
                                        ' parameter is marked -2 so later passes hold it there
                                        ' unless its gradient points inward.
                                        If fit.FPT.Beta(parmNo) - fit.LowerBound(parmNo) <= fit.PrecDbl * (Math.Abs(fit.LowerBound(parmNo)) + fit.PrecDbl) Then
                                            If fit.ShowIters = 1 Then
                                                AppendIterationLine(fit)
                                                With fit.Iter(fit.NumIterLines)
                                                    .Iteration2 = 1
                                                    .Label = Space(15) & GlobalSettings.UpdateMessages(597) & fit.BetaName(parmNo)
                                                End With
                                            End If
                                            fit.FPT.FixedBound(parmNo) = -2
                                        End If
                                        ' Tested after the lower bound, so a parameter within
                                        ' tolerance of both ends ends up marked -1.
                                        If (fit.UpperBound(parmNo) - fit.FPT.Beta(parmNo) <= fit.PrecDbl * (Math.Abs(fit.UpperBound(parmNo)) + fit.PrecDbl)) Then
                                            If (fit.ShowIters = 1) Then
                                                AppendIterationLine(fit)
                                                With fit.Iter(fit.NumIterLines)
                                                    .Iteration2 = 1
                                                    .Label = Space(15) & GlobalSettings.UpdateMessages(598) & fit.BetaName(parmNo)
                                                End With
                                            End If
                                            fit.FPT.FixedBound(parmNo) = -1
                                        End If
                                    End If
                                Next
                                ' Accepting the step sends control back to the label, which lowers
                                ' lambda and rebuilds derivatives at the new point.
                                GoTo NextNLINControl 'continue Do While true
                            End If
                        End If
                    End If

                    ' Rejected or unsolvable trials raise lambda; a lambda of zero or less is
                    ' reset to PrecDbl so multiplication can grow it again.
                    fit.Lambda = fit.Lambda * fit.LambdaIncrease
                    If fit.Lambda <= 0 Then fit.Lambda = fit.PrecDbl
                Loop

            Loop


        End Sub

#End Region

#Region " NonLin COPIED FROM RENLEVO @ PlotNL"
        'This routine adds the nonlinear plots (no transformations)
        Private Sub PlotFunctionRaw(ByVal plotKind As Integer, ByVal plotPanel As Integer, ByVal editPanel As Integer, ByRef fit As RegressionModule.CFitType, ByVal transName As String)
            ' Plots the data and fitted curve on the untransformed scale; labels depend on
            ' plotKind, and any plotKind other than 0 or 1 leaves the earlier label values in
            ' place.
            Dim YLab As String

            If fit.ShowFuncPlotRaw Then

                fit.FPT.FuncType = 1 'Nonlinear Regression - No Transformations
                fit.FPT.RoutineSet = 3
                fit.GroupType = 1
                ' V(0) of the edit panel sets whether the plot is editable.
                fit.FPT.EditInteractive = CInt(_panelObjects(editPanel).V(0))

                fit.FPT.PlotSubType = _panelObjects(plotPanel).PlotSubType
                fit.FPT.NumRows = fit.FPT.NumObs

                fit.FPT.Labels.LabelX = fit.FPT.LabX

                ' Kind 0 titles the plot with the raw Y label; kind 1 uses transName and adds a
                ' second text label.
                Select Case plotKind
                    Case 0
                        fit.FPT.Labels.LabelY = fit.FPT.LabY
                        ' The interval width in percent, e.g. AlphaU 0.975 and AlphaL 0.025 give
                        ' "95".
                        YLab = CStr(100 * (fit.FPT.AlphaU - fit.FPT.AlphaL))
                        fit.FPT.Labels.LabelT = fit.FPT.Labels.LabelY & " vs " & fit.FPT.Labels.LabelX & vbCrLf & YLab & GlobalSettings.UpdateMessages(599)
                        fit.FPT.Labels.LabelM = GlobalSettings.UpdateMessages(600) & _modelName & " = " & fit.FPT.Mdl0

                        fit.FPT.Labels.GroupLabel = GlobalSettings.UpdateMessages(26)
                    Case 1
                        fit.FPT.Labels.LabelY = GlobalSettings.UpdateMessages(601) & transName
                        fit.FPT.Labels.LabelT = fit.FPT.Labels.LabelY & " vs " & fit.FPT.Labels.LabelX
                        fit.FPT.Labels.LabelM = GlobalSettings.UpdateMessages(602) & fit.FPT.Mdl0
                        fit.FPT.Labels.GroupLabel = GlobalSettings.UpdateMessages(26)
                        fit.FPT.Labels.TextLabel2 = GlobalSettings.UpdateMessages(603)
                End Select

                fit.FPT.Labels.XVar = fit.FPT.Labels.LabelX
                fit.FPT.Labels.YVar = fit.FPT.Labels.LabelY

                ' Passes the fit's own X and Y variable numbers, since both axes are untransformed
                ' here.
                fit.FPT.Labels.LoadVariableInfo(fit.XVar, fit.YVar, 0)

                ChartHelpers.PollForCancel()
                ' Draws raw X against raw Y, with V(0) of the plot panel as the target.
                CurveModels.ShowScatterPlotAgain(fit, fit.XRaw, fit.YRaw, _panelObjects(plotPanel).V(0), _panelForm)
                ChartHelpers.PollForCancel()
            End If
        End Sub

        'This routine adds the nonlinear plots with transformations
        Private Sub PlotFunctionTransformed(ByVal plotPanel As Integer, ByVal editPanel As Integer, ByRef fit As RegressionModule.CFitType)

            ' Same setup as the raw plot, but function type 2 and the transformed Y label and
            ' data.
            If fit.ShowFuncPlotTrans Then

                fit.FPT.FuncType = 2 'Nonlinear Regression - With Transformations
                fit.FPT.RoutineSet = 3
                fit.GroupType = 1
                fit.FPT.EditInteractive = CInt(_panelObjects(editPanel).V(0))

                fit.FPT.PlotSubType = _panelObjects(plotPanel).PlotSubType
                fit.FPT.NumRows = fit.FPT.NumObs

                fit.FPT.Labels.LabelX = fit.FPT.LabX
                fit.FPT.Labels.LabelY = fit.FPT.LabTranY
                fit.FPT.Labels.XVar = fit.FPT.Labels.LabelX
                fit.FPT.Labels.YVar = fit.FPT.Labels.LabelY

                fit.FPT.Labels.LabelT = fit.FPT.Labels.LabelY & " vs " & fit.FPT.Labels.LabelX
                fit.FPT.Labels.GroupLabel = GlobalSettings.UpdateMessages(26)
                fit.FPT.Labels.LabelM = GlobalSettings.UpdateMessages(600) & _modelName & " = " & fit.FPT.Mdl0

                Dim XVar As Integer
                Dim YVar As Integer

                ' Variable info is passed only for transform number 6; any other transform passes
                ' 0 for that axis.
                XVar = If(fit.FPT.XTransNo = 6, fit.XVar, 0)

                YVar = If(fit.FPT.YTransNo = 6, fit.YVar, 0)

                fit.FPT.Labels.LoadVariableInfo(XVar, YVar, 0)


                ChartHelpers.PollForCancel()
                ' X stays raw while Y is the transformed series.
                CurveModels.ShowScatterPlotAgain(fit, fit.XRaw, fit.YTran, _panelObjects(plotPanel).V(0), _panelForm)
                ChartHelpers.PollForCancel()
            End If
        End Sub

        'This routine adds the nonlinear regression residual plots
        Private Sub BuildResidualPlot(ByVal plotKind As Integer, ByVal plotPanel As Integer, ByVal editPanel As Integer, ByRef fit As RegressionModule.CFitType, ByVal transName As String)
            'Resid Vs X Raw

            If fit.ShowResidPlotRaw Then

                ' Builds the residual-versus-X plot from scratch with a single unnamed group.
                Dim PInfo As New LegendStructures.SpInParmsType

                PInfo.EditInteractive = CInt(_panelObjects(editPanel).V(0))
                PInfo.VariableLabels = fit.VariableNames

                PInfo.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                PInfo.Overlay = 0
                PInfo.PlotSubType = _panelObjects(plotPanel).PlotSubType
                PInfo.ShowRadiusPct = _panelObjects(plotPanel).ShowRadiusPct
                PInfo.ShowNoInt = _panelObjects(plotPanel).ShowNoInt
                PInfo.ShowAlpha = _panelObjects(plotPanel).ShowAlpha

                PInfo.NumGroups = 1
                ' Group arrays are 1-based, so index 1 holds the only group.
                ReDim PInfo.GroupName(PInfo.NumGroups)
                PInfo.NumRows = fit.FPT.NumObs
                PInfo.DontChangeModel = 1

                PInfo.Labels.LabelX = fit.FPT.LabX

                Select Case plotKind
                    Case 0
                        PInfo.Labels.LabelY = GlobalSettings.UpdateMessages(604) & fit.FPT.LabY
                        PInfo.Labels.LabelT = PInfo.Labels.LabelY & " vs " & PInfo.Labels.LabelX
                        PInfo.Labels.LabelM = GlobalSettings.UpdateMessages(600) & _modelName & " = " & fit.FPT.Mdl0
                        PInfo.Labels.TextLabel1 = ""
                        PInfo.Labels.TextLabel2 = ""
                    Case 1
                        PInfo.Labels.LabelY = GlobalSettings.UpdateMessages(605) & transName
                        PInfo.Labels.LabelT = PInfo.Labels.LabelY & " vs " & PInfo.Labels.LabelX
                        PInfo.Labels.LabelM = GlobalSettings.UpdateMessages(602) & fit.FPT.Mdl0
                        PInfo.Labels.TextLabel1 = ""
                        PInfo.Labels.TextLabel2 = GlobalSettings.UpdateMessages(603)
                End Select

                PInfo.Labels.XVar = PInfo.Labels.LabelX
                PInfo.Labels.YVar = PInfo.Labels.LabelY

                PInfo.Labels.GroupLabel = ""
                PInfo.Labels.GroupValue = ""

                PInfo.GroupName(1) = ""

                PInfo.Labels.LoadVariableInfo(fit.XVar, 0, 0)

                ' Sized for every observation plus the unused index 0; rows that are skipped leave
                ' trailing entries empty.
                Dim points(PInfo.NumRows) As LegendStructures.PlotArrayType

                Dim count As Integer = 0
                For row = 1 To fit.FPT.NumObs
                    ' Rows where either X or the residual carries the -1.7E+308 missing marker are
                    ' left out, and the remaining points are packed from index 1.
                    If (fit.XRaw(row) <> -1.7E+308) AndAlso (fit.ResidRaw(row) <> -1.7E+308) Then
                        count = count + 1
                        With points(count)
                            .X = fit.XRaw(row)
                            ' The plotted value is the negated stored residual; Row and Text keep
                            ' the original observation number, e.g. the fourth point is row 5 when
                            ' row 3 was skipped.
                            .Y = -fit.ResidRaw(row)
                            .Group = 1
                            .F = 1
                            .W = 1
                            .Row = row
                            .Text = row.ToString()
                        End With
                    End If
                Next

                ' NumRows is reset from NumObs to the count of points actually filled.
                PInfo.NumRows = count
                PInfo.OutMsg = GlobalSettings.UpdateMessages(606)

                ChartHelpers.PollForCancel()
                PlotRenderer3.ShowScatterPlotDialog(PInfo, points, fit.Wmf(fit.IdWmf).NumPlots, fit.Wmf(fit.IdWmf).WmfName, _panelObjects(plotPanel).V(0), _panelForm)
                ChartHelpers.PollForCancel()
            End If

        End Sub
#End Region
    End Class
End Namespace
