' Fits model parameters by damped least squares in the Levenberg–Marquardt style. Each outer pass
' evaluates residuals and builds a forward-difference gradient and a packed lower-triangular
' normal matrix. An inner loop then damps that matrix's diagonal, solves it with the FitRoutines
' Cholesky routines, clips the step at parameter limits, and retries with rescaled damping until
' the error sum of squares drops. FixedBound holds each parameter's state: 0 is never perturbed or
' moved, 1 is free, and -1 and -2 are held at one of its two limits. The loops end only through
' the Return statements: on negligible change, at the iteration limit, or when the statistics
' cannot be computed.
Namespace Reporting

	Partial Friend NotInheritable Class ModelFitter2

		Private Sub RunNonlinearFit()
			Dim shownBeta(4) As Double

			'* nonlinear least squares main program

			DerivDigits = 10
			' Size of the packed lower triangle of a NumParms-square symmetric matrix, so 3
			' parameters give 6 entries; the arrays below are 1-based and index 0 is unused.
			Fit.FPT.NM = CInt(Fit.FPT.NumParms * (Fit.FPT.NumParms + 1) / 2)

			PackedHessian = New Double(Fit.FPT.NM) {}

			PrevGradient = New Double(Fit.FPT.NM) {}
			ParamDirections = New Double(Fit.FPT.NumParms) {}
			Fit.FPT.Gradient = New Double(Fit.FPT.NumParms) {}
			ParamSteps = New Double(Fit.FPT.NumParms) {}
			ComputeFitStatistics()
			' Fewer usable observations than parameters leaves the normal matrix underdetermined,
			' so the fit stops with a message.
			If Fit.FPT.NumNmObs < Fit.FPT.NumParms Then
				ErrorMessage = GlobalSettings.UpdateMessages(588)
				Return
			End If
			Do
				' Damping is rescaled by LambdaGrow/LambdaShrink at the start of each outer pass,
				' and the inner loop multiplies it by LambdaShrink again on every rejected trial.
				LambdaDamping = LambdaGrow * LambdaDamping / LambdaShrink
				ChartHelpers.PollForCancel()
				' SumSquares keeps the error at the last accepted parameters; a trial step is
				' accepted only if SSError falls below it.
				Fit.FPT.SumSquares = Fit.FPT.SSError
				If VerboseLevel = 1 Then
					' A fresh array each pass, so slots beyond NumParms show as zero; only the
					' first four parameters are reported.
					shownBeta = New Double(4) {}
					For ParamIndex = 1 To Fit.FPT.NumParms
						If ParamIndex <= 4 Then
							shownBeta(ParamIndex) = Fit.FPT.Beta(ParamIndex)
						End If
					Next
					AutoReportModule.AppendValues(IterationNumber, OutputMode, Fit.FPT.SumSquares, OutputMode, LambdaDamping, OutputMode, shownBeta(1), OutputMode, shownBeta(2), OutputMode, shownBeta(3), OutputMode, shownBeta(4), OutputMode, HeStatus, "", 0)
				End If
				' Gradient and normal matrix are rebuilt from zero every pass.
				Fit.FPT.Gradient = New Double(Fit.FPT.NumParms) {}
				PackedHessian = New Double(Fit.FPT.NM) {}
				ZeroCount = 0
				For CurObs = 1 To Fit.FPT.NumObs
					If CurObs Mod 100 = 0 Then
						ChartHelpers.PollForCancel()
					End If
					ComputeResidual()
				Next
				' Relative difference step, e.g. StepTolerance 1E-8 gives 10 * 1E-4 = 0.001.
				Fit.FPT.DerivStep = DerivDigits * Math.Sqrt(StepTolerance)

				For CurObs = 1 To Fit.FPT.NumObs
					If CurObs Mod 50 = 0 Then
						ChartHelpers.PollForCancel()
					End If
					' The prediction and weight are saved because the perturbed ComputeResidual
					' calls below may overwrite them; they are restored after the derivative loop.
					ObsValue = ObsPredicted(CurObs)
					ObsWeight = ObsWeights(CurObs)
					For DerivIndex = 1 To Fit.FPT.NumParms
						If Fit.FPT.FixedBound(DerivIndex) <> 0 Then
							SavedBeta = Fit.FPT.Beta(DerivIndex)
							' The step scales with the parameter's size, e.g. beta 2 and DerivStep
							' 0.001 give 0.001 * 2.001 = 0.002001; the beta is put back afterward.
							[Step] = Fit.FPT.DerivStep * (Math.Abs(SavedBeta) + Fit.FPT.DerivStep)
							Fit.FPT.Beta(DerivIndex) = Fit.FPT.Beta(DerivIndex) + [Step]
							ComputeResidual()
							' -1.7E+308 marks a value that could not be evaluated; its derivative
							' is taken as zero.
							If Not (ObsPredicted(CurObs) = -1.7E+308) And Not (ObsValue = -1.7E+308) Then
								ParamSteps(DerivIndex) = (ObsValue - PrevPredicted) / [Step]
							Else
								ParamSteps(DerivIndex) = 0
							End If
							Fit.FPT.Beta(DerivIndex) = SavedBeta
						End If
					Next
					PrevPredicted = ObsValue
					ObsPredicted(CurObs) = ObsValue
					ObsWeights(CurObs) = ObsWeight

					' Sentinel observations add nothing. Entry (i, j) with j <= i of the packed
					' matrix sits at i(i-1)/2 + j, so (3, 2) is at index 5.
					If ObsPredicted(CurObs) <> -1.7E+308 Then
						For ParamIndex = 1 To Fit.FPT.NumParms
							Fit.FPT.Gradient(ParamIndex) = Fit.FPT.Gradient(ParamIndex) - ParamSteps(ParamIndex) * PrevPredicted
							TriIndex = CInt(ParamIndex * (ParamIndex - 1) / 2)
							For ObsIndex = 1 To ParamIndex
								PackedHessian(TriIndex + ObsIndex) = PackedHessian(TriIndex + ObsIndex) + ParamSteps(ParamIndex) * ParamSteps(ObsIndex)
							Next
						Next
					End If
				Next
				IterationNumber += 1
				StyleMapper.AppendLine(Panel.RichTextBox_Notes, GlobalSettings.UpdateMessages(589) + StringTable.ReadString(50523) + CStr(IterationNumber))

				ChartHelpers.PollForCancel()
				' PrevGradient receives an undamped copy of the packed matrix because the Cholesky
				' call overwrites PackedHessian, and each retry rebuilds the damped matrix from
				' this copy; StartBeta likewise lets every retry step from the same point.
				For ParamIndex = 1 To Fit.FPT.NM
					PrevGradient(ParamIndex) = PackedHessian(ParamIndex)
				Next
				For ParamIndex = 1 To Fit.FPT.NumParms
					StartBeta(ParamIndex) = Fit.FPT.Beta(ParamIndex)
				Next
				For ParamIndex = 1 To Fit.FPT.NumParms
					'   if beta(i) is bounded and gradient(i)
					'    tells us to go against the bound then
					'    unrestrict it and make it independent
					If Fit.FPT.FixedBound(ParamIndex) < 0 Then
						'   user says parm is bounded
						If (Fit.FPT.FixedBound(ParamIndex) + 1.5) * Fit.FPT.Gradient(ParamIndex) > 0 Then
							' FixedBound -1 gives a factor of 0.5 and -2 gives -0.5, so a held
							' parameter is freed only when the negative gradient points away from
							' its limit; otherwise its gradient is zeroed and the step leaves it
							' alone.
							Fit.FPT.FixedBound(ParamIndex) = 1
							If VerboseLevel = 1 Then
								AutoReportModule.WriteRow3(StringTable.ReadString(954924) + Labels(ParamIndex), 0, HeStatus, False, False, "", StringTable.ReadString(50523), 0)
							End If
						Else
							Fit.FPT.Gradient(ParamIndex) = 0
						End If
					End If
				Next
				Do
					ChartHelpers.PollForCancel()
					For ParamIndex = 1 To Fit.FPT.NumParms
						' The row-i diagonal sits at i(i+1)/2 and becomes H_ii(1 + LambdaDamping)
						' + MarquardtBase * LambdaDamping, while off-diagonals are copied
						' unchanged.
						TriIndex = CInt(ParamIndex * (ParamIndex + 1) / 2)
						PackedHessian(TriIndex) = PrevGradient(TriIndex) * (1 + LambdaDamping) + MarquardtBase * LambdaDamping
						ParamDirections(ParamIndex) = -1 * Fit.FPT.Gradient(ParamIndex)
						If ParamIndex > 1 Then
							PrevIndex = ParamIndex - 1
							For TermIndex = 1 To PrevIndex
								PackedHessian(TriIndex - TermIndex) = PrevGradient(TriIndex - TermIndex)
							Next
						End If
					Next
					Fit.FPT.CantCompute = 0
					FitRoutines.CholeskyDecompose(Fit.FPT.NumParms, Fit.FPT.CantCompute, ConvergenceLimit, Fit.FPT.FixedBound, PackedHessian)
					' A failed decomposition falls through to the damping rescale at the end of
					' the loop and retries.
					If Fit.FPT.CantCompute <> 0 Then
						If VerboseLevel = 1 Then
							AutoReportModule.WriteRow3(Captions(48), 0, HeStatus, False, False, "", StringTable.ReadString(50523), 0)
						End If
					Else
						'  if cant_compute = 0 then here
						FitRoutines.SolveCholesky(Fit.FPT.NumParms, Fit.FPT.NM, ConvergenceLimit, Fit.FPT.FixedBound, PackedHessian, ParamDirections)
						' Only free parameters (FixedBound 1) keep a direction component. DirDeriv
						' is the gradient's slope along the direction; a positive value means no
						' descent, so the damping is rescaled instead.
						DirDeriv = 0
						For ParamIndex = 1 To Fit.FPT.NumParms
							If Fit.FPT.FixedBound(ParamIndex) <> 1 Then
								ParamDirections(ParamIndex) = 0
							End If
							DirDeriv += Fit.FPT.Gradient(ParamIndex) * ParamDirections(ParamIndex)
						Next
						If DirDeriv <= 0 Then
							InitialStep = 1

							' Start from a full step and shrink it so that no parameter crosses
							' its limit: UpperBound is the limit met when moving down, UpperLimits
							' when moving up. Ratios go through logarithms so that huge quotients
							' become 1.7E+308 instead of overflowing. E.g. start 5, UpperBound 3,
							' direction -4: exp(ln 2 - ln 4) = 0.5, and the signs (-1)(-1) keep it
							' +0.5, so the step lands exactly on 3.
							MinStep = InitialStep
							For ParamIndex = 1 To Fit.FPT.NumParms
								If ParamDirections(ParamIndex) < 0 Then
									AbsDiff = Math.Abs(UpperBound(ParamIndex) - StartBeta(ParamIndex))
									AbsDenom = Math.Abs(ParamDirections(ParamIndex))
									If AbsDiff = 0 Then
										TempRatio = 0
									Else
										LogNumer = Math.Log(AbsDiff)
										If AbsDenom = 0 Then
											LogDenom = -1.7E+308
										Else
											LogDenom = Math.Log(AbsDenom)
										End If
										If LogNumer - LogDenom < 400 Then
											TempRatio = Math.Exp(LogNumer - LogDenom)
										Else
											TempRatio = 1.7E+308
										End If
									End If
									TempRatio = TempRatio * Math.Sign(ParamDirections(ParamIndex)) * Math.Sign(UpperBound(ParamIndex) - StartBeta(ParamIndex))
								ElseIf ParamDirections(ParamIndex) > 0 Then
									AbsDiff = Math.Abs(UpperLimits(ParamIndex) - StartBeta(ParamIndex))
									AbsDenom = Math.Abs(ParamDirections(ParamIndex))
									If AbsDiff = 0 Then
										TempRatio = 0
									Else
										LogNumer = Math.Log(AbsDiff)
										If AbsDenom = 0 Then
											LogDenom = -1.7E+308
										Else
											LogDenom = Math.Log(AbsDenom)
										End If
										If LogNumer - LogDenom < 400 Then
											TempRatio = Math.Exp(LogNumer - LogDenom)
										Else
											TempRatio = 1.7E+308
										End If
									End If
									TempRatio = TempRatio * Math.Sign(ParamDirections(ParamIndex)) * Math.Sign(UpperLimits(ParamIndex) - StartBeta(ParamIndex))
								End If
								If ParamDirections(ParamIndex) <> 0 AndAlso MinStep >= TempRatio Then
									MinStep = TempRatio
								End If
							Next
							If MinStep < InitialStep Then
								If VerboseLevel = 1 Then
									AutoReportModule.WriteRow3(StringTable.ReadString(954961) + CStr(CSng(MinStep)) + StringTable.ReadString(955002), 0, HeStatus, False, False, "", StringTable.ReadString(50523), 0)
								End If
							End If
							ClampedCount = 0
							' Steps are applied from StartBeta. A change that vanishes once 10 is
							' added and rounded to Single counts as no movement and is undone.
							For ParamIndex = 1 To Fit.FPT.NumParms
								If Fit.FPT.FixedBound(ParamIndex) <> 0 Then
									Fit.FPT.Beta(ParamIndex) = StartBeta(ParamIndex) + MinStep * ParamDirections(ParamIndex)
									If CSng(Fit.FPT.Beta(ParamIndex) + DerivDigits) = CSng(StartBeta(ParamIndex) + DerivDigits) Then
										Fit.FPT.Beta(ParamIndex) = StartBeta(ParamIndex)
										ClampedCount += 1
									End If
								End If
							Next
							' When the count of unmoved parameters equals NumParms -
							' NumParmsNotMasked, the fit is treated as converged, and
							' IterationNumber is decremented to undo this pass's increment.
							If ClampedCount = Fit.FPT.NumParms - Fit.FPT.NumParmsNotMasked Then
								If VerboseLevel = 1 Then
									AutoReportModule.AddBottomInfo1Parts(Captions(22), 0, HeStatus, 0)
								End If
								IterationNumber -= 1
								Return
							End If
							' At the iteration limit the parameters go back to the last accepted
							' values before returning.
							If IterationNumber > MaxIterations Then
								For ParamIndex = 1 To Fit.FPT.NumParms
									Fit.FPT.Beta(ParamIndex) = StartBeta(ParamIndex)
								Next
								IterationNumber -= 1
								If VerboseLevel = 1 Then
									AutoReportModule.AddBottomInfo1Parts(Captions(23), 0, HeStatus, 0)
								End If
								Return
							End If
							ComputeFitStatistics()
							If Fit.FPT.CantCompute <> 0 Then
								ErrorMessage = GlobalSettings.UpdateMessages(590)
								Return
							End If
							' Accepted step: parameters within StepTolerance * (|limit| +
							' StepTolerance) of a limit are held there, -2 at UpperBound and -1 at
							' UpperLimits, then Exit Do starts the next outer pass.
							If Fit.FPT.SSError < Fit.FPT.SumSquares Then
								'   look at fixed_bounds in this if block
								For ParamIndex = 1 To Fit.FPT.NumParms
									If Fit.FPT.FixedBound(ParamIndex) > 0 Then
										If Fit.FPT.Beta(ParamIndex) - UpperBound(ParamIndex) <= StepTolerance * (Math.Abs(UpperBound(ParamIndex)) + StepTolerance) Then
											If VerboseLevel = 1 Then
												AutoReportModule.WriteRow3(Captions(24) + StringTable.ReadString(50523) + Labels(ParamIndex), 0, HeStatus, False, False, "", StringTable.ReadString(50523), 0)
											End If
											Fit.FPT.FixedBound(ParamIndex) = -2
										End If
										If UpperLimits(ParamIndex) - Fit.FPT.Beta(ParamIndex) <= StepTolerance * (Math.Abs(UpperLimits(ParamIndex)) + StepTolerance) Then
											If VerboseLevel = 1 Then
												AutoReportModule.WriteRow3(Captions(25) + StringTable.ReadString(50523) + Labels(ParamIndex), 0, HeStatus, False, False, "", StringTable.ReadString(50523), 0)
											End If
											Fit.FPT.FixedBound(ParamIndex) = -1
										End If
									End If
								Next

								Exit Do
							End If
						End If
					End If
					' Rejected or failed trial: rescale the damping and retry; a non-positive
					' result is reset to StepTolerance so the damping never stays at zero.
					LambdaDamping *= LambdaShrink
					If LambdaDamping <= 0 Then
						LambdaDamping = StepTolerance
					End If
				Loop
			Loop
		End Sub

	End Class

End Namespace
