' Fills per-look, per-stage information tables for a two-group means design. _looks(0) holds the
' plan: its stage sample sizes, maximum and current information and degrees of freedom are derived
' first, and the later looks read them, so that pass must run before the others. Each interim look
' mixes observed counts for stages already reached with projected or planned values for stages
' ahead, depending on whether the look lies at or before _baselineIndex. The final look either
' copies each earlier stage from the look where that stage was current, or mirrors the plan.
' SetFinalStageCount records _baselineIndex as the final stage count on every look.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

	''' <summary>
	''' Precondition: _looks(0) already holds N1(0), N2(0), InfoPropsAct and sized N1/N2 arrays, and
	''' every look has Sig1K, Sig2K, Sig1Stg and Sig2Stg filled up to NumStages, because none of
	''' these are allocated here. Arrays are sized NumStages + 1, so index 0 is left for totals.
	''' </summary>
	Private Sub ComputeStageInformation()
		Dim denominator, numerator, variance1, variance2 As Double
		Dim stage As Integer
		Dim currentProp, one, plannedProp, plannedLookProp, currentProp2, one2, plannedProp2, plannedLookProp2 As Double
		Dim look As Integer

		With _looks(0)
			ReDim .InfoVal(_looks(0).NumStages)
			ReDim .InfoMaxVal(_looks(0).NumStages)
			ReDim .df(_looks(0).NumStages)
			For stage = 1 To _looks(0).NumStages
				' Planned stage sizes scale the planned totals by the stage's information
				' proportion; N1(0) = 100 with a proportion of 0.5 gives N1(stage) = 50.
				.N1(stage) = .N1(0) * .InfoPropsAct(stage)
				.N2(stage) = .N2(0) * .InfoPropsAct(stage)
				' Maximum information uses the stage's planned sigmas with the full planned
				' totals, so it can differ between stages when those sigmas differ.
				.InfoMaxVal(stage) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(stage), _looks(0).Sig2K(stage), .N1(0), .N2(0))

				.InfoVal(stage) = .InfoPropsAct(stage) * .InfoMaxVal(stage)
				' tType 0 gives Welch-Satterthwaite degrees of freedom; any other value gives the
				' pooled N1 + N2 - 2. With unit sigmas and 10 per group, both give 18. Fewer than
				' two subjects in either group leaves df at 0 instead of dividing by zero.
				If _groupMeanType.tType = 0 Then
					If .N1(stage) >= 2.0# And .N2(stage) >= 2.0# Then
						variance1 = (_looks(0).Sig1K(stage) * _looks(0).Sig1K(stage)) / .N1(stage)
						variance2 = (_looks(0).Sig2K(stage) * _looks(0).Sig2K(stage)) / .N2(stage)
						numerator = (variance1 + variance2) * (variance1 + variance2)
						denominator = (((variance1 * variance1) / (.N1(stage) - 1.0#)) + ((variance2 * variance2) / (.N2(stage) - 1.0#)))
						.df(stage) = numerator / denominator
					Else
						.df(stage) = 0.0#
					End If
				Else
					.df(stage) = .N1(stage) + .N2(stage) - 2.0#
				End If
			Next stage
			' Slot 0 carries the last stage's maximum information as the overall value.
			.InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)


			' Ratio of the planned totals, reused for every look to split projected sizes between
			' the groups.
			Dim sampleRatio As Double = _looks(0).N1(0) / _looks(0).N2(0)
			' Interim looks only; the final look is filled separately below, and each look's
			' arrays are rebuilt from scratch.
			For look = 1 To _looks(0).NumStages - 1
				With _looks(look)
					ReDim .InfoPropsAct(_looks(0).NumStages)
					ReDim .InfoVal(_looks(0).NumStages)
					ReDim .InfoMaxVal(_looks(0).NumStages)
					ReDim .N1(_looks(0).NumStages)
					ReDim .N2(_looks(0).NumStages)
					ReDim .FinalN1(_looks(0).NumStages)
					ReDim .FinalN2(_looks(0).NumStages)
					ReDim .N1In(_looks(0).NumStages)
					ReDim .N2In(_looks(0).NumStages)
					ReDim .df(_looks(0).NumStages)
					For stage = 1 To _looks(0).NumStages
						' At or before the baseline look, stages reached so far use observed data
						' and later stages are projected from it. Stage = look is processed before
						' the later stages, whose projection reads the proportion it stores.
						If look <= _baselineIndex Then
							If stage <= look Then
								.N1(stage) = _looks(stage).M1.N
								.N2(stage) = _looks(stage).M2.N
								.InfoVal(stage) = RENLEVO.InfoMaxVal(.Sig1Stg(stage), .Sig2Stg(stage), .N1(stage), .N2(stage))
								.InfoMaxVal(stage) = _looks(0).InfoMaxVal(stage)
								' Inverts an information of the form 1 / (Sig1^2 / N1 + Sig2^2 /
								' N2) with N1 = ratio * N2: information 2, unit sigmas and ratio 1
								' give FinalN2 = 2 * (1 + 1) = 4, and 1 / (1/4 + 1/4) = 2.
								.FinalN2(stage) = .InfoMaxVal(stage) * (((.Sig1K(stage) ^ 2) / sampleRatio) + (.Sig2K(stage) ^ 2))
								' The split between groups keeps the ratio N1(0) / N2(0) taken
								' from the planned totals.
								.FinalN1(stage) = .FinalN2(stage) * sampleRatio
								.InfoPropsAct(stage) = .InfoVal(stage) / .InfoMaxVal(stage)
							Else
								' RemainLookProps 0 rescales the planned path so it starts from
								' the observed proportion at this look and still ends where the
								' plan ends: observed 0.6, planned 0.5 at the look and 0.75 at the
								' stage give 0.6 + 0.4 * 0.25 / 0.5 = 0.8, and a planned 1 stays
								' 1.
								If _groupMeanType.RemainLookProps = 0 Then
									currentProp = _looks(look).InfoPropsAct(look)
									one = 1.0#
									plannedProp = _looks(0).InfoPropsAct(stage)
									plannedLookProp = _looks(0).InfoPropsAct(look)
									.InfoPropsAct(stage) = currentProp + (((one - currentProp) * (plannedProp - plannedLookProp)) / (one - plannedLookProp))
								Else
									' Otherwise the planned proportion is kept, unless it would
									' fall below the previous stage's proportion; then the same
									' rescaling is used.
									.InfoPropsAct(stage) = _looks(0).InfoPropsAct(stage)
									If .InfoPropsAct(stage) < .InfoPropsAct(stage - 1) Then
										currentProp2 = _looks(look).InfoPropsAct(look)
										one2 = 1.0#
										plannedProp2 = _looks(0).InfoPropsAct(stage)
										plannedLookProp2 = _looks(0).InfoPropsAct(look)
										.InfoPropsAct(stage) = currentProp2 + (((one2 - currentProp2) * (plannedProp2 - plannedLookProp2)) / (one2 - plannedLookProp2))
									End If
								End If
								' Maximum information is carried forward stage by stage, so every
								' projected stage shares the planned value taken at the look.
								.InfoMaxVal(stage) = .InfoMaxVal(stage - 1)
								.InfoVal(stage) = .InfoMaxVal(stage) * .InfoPropsAct(stage)

								.FinalN2(stage) = .InfoMaxVal(stage) * (((.Sig1K(stage) ^ 2) / sampleRatio) + (.Sig2K(stage) ^ 2))
								.FinalN1(stage) = .FinalN2(stage) * sampleRatio

								' Projected stage sizes are the projected totals scaled by the
								' stage proportion.
								.N1(stage) = .FinalN1(stage) * .InfoPropsAct(stage)
								.N2(stage) = .FinalN2(stage) * .InfoPropsAct(stage)
							End If
						Else
							' After the baseline look the plan is used unchanged; only InfoVal
							' reflects the stage sigmas held by this look.
							.N1(stage) = _looks(0).N1(stage)
							.N2(stage) = _looks(0).N2(stage)
							.FinalN1(stage) = _looks(0).N1(_looks(0).NumStages)
							.FinalN2(stage) = _looks(0).N2(_looks(0).NumStages)
							.InfoVal(stage) = RENLEVO.InfoMaxVal(.Sig1Stg(stage), .Sig2Stg(stage), .N1(stage), .N2(stage))
							.InfoMaxVal(stage) = RENLEVO.InfoMaxVal(.Sig1K(stage), .Sig2K(stage), .FinalN1(stage), .FinalN2(stage))
							.InfoPropsAct(stage) = _looks(0).InfoPropsAct(stage)
						End If
						' Same degrees-of-freedom rule as the planned pass, but built from the
						' per-stage sigmas Sig1Stg/Sig2Stg instead of Sig1K/Sig2K.
						If _groupMeanType.tType = 0 Then
							If .N1(stage) >= 2.0# And .N2(stage) >= 2.0# Then
								variance1 = (.Sig1Stg(stage) * .Sig1Stg(stage)) / .N1(stage)
								variance2 = (.Sig2Stg(stage) * .Sig2Stg(stage)) / .N2(stage)
								numerator = (variance1 + variance2) * (variance1 + variance2)
								denominator = (((variance1 * variance1) / (.N1(stage) - 1.0#)) + ((variance2 * variance2) / (.N2(stage) - 1.0#)))
								.df(stage) = numerator / denominator
							Else
								.df(stage) = 0.0#
							End If
						Else
							.df(stage) = .N1(stage) + .N2(stage) - 2.0#
						End If
					Next stage
				End With
			Next look
		End With
		With _looks(_looks(0).NumStages)
			ReDim .InfoPropsAct(_looks(0).NumStages)
			ReDim .InfoVal(_looks(0).NumStages)
			ReDim .InfoMaxVal(_looks(0).NumStages)
			ReDim .N1(_looks(0).NumStages)
			ReDim .N2(_looks(0).NumStages)
			ReDim .FinalN1(_looks(0).NumStages)
			ReDim .FinalN2(_looks(0).NumStages)
			ReDim .N1In(_looks(0).NumStages)
			ReDim .N2In(_looks(0).NumStages)
			ReDim .df(_looks(0).NumStages)
			' When the baseline is the last stage, each earlier stage is copied from the look at
			' which it was current, which is the diagonal of the look-by-stage tables.
			If _baselineIndex = _looks(0).NumStages Then
				For stage = 1 To _looks(0).NumStages - 1
					.N1(stage) = _looks(stage).M1.N
					.N2(stage) = _looks(stage).M2.N
					.InfoPropsAct(stage) = _looks(stage).InfoPropsAct(stage)
					.FinalN1(stage) = _looks(stage).FinalN1(stage)
					.FinalN2(stage) = _looks(stage).FinalN2(stage)
					.InfoVal(stage) = _looks(stage).InfoVal(stage)
					.InfoMaxVal(stage) = _looks(stage).InfoMaxVal(stage)
					.df(stage) = _looks(stage).df(stage)
				Next stage

				.N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
				.N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
				' The last stage uses observed counts as both current and final sizes, so its
				' proportion is fixed at 1 and current and maximum information come from the same
				' call.
				.InfoPropsAct(_looks(0).NumStages) = 1.0#
				.FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
				.FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
				.InfoVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
				.InfoMaxVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
				If _groupMeanType.tType = 0 Then
					If .N1(_looks(0).NumStages) >= 2.0# And .N2(_looks(0).NumStages) >= 2.0# Then
						variance1 = (.Sig1Stg(_looks(0).NumStages) * .Sig1Stg(_looks(0).NumStages)) / .N1(_looks(0).NumStages)
						variance2 = (.Sig2Stg(_looks(0).NumStages) * .Sig2Stg(_looks(0).NumStages)) / .N2(_looks(0).NumStages)
						numerator = (variance1 + variance2) * (variance1 + variance2)
						denominator = (((variance1 * variance1) / (.N1(_looks(0).NumStages) - 1.0#)) + ((variance2 * variance2) / (.N2(_looks(0).NumStages) - 1.0#)))
						.df(_looks(0).NumStages) = numerator / denominator
					Else
						.df(_looks(0).NumStages) = 0.0#
					End If
				Else
					.df(_looks(0).NumStages) = .N1(_looks(0).NumStages) + .N2(_looks(0).NumStages) - 2.0#
				End If
			Else
				' Otherwise the final look mirrors the plan, as the after-baseline interim branch
				' does.
				For stage = 1 To _looks(0).NumStages
					.N1(stage) = _looks(0).N1(stage)
					.N2(stage) = _looks(0).N2(stage)
					.FinalN1(stage) = _looks(0).N1(_looks(0).NumStages)
					.FinalN2(stage) = _looks(0).N2(_looks(0).NumStages)
					.InfoVal(stage) = RENLEVO.InfoMaxVal(.Sig1Stg(stage), .Sig2Stg(stage), .N1(stage), .N2(stage))
					.InfoMaxVal(stage) = RENLEVO.InfoMaxVal(.Sig1K(stage), .Sig2K(stage), .FinalN1(stage), .FinalN2(stage))
					.InfoPropsAct(stage) = _looks(0).InfoPropsAct(stage)
					If _groupMeanType.tType = 0 Then
						If .N1(stage) >= 2.0# And .N2(stage) >= 2.0# Then
							variance1 = (.Sig1Stg(stage) * .Sig1Stg(stage)) / .N1(stage)
							variance2 = (.Sig2Stg(stage) * .Sig2Stg(stage)) / .N2(stage)
							numerator = (variance1 + variance2) * (variance1 + variance2)
							denominator = (((variance1 * variance1) / (.N1(stage) - 1.0#)) + ((variance2 * variance2) / (.N2(stage) - 1.0#)))
							.df(stage) = numerator / denominator
						Else
							.df(stage) = 0.0#
						End If
					Else
						.df(stage) = .N1(stage) + .N2(stage) - 2.0#
					End If
				Next stage
			End If
		End With
	End Sub

	''' <summary>
	''' Writes _baselineIndex as the final stage count into SeventhIndex and into every look from 0
	''' through StageCount, so _looks needs at least StageCount + 1 entries.
	''' </summary>
	Private Sub SetFinalStageCount()
		SeventhIndex = _baselineIndex
		For i As Integer = 0 To StageCount
			_looks(i).NumStagesFinal = _baselineIndex
		Next i
	End Sub

End Class
End Namespace
