' Simulates the looks of a two-group sequential design that remain after OnePropCount and reports,
' for each look, the boundaries and the share of simulated trials that cross them. A first pass
' fills X1ba with one adjusted Z statistic per scenario, remaining look and replicate. Each
' replicate starts from the observed outcomes stored in _looks(OnePropCount) and adds random draws
' up to the final-look size. A second pass compares X1ba with the bounds in _looks(OnePropCount)
' and writes one table per scenario into Report. Both passes run only when OnePropCount is below
' EntryCount; otherwise each scenario gets a short summary block, and some designs set
' _looks(0).AlternativeHypo to 2, a change that outlives the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI
	''' <summary>
	''' OnePropCount is used as an index into _looks and marks how many looks are treated as
	''' observed. PrintTable2Var is passed ByRef and returns the row count of the last scenario
	''' written: EntryCount in the table branch, 1 in the summary branch.
	''' </summary>
	Private Sub RunGroupSequentialSimulation(ByVal OnePropCount As Integer, ByRef PrintTable2Var As Integer)
		' StopFlag and ReverseFlag are 1-based per-replicate markers that are allocated only when
		' Offset is 0. StopFlag keeps a replicate that has already stopped out of later looks.
		' ReverseFlag does the same for the BH count in designs 2 and 3.
		Dim StopFlag() As Integer
		Dim ReverseFlag() As Integer
		Dim NullFlag() As Integer
		Dim AltFlag() As Integer
		' Indexed by (scenario L, look counted from OnePropCount, replicate). The first pass fills
		' it and every counting loop of the second pass reads it, so both passes must apply the
		' same scenario skips.
		Dim X1ba(,,) As Double
		' Per-look crossing tallies, set back to zero before each look's counting loop.
		Dim AltCount, NullCount, FutilCount, RevCount As Integer
		Dim RateSum As Double
		Dim K, LookNo, L, Rep, Sim, Look As Integer
		Dim M1b, M2b, N1b, N2b As Integer
		Dim N1, N2 As Integer
		Dim tmpStr As String
		Dim Prefix As String
		' Indexed by absolute look and reset for each scenario; slots for looks up to OnePropCount
		' are never assigned and keep the 0 from ReDim.
		Dim DidRejectAltRates(), DidRejectNullRates(), FutilityRates(), ReversalRates() As Double
		' X1b and X2b hold the observed outcomes of each arm; X1 and X2 hold one replicate's full
		' set of outcomes up to the final-look size.
		Dim X1b(), X2b(), X1(), X2() As Double
		Dim Result As Double
		Dim StartCol As Integer
		Dim NumInText As Object
		Dim HeaderDone As Integer
		Dim DoneAlready As Integer

		'Compute Counts of Overstopping (Must be done for All Designs)

		If OnePropCount < EntryCount Then
			' Sizes at the final look, rounded to integers, fix how many outcomes each simulated
			' arm holds in every replicate.
			N1b = SpecialFunctions.RoundToInt(_looks(OnePropCount).N1(EntryCount))
			N2b = SpecialFunctions.RoundToInt(_looks(OnePropCount).N2(EntryCount))
			' Observed counts per arm. They must not exceed N1b and N2b, because the copy loops
			' below write positions 1 to M1b into arrays sized N1b.
			M1b = CInt(_looks(OnePropCount).M1.N)
			M2b = CInt(_looks(OnePropCount).M2.N)
			' The observed outcomes are copied once into 1-based buffers, so every replicate can
			' start from the same observed prefix without reading _looks again.
			ReDim X1b(M1b)
			ReDim X2b(M2b)
			For K = 1 To M1b
				X1b(K) = _looks(OnePropCount).X1(K)
			Next K
			For K = 1 To M2b
				X2b(K) = _looks(OnePropCount).X2(K)
			Next K

			' Holds one cell per scenario, remaining look and replicate; index 0 of each dimension
			' is unused. With NumDels = 2, three remaining looks and SimulationCount = 10000, it holds 3 *
			' 4 * 10001 = 120012 doubles, about 960 KB.
			ReDim X1ba(_looks(0).NumDels, EntryCount - OnePropCount, SimulationCount)

			' Scenario loop. L = 1 is skipped when DelDesignFlag is 0 and L = 2 when DelDataFlag
			' is 0; any L above 2 always runs. The second pass repeats these skips, so it reads
			' only slices filled here.
			For L = 1 To _looks(0).NumDels
				If L = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If L = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				' Replicates are independent: each gets fresh arrays, the same observed prefix and
				' new draws for the remaining positions.
				For Sim = 1 To SimulationCount
					' A progress note is written every 1000 replicates. With SimulationCount below 1000,
					' nothing is written.
					If (Sim Mod 1000 = 0) Then
						StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & Sim.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
					End If
					' ReDim discards the previous replicate's outcomes, so no draws carry over
					' from one replicate to the next.
					ReDim X1(N1b)
					ReDim X2(N2b)
					' Positions 1 to M1b take the observed outcomes unchanged in every replicate.
					For K = 1 To M1b
						X1(K) = X1b(K)
					Next K
					' Positions after the observed ones are drawn. For L = 2 with observed looks
					' the draw uses the observed arm mean; with OnePropCount = 0, or for any other
					' L, it uses the scenario's Del(L).M1. With M1b = 40 and N1b = 100, positions
					' 41 to 100 are drawn.
					For K = M1b + 1 To N1b
						If L = 2 Then
							If OnePropCount > 0 Then
								X1(K) = PlotFrameLayout.SampleBinaryOutcome(_looks(OnePropCount).M1.Mean)
							Else
								X1(K) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(L).M1)
							End If
						Else
							X1(K) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(L).M1)
						End If
					Next K
					For K = 1 To M2b
						X2(K) = X2b(K)
					Next K
					' Arm 2 follows the same rule, with M2.Mean or Del(L).M2 as the draw
					' probability.
					For K = M2b + 1 To N2b
						If L = 2 Then
							If OnePropCount > 0 Then
								X2(K) = PlotFrameLayout.SampleBinaryOutcome(_looks(OnePropCount).M2.Mean)
							Else
								X2(K) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(L).M2)
							End If
						Else
							X2(K) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(L).M2)
						End If
					Next K
					' One statistic per remaining look. With OnePropCount = 2 and EntryCount = 5,
					' LookNo runs 1 to 3 for absolute looks 3, 4 and 5, and the second pass reads
					' them back at index Look - OnePropCount.
					For LookNo = 1 To EntryCount - OnePropCount
						' Each look's rounded cumulative sizes are passed along with the same X1
						' and X2. All looks of one replicate therefore come from one set of
						' simulated outcomes.
						N1 = SpecialFunctions.RoundToInt(_looks(OnePropCount).N1(OnePropCount + LookNo))
						N2 = SpecialFunctions.RoundToInt(_looks(OnePropCount).N2(OnePropCount + LookNo))

						' Variance, continuity-correction and zero-cell settings come from
						' _meanType, and the hypothesis direction and NIM come from _looks(0).
						' None of these change during this pass.
						Result = PlotFrameLayout.ComputeAdjustedZ(_meanType.VarEstType, _meanType.CCType, _meanType.ZeroMethod, _meanType.ZeroValue, N1, N2, X1, X2, _meanType.AltHypoBasic, _looks(0).AlternativeHypo, _looks(0).NIM)

						X1ba(L, LookNo, Sim) = Result
					Next LookNo
				Next Sim
			Next L
		End If

		'ALL Cases

		If OnePropCount < EntryCount Then
			' Zeroes slot 0 of LoSpentCum in the current record's BE bounds before any table is
			' written.
			_looks(OnePropCount).BE.LoSpentCum(0) = 0
			NumInText = SpecialFunctions.CountCombinations(OnePropCount, EntryCount - 1)
			StartCol = 0
			' Second pass, with the same scenario skips as the first; each scenario produces one
			' header, EntryCount rows and one footer.
			For L = 1 To _looks(0).NumDels
				If L = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If L = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				' Both markers are reset for each scenario, so the header block prints only on the
				' first look. After it runs, PrintTable2Var and HeaderDone are both 1 and the
				' header test fails for the remaining looks.
				HeaderDone = 0
				PrintTable2Var = 0
				' The flags are cleared for each scenario only when Offset is 0, so a replicate
				' that stopped in scenario 1 is live again in scenario 2. The counting loops read
				' them only outside their Offset = 1 branch.
				If Offset = 0 Then
					ReDim StopFlag(SimulationCount)
					ReDim ReverseFlag(SimulationCount)
					ReDim NullFlag(SimulationCount)
					ReDim AltFlag(SimulationCount)
				End If
				' Rates are reset for each scenario and filled only for looks after OnePropCount.
				' FormatValue receives Look and OnePropCount together with each rate.
				ReDim DidRejectAltRates(EntryCount)
				ReDim DidRejectNullRates(EntryCount)
				ReDim FutilityRates(EntryCount)
				ReDim ReversalRates(EntryCount)
				RateSum = 0
				' Every look gets a row, whether observed or projected; the counting loops run
				' only when Look > OnePropCount.
				For Look = 1 To EntryCount
					If PrintTable2Var = 0 Or HeaderDone = 0 Then
						HeaderDone = 1
						' The title carries the current record's Delta for this scenario,
						' formatted with the same format string used for the means below.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(OnePropCount).Del(L).Delta, StringTable.ReadString(181898)), 0, Report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, Report, 3)
						' The header records the seed and whether it was generated, alongside the
						' replicate count.
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Report, 3)
						PlotFrameLayout.AddBindingRules(_looks(0), Report)
						PlotFrameLayout.WriteDesignNotes(Offset, _looks(0), Report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Report, 3)
						' For scenario 2 with observed looks, the header shows the observed arm
						' means and the current record's Delta, which are the same probabilities
						' the first pass drew from. Otherwise the scenario's design values are
						' shown.
						If L = 2 Then
							If OnePropCount > 0 Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, ListSamples.FormatNumberValue(_looks(OnePropCount).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, ListSamples.FormatNumberValue(_looks(OnePropCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(OnePropCount).Del(L).Delta, StringTable.ReadString(181898)), 0, Report, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(L).M1, 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(L).M2, 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(L).Delta, 0, Report, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(L).M1, 0, Report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(L).M2, 0, Report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(L).Delta, 0, Report, 3)
						End If

						' Column headers depend on GSDesign. Design 1 has one bound column; 2, 3,
						' 4 and 7 have two; 5, 6, 8 and 9 have four bounds plus an extra header
						' row. Designs 2, 5 and 8 set AlternativeHypo to 2 before any row is
						' written, and the value stays in _looks(0).
						Select Case _looks(0).GSDesign
							Case 1
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 2, 3
								If _looks(0).GSDesign = 2 Then
									_looks(0).AlternativeHypo = 2
								End If
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 4
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 5, 6
								If _looks(0).GSDesign = 5 Then
									_looks(0).AlternativeHypo = 2
								End If
								' The two labels of this extra header row trade places when
								' AlternativeHypo is not 2.
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
								Else
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
							Case 7
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 8, 9
								If _looks(0).GSDesign = 8 Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
								Else
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
						End Select
					End If
					' Counts the rows written for this scenario; this is the value the caller sees
					' through the ByRef parameter.
					PrintTable2Var = PrintTable2Var + 1
					If OnePropCount = EntryCount And Look = EntryCount And EntryCount = BaseIndex Then
						tmpStr = StringTable.ReadString(195739)
					Else
						tmpStr = ""
					End If
					' A fresh 21-slot buffer for each row. Slots a design does not fill stay
					' Nothing, and only 6, 8 or 12 of them are passed to the report, depending on
					' the design.
					RowBuffer = New Object(20) {}
					With _looks(OnePropCount)
						' Projected looks get the prefix string on both size cells, so they read
						' apart from the observed looks in the same table.
						If Look > OnePropCount Then
							Prefix = StringTable.ReadString(195739)
						Else
							Prefix = ""
						End If
						RowBuffer(0) = Look.ToString()
						RowBuffer(1) = Prefix & ListSamples.FormatNumberValue(.N1(Look), CountFormat)
						RowBuffer(2) = Prefix & ListSamples.FormatNumberValue(.N2(Look), CountFormat)
						' The Z cell is filled only for observed looks, and only when the current
						' record's Z differs from -1.7E+308; otherwise the cell stays Nothing.
						' Projected looks get an empty string instead.
						If Look <= OnePropCount Then
							If .Z <> -1.7E+308 Then
								RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Look).Z, Units)
							End If
						Else
							RowBuffer(3) = ""
						End If
					End With
					' Counting by design. In every case the Offset = 1 branch counts each
					' replicate that crosses a bound at that look, whatever happened earlier. The
					' other branch counts a replicate only at its first stopping look, through
					' StopFlag. With 10000 replicates, suppose 300 cross at look 3, and look 4 has
					' 250 crossings, 100 of them by those same replicates. Offset = 1 then gives
					' 0.025 for look 4, and the other mode gives 0.015.
					Select Case _looks(0).GSDesign
						Case 1
							With _looks(OnePropCount)
								' AlternativeHypo = 2 uses the upper efficacy bound and counts Z
								' strictly above it. Any other value uses the lower bound and
								' counts Z strictly below it. A Z exactly on the bound is never
								' counted.
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), Subtitle)
									If Look > OnePropCount Then 'Only If Second or later K Stage
										'Compute NIM Probability P1 - P2 > NIM
										AltCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
													AltCount = AltCount + 1
												End If
											Next Rep
										Else
											' StopFlag is set on the first crossing, so each
											' replicate adds to at most one look's rate in this
											' scenario. The per-look rates then sum to the
											' cumulative share stopped.
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
											Next Rep
										End If
										' SimulationCount must be positive. With SimulationCount = 0 the rate is 0
										' / 0, which gives NaN rather than an error.
										DidRejectAltRates(Look) = AltCount / SimulationCount
									End If
								Else
									' Lower-bound orientation: the same counting as above, with
									' every comparison reversed.
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), Subtitle)
									If Look > OnePropCount Then 'Only If > J Stage
										'Compute Proability P1 - P2 > NIM (NOT!) when lowend is NIM and 1>2 better
										AltCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
													AltCount = AltCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
									End If
								End If
							End With
							' For looks up to OnePropCount, the rate passed here is the 0 left by
							' ReDim.
							RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
						Case 2, 3
							With _looks(OnePropCount)
								' Design 2 forces the upper-efficacy orientation on every row, not
								' just on the header.
								If _looks(0).GSDesign = 2 Then
									_looks(0).AlternativeHypo = 2
								End If
								' Two bounds: BE for efficacy and BH on the opposite side. In the
								' Offset = 1 branch the ElseIf means a replicate above the
								' efficacy bound is not also tested against BH at the same look.
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										'Compute NIM Probability P1 - P2 > NIM
										AltCount = 0
										NullCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BH.LoBndZ(Look) Then
													NullCount = NullCount + 1
												End If
											Next Rep
										Else 'NIM so count only once
											' Efficacy and BH use separate flags. A replicate that
											' stopped for efficacy can still be counted once for
											' BH at a later look, and the reverse also holds.
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If ReverseFlag(Rep) = 0 Then
													'Compute Proability P1 - P2 < NULL (Reversal)
													If X1ba(L, Look - OnePropCount, Rep) < .BH.LoBndZ(Look) Then
														NullCount = NullCount + 1
														ReverseFlag(Rep) = 1
													End If
												End If
											Next Rep
										End If
										' Both rates divide by all replicates, not by those still
										' running. In the stopping mode the per-look values
										' therefore add up to cumulative shares.
										DidRejectAltRates(Look) = AltCount / SimulationCount
										DidRejectNullRates(Look) = NullCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, DidRejectNullRates(Look), PropsFormat)
								Else
									' Mirror of the branch above for other AlternativeHypo values:
									' efficacy uses LoBndZ, BH uses HiBndZ, and every comparison
									' flips.
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										'Compute Proability P1 - P2 > NIM (NOT!) when lowend is NIM and 1>2 better
										AltCount = 0
										NullCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BH.HiBndZ(Look) Then
													NullCount = NullCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If ReverseFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BH.HiBndZ(Look) Then
														NullCount = NullCount + 1
														ReverseFlag(Rep) = 1
													End If
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										DidRejectNullRates(Look) = NullCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, DidRejectNullRates(Look), PropsFormat)
								End If
							End With
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
						Case 4
							With _looks(OnePropCount)
								' Efficacy bound BE and futility bound BFE, with the futility
								' bound on the opposite side from efficacy.
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										AltCount = 0
										FutilCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										Else 'NIM so count only once
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												' With BFE.Binding = 0, a futility crossing stops
												' the replicate just as efficacy does, and only
												' running replicates are tested. With any other
												' Binding value, futility is counted at every look
												' where it is crossed, even by replicates already
												' stopped for efficacy, and nothing is stopped.
												If _looks(0).BFE.Binding = 0 Then
													If StopFlag(Rep) = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
													End If
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
									End If
									' Column 7 carries the futility rate next to its bound in
									' column 6.
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
								Else
									' Mirror for other AlternativeHypo values: efficacy counts Z
									' below BE.LoBndZ and futility counts Z above BFE.HiBndZ.
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										AltCount = 0
										FutilCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If StopFlag(Rep) = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
													End If
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
								End If
							End With
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
						Case 5, 6
							With _looks(OnePropCount)
								If _looks(0).GSDesign = 5 Then
									_looks(0).AlternativeHypo = 2
								End If
								' Four bounds: efficacy BE with its futility bound BFE, and BH on
								' the other side with its futility bound BFH.
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), Subtitle)
									RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), Subtitle)
									RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										'Compute NIM Probability P1 - P2 > NIM
										AltCount = 0
										FutilCount = 0
										NullCount = 0
										RevCount = 0
										' With Offset = 1 the two pairs are tested independently.
										' Within each pair the first bound wins over the second at
										' the same look, so a replicate counts at most once per
										' pair.
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
												If X1ba(L, Look - OnePropCount, Rep) < .BH.LoBndZ(Look) Then
													NullCount = NullCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
													RevCount = RevCount + 1
												End If
											Next Rep
										Else
											' Order matters here. Efficacy is tested first, then
											' BH, and both share StopFlag, so a replicate that
											' stops for efficacy can never count for BH later,
											' unlike designs 2 and 3.
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BH.LoBndZ(Look) Then
														NullCount = NullCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												' Futility and reversal are tested only on running
												' replicates, by Binding pair. Both 0: both counts
												' rise, and the replicate stops, only when Z is
												' below BFE's bound and above BFH's at once. BFE 0
												' with BFH 1: the joint region stops for futility,
												' and reversal counts whenever Z is above BFH's
												' bound. BFE 1 with BFH 0: futility counts whenever
												' Z is below BFE's bound, and the joint region stops
												' for reversal. Any other pair counts both without
												' stopping.
												If StopFlag(Rep) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													Else
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													End If
												End If
											Next Rep
										End If
										' When both Binding values are 0, one replicate adds to
										' FutilityRates and ReversalRates at the same look, so
										' these two rates can overlap.
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
										DidRejectNullRates(Look) = NullCount / SimulationCount
										ReversalRates(Look) = RevCount / SimulationCount
									End If
									' Rates go to the odd columns, each one right after its bound.
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
									RowBuffer(9) = FormatValue(Look, OnePropCount, DidRejectNullRates(Look), PropsFormat)
									RowBuffer(11) = FormatValue(Look, OnePropCount, ReversalRates(Look), PropsFormat)
								Else
									' Mirror for other AlternativeHypo values. It uses BE.LoBndZ,
									' BFE.HiBndZ, BH.HiBndZ and BFH.LoBndZ, and every comparison
									' flips, including those in the joint futility and reversal
									' regions.
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), Subtitle)
									RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), Subtitle)
									RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										'Compute Proability P1 - P2 > NIM (NOT!) when lowend is NIM and 1>2 better
										AltCount = 0
										FutilCount = 0
										NullCount = 0
										RevCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
												If X1ba(L, Look - OnePropCount, Rep) > .BH.HiBndZ(Look) Then
													NullCount = NullCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
													RevCount = RevCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BH.HiBndZ(Look) Then
														NullCount = NullCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													Else
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													End If
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
										DidRejectNullRates(Look) = NullCount / SimulationCount
										ReversalRates(Look) = RevCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
									RowBuffer(9) = FormatValue(Look, OnePropCount, DidRejectNullRates(Look), PropsFormat)
									RowBuffer(11) = FormatValue(Look, OnePropCount, ReversalRates(Look), PropsFormat)
								End If
							End With
							' Four-bound designs write 12 cells: look, two sizes, Z, then each
							' bound followed by its rate.
							AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Report, "", 0)
						' Design 7 uses the same bounds, counting rules and 8-cell row as design
						' 4.
						Case 7
							With _looks(OnePropCount)
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										AltCount = 0
										FutilCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If StopFlag(Rep) = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
													End If
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										AltCount = 0
										FutilCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If StopFlag(Rep) = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
													End If
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
								End If
							End With
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
						' Designs 8 and 9 use the same bounds and counting as designs 5 and 6, and
						' design 8 forces AlternativeHypo to 2 as design 5 does.
						Case 8, 9
							With _looks(OnePropCount)
								If _looks(0).GSDesign = 8 Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), Subtitle)
									RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), Subtitle)
									RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										'Compute NIM Probability P1 - P2 > NIM
										AltCount = 0
										FutilCount = 0
										NullCount = 0
										RevCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
												If X1ba(L, Look - OnePropCount, Rep) < .BH.LoBndZ(Look) Then
													NullCount = NullCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
													RevCount = RevCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BE.HiBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BH.LoBndZ(Look) Then
														NullCount = NullCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													Else
														If X1ba(L, Look - OnePropCount, Rep) < .BFE.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) > .BFH.HiBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													End If
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
										DidRejectNullRates(Look) = NullCount / SimulationCount
										ReversalRates(Look) = RevCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
									RowBuffer(9) = FormatValue(Look, OnePropCount, DidRejectNullRates(Look), PropsFormat)
									RowBuffer(11) = FormatValue(Look, OnePropCount, ReversalRates(Look), PropsFormat)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), Subtitle)
									RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), Subtitle)
									RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), Subtitle)
									RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), Subtitle)
									If Look > OnePropCount Then
										'Compute Proability P1 - P2 > NIM (NOT!) when lowend is NIM and 1>2 better
										AltCount = 0
										FutilCount = 0
										NullCount = 0
										RevCount = 0
										If Offset = 1 Then
											For Rep = 1 To SimulationCount
												If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
													AltCount = AltCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
													FutilCount = FutilCount + 1
												End If
												If X1ba(L, Look - OnePropCount, Rep) > .BH.HiBndZ(Look) Then
													NullCount = NullCount + 1
												ElseIf X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
													RevCount = RevCount + 1
												End If
											Next Rep
										Else
											For Rep = 1 To SimulationCount
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) < .BE.LoBndZ(Look) Then
														AltCount = AltCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If X1ba(L, Look - OnePropCount, Rep) > .BH.HiBndZ(Look) Then
														NullCount = NullCount + 1
														StopFlag(Rep) = 1
													End If
												End If
												If StopFlag(Rep) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															FutilCount = FutilCount + 1
															StopFlag(Rep) = 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) _
															And X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															RevCount = RevCount + 1
															StopFlag(Rep) = 1
														End If
													Else
														If X1ba(L, Look - OnePropCount, Rep) > .BFE.HiBndZ(Look) Then
															FutilCount = FutilCount + 1
														End If
														If X1ba(L, Look - OnePropCount, Rep) < .BFH.LoBndZ(Look) Then
															RevCount = RevCount + 1
														End If
													End If
												End If
											Next Rep
										End If
										DidRejectAltRates(Look) = AltCount / SimulationCount
										FutilityRates(Look) = FutilCount / SimulationCount
										DidRejectNullRates(Look) = NullCount / SimulationCount
										ReversalRates(Look) = RevCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(Look, OnePropCount, DidRejectAltRates(Look), PropsFormat)
									RowBuffer(7) = FormatValue(Look, OnePropCount, FutilityRates(Look), PropsFormat)
									RowBuffer(9) = FormatValue(Look, OnePropCount, DidRejectNullRates(Look), PropsFormat)
									RowBuffer(11) = FormatValue(Look, OnePropCount, ReversalRates(Look), PropsFormat)
								End If
							End With
							AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Report, "", 0)
					End Select
				Next Look
				' A footer note closes each scenario's table once all looks are written.
				If OnePropCount < EntryCount Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Report, 0)
				ElseIf OnePropCount = EntryCount And EntryCount = BaseIndex Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Report, 0)
				End If
				' Each scenario's header, rows and footer are laid out as one kept-together block,
				' so a run with both scenarios yields two blocks.
				AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next L
		Else
			' No looks remain to simulate. Each scenario gets a short text block with no table, no
			' replicates and no seed line.
			DoneAlready = 0
			For L = 1 To _looks(0).NumDels
				If L = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If L = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				HeaderDone = 0
				PrintTable2Var = 0
				' Both markers were just reset, so this block runs once for every scenario.
				If PrintTable2Var = 0 Or HeaderDone = 0 Then
					HeaderDone = 1
					If L = 2 Then
						' Scenario 2 takes its delta from the final record as M1.Mean minus
						' M2.Mean, for example 0.82 - 0.78 = 0.04, not from Del(L).Delta.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(EntryCount).M1.Mean - _looks(EntryCount).M2.Mean, StringTable.ReadString(181898)), 0, Report)
					Else
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(OnePropCount).Del(L).Delta, StringTable.ReadString(181898)), 0, Report)
					End If
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Report, 3)
					' Scenario 2 reports the final record's observed means; other scenarios report
					' their design values.
					If L = 2 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, ListSamples.FormatNumberValue(_looks(EntryCount).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, ListSamples.FormatNumberValue(_looks(EntryCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(EntryCount).M1.Mean - _looks(EntryCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(L).M1, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(L).M2, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(L).Delta, 0, Report, 3)
					End If
				End If
				' PrintTable2Var leaves this branch at 1 for the last scenario processed.
				PrintTable2Var = PrintTable2Var + 1
				' A blank line is written before the closing note, and the block is then laid out
				' like the table blocks above.
				AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Report, 3)
				AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next L
		End If
	End Sub
End Class
End Namespace
