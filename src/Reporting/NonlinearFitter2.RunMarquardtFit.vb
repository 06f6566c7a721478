' Fits the model parameters in Fit.FPT.Beta by bounded Levenberg-Marquardt least squares. Each
' outer pass recomputes residuals, builds a forward-difference derivative row per observation, and
' accumulates the gradient and a packed lower-triangle normal matrix. An inner loop then damps the
' diagonal by Lambda, solves by Cholesky, clips the step to the bounds and keeps it only if the
' error sum of squares falls; otherwise it raises Lambda and retries. FixedBound holds
' per-parameter state: 0 is never perturbed, 1 is free, and -1 or -2 marks a parameter pinned at
' its upper or lower bound.
Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter2

	Private Sub RunMarquardtFit()
	' This subroutine does the marquardt regression
	DerivPercent = 10 ' default derivative step size
	' Packed triangle size, so NumParms = 3 needs 6 entries.
	Fit.FPT.NM = Fit.FPT.NumParms * (Fit.FPT.NumParms + 1) \ 2
	ReDim NormalMatrix(Fit.FPT.NM), WorkVector(Fit.FPT.NM), SearchDirection(Fit.FPT.NumParms), Fit.FPT.Gradient(Fit.FPT.NumParms), Derivatives(Fit.FPT.NumParms)
	ComputeSummaryStatistics()
	' Refuses to fit with fewer usable observations than parameters.
	If Fit.FPT.NumNmObs < Fit.FPT.NumParms Then
	    ErrorMessage = GlobalSettings.UpdateMessages(588)
	    Exit Sub
	End If

	Do
	' Lambda is scaled by LambdaFactorUp / LambdaFactorDown at the start of every outer pass,
	' which includes each pass after an accepted step.
	Lambda = LambdaFactorUp * Lambda / LambdaFactorDown
	ChartHelpers.PollForCancel()
	' Baseline error for the acceptance test after a trial step.
	Fit.FPT.SumSquares = Fit.FPT.SSError
	If PrintMode = 1 Then
	    Dim savedBeta(4) As Double
	    For OuterIndex = 1 To Fit.FPT.NumParms
	      If OuterIndex <= 4 Then savedBeta(OuterIndex) = Fit.FPT.Beta(OuterIndex)
	    Next
	End If
	' Gradient and normal matrix are summed per observation, so they must start from zero on each
	' pass.
	ReDim Fit.FPT.Gradient(Fit.FPT.NumParms)
	ReDim NormalMatrix(Fit.FPT.NM)
	ObsSkipped = 0
	For ObsLoopIndex = 1 To Fit.FPT.NumObs
	    If ObsLoopIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
	    UpdateResiduals()
	Next

	' Compute derivative by finite differences

	Fit.FPT.DerivStep = DerivPercent * Math.Sqrt(MachinePrecision)
	' The perturbation is relative to the parameter: with step h and Beta = 2 it is h * (2 + h),
	' so large and small parameters get comparable relative changes.
	For ObsLoopIndex = 1 To Fit.FPT.NumObs
	  If ObsLoopIndex Mod 50 = 0 Then ChartHelpers.PollForCancel()
	  ObsValue = ObsValues(ObsLoopIndex)
	  ObsWeight = ObsWeights(ObsLoopIndex)
	  For FixedIndex = 1 To Fit.FPT.NumParms
	    If Fit.FPT.FixedBound(FixedIndex) <> 0.0 Then
	        SavedParam = Fit.FPT.Beta(FixedIndex)
	        ParamStep = Fit.FPT.DerivStep * (Math.Abs(SavedParam) + Fit.FPT.DerivStep)
	        Fit.FPT.Beta(FixedIndex) = Fit.FPT.Beta(FixedIndex) + ParamStep
	        UpdateResiduals()
	        ' -1.7E+308 marks a missing observation; its derivatives are zeroed so it adds
	        ' nothing.
	        If Not (ObsValues(ObsLoopIndex) = -1.7E+308) And Not (ObsValue = -1.7E+308) Then
	            ' Forward difference between ObsValue after UpdateResiduals on the perturbed Beta
	            ' and LastObsValue, divided by the step.
	            Derivatives(FixedIndex) = (ObsValue - LastObsValue) / ParamStep
	        Else
	            Derivatives(FixedIndex) = 0.0
	        End If
	        Fit.FPT.Beta(FixedIndex) = SavedParam
	    End If
	  Next
	  ' Restores the observation and weight after the perturbed UpdateResiduals calls.
	  LastObsValue = ObsValue
	  ObsValues(ObsLoopIndex) = ObsValue
	  ObsWeights(ObsLoopIndex) = ObsWeight

	  ' accumulate the lower triangle of the normal matrix columnwise
	  If ObsValues(ObsLoopIndex) <> -1.7E+308 Then
	    For OuterIndex = 1 To Fit.FPT.NumParms
	      Fit.FPT.Gradient(OuterIndex) = Fit.FPT.Gradient(OuterIndex) - Derivatives(OuterIndex) * LastObsValue
	      ' Row i of the packed triangle starts after i(i-1)/2 entries, so i = 3 fills entries 4
	      ' to 6.
	      TriangleIndex = OuterIndex * (OuterIndex - 1) \ 2
	      For LoopIndex = 1 To OuterIndex
	        NormalMatrix(TriangleIndex + LoopIndex) = NormalMatrix(TriangleIndex + LoopIndex) + Derivatives(OuterIndex) * Derivatives(LoopIndex)
	      Next
	    Next
	  End If
	Next

	IterationCount += 1
	StyleMapper.AppendLine(OwnerPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(589) & StringTable.ReadString(50523) & CStr(IterationCount))
	ChartHelpers.PollForCancel()
	' Keeps the undamped matrix so each Lambda retry rebuilds the damped copy from it, because the
	' Cholesky call overwrites NormalMatrix.
	For OuterIndex = 1 To Fit.FPT.NM
	    WorkVector(OuterIndex) = NormalMatrix(OuterIndex)
	Next
	' Each trial step is measured from StartBeta, which is also restored if the iteration cap is
	' hit.
	For OuterIndex = 1 To Fit.FPT.NumParms
	    StartBeta(OuterIndex) = Fit.FPT.Beta(OuterIndex)
	Next
	For OuterIndex = 1 To Fit.FPT.NumParms
	    If Fit.FPT.FixedBound(OuterIndex) < 0.0 Then
	        ' A pinned parameter is released (set to 1) when the gradient has the sign of
	        ' FixedBound + 1.5: positive for -1, negative for -2. Otherwise its gradient is zeroed
	        ' so it stays at the bound.
	        If (Fit.FPT.FixedBound(OuterIndex) + 1.5) * Fit.FPT.Gradient(OuterIndex) > 0.0 Then
	            Fit.FPT.FixedBound(OuterIndex) = 1.0
	        Else
	            Fit.FPT.Gradient(OuterIndex) = 0.0
	        End If
	    End If
	Next

	While True
	    ChartHelpers.PollForCancel()
	    ' add lambda times the diagonal element
	    For OuterIndex = 1 To Fit.FPT.NumParms
	        ' Diagonal of row i sits at i(i+1)/2, so i = 2 is entry 3. DiagonalFloor * Lambda
	        ' keeps a zero diagonal from staying zero.
	        TriangleIndex = OuterIndex * (OuterIndex + 1) \ 2
	        NormalMatrix(TriangleIndex) = WorkVector(TriangleIndex) * (1.0 + Lambda) + DiagonalFloor * Lambda
	        SearchDirection(OuterIndex) = -Fit.FPT.Gradient(OuterIndex)
	        If OuterIndex > 1 Then
	            LowerIndex = OuterIndex - 1
	            For ParamIndex = 1 To LowerIndex
	                NormalMatrix(TriangleIndex - ParamIndex) = WorkVector(TriangleIndex - ParamIndex)
	            Next
	        End If
	    Next
	    Fit.FPT.CantCompute = 0
	    ' A nonzero CantCompute skips the solve and falls through to a larger Lambda.
	    FitRoutines.CholeskyDecompose(Fit.FPT.NumParms, Fit.FPT.CantCompute, SolverScale, Fit.FPT.FixedBound, NormalMatrix)
	    If Fit.FPT.CantCompute = 0 Then
	        FitRoutines.SolveCholesky(Fit.FPT.NumParms, Fit.FPT.NM, SolverScale, Fit.FPT.FixedBound, NormalMatrix, SearchDirection)
	        DirectionalDerivative = 0.0
	        For OuterIndex = 1 To Fit.FPT.NumParms
	            ' Only free parameters move; the dot product checks that the step goes downhill.
	            If Fit.FPT.FixedBound(OuterIndex) <> 1.0 Then SearchDirection(OuterIndex) = 0.0
	            DirectionalDerivative = DirectionalDerivative + Fit.FPT.Gradient(OuterIndex) * SearchDirection(OuterIndex)
	        Next
	        If DirectionalDerivative <= 0.0 Then

	            ' Find max step within the bounds

	            MaxStepLength = 1.0
	            ' Shrinks StepLength to the nearest bound along the direction. |bound - start| /
	            ' |direction| is computed through logs and capped at 1.7E+308 when the exponent
	            ' reaches 400. For example, bound - start = -0.5 with direction -2 gives 0.25.
	            StepLength = MaxStepLength
	            For OuterIndex = 1 To Fit.FPT.NumParms
	                If SearchDirection(OuterIndex) < 0.0 Then
	                    AbsDifference = Math.Abs(LowerBounds(OuterIndex) - StartBeta(OuterIndex))
	                    AbsDenominator = Math.Abs(SearchDirection(OuterIndex))
	                    If AbsDifference = 0.0 Then
	                        ScaledTerm = 0.0
	                    Else
	                        LogScaleA = Math.Log(AbsDifference)
	                        If AbsDenominator = 0.0 Then
	                            LogScaleB = -1.7E+308
	                        Else
	                            LogScaleB = Math.Log(AbsDenominator)
	                        End If
	                        If LogScaleA - LogScaleB < 400.0 Then
	                            ScaledTerm = Math.Exp(LogScaleA - LogScaleB)
	                        Else
	                            ScaledTerm = 1.7E+308
	                        End If
	                    End If
	                    ' The sign product makes the term negative when StartBeta already lies
	                    ' past the bound.
	                    ScaledTerm = ScaledTerm * Math.Sign(SearchDirection(OuterIndex)) * Math.Sign(LowerBounds(OuterIndex) - StartBeta(OuterIndex))
	                ElseIf SearchDirection(OuterIndex) > 0.0 Then
	                    AbsDifference = Math.Abs(UpperValues(OuterIndex) - StartBeta(OuterIndex))
	                    AbsDenominator = Math.Abs(SearchDirection(OuterIndex))
	                    If AbsDifference = 0.0 Then
	                        ScaledTerm = 0.0
	                    Else
	                        LogScaleA = Math.Log(AbsDifference)
	                        If AbsDenominator = 0.0 Then
	                            LogScaleB = -1.7E+308
	                        Else
	                            LogScaleB = Math.Log(AbsDenominator)
	                        End If
	                        If LogScaleA - LogScaleB < 400.0 Then
	                            ScaledTerm = Math.Exp(LogScaleA - LogScaleB)
	                        Else
	                            ScaledTerm = 1.7E+308
	                        End If
	                    End If
	                    ScaledTerm = ScaledTerm * Math.Sign(SearchDirection(OuterIndex)) * Math.Sign(UpperValues(OuterIndex) - StartBeta(OuterIndex))
	                End If
	                If SearchDirection(OuterIndex) <> 0.0 AndAlso StepLength >= ScaledTerm Then StepLength = ScaledTerm
	            Next

	            StalledParamCount = 0
	            For OuterIndex = 1 To Fit.FPT.NumParms
	                If Fit.FPT.FixedBound(OuterIndex) <> 0.0 Then
	                    Fit.FPT.Beta(OuterIndex) = StartBeta(OuterIndex) + StepLength * SearchDirection(OuterIndex)
	                    ' A move too small to show in single precision after adding DerivPercent
	                    ' counts as stalled, and that parameter is reset.
	                    If CSng(Fit.FPT.Beta(OuterIndex) + DerivPercent) = CSng(StartBeta(OuterIndex) + DerivPercent) Then
	                        Fit.FPT.Beta(OuterIndex) = StartBeta(OuterIndex)
	                        StalledParamCount += 1
	                    End If
	                End If
	            Next
	            ' Every parameter included in the count stalled, so the fit ends as converged and
	            ' the unused iteration is not counted.
	            If StalledParamCount = Fit.FPT.NumParms - Fit.FPT.NumParmsNotMasked Then
	                IterationCount -= 1
	                Exit Sub
	            End If
	            ' Past the iteration limit the last trial is discarded and Beta returns to
	            ' StartBeta.
	            If IterationCount > MaxIterations Then
	                For OuterIndex = 1 To Fit.FPT.NumParms
	                    Fit.FPT.Beta(OuterIndex) = StartBeta(OuterIndex)
	                Next
	                IterationCount -= 1
	                Exit Sub
	            End If
	            ComputeSummaryStatistics()
	            If Fit.FPT.CantCompute <> 0 Then
	                ErrorMessage = GlobalSettings.UpdateMessages(590)
	                Exit Sub
	            End If
	            ' Improvement accepted: parameters within machine tolerance of a bound are pinned,
	            ' then a new outer pass begins.
	            If Fit.FPT.SSError < Fit.FPT.SumSquares Then
	                For OuterIndex = 1 To Fit.FPT.NumParms
	                    If Fit.FPT.FixedBound(OuterIndex) > 0.0 Then
	                        If Fit.FPT.Beta(OuterIndex) - LowerBounds(OuterIndex) <= MachinePrecision * (Math.Abs(LowerBounds(OuterIndex)) + MachinePrecision) Then
	                            Fit.FPT.FixedBound(OuterIndex) = -2.0
	                        End If
	                        If UpperValues(OuterIndex) - Fit.FPT.Beta(OuterIndex) <= MachinePrecision * (Math.Abs(UpperValues(OuterIndex)) + MachinePrecision) Then
	                            Fit.FPT.FixedBound(OuterIndex) = -1.0
	                        End If
	                    End If
	                Next
	                Continue Do
	            End If
	        End If
	    End If
	    ' Rejected or unsolvable step: Lambda is multiplied by LambdaFactorDown. A non-positive
	    ' result is replaced so the damping never stays at zero.
	    Lambda = Lambda * LambdaFactorDown
	    If Lambda <= 0.0 Then Lambda = MachinePrecision
	End While
	Loop
	End Sub

End Class
End Namespace
