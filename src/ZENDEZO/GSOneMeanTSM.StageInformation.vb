' Fills the per-look stage tables for a group-sequential one-mean design from the planned design
' in look 0 and from the samples observed so far. Look 0 is filled first: planned sample sizes and
' information per stage. Each intermediate look takes observed values for the stages up to that
' look, if it is completed, and projects the later stages. Otherwise it copies the plan. The final
' look either gathers each stage's observed values or falls back to the plan. _looks(0).N1(0),
' N2(0), InfoPropsAct, Sig1K and the observed M1/M2 counts must be set before InitializeStageInfo
' runs.
Option Strict Off
Option Explicit On

Imports RENLEVO.DLLProject
Imports RENLEVO.Statistics

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

#Region "Variables"




#End Region

#Region "Private Procedures"


	Private Sub InitializeStageInfo()

		Dim ratio As Double
		Dim look As Integer
		Dim stage As Integer
		Dim baseProp As Double
		Dim startProp As Double
		Dim endProp As Double
		Dim adjStartProp As Double
		Dim adjEndProp As Double

		Dim adjBaseProp As Double
		Dim baseLookProp As Double
		Dim adjBaseLookProp As Double
		Dim k As Integer
		Dim i As Integer

		With _looks(0)


			ReDim .InfoVal(_looks(0).NumStages)
			ReDim .InfoMaxVal(_looks(0).NumStages)
			ReDim .df(_looks(0).NumStages)

			' Planned stage sizes are the full sizes scaled by each stage's planned information
			' proportion; maximum information uses the full N1(0).
			For i = 1 To _looks(0).NumStages

				.N1(i) = .N1(0) * .InfoPropsAct(i)
				.N2(i) = .N2(0) * .InfoPropsAct(i)

				.InfoMaxVal(i) = ComputeInformation(_looks(0).Sig1K(i), .N1(0))
				.InfoVal(i) = .InfoPropsAct(i) * .InfoMaxVal(i)
				.df(i) = .N1(i) - 1

			Next i

			' Index 0 keeps the last stage's maximum information as the design total.
			.InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)

			ratio = _looks(0).N2(0) / _looks(0).N1(0)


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
						' A look at or before _completedStages has observed data; later looks
						' simply mirror the plan.
						If look <= _completedStages Then
							If stage <= look Then

								.N1(stage) = _looks(stage).M1.N
								.N2(stage) = _looks(stage).M2.N
								.InfoVal(stage) = ComputeInformation(.Sig1Stg(stage), .N1(stage))
								.InfoMaxVal(stage) = _looks(0).InfoMaxVal(stage)
								' Turns maximum information back into a planned final N1 using
								' Sig1K squared.
								.FinalN1(stage) = .InfoMaxVal(stage) * _looks(0).Sig1K(stage) ^ 2
								.InfoPropsAct(stage) = .InfoVal(stage) / .InfoMaxVal(stage)
							Else
								If _meanType.RemainLookProps = ProbDir.PrratioK Then
									startProp = _looks(look).InfoPropsAct(look)
									endProp = 1
									baseProp = _looks(0).InfoPropsAct(stage)
									baseLookProp = _looks(0).InfoPropsAct(look)
									' Maps the planned range [baseLookProp, 1] onto [startProp,
									' 1]. Example: startProp 0.4, baseLookProp 0.5, baseProp 0.75
									' gives 0.4 + 0.6*0.25/0.5 = 0.7; a planned 1 stays 1.
									.InfoPropsAct(stage) = startProp + (endProp - startProp) * (baseProp - baseLookProp) / (endProp - baseLookProp)
								Else
									.InfoPropsAct(stage) = _looks(0).InfoPropsAct(stage)

									' Rescales only when the planned proportion would fall below
									' the previous stage's, so proportions stay nondecreasing.
									If .InfoPropsAct(stage) < .InfoPropsAct(stage - 1) Then

										adjStartProp = _looks(look).InfoPropsAct(look)
										adjEndProp = 1
										adjBaseProp = _looks(0).InfoPropsAct(stage)
										adjBaseLookProp = _looks(0).InfoPropsAct(look)
										.InfoPropsAct(stage) = adjStartProp + (adjEndProp - adjStartProp) * (adjBaseProp - adjBaseLookProp) / (adjEndProp - adjBaseLookProp)
									End If
								End If
								' Projected stages carry forward the previous stage's maximum
								' information, which for the first projected stage comes from the
								' last observed one.
								.InfoMaxVal(stage) = .InfoMaxVal(stage - 1)
								.InfoVal(stage) = .InfoMaxVal(stage) * .InfoPropsAct(stage)
								.FinalN1(stage) = .InfoMaxVal(stage) * .Sig1K(stage) ^ 2
								.N1(stage) = .FinalN1(stage) * .InfoPropsAct(stage)
							End If
						Else
							.N1(stage) = _looks(0).N1(stage)
							.FinalN1(stage) = _looks(0).N1(_looks(0).NumStages)
							.InfoVal(stage) = ComputeInformation(.Sig1Stg(stage), .N1(stage))
							.InfoMaxVal(stage) = ComputeInformation(.Sig1K(stage), .FinalN1(stage))
							.InfoPropsAct(stage) = _looks(0).InfoPropsAct(stage)
						End If
						.df(stage) = .N1(stage) - 1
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
			' When every stage is complete, each stage k takes its values from look k, where it
			' was first observed.
			If _completedStages = _looks(0).NumStages Then
				For k = 1 To _looks(0).NumStages - 1
					.N1(k) = _looks(k).M1.N
					.InfoPropsAct(k) = _looks(k).InfoPropsAct(k)
					.FinalN1(k) = _looks(k).FinalN1(k)
					.InfoVal(k) = _looks(k).InfoVal(k)
					.InfoMaxVal(k) = _looks(k).InfoMaxVal(k)
					.df(k) = _looks(k).df(k)
				Next k
				.N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
				' At the final stage the observed size is the final size, so the proportion is 1
				' and InfoMaxVal equals InfoVal.
				.InfoPropsAct(_looks(0).NumStages) = 1
				.FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
				.InfoVal(_looks(0).NumStages) = ComputeInformation(.Sig1Stg(_looks(0).NumStages), .N1(_looks(0).NumStages))
				.InfoMaxVal(_looks(0).NumStages) = ComputeInformation(.Sig1Stg(_looks(0).NumStages), .N1(_looks(0).NumStages))
				.df(_looks(0).NumStages) = .N1(_looks(0).NumStages) - 1
			Else
				For i = 1 To _looks(0).NumStages
					.N1(i) = _looks(0).N1(i)
					.FinalN1(i) = _looks(0).N1(_looks(0).NumStages)
					.InfoVal(i) = ComputeInformation(.Sig1Stg(i), .N1(i))
					.InfoMaxVal(i) = ComputeInformation(.Sig1K(i), .FinalN1(i))
					.InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
					.df(i) = .N1(i) - 1
				Next i
			End If

		End With
	End Sub

	''' <summary>
	''' Copies the completed stage count into NumStagesFinal for every look from 0 through
	''' _lookCount.
	''' </summary>
	Private Sub SetNumStagesFinal()
		Dim i As Integer



		FontSize = _completedStages

		For i = 0 To _lookCount
			_looks(i).NumStagesFinal = _completedStages
		Next i

	End Sub

#End Region

End Class
End Namespace
