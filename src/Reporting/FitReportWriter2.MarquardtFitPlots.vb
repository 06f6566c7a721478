' Runs a bounded Levenberg-Marquardt least-squares fit on a fit record and builds the scatter
' plots of its data and residuals. RunMarquardtFit needs Beta, the bounds, FixedBound and the
' Lambda settings already set. It calls ComputeRowResidual and ComputeResidualSumOfSquares to fill
' the residual arrays and SSError, and leaves the accepted parameters in FPT.Beta. The plot
' routines then read the same record's raw, transformed and residual arrays, set plot fields and
' labels, and hand off to the chart routines. Throughout, a value of -1.7E+308 marks a missing
' value and is skipped.
Imports System.Math
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

    ''' <summary>
    ''' Each outer pass builds J'r and packed J'J at the current Beta, and the inner loop raises
    ''' Lambda until a damped step, clipped to the bounds, lowers the sum of squares. FixedBound 1
    ''' marks a parameter that moves, -2 one held at its lower bound, -1 one held at its upper
    ''' bound, and 0 one this routine never moves.
    ''' </summary>
    Private Sub RunMarquardtFit(ByRef myFit As RegressionModule.CFitType)
        '-------------------------------------------------------------------------------
        '	Name:       Marquardt Lambda Fit
        '-------------------------------------------------------------------------------
        Dim i1 As Integer
        Dim Temp As Double
        Dim Temp2 As Double
        Dim ResidTranSave As Double
        Dim ResidRawSave As Double
        Dim BetaSave As Double
        Dim BetaStep As Double
        Dim i As Integer
        Dim j As Integer
        Dim os As Integer
        Dim IndexII As Integer
        Dim j1 As Integer
        Dim k As Integer
        Dim UpperStep As Double
        Dim x As Double
        Dim y As Double
        Dim IndexJJ As Integer
        Dim SumLinear As Double
        Dim z As Double
        Dim NumFixed As Integer

        With myFit
            .NumEqTests = 10
            ' NM is the length of the packed lower triangle of a NumParms-square symmetric matrix;
            ' 3 parameters give 3*4/2 = 6. SSCP and Jacobian use this packed layout, and all
            ' arrays are used from index 1.
            .FPT.NM = (.FPT.NumParms * (.FPT.NumParms + 1)) / 2
            ReDim .SSCP(.FPT.NM)
            ReDim .Jacobian(.FPT.NM)
            ReDim .T0(.FPT.NumParms)
            ReDim .FPT.Gradient(.FPT.NumParms)
            ReDim .StdErr(.FPT.NumParms)
        End With
        ' This SSError is the starting sum of squares, copied into SumSquares at the top of the
        ' first pass.
        ComputeResidualSumOfSquares(myFit)
        ' With fewer usable observations than parameters the fit cannot be determined, so the
        ' routine stops with a message before any iteration.
        If myFit.FPT.NumNmObs < myFit.FPT.NumParms Then
            myFit.FormError = GlobalSettings.UpdateMessages(588)
            Return
        End If
        ' The outer loop has no exit test of its own and ends only through the Return statements
        ' inside it.
        Do
            ChartHelpers.PollForCancel()
            ' Each pass scales Lambda by LambdaDecrease/LambdaIncrease, and each inner retry
            ' multiplies by LambdaIncrease, so the second trial after a success uses
            ' Lambda*LambdaDecrease. With 0.4 and 10, Lambda 1E-3 gives 4E-5 for the first trial
            ' and 4E-4 for the second.
            myFit.Lambda = myFit.LambdaDecrease * myFit.Lambda / myFit.LambdaIncrease
            ChartHelpers.PollForCancel()
            ' SumSquares is the best sum of squares so far; a trial is accepted only if its
            ' SSError falls below it.
            myFit.FPT.SumSquares = myFit.FPT.SSError
            If myFit.ShowIters = 1 Then
                AddIterationLine(myFit)
                With myFit.Iter(myFit.NumIterLines)
                    .Iteration2 = 0
                    .[Step] = myFit.Iteration
                    .Lambda3 = myFit.FPT.SumSquares
                    .[Error] = myFit.Lambda
                    ReDim .Values(myFit.FPT.NumParms)
                    For i1 = 1 To myFit.FPT.NumParms
                        .Values(i1) = myFit.FPT.Beta(i1)
                    Next i1
                End With
            End If
            '
            ReDim myFit.FPT.Gradient(myFit.FPT.NumParms)
            ' Gradient and SSCP are cleared because the row loop below adds into them.
            ReDim myFit.SSCP(myFit.FPT.NM)
            myFit.StorePred = 0
            ' Fills ResidTran and ResidRaw for every row at the current Beta, so the derivative
            ' pass can save and restore each row's base residual.
            For myFit.Row = 1 To myFit.FPT.NumObs
                If myFit.Row Mod 100 = 0 Then ChartHelpers.PollForCancel()
                ComputeRowResidual(myFit)
            Next myFit.Row
            ' Finite-difference scale: 10 times the square root of PrecDbl. If PrecDbl were 1E-16
            ' this would be 1E-7.
            myFit.FPT.DerivStep = myFit.NumEqTests * Sqrt(myFit.PrecDbl)
            For myFit.Row = 1 To myFit.FPT.NumObs
                If myFit.Row Mod 50 = 0 Then ChartHelpers.PollForCancel()
                ResidTranSave = myFit.ResidTran(myFit.Row)
                ResidRawSave = myFit.ResidRaw(myFit.Row)
                For j = 1 To myFit.FPT.NumParms
                    If myFit.FPT.FixedBound(j) <> 0 Then
                        BetaSave = myFit.FPT.Beta(j)
                        ' The step grows with the parameter's size. With DerivStep 1E-7 and Beta
                        ' 2, BetaStep = 1E-7*(2 + 1E-7), about 2E-7; a zero Beta still gets 1E-14.
                        BetaStep = myFit.FPT.DerivStep * (Abs(BetaSave) + myFit.FPT.DerivStep)
                        myFit.FPT.Beta(j) = myFit.FPT.Beta(j) + BetaStep
                        ComputeRowResidual(myFit)
                        ' StdErr serves here as scratch for one row of derivatives. (r0 - r1) / h
                        ' is minus the forward-difference slope of the residual. A row where
                        ' either residual is the missing value -1.7E+308 sets StdErr(j) to 0.
                        If myFit.ResidTran(myFit.Row) <> -1.7E+308 And ResidTranSave <> -1.7E+308 Then myFit.StdErr(j) = (ResidTranSave - myFit.ResidVal) / BetaStep Else myFit.StdErr(j) = 0
                        ' Beta(j) is restored before the next parameter is perturbed, so each
                        ' derivative moves one parameter only.
                        myFit.FPT.Beta(j) = BetaSave
                    End If
                Next j
                ' The perturbed calls overwrote this row's residuals, so the saved base values are
                ' put back before the sums use them.
                myFit.ResidVal = ResidTranSave
                myFit.ResidTran(myFit.Row) = ResidTranSave
                myFit.ResidRaw(myFit.Row) = ResidRawSave
                If (myFit.ResidTran(myFit.Row)) <> -1.7E+308 Then
                    For j1 = 1 To myFit.FPT.NumParms
                        ' With d = StdErr(j1) = -dr/dBeta, subtracting d*r accumulates J'r, half
                        ' the gradient of the sum of squares.
                        myFit.FPT.Gradient(j1) = myFit.FPT.Gradient(j1) - myFit.StdErr(j1) * myFit.ResidVal
                        ' Row j1 of the packed triangle starts after j1(j1-1)/2 entries, so
                        ' element (j1,k) sits at that offset plus k; j1 = 3, k = 2 gives 5. The
                        ' sign of d cancels in the product, so SSCP sums J'J.
                        IndexJJ = (j1 * (j1 - 1)) / 2
                        For k = 1 To j1
                            myFit.SSCP(IndexJJ + k) = myFit.SSCP(IndexJJ + k) + myFit.StdErr(j1) * myFit.StdErr(k)
                        Next k
                    Next j1
                End If
            Next myFit.Row
            ' The count is raised before the step is tried; the returns that abandon a step take
            ' it back.
            myFit.Iteration = myFit.Iteration + 1
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(589) & StringTable.ReadString(50523) & CStr(myFit.Iteration))
            ChartHelpers.PollForCancel()
            ' Jacobian keeps an undamped copy of J'J because SSCP is rebuilt with damping and
            ' handed to the factorization on every inner retry.
            For j = 1 To myFit.FPT.NM
                myFit.Jacobian(j) = myFit.SSCP(j)
            Next j
            ' FBeta is this pass's start point, and every trial step is measured from it.
            For i = 1 To myFit.FPT.NumParms
                myFit.FBeta(i) = myFit.FPT.Beta(i)
            Next i
            ' A parameter held at a bound is released to 1 when the step -Gradient points inward.
            ' FixedBound + 1.5 is 0.5 for -1 and -0.5 for -2, so release needs Gradient > 0 at an
            ' upper bound and Gradient < 0 at a lower one. Otherwise its gradient is zeroed, so it
            ' does not drive the step or SumLinear.
            For j = 1 To myFit.FPT.NumParms
                If myFit.FPT.FixedBound(j) < 0 Then
                    If (myFit.FPT.FixedBound(j) + 1.5) * myFit.FPT.Gradient(j) > 0 Then
                        myFit.FPT.FixedBound(j) = 1
                        If myFit.ShowIters = 1 Then
                            AddIterationLine(myFit)
                            With myFit.Iter(myFit.NumIterLines)
                                .Iteration2 = 1
                                .Label = StringTable.ReadString(954924) & myFit.BetaName(j)
                            End With
                        End If
                    Else
                        myFit.FPT.Gradient(j) = 0
                    End If
                End If
            Next j
            ' Each retry rebuilds the damped system from Jacobian with the current Lambda, then
            ' solves, clips and tests the step; failures fall to the bottom, raise Lambda and
            ' repeat.
            Do
                ChartHelpers.PollForCancel()
                For IndexII = 1 To myFit.FPT.NumParms
                    ' II(II+1)/2 is the packed index of diagonal (II,II): 1, 3, 6 for the first
                    ' three. The diagonal is scaled by 1 + Lambda and NashPhi*Lambda is added, so
                    ' even a zero diagonal becomes positive when both are.
                    IndexJJ = (IndexII * (IndexII + 1)) / 2
                    myFit.SSCP(IndexJJ) = myFit.Jacobian(IndexJJ) * (1 + myFit.Lambda) + myFit.NashPhi * myFit.Lambda
                    myFit.T0(IndexII) = -myFit.FPT.Gradient(IndexII)
                    If IndexII > 1 Then
                        ' The entries just before the diagonal index are row II's off-diagonal
                        ' terms, copied undamped; for II = 3 these are indices 5 and 4.
                        os = IndexII - 1
                        For j = 1 To os
                            myFit.SSCP(IndexJJ - j) = myFit.Jacobian(IndexJJ - j)
                        Next j
                    End If
                Next IndexII
                ' CholeskyDecompose reports failure through CantCompute, so it is cleared first; a
                ' failure skips the step and goes straight to a larger Lambda.
                myFit.FPT.CantCompute = 0
                FitRoutines.CholeskyDecompose(myFit.FPT.NumParms, myFit.FPT.CantCompute, myFit.S, myFit.FPT.FixedBound, myFit.SSCP)
                If myFit.FPT.CantCompute <> 0 Then
                    If myFit.ShowIters = 1 Then
                        AddIterationLine(myFit)
                        With myFit.Iter(myFit.NumIterLines)
                            .Iteration2 = 1
                            .Label = StringTable.ReadString(1105833)
                        End With
                    End If
                Else
                    FitRoutines.SolveCholesky(myFit.FPT.NumParms, myFit.FPT.NM, myFit.S, myFit.FPT.FixedBound, myFit.SSCP, myFit.T0)
                    SumLinear = 0
                    ' Only parameters with FixedBound 1 keep a step. SumLinear is Gradient dot
                    ' step, the first-order change in the sum of squares up to a factor of 2. If
                    ' it is positive, the step is dropped and Lambda is raised, as after a failed
                    ' factorization.
                    For j = 1 To myFit.FPT.NumParms
                        If myFit.FPT.FixedBound(j) <> 1 Then myFit.T0(j) = 0
                        SumLinear = SumLinear + myFit.FPT.Gradient(j) * myFit.T0(j)
                    Next j
                    If SumLinear <= 0 Then
                        ' StepSize 1 is the full step; UpperStep becomes the largest fraction of
                        ' it that keeps every moving parameter within its bounds.
                        myFit.StepSize = 1
                        UpperStep = myFit.StepSize
                        For j = 1 To myFit.FPT.NumParms
                            z = myFit.StepSize
                            If myFit.T0(j) < 0 Then
                                ' For a negative step the limit is the distance to LowerBound over
                                ' |T0|, taken as a difference of logs so a huge ratio is capped at
                                ' 1.7E+308 instead of overflowing. FBeta 1, LowerBound 0, T0 -4
                                ' gives z = 1/4 = 0.25, landing on the bound; a parameter already
                                ' on the bound gives z 0, which stops the whole step.
                                y = (Abs(myFit.LowerBound(j) - myFit.FBeta(j)))
                                x = Abs(myFit.T0(j))
                                If y = 0 Then
                                    z = 0
                                Else
                                    Temp = Log(y)
                                    If x = 0 Then Temp2 = -1.7E+308 Else Temp2 = Log(x)
                                    If Temp - Temp2 < 400 Then
                                        z = Exp(Temp - Temp2)
                                    Else
                                        z = 1.7E+308
                                    End If
                                End If
                                ' The sign product is +1 when the bound lies ahead of the step; if
                                ' FBeta is already past the bound it is -1, making z and UpperStep
                                ' negative.
                                z = z * Sign(myFit.T0(j)) * Sign(myFit.LowerBound(j) - myFit.FBeta(j))
                            ElseIf myFit.T0(j) > 0 Then
                                ' The same limit, taken against UpperBound for a positive step.
                                y = (Abs(myFit.UpperBound(j) - myFit.FBeta(j)))
                                x = Abs(myFit.T0(j))
                                If y = 0 Then
                                    z = 0
                                Else
                                    Temp = Log(y)
                                    If x = 0 Then Temp2 = -1.7E+308 Else Temp2 = Log(x)
                                    If Temp - Temp2 < 400 Then
                                        z = Exp(Temp - Temp2)
                                    Else
                                        z = 1.7E+308
                                    End If
                                End If
                                z = z * Sign(myFit.T0(j)) * Sign(myFit.UpperBound(j) - myFit.FBeta(j))
                            End If
                            ' UpperStep keeps the smallest ratio, so one parameter near a bound
                            ' shortens the step for all; a zero T0 leaves z at StepSize.
                            If UpperStep >= z Then UpperStep = z
                        Next j
                        If (UpperStep < myFit.StepSize) Then
                            If myFit.ShowIters = 1 Then
                                AddIterationLine(myFit)
                                With myFit.Iter(myFit.NumIterLines)
                                    .Iteration2 = 1
                                    .Label = StringTable.ReadString(954961) & CSng(UpperStep) & StringTable.ReadString(955002)
                                End With
                            End If
                        End If
                        NumFixed = 0
                        For j = 1 To myFit.FPT.NumParms
                            If myFit.FPT.FixedBound(j) <> 0 Then
                                ' Parameters held at a bound have T0 zeroed, so they stay at
                                ' FBeta.
                                myFit.FPT.Beta(j) = myFit.FBeta(j) + UpperStep * myFit.T0(j)
                                ' A move counts as none when Beta + 10 and FBeta + 10 round to the
                                ' same Single. FBeta 0.5 moved by 1E-8 gives 10.5 both ways, so it
                                ' is reset to FBeta and counted in NumFixed.
                                If CSng(myFit.FPT.Beta(j) + myFit.NumEqTests) = CSng(myFit.FBeta(j) + myFit.NumEqTests) Then
                                    myFit.FPT.Beta(j) = myFit.FBeta(j)
                                    NumFixed = NumFixed + 1
                                End If
                            End If
                        Next j

                        ' When NumFixed equals NumParms - NumParmsNotMasked, the routine returns
                        ' without evaluating the trial and takes back this pass's iteration count.
                        If NumFixed = myFit.FPT.NumParms - myFit.FPT.NumParmsNotMasked Then
                            If myFit.ShowIters = 1 Then
                                AddIterationLine(myFit)
                                With myFit.Iter(myFit.NumIterLines)
                                    .Iteration2 = 1
                                    .Label = StringTable.ReadString(838139)
                                End With
                                AddIterationLine(myFit)
                                With myFit.Iter(myFit.NumIterLines)
                                    .Iteration2 = 1
                                    .Label = StringTable.ReadString(50523)
                                End With
                            End If
                            myFit.Iteration = myFit.Iteration - 1
                            Return
                        End If
                        ' This check comes after Beta is set to the trial point but before its sum
                        ' of squares is computed, so on this Return Beta is reset to FBeta.
                        If myFit.Iteration > myFit.MaxIters Then
                            For i = 1 To myFit.FPT.NumParms
                                myFit.FPT.Beta(i) = myFit.FBeta(i)
                            Next i
                            myFit.Iteration = myFit.Iteration - 1
                            If myFit.ShowIters = 1 Then
                                AddIterationLine(myFit)
                                With myFit.Iter(myFit.NumIterLines)
                                    .Iteration2 = 1
                                    .Label = StringTable.ReadString(838192)
                                End With
                                AddIterationLine(myFit)
                                With myFit.Iter(myFit.NumIterLines)
                                    .Iteration2 = 1
                                    .Label = StringTable.ReadString(50523)
                                End With
                            End If
                            Return
                        End If
                        ' The trial's residuals and SSError are computed only after both stopping
                        ' tests pass.
                        ComputeResidualSumOfSquares(myFit)
                        ' A failed evaluation ends the fit with a message, leaving Beta at the
                        ' trial point.
                        If myFit.FPT.CantCompute <> 0 Then
                            myFit.FormError = GlobalSettings.UpdateMessages(590)
                            Return
                        End If
                        ' If the new SSE is less than the previous lowest, update the SumSquares
                        ' so we can use the average (Gauss Newton) direction to look further.
                        If myFit.FPT.SSError < myFit.FPT.SumSquares Then
                            For i1 = 1 To myFit.FPT.NumParms

                                ' After an accepted step, a moving parameter within
                                ' PrecDbl*(|bound| + PrecDbl) of a bound is held: -2 at the lower
                                ' bound, -1 at the upper. The upper test runs second, so a
                                ' parameter near both ends as -1, and a later pass may release it
                                ' through the gradient test.
                                If myFit.FPT.FixedBound(i1) > 0 Then
                                    If myFit.FPT.Beta(i1) - myFit.LowerBound(i1) <= myFit.PrecDbl * (Abs(myFit.LowerBound(i1)) + myFit.PrecDbl) Then
                                        If myFit.ShowIters = 1 Then
                                            AddIterationLine(myFit)
                                            With myFit.Iter(myFit.NumIterLines)
                                                .Iteration2 = 1
                                                .Label = StringTable.ReadString(1105914) & myFit.BetaName(i1)
                                            End With
                                        End If
                                        myFit.FPT.FixedBound(i1) = -2
                                    End If

                                    If myFit.UpperBound(i1) - myFit.FPT.Beta(i1) <= myFit.PrecDbl * (Abs(myFit.UpperBound(i1)) + myFit.PrecDbl) Then
                                        If myFit.ShowIters = 1 Then
                                            AddIterationLine(myFit)
                                            With myFit.Iter(myFit.NumIterLines)
                                                .Iteration2 = 1
                                                .Label = StringTable.ReadString(1105967) & myFit.BetaName(i1)
                                            End With
                                        End If
                                        myFit.FPT.FixedBound(i1) = -1
                                    End If
                                End If
                            Next i1
                            ' Leaves only the inner loop; the outer loop then recomputes
                            ' derivatives at the accepted Beta with a smaller Lambda.
                            Exit Do
                        End If
                    End If
                End If
                myFit.Lambda = myFit.Lambda * myFit.LambdaIncrease
                ' Multiplying a zero Lambda would never grow it, so Lambda is restarted at
                ' PrecDbl.
                If myFit.Lambda <= 0 Then myFit.Lambda = myFit.PrecDbl
            Loop
        Loop
    End Sub

#Region "Dynamic Plot Section Routines"

    ''' <summary>
    ''' When ShowFuncPlotRaw is nonzero, sets the record's plot settings and labels and draws XRaw
    ''' against YRaw. RowPnl and OptNum index _panelObjects for the edit flag, plot subtype and the
    ''' V(0) value passed to the plot call.
    ''' </summary>
    Private Sub BuildFuncPlotRaw(ByVal GroupNum As Integer, ByVal OptNum As Integer, ByVal RowPnl As Integer, ByRef myFit As RegressionModule.CFitType, ByVal DepName As String)
        '-----------------------------------------------------------------------
        ' NAME:     Plot_Fit_Raw_Nls_Nonlin
        ' PURPOSE:  This routine dynamically creates a plot of the raw data.
        '-----------------------------------------------------------------------
        If myFit.ShowFuncPlotRaw <> 0 Then
            myFit.FPT.FuncType = 1
            myFit.FPT.RoutineSet = 3
            myFit.GroupType = 1
            myFit.FPT.EditInteractive = CInt(_panelObjects(RowPnl).V(0))
            myFit.FPT.PlotSubType = _panelObjects(OptNum).PlotSubType
            myFit.FPT.NumRows = myFit.FPT.NumObs
            myFit.FPT.Labels.LabelX = myFit.FPT.LabX
            Dim s As String
            ' GroupNum 0 uses LabY and a title containing 100*(AlphaU - AlphaL); 0.975 and 0.025
            ' give 95. GroupNum 1 builds its Y label from DepName, and any other value keeps the
            ' labels already on the record.
            Select Case GroupNum
                Case 0 'Transformed 
                    myFit.FPT.Labels.LabelY = myFit.FPT.LabY
                    s = CStr(100 * (myFit.FPT.AlphaU - myFit.FPT.AlphaL))
                    myFit.FPT.Labels.LabelT = myFit.FPT.Labels.LabelY & StringTable.ReadString(536181) & myFit.FPT.Labels.LabelX & StringTable.ReadString(1106020) & s & StringTable.ReadString(1106033)
                    myFit.FPT.Labels.LabelM = StringTable.ReadString(1106074) & _errorText & StringTable.ReadString(566560) & myFit.FPT.Mdl0
                    myFit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
                Case 1 'Raw 
                    myFit.FPT.Labels.LabelY = StringTable.ReadString(1106091) & DepName
                    myFit.FPT.Labels.LabelT = myFit.FPT.Labels.LabelY & StringTable.ReadString(536181) & myFit.FPT.Labels.LabelX
                    myFit.FPT.Labels.LabelM = StringTable.ReadString(1106112) & myFit.FPT.Mdl0
                    myFit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
                    myFit.FPT.Labels.TextLabel2 = StringTable.ReadString(1106147)
            End Select
            myFit.FPT.Labels.XVar = myFit.FPT.Labels.LabelX
            myFit.FPT.Labels.YVar = myFit.FPT.Labels.LabelY
            ' Both variable numbers are passed here, while the transformed plot passes them only
            ' for transform 6.
            myFit.FPT.Labels.LoadVariableInfo(myFit.XVar, myFit.YVar, 0)
            ChartHelpers.PollForCancel()
            CurveModels.ShowScatterPlotAgain(myFit, myFit.XRaw, myFit.YRaw, _panelObjects(OptNum).V(0), _panelForm)
            ChartHelpers.PollForCancel()
        End If
    End Sub

    ''' <summary>
    ''' Like the raw plot but with FuncType 2 and the LabTranY label, drawing XRaw against YTran
    ''' when ShowFuncPlotTrans is nonzero.
    ''' </summary>
    Private Sub BuildFuncPlotTrans(ByVal OptNum As Integer, ByVal RowPnl As Integer, ByRef myFit As RegressionModule.CFitType)
        '-----------------------------------------------------------------------
        ' NAME:     Plot_Fit_Trans_Nls_Nonlin
        ' PURPOSE:  This routine dynamically creates the transformed set
        '           of graphs when a Nonlinear regression is computed.
        '-----------------------------------------------------------------------
        Dim lxt As Integer
        Dim lyt As Integer
        If myFit.ShowFuncPlotTrans <> 0 Then
            myFit.FPT.FuncType = 2
            myFit.FPT.RoutineSet = 3
            myFit.GroupType = 1
            myFit.FPT.EditInteractive = CInt(_panelObjects(RowPnl).V(0))
            myFit.FPT.PlotSubType = _panelObjects(OptNum).PlotSubType
            myFit.FPT.NumRows = myFit.FPT.NumObs
            myFit.FPT.Labels.LabelX = myFit.FPT.LabX
            myFit.FPT.Labels.LabelY = myFit.FPT.LabTranY
            myFit.FPT.Labels.XVar = myFit.FPT.Labels.LabelX
            myFit.FPT.Labels.YVar = myFit.FPT.Labels.LabelY
            myFit.FPT.Labels.LabelT = myFit.FPT.Labels.LabelY & StringTable.ReadString(536181) & myFit.FPT.Labels.LabelX
            myFit.FPT.Labels.GroupLabel = StringTable.ReadString(26756)
            myFit.FPT.Labels.LabelM = StringTable.ReadString(1106074) & _errorText & StringTable.ReadString(566560) & myFit.FPT.Mdl0
            ' An axis gets its variable number only when its transform number is 6, and 0
            ' otherwise.
            lxt = If(myFit.FPT.XTransNo = 6, myFit.XVar, 0)
            lyt = If(myFit.FPT.YTransNo = 6, myFit.YVar, 0)
            myFit.FPT.Labels.LoadVariableInfo(lxt, lyt, 0)
            ChartHelpers.PollForCancel()
            CurveModels.ShowScatterPlotAgain(myFit, myFit.XRaw, myFit.YTran, _panelObjects(OptNum).V(0), _panelForm)
            ChartHelpers.PollForCancel()
        End If
    End Sub

    ''' <summary>
    ''' When ShowResidPlotRaw is nonzero, builds a one-group parameter block and point array and
    ''' draws them through PlotRenderer3, passing NumPlots and WmfName of the Wmf entry at IdWmf.
    ''' NumG only picks the label set; the points always come from XRaw and ResidRaw.
    ''' </summary>
    Private Sub AddResidualPlot(ByVal NumG As Integer, ByVal OptNum As Integer, ByVal RowPnl As Integer, ByRef myFit As RegressionModule.CFitType, ByVal DepName As String)
        '-----------------------------------------------------------------------
        ' NAME:     Plot_Fit_Resid_Raw_Nls_Nonlin
        ' PURPOSE:  This routine dynamically creates the raw residual plots.
        '           for Nonlinear regressions.
        '-----------------------------------------------------------------------
        Dim Spi As LegendStructures.SpInParmsType
        If myFit.ShowResidPlotRaw <> 0 Then
            Spi.EditInteractive = CInt(_panelObjects(RowPnl).V(0))
            Spi.VariableLabels = myFit.VariableNames
            Spi.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            Spi.Overlay = 0
            Spi.PlotSubType = _panelObjects(OptNum).PlotSubType
            Spi.ShowRadiusPct = _panelObjects(OptNum).ShowRadiusPct
            Spi.ShowNoInt = _panelObjects(OptNum).ShowNoInt
            Spi.ShowAlpha = _panelObjects(OptNum).ShowAlpha
            Spi.NumGroups = 1
            ReDim Spi.GroupName(Spi.NumGroups)
            Spi.NumRows = myFit.FPT.NumObs
            Spi.DontChangeModel = 1
            Spi.Labels.LabelX = myFit.FPT.LabX
            Select Case NumG
                Case 0 'Transformed residual
                    Spi.Labels.LabelY = StringTable.ReadString(566612) & myFit.FPT.LabY
                    Spi.Labels.LabelT = Spi.Labels.LabelY & StringTable.ReadString(536181) & Spi.Labels.LabelX
                    Spi.Labels.LabelM = StringTable.ReadString(1106074) & _errorText & StringTable.ReadString(566560) & myFit.FPT.Mdl0
                    Spi.Labels.TextLabel1 = ""
                    Spi.Labels.TextLabel2 = ""
                Case 1 'Raw residual plot options for residual plots
                    Spi.Labels.LabelY = StringTable.ReadString(1106216) & DepName
                    Spi.Labels.LabelT = Spi.Labels.LabelY & StringTable.ReadString(536181) & Spi.Labels.LabelX
                    Spi.Labels.LabelM = StringTable.ReadString(1106112) & myFit.FPT.Mdl0
                    Spi.Labels.TextLabel1 = ""
                    Spi.Labels.TextLabel2 = StringTable.ReadString(1106147)
            End Select
            Spi.Labels.XVar = Spi.Labels.LabelX
            Spi.Labels.YVar = Spi.Labels.LabelY
            Spi.Labels.GroupLabel = ""
            Spi.Labels.GroupValue = ""
            Spi.GroupName(1) = ""
            ' Only the X variable number is passed; Y gets 0.
            Spi.Labels.LoadVariableInfo(myFit.XVar, 0, 0)
            Dim Pa() As LegendStructures.PlotArrayType
            ' Pa is sized for every observation and filled from index 1, leaving index 0 unused;
            ' rows with a missing X or residual are skipped, so j ends as the count of points
            ' kept.
            ReDim Pa(Spi.NumRows)
            Dim j As Integer
            Dim i As Integer
            j = 0
            For i = 1 To myFit.FPT.NumObs
                If (myFit.XRaw(i) <> -1.7E+308 AndAlso myFit.ResidRaw(i) <> -1.7E+308) Then
                    j = j + 1
                    With Pa(j)
                        .X = myFit.XRaw(i)
                        ' The plotted value is the negated stored residual; Row and Text keep the
                        ' observation number, so skipped rows leave gaps in numbering but not in
                        ' Pa.
                        .Y = -myFit.ResidRaw(i)
                        .Group = 1
                        .F = 1
                        .W = 1
                        .Row = i
                        .Text = i.ToString
                    End With
                End If
            Next i
            ' NumRows is cut to the points kept, so only the filled part of Pa is described to the
            ' renderer.
            Spi.NumRows = j
            Spi.OutMsg = StringTable.ReadString(964134)
            ChartHelpers.PollForCancel()
            PlotRenderer3.ShowScatterPlotDialog(Spi, Pa, myFit.Wmf(myFit.IdWmf).NumPlots, myFit.Wmf(myFit.IdWmf).WmfName, _panelObjects(OptNum).V(0), _panelForm)
            ChartHelpers.PollForCancel()
        End If
    End Sub

#End Region


End Class
End Namespace
