' Estimates by Monte Carlo how often a one-sample t statistic crosses each group sequential
' boundary at the looks still to come, and writes the results as report tables. The simulation
' pass keeps the observations already seen at look Stage and fills each replication up to the
' final sample size with normal draws. It stores the t statistic at every future look in one array
' shared by all scenarios. The reporting pass then reads that array per scenario, converts each
' look's z boundaries to t, and counts crossings, either look by look or with replications removed
' once they stop, so the simulation pass must run first.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

	#Region "WriteBoundaryTables - Outputs to Document Window"

	''' <summary>
	''' Simulates each enabled delta scenario SimulationCount times over the looks after Stage. It then
	''' writes one table per scenario with each look's boundaries on the t scale and the proportion
	''' of replications crossing them. When Stage is at or past ItemCount nothing is simulated, and
	''' each scenario gets only a header and a closing note. RowCount returns the rows written for
	''' the last scenario processed.
	''' </summary>
	Private Sub WriteBoundaryTables(ByVal Stage As Integer, ByRef RowCount As Integer)

		' One flag per replication, from 1 to SimulationCount with slot 0 unused. A flag is set to
		' 1 once its replication stops and is kept across looks k, so later looks skip that
		' replication. The array is only allocated when Direction is 0.
		Dim Bound1Stopped() As Integer
		' Separate stop flags for the second bound in designs 2 and 3. Because of them, a
		' replication that stopped at the efficacy bound can still be counted later at the
		' opposite bound.
		Dim Bound2Stopped() As Integer
		' Standard error of the simulated mean at the current look offset; it keeps its last value
		' between looks, replications and scenarios.
		Dim MeanDifFromDesignSD As Double
		' Simulated t statistics indexed by scenario, future-look offset and replication. Look k
		' is stored at offset k - Stage, and every dimension is used from 1.
		Dim TestStatGS(,,) As Double
		Dim Bound1Count, Bound2Count, FutilityCount, Futility2Count As Integer
		Dim Diff, Diff2 As Double
		Dim NumObs, TotalN, Total2N As Integer
		Dim MeanDifFromDesign As Double
		Dim HeaderDone As Integer
		Dim j, k, i, l, M As Integer
		' Per-look crossing proportions, indexed by look number and rebuilt for each scenario.
		' Entries for looks at or before Stage stay 0 because counting only happens for later
		' looks.
		Dim Power(), PowerLower(), PowerFutility(), PowerFutilityH() As Double
		Dim StdDev1, StdVar, SumSq, Mean As Double
		Dim DataVector(), NVectorGS() As Double
		Dim TestStat As Double
		Dim LookStr As String

		' Simulation runs only while looks remain; at or past the last look the Else branch
		' further down writes header-only tables instead.
		If (Stage < ItemCount) Then

			' TotalN is the rounded cumulative size planned for the final look, as stored in the
			' current look's plan. NumObs is the number of real observations held so far.
			TotalN = SpecialFunctions.RoundToInteger(_looks(Stage).N1(ItemCount))
			NumObs = CInt(_looks(Stage).M1.N)
			' A 1-based copy of the observed values, with slot 0 never read. It is made once and
			' reused by every scenario and replication, so each replication starts from the same
			' real data.
			ReDim DataVector(NumObs)
			For i = 1 To NumObs
				DataVector(i) = _looks(Stage).X1(i)
			Next i

			' Sized once for all scenarios. Disabled scenarios leave their slice untouched, and
			' the reporting pass skips the same scenarios, so those slices are never read.
			ReDim TestStatGS(_looks(0).NumDels, ItemCount - Stage, SimulationCount)

			' Scenario 1 is gated by DelDesignFlag and scenario 2 by DelDataFlag; any other
			' scenario index runs without a check.
			For l = 1 To _looks(0).NumDels

				If l = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If l = 2 And _looks(0).DelDataFlag = 0 Then Continue For

				'loop for each iteration
				For M = 1 To SimulationCount

					' Progress note every 1000 replications: with 5000 replications, notes appear
					' at 1000, 2000, 3000, 4000 and 5000; with fewer than 1000, none appear.
					If M Mod 1000 = 0 Then
						With _panelFrm
							StyleMapper.AppendLine(.RichTextBox_Notes, "Processing Replication " & M.ToString & _
								" out of " & SimulationCount.ToString & vbCrLf)
						End With
					End If

					' A fresh vector for each replication, so draws from one replication never
					' leak into the next. Entries 1 to NumObs hold the real data and NumObs + 1 to
					' TotalN hold draws.
					ReDim NVectorGS(TotalN)
					For i = 1 To NumObs
						NVectorGS(i) = DataVector(i)
					Next i

					' Draws are scaled and shifted per case. For the data scenario after look 0,
					' they use the observed SD and observed mean. For any other scenario after
					' look 0, they use the observed SD with the scenario's M1. At look 0, every
					' scenario uses Sigma1(0) with the scenario's M1. If TotalN is not above
					' NumObs, nothing is drawn.
					For i = NumObs + 1 To TotalN
						If l = 2 Then ' delta in data
							If Stage > 0 Then
								NVectorGS(i) = DistributionModule.SampleNormal(1) * _looks(Stage).M1.StdDev + _looks(Stage).M1.Mean
							Else
								NVectorGS(i) = DistributionModule.SampleNormal(1) * MeanSettings.Sigma1(0) + _looks(0).Del(l).M1
							End If
						ElseIf Stage > 0 Then
							NVectorGS(i) = DistributionModule.SampleNormal(1) * _looks(Stage).M1.StdDev + _looks(0).Del(l).M1
						Else
							NVectorGS(i) = DistributionModule.SampleNormal(1) * MeanSettings.Sigma1(0) + _looks(0).Del(l).M1
						End If
					Next i

					' Future looks are numbered by offset. With ItemCount = 5 and Stage = 2, k
					' runs from 1 to 3 and covers looks 3 to 5.
					For k = 1 To ItemCount - Stage

						' Cumulative size at look Stage + k. Each look's statistic uses the first
						' Total2N entries of the same vector, so a later look always contains
						' every observation used at an earlier one within that replication.
						Total2N = SpecialFunctions.RoundToInteger(_looks(Stage).N1(Stage + k))

						' Mean and sample variance, with divisor n - 1. For values 1, 2, 3: Mean =
						' 2, SumSq = 2, StdVar = 1 and StdDev1 = 1.
						Mean = 0
						For j = 1 To Total2N
							Mean += NVectorGS(j)
						Next
						Mean /= Total2N

						SumSq = 0
						For j = 1 To Total2N
							' AddDoubles(x, -Mean) gives the deviation. Diff2 is a copy of it, so
							' each term added is the squared deviation; for the values 1, 2, 3 the
							' terms are 1, 0 and 1.
							Diff = SpecialFunctions.AddDoubles(NVectorGS(j), -Mean)
							Diff2 = Diff
							SumSq += Diff * Diff2
						Next
						StdVar = SumSq / (Total2N - 1)
						StdDev1 = Math.Sqrt(StdVar)

						' The deviation is taken from Mean2Design on look 0, the design reference,
						' not from the scenario mean used for drawing. A scenario whose M1 equals
						' Mean2Design therefore gives statistics centred near 0.
						MeanDifFromDesign = Mean - _looks(0).Mean2Design

						' With fewer than two observations the standard error is not recomputed,
						' and the value from the previous pass is used in the division below.
						If Total2N >= 2 Then
							MeanDifFromDesignSD = StdDev1 / Math.Sqrt(Total2N)
						End If

						' Continuing the example: the standard error is 1 / sqrt(3) ≈ 0.577. With
						' Mean2Design = 1, TestStat = (2 - 1) / 0.577 ≈ 1.73.
						TestStat = MeanDifFromDesign / MeanDifFromDesignSD
						TestStatGS(l, k, M) = TestStat

					Next k
				Next M
			Next l

		End If

		' Reporting pass. It reads TestStatGS filled above, so it must stay after the simulation
		' pass.
		If (Stage < ItemCount) Then

			' Sets the index-0 entry of the cumulative lower spending on the current look's
			' efficacy bounds to 0 before any table is built.
			_looks(Stage).BE.LoSpentCum(0) = 0

			' Same scenario filter as the simulation pass, so only scenarios that were simulated
			' get a table.
			For l = 1 To _looks(0).NumDels

				If l = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If l = 2 And _looks(0).DelDataFlag = 0 Then Continue For

				' Reset per scenario so each table gets its own header. RowCount then ends at
				' ItemCount for each scenario written. If no scenario is enabled, RowCount keeps
				' the value the caller passed in.
				HeaderDone = 0
				RowCount = 0

				' Stopping mode needs fresh flags for each scenario. Without them, replications
				' that stopped under one scenario would also be skipped under the next.
				If Direction = 0 Then
					ReDim Bound1Stopped(SimulationCount)
					ReDim Bound2Stopped(SimulationCount)
				End If

				' ReDim per scenario also clears the arrays, so proportions from the previous
				' scenario never appear in this table.
				ReDim Power(ItemCount)
				ReDim PowerLower(ItemCount)
				ReDim PowerFutility(ItemCount)
				ReDim PowerFutilityH(ItemCount)

				' Every look gets a row, completed looks included; only looks after Stage get
				' simulated proportions.
				For k = 1 To ItemCount

					' True only on the first look of each scenario, because HeaderDone is set to 1
					' at once and RowCount rises with every row.
					If RowCount = 0 Or HeaderDone = 0 Then
						HeaderDone = 1
						' Header block: title with the scenario delta, replication count, seed
						' text, binding rules, design notes and the alternative hypothesis text.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(Stage).Del(l).Delta, StringTable.ReadString(181898)), 0, Report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, CStr(0)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Report, 3)
						PlotFrameLayout.AddBindingRules(_looks(0), Report)
						PlotFrameLayout.WriteDesignNotes(Direction, _looks(0), Report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
						' For the data scenario after look 0, the listed means and delta come from
						' the current look's observed summaries. In every other case they come
						' from the scenario settings on look 0.
						If l = 2 Then
							If Stage > 0 Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(Stage).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(Stage).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(Stage).Del(l).Delta, StringTable.ReadString(181898)), 0, Report, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(l).M1, 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(l).M2, 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(l).Delta, 0, Report, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(l).M1, 0, Report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(l).M2, 0, Report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(l).Delta, 0, Report, 3)
						End If
						' After look 0, this observed SD is the one the draws used. At look 0 the
						' draws used Sigma1(0) instead, so the printed SD can differ from the
						' simulated one.
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814512), 0, _looks(Stage).M1.StdDev, 0, Report, 3)

						' Column headings depend on the design code. Designs 2, 5 and 8 set
						' AlternativeHypo to 2 on _looks(0); that change outlasts this method, and
						' the row code below repeats the same assignment.
						Select Case _looks(0).GSDesign
							Case 1
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 2, 3
								If (_looks(0).GSDesign = 2) Then
									_looks(0).AlternativeHypo = 2
								End If
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 4
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 5, 6
								If (_looks(0).GSDesign = 5) Then
									_looks(0).AlternativeHypo = 2
								End If
								' The order of the two group labels follows AlternativeHypo,
								' matching which bound sits in the first column group of each row.
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
								Else
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
								End If
								' Four bound-and-proportion column pairs follow, matching the
								' slots 4 to 11 filled in each row of these designs.
								AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
							Case 7
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 8, 9
								If (_looks(0).GSDesign = 8) Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
								Else
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
						End Select
					End If

					' Counts the rows of this scenario; the count is also what the header test
					' above checks.
					RowCount = RowCount + 1

					' A new 21-slot row for each look; slots left unset stay Nothing.
					RowBuffer = New Object(20) {}
					With _looks(Stage)
						' Future looks get a prefix string on their sample sizes, marking them
						' apart from completed looks.
						If k > Stage Then
							LookStr = StringTable.ReadString(195739)
						Else
							LookStr = ""
						End If
						RowBuffer(0) = k.ToString()
						RowBuffer(1) = LookStr & ListSamples.FormatNumberValue(.N1(k), N1Format)
						RowBuffer(2) = LookStr & ListSamples.FormatNumberValue(.N2(k), N1Format)
						' The observed statistic is shown only for completed looks. The sentinel
						' check reads the current look's Z, while the printed value is look k's Z.
						' When the sentinel matches, slot 3 stays Nothing.
						If k <= Stage Then
							If .Z <> -1.7E+308 Then
								RowBuffer(3) = ListSamples.FormatNumberValue(_looks(k).Z, NoteText)
							End If
						Else
							RowBuffer(3) = ""
						End If
					End With

					' Each design shows its bounds on the t scale using look k's degrees of
					' freedom. The displayed bound passes through TenToMissing, while the crossing
					' tests compare against the converted raw bound.
					Select Case _looks(0).GSDesign
						'constant design
						Case 1
							With _looks(Stage)
								' AlternativeHypo 2 uses the upper efficacy bound and counts
								' statistics above it. Any other value uses the lower bound and
								' counts statistics below it.
								If _looks(0).AlternativeHypo = 2 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(k)), .df(k)), ReportName)
									' loop through the iterations and add up the rejections
									If k > Stage Then
										' Counting only happens for future looks, and k - Stage
										' maps look k to its simulated slot.
										Bound1Count = 0
										' Direction 1 counts every replication beyond the bound at
										' this look, so one replication can add to several looks
										' and the proportions can sum past 1. The other path
										' counts a replication only at the first look it crosses.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												End If
											Next
										Else
											For i = 1 To SimulationCount
												' Stop flags carry across looks. With 1000
												' replications of which 150 cross at the first
												' future look, only the other 850 can be counted at
												' the next look.
												If (Bound1Stopped(i) = 0) Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
											Next
										End If
										' The divisor is every replication, not just those still
										' running, so in stopping mode the per-look values add up
										' to the overall crossing rate. For example, 150 then 100
										' of 1000 give 0.15 and 0.10.
										Power(k) = Bound1Count / SimulationCount
									End If
								Else
									' Lower-side version of the branch above: lower efficacy
									' bound, with crossings below it.
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(k)), .df(k)), ReportName)
									' loop through the iterations and add up the rejections
									If k > Stage Then
										Bound1Count = 0
										' Same split as on the upper side: Direction 1 counts
										' independently at each look, the other path counts only
										' first crossings.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												End If
											Next
										Else
											For i = 1 To SimulationCount
												If (Bound1Stopped(i) = 0) Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
									End If
								End If
							End With
							' FormatValue gets k and Stage together with the proportion, which is
							' still 0 for completed looks.
							RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
							' Design 1 row: look number, sample size, observed statistic, efficacy
							' bound and its proportion.
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)

						'efficacy and futility
						Case 2, 3
							' Designs 2 and 3 add a BH bound on the side opposite the efficacy
							' bound; design 2 always runs with AlternativeHypo 2.
							With _looks(Stage)
								If (_looks(0).GSDesign = 2) Then
									_looks(0).AlternativeHypo = 2
								End If
								If (_looks(0).AlternativeHypo = 2) Then
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										Bound2Count = 0
										' In counting mode the ElseIf keeps each replication in at
										' most one column per look, with efficacy checked first.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BH.LoBndZ(k), .df(k)) Then
													Bound2Count = Bound2Count + 1
												End If
											Next
										Else
											' In stopping mode the two columns use separate flags.
											' A replication can cross the efficacy bound at look 3
											' and still be counted the first time it falls below
											' BH at look 4.
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound2Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BH.LoBndZ(k), .df(k)) Then
														Bound2Count = Bound2Count + 1
														Bound2Stopped(i) = 1
													End If
												End If
											Next
										End If
										' Both proportions are over all replications, so Power and
										' PowerLower at one look can sum past 1 only in stopping
										' mode, where the flags are independent.
										Power(k) = Bound1Count / SimulationCount
										PowerLower(k) = Bound2Count / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerLower(k), PropsActFormat)
								Else
									' Mirror of the branch above: lower efficacy bound with
									' crossings below it, and BH upper bound with crossings above
									' it.
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										Bound2Count = 0
										' Counting mode: the ElseIf again gives the efficacy bound
										' priority at each look.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BH.HiBndZ(k), .df(k)) Then
													Bound2Count = Bound2Count + 1
												End If
											Next
										Else
											' Stopping mode with independent flags for the two
											' bounds, as on the upper side.
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound2Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BH.HiBndZ(k), .df(k)) Then
														Bound2Count = Bound2Count + 1
														Bound2Stopped(i) = 1
													End If
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
										PowerLower(k) = Bound2Count / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerLower(k), PropsActFormat)
								End If
							End With
							' Rows for designs 2 and 3 hold two bound-and-proportion pairs after
							' the observed statistic.
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)

						'efficacy and futility
						Case 4
							' Design 4 pairs the efficacy bound with the futility bound BFE on the
							' opposite side. AlternativeHypo is used as it stands here, not
							' forced.
							With _looks(Stage)
								If (_looks(0).AlternativeHypo = 2) Then
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										' Counting mode: efficacy wins at each look, and futility
										' is counted only for replications not beyond the efficacy
										' bound.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										Else
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												' When BFE.Binding is 0, a futility crossing stops
												' the replication just as efficacy does, so it is
												' counted once and skipped afterwards. For any other
												' value, futility is counted at every look for every
												' replication, whether already stopped or not, and
												' never stops it.
												If _looks(0).BFE.Binding = 0 Then
													If Bound1Stopped(i) = 0 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
													End If
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										End If
										' With non-zero binding, futility counts include
										' replications that stopped for efficacy earlier, so these
										' proportions do not add up to a stopping distribution.
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
								Else
									' Mirror for the lower side: efficacy below its bound, and
									' futility above BFE's upper bound.
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										Else
											For i = 1 To SimulationCount
												' Efficacy crossing comes first in each pass, so a
												' replication that stops for efficacy at this look
												' is not also counted for futility when Binding is
												' 0.
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												' Same binding rule as the upper side: 0 makes
												' futility stop the replication, any other value
												' only counts it.
												If _looks(0).BFE.Binding = 0 Then
													If Bound1Stopped(i) = 0 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
													End If
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
								End If
							End With
							' Row with efficacy and futility bounds and their proportions.
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)

						'futility
						Case 5, 6
							' Designs 5 and 6 use four bounds: efficacy BE, futility BFE, the
							' opposite bound BH and its futility bound BFH. Orientations flip when
							' AlternativeHypo is not 2, and design 5 forces it to 2.
							With _looks(Stage)
								If (_looks(0).GSDesign = 5) Then
									_looks(0).AlternativeHypo = 2
								End If
								If (_looks(0).AlternativeHypo = 2) Then
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										Bound2Count = 0
										Futility2Count = 0
										' Counting mode: two independent ElseIf pairs, so a
										' replication can add to one column of each pair at the
										' same look.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BH.LoBndZ(k), .df(k)) Then
													Bound2Count = Bound2Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
													Futility2Count = Futility2Count + 1
												End If
											Next
										Else
											' Stopping mode shares Bound1Stopped among all four
											' bounds. A BE crossing stops a replication first,
											' then a BH crossing, and only replications still
											' running reach the futility checks.
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BH.LoBndZ(k), .df(k)) Then
														Bound2Count = Bound2Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													' Both futility bindings 0: a replication counts in
													' both futility columns and stops only when it lies
													' below BFE's bound and above BFH's bound at once.
													' With t bounds 0.5 and -0.5, a statistic of 0.1
													' counts and stops; 0.8 counts nowhere.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													Else
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													End If
												End If
											Next
										End If
										' All four proportions use SimulationCount as the divisor.
										' Futility columns for bindings that do not stop can count
										' the same replication at several looks.
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
										PowerLower(k) = Bound2Count / SimulationCount
										PowerFutilityH(k) = Futility2Count / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
									RowBuffer(9) = FormatValue(k, Stage, PowerLower(k), PropsActFormat)
									RowBuffer(11) = FormatValue(k, Stage, PowerFutilityH(k), PropsActFormat)
								Else
									' Mirror orientation: efficacy below BE, futility above BFE,
									' the opposite bound above BH and its futility below BFH.
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										Bound2Count = 0
										Futility2Count = 0
										' Counting mode with two independent ElseIf pairs, as on
										' the upper side.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BH.HiBndZ(k), .df(k)) Then
													Bound2Count = Bound2Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
													Futility2Count = Futility2Count + 1
												End If
											Next
										Else
											' Stopping mode: BE crossings stop first, then BH, and
											' only running replications reach the futility rules.
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BH.HiBndZ(k), .df(k)) Then
														Bound2Count = Bound2Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													' Same four binding cases as above, with the joint
													' futility region now above BFE's bound and below
													' BFH's bound.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													Else
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													End If
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
										PowerLower(k) = Bound2Count / SimulationCount
										PowerFutilityH(k) = Futility2Count / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
									RowBuffer(9) = FormatValue(k, Stage, PowerLower(k), PropsActFormat)
									RowBuffer(11) = FormatValue(k, Stage, PowerFutilityH(k), PropsActFormat)
								End If
							End With
							' Four-pair row: each bound followed by its proportion, after the
							' look, size and observed statistic.
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Report, "", 0)

						'efficacy and futility
						Case 7
							' Design 7 follows the same bounds and counting rules as design 4.
							With _looks(Stage)
								If (_looks(0).AlternativeHypo = 2) Then
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										Else
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												' BFE.Binding 0 stops replications at futility; any
												' other value counts futility at every look without
												' stopping.
												If _looks(0).BFE.Binding = 0 Then
													If Bound1Stopped(i) = 0 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
													End If
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										Else
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If Bound1Stopped(i) = 0 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
													End If
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
								End If
							End With
							' Design 7 row, laid out like design 4.
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)

						Case 8, 9
							' Designs 8 and 9 follow the same four-bound logic as 5 and 6, with
							' design 8 forcing AlternativeHypo to 2.
							With _looks(Stage)
								If (_looks(0).GSDesign = 8) Then
									_looks(0).AlternativeHypo = 2
								End If
								If (_looks(0).AlternativeHypo = 2) Then
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										Bound2Count = 0
										Futility2Count = 0
										' Counting mode with two independent pairs, so one
										' replication can add to a column of each pair at the same
										' look.
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BH.LoBndZ(k), .df(k)) Then
													Bound2Count = Bound2Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
													Futility2Count = Futility2Count + 1
												End If
											Next
										Else
											' Stopping mode: BE crossings stop first, then BH, and
											' futility rules apply only to replications still
											' running.
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BE.HiBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BH.LoBndZ(k), .df(k)) Then
														Bound2Count = Bound2Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													' Binding cases are the same as for designs 5 and 6:
													' joint-region stops when a bound binds at 0, and
													' plain counts otherwise.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													Else
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFE.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFH.HiBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													End If
												End If
											Next
										End If
										' Proportions over all replications, as in the other
										' designs.
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
										PowerLower(k) = Bound2Count / SimulationCount
										PowerFutilityH(k) = Futility2Count / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
									RowBuffer(9) = FormatValue(k, Stage, PowerLower(k), PropsActFormat)
									RowBuffer(11) = FormatValue(k, Stage, PowerFutilityH(k), PropsActFormat)
								Else
									' Mirror orientation for AlternativeHypo other than 2.
									RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(k)), .df(k)), ReportName)
									RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(k)), .df(k)), ReportName)
									RowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(k)), .df(k)), ReportName)
									If k > Stage Then
										Bound1Count = 0
										FutilityCount = 0
										Bound2Count = 0
										Futility2Count = 0
										If Direction = 1 Then
											For i = 1 To SimulationCount
												If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
													Bound1Count = Bound1Count + 1
												ElseIf TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
													FutilityCount = FutilityCount + 1
												End If
												If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BH.HiBndZ(k), .df(k)) Then
													Bound2Count = Bound2Count + 1
												ElseIf TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
													Futility2Count = Futility2Count + 1
												End If
											Next
										Else
											' Stopping mode for the mirrored bounds, same order:
											' efficacy, opposite bound, then futility.
											For i = 1 To SimulationCount
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BE.LoBndZ(k), .df(k)) Then
														Bound1Count = Bound1Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BH.HiBndZ(k), .df(k)) Then
														Bound2Count = Bound2Count + 1
														Bound1Stopped(i) = 1
													End If
												End If
												If Bound1Stopped(i) = 0 Then
													' Joint futility region here is above BFE's bound
													' and below BFH's bound.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
															Bound1Stopped(i) = 1
														End If
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) And TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
															Bound1Stopped(i) = 1
														End If
													Else
														If TestStatGS(l, k - Stage, i) > ConvertZtoT(.BFE.HiBndZ(k), .df(k)) Then
															FutilityCount = FutilityCount + 1
														End If
														If TestStatGS(l, k - Stage, i) < ConvertZtoT(.BFH.LoBndZ(k), .df(k)) Then
															Futility2Count = Futility2Count + 1
														End If
													End If
												End If
											Next
										End If
										Power(k) = Bound1Count / SimulationCount
										PowerFutility(k) = FutilityCount / SimulationCount
										PowerLower(k) = Bound2Count / SimulationCount
										PowerFutilityH(k) = Futility2Count / SimulationCount
									End If
									RowBuffer(5) = FormatValue(k, Stage, Power(k), PropsActFormat)
									RowBuffer(7) = FormatValue(k, Stage, PowerFutility(k), PropsActFormat)
									RowBuffer(9) = FormatValue(k, Stage, PowerLower(k), PropsActFormat)
									RowBuffer(11) = FormatValue(k, Stage, PowerFutilityH(k), PropsActFormat)
								End If
							End With
							' Four-pair row for designs 8 and 9.
							AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Report, "", 0)
					End Select

				Next k

				' Inside this branch Stage is always below ItemCount, so the first closing note is
				' the one written after each table.
				If Stage < ItemCount Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Report, 0)
				ElseIf Stage = ItemCount And ItemCount = MaxStages Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Report, 0)
				End If
				' Lays out the finished scenario table after its last row, before the next
				' scenario starts a new title.
				AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next l

		Else

			' Stage at or past ItemCount: nothing is simulated, and each enabled scenario gets a
			' short header and one closing note.
			For l = 1 To _looks(0).NumDels

				If l = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If l = 2 And _looks(0).DelDataFlag = 0 Then Continue For

				HeaderDone = 0
				RowCount = 0

				' Always true after the reset just above, so the header is written once per
				' scenario.
				If RowCount = 0 Or HeaderDone = 0 Then
					HeaderDone = 1
					' For the data scenario the title delta is the final look's observed M1 mean
					' minus its M2 mean. Other scenarios show their set delta.
					If l = 2 Then
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(ItemCount).M1.Mean - _looks(ItemCount).M2.Mean, StringTable.ReadString(181898)), 0, Report)
					Else
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(Stage).Del(l).Delta, StringTable.ReadString(181898)), 0, Report)
					End If
					' The replication line shows a fixed string instead of SimulationCount because
					' no replications ran.
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
					' Means and delta follow the same split as the title: observed final-look
					' summaries for the data scenario, scenario settings otherwise.
					If l = 2 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(ItemCount).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(ItemCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(ItemCount).M1.Mean - _looks(ItemCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(l).M1, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(l).M2, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(l).Delta, 0, Report, 3)
					End If
				End If

				' RowCount ends at 1 here, and the caller receives that value for the last enabled
				' scenario.
				RowCount = RowCount + 1
				' A blank line, then the closing note that takes the place of the table rows.
				AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Report, 3)
				' Same layout call as the simulated tables, so both kinds of output are formatted
				' alike.
				AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next l

		End If

	End Sub

#End Region

End Class
End Namespace
