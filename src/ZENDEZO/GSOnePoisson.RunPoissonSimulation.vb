' Estimates by simulation how often the remaining looks of a group-sequential one-sample design
' cross their stopping bounds, given the data seen up to look i, and writes the results to Report.
' When looks remain, it first fills NewMat with one simulated statistic per scenario, future look
' and replicate. Each replicate keeps the observed values and fills the remaining patients with
' truncated-exponential draws. It then writes one block per enabled scenario: a header, then one
' row per look with its bounds and the share of replicates beyond each bound. A crossing is
' counted either at every look it occurs or only at the first one. When no look remains, each
' scenario block holds only its means and a fixed message.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

	''' <summary>
	''' i is the look reached so far and Limit the last look. Looks(0) supplies the design-wide
	''' settings read here (scenario count and flags, design type, direction, bindings). Looks(i)
	''' supplies the data and bounds. k is ByRef: for each scenario written it is reset to 0 and
	''' incremented once per row. The caller therefore gets the row count of the last scenario
	''' written. If every scenario is skipped, k keeps the caller's value.
	''' </summary>
	Private Sub RunPoissonSimulation(ByVal i As Integer, ByRef k As Integer)

		' IsSig1 to IsSig4 are indexed by replicate (1..SimulationCount). A value of 1 marks a
		' replicate that has already stopped at an earlier look of the current scenario, so it is
		' not counted again.
		Dim IsSig1() As Integer
		Dim IsSig2() As Integer
		Dim RanSize As Integer
		Dim PBESize As Integer
		' NewMat(scenario, look offset, replicate) holds the simulated statistic. The offset st
		' maps to look i + st, so rows later read it back with StudY - i.
		Dim NewMat(,,) As Double
		Dim IsSig3() As Integer
		Dim IsSig4() As Integer
		Dim k1, k2, k3, k4 As Integer
		Dim X As Double
		Dim g, r1, sim, p, st, MI As Integer
		Dim RepStr As String
		Dim MaxStudy As Integer
		Dim MaxPatients As Integer
		Dim NA As Integer
		Dim p1(), p2(), p3(), p4() As Double
		Dim PowN(), PB(), RanNum(), PBE() As Double
		Dim a As Double
		Dim h As Integer
		Dim outrow As Object
		Dim r As Integer
		Dim headerWritten As Integer
		Dim StudY As Integer
		Dim Star As String
		Dim cnt As Integer
		Dim r2 As Integer
		Dim finalHeaderWritten As Integer

		' Simulation runs only while at least one look lies ahead. With i = Limit there is nothing
		' to project.
		If i < Limit Then

			' PB is sized to the patient count at the final look, so every future look's statistic
			' can draw on one array. MaxStudy is the number of observed values that are copied in
			' unchanged.
			MaxPatients = SpecialFunctions.NumPatientsOnTreatment(Looks(i).N1(Limit))
			MaxStudy = CInt(Looks(i).M1.N)
			ReDim PowN(MaxStudy)
			ReDim RanNum(RanSize)

			' PowN(1..MaxStudy) snapshots the observed data once, so every replicate and scenario
			' starts from the same values.
			For g = 1 To MaxStudy
				PowN(g) = Looks(i).X1(g)
			Next

			' Example: NumDels = 2, Limit = 5, i = 2, SimulationCount = 1000 gives NewMat(2, 3,
			' 1000); offsets 1..3 stand for looks 3..5. Index 0 of each dimension is allocated but
			' unused.
			ReDim NewMat(Looks(0).NumDels, Limit - i, SimulationCount)

			For r1 = 1 To Looks(0).NumDels
				' Scenario 1 is skipped when DelDesignFlag is 0 and scenario 2 when DelDataFlag is
				' 0. Scenarios numbered 3 and up are never skipped here. A skipped scenario's
				' slice of NewMat stays at zero.
				If r1 = 1 And Looks(0).DelDesignFlag = 0 Then GoTo a200
				If r1 = 2 And Looks(0).DelDataFlag = 0 Then GoTo a200
				For MI = 1 To SimulationCount
					' Progress note every 1000 replicates. With SimulationCount = 2500 it appears at
					' 1000 and 2000 only.
					If MI Mod 1000 = 0 Then
						StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & MI.ToString & StringTable.ReadString(49839) & SimulationCount.ToString & StringTable.ReadString(37224))
					End If
					' PB is reallocated for every replicate, so no sampled value carries over from
					' the previous replicate.
					ReDim PB(MaxPatients)
					ReDim PBE(PBESize)

					' Example: MaxStudy = 40 and MaxPatients = 100 give PB(1..40) from the
					' observed data and PB(41..100) freshly sampled. PB(0) is never filled.
					For p = 1 To MaxStudy
						PB(p) = PowN(p)
					Next p
					For p = MaxStudy + 1 To MaxPatients
						' Scenario 2 with at least one look done samples around the observed mean
						' Looks(i).M1.Mean. Every other case uses the scenario's preset M1 from
						' Looks(0).Del.
						If r1 = 2 Then
							If i > 0 Then
								PB(p) = DistributionModule.SampleTruncatedExponential(Looks(i).M1.Mean)
							Else
								PB(p) = DistributionModule.SampleTruncatedExponential(Looks(0).Del(r1).M1)
							End If
						Else
							PB(p) = DistributionModule.SampleTruncatedExponential(Looks(0).Del(r1).M1)
						End If
					Next p

					' All future looks of one replicate are computed from the same PB. This means
					' a replicate's statistics at successive looks share their early patients, as
					' real interim data would.
					For st = 1 To Limit - i
						NA = SpecialFunctions.NumPatientsOnTreatment(Looks(i).N1(i + st))
						' NA is the patient count at look i + st. The variance term Sig2K(0) comes
						' from Looks(0) and is the same for every look and scenario.
						a = PlotFrameLayout.OneSampleMeanStatistic(NA, PB, Looks(0).Sig2K(0))

						NewMat(r1, st, MI) = a

					Next st

				Next MI
a200:
			Next r1
		End If

		If i < Limit Then
			Looks(i).BE.LoSpentCum(0) = 0
			outrow = SpecialFunctions.CountCombinations(i, Limit - 1)

			h = 0

			' The reporting loop repeats the scenario filter used in the simulation loop, so only
			' scenarios that were simulated are reported.
			For r = 1 To Looks(0).NumDels
				If r = 1 And Looks(0).DelDesignFlag = 0 Then GoTo a300
				If r = 2 And Looks(0).DelDataFlag = 0 Then GoTo a300
				headerWritten = 0
				' Resetting k and headerWritten here restarts the row count and header for each
				' scenario block.
				k = 0
				' These arrays are reallocated (zeroed) only when Width is 0. The first-crossing
				' branches read them whenever Width is not 1, so they depend on this allocation
				' having happened.
				If Width = 0 Then
					ReDim IsSig1(SimulationCount)
					ReDim IsSig2(SimulationCount)
					ReDim IsSig3(SimulationCount)
					ReDim IsSig4(SimulationCount)
				End If

				' p1..p4 are zeroed for each scenario, so looks up to i keep a proportion of 0.
				ReDim p1(Limit)
				ReDim p2(Limit)
				ReDim p3(Limit)
				ReDim p4(Limit)

				X = 0

				For StudY = 1 To Limit
					' headerWritten and k are reset for each scenario, so the header and column headings
					' are written once, before the first look row of each scenario block.
					If k = 0 Or headerWritten = 0 Then
						headerWritten = 1
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(i).Del(r).Delta, StringTable.ReadString(181898)), 0, Report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Report, 3)
						PlotFrameLayout.AddBindingRules(Looks(0), Report)
						PlotFrameLayout.WriteDesignNotes(Width, Looks(0), Report)

						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Report, 3)

						If r = 2 Then
							If i > 0 Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, ListSamples.FormatNumberValue(Looks(i).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, ListSamples.FormatNumberValue(Looks(i).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(i).Del(r).Delta, StringTable.ReadString(181898)), 0, Report, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, Looks(0).Del(r).M1, 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, Looks(0).Del(r).M2, 0, Report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(r).Delta, 0, Report, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, Looks(0).Del(r).M1, 0, Report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, Looks(0).Del(r).M2, 0, Report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(r).Delta, 0, Report, 3)
						End If

						' The column headings depend on the design type, matching the row layouts
						' below. Types 1, 2–3, 4, 7 and 5–6 / 8–9 have their own layouts. Types
						' 5–6 and 8–9 add a line above, whose label order depends on the
						' direction. Any other type gets no headings and, below, no rows.
						Select Case Looks(0).GSDesign
							Case 1
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 2, 3
								' Design 2 (and 5 and 8 below) forces AlternativeHypo = 2 on the
								' shared Looks(0). This changes the direction for every later
								' reader, including the row code of this same method.
								If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 4
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 5, 6
								If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
								If Looks(0).AlternativeHypo = 2 Then
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
								Else
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
							Case 7
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
							Case 8, 9
								If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
								If Looks(0).AlternativeHypo = 2 Then
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
								Else
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
							Case Else
						End Select

					End If
					k = k + 1
					If i = Limit And StudY = Limit And Limit = Anchor Then
						RepStr = StringTable.ReadString(195739)
					Else
						RepStr = ""
					End If

					' Row is reallocated for each look, so cells not set for this row (such as
					' Row(3) or unused columns) are Nothing rather than left over from the
					' previous look.
					ReDim Row(20)

					With Looks(i)
						' Looks beyond i are projected, not observed; their sample size is
						' prefixed with the marker text.
						If StudY > i Then
							Star = StringTable.ReadString(195739)
						Else
							Star = ""
						End If
						Row(0) = StudY.ToString
						Row(1) = Star & ListSamples.FormatNumberValue(.N1(StudY), N1Format)
						If StudY <= i Then
							' The observed Z is shown only for looks already reached. The guard
							' reads the Z of Looks(i) through With, while the printed value is
							' Looks(StudY).Z. When the guard fails, Row(3) stays Nothing.
							If .Z <> -1.7E+308 Then
								Row(3) = ListSamples.FormatNumberValue(Looks(StudY).Z, HeaderText)
							End If
						Else
							Row(3) = ""
						End If
					End With

					' Every design checks in the same way. AlternativeHypo = 2 tests efficacy
					' against upper bounds (HiBndZ, greater than) and the other direction against
					' lower bounds (LoBndZ, less than). Any futility or second bound uses the
					' opposite side.
					Select Case Looks(0).GSDesign
						Case 1
							With Looks(i)
								If Looks(0).AlternativeHypo = 2 Then
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										' Width = 1 counts every replicate beyond the bound at
										' this look, whether or not it crossed earlier. The other
										' branch counts only first crossings. Example: replicate 7
										' scores 2.5 at look 3 and 2.8 at look 4 against a bound
										' of 2.2 at both. Width = 1 counts it at both looks.
										' Otherwise it is counted at look 3, and IsSig1(7) = 1
										' keeps it out of look 4.
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
													k1 = k1 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
											Next sim
										End If
										' The proportion is over all replicates, including those
										' that stopped earlier. For looks up to i it stays 0,
										' because ReDim zeroes p1 and this line is not reached.
										' SimulationCount must be above zero.
										p1(StudY) = k1 / SimulationCount
									End If
								Else
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
													k1 = k1 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
									End If
								End If
							End With
							' FormatNext receives the look, i and the proportion, so it can tell
							' projected looks from observed ones when formatting the cell.
							Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
							AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(3), 0, Row(4), 0, Row(5), 0, Report, "", 0)

						' Designs 2 and 3 test two bounds, BE and BH, on opposite sides. They have
						' their own counters k1 and k2 and proportions p1 and p2.
						Case 2, 3
							With Looks(i)
								' This repeats the header's override of AlternativeHypo. The row
								' direction is then correct even if header code for this design
								' was never run.
								If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
								If Looks(0).AlternativeHypo = 2 Then
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k2 = 0
										' With Width = 1, the ElseIf means a replicate beyond the
										' BE bound is not also tested against BH at the same look.
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BH.LoBndZ(StudY) Then
													k2 = k2 + 1
												End If
											Next sim
										Else
											' In first-crossing mode, BE and BH keep separate
											' flags (IsSig1 and IsSig2). A replicate already
											' counted for one bound can still be counted later for
											' the other.
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If

												If IsSig2(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BH.LoBndZ(StudY) Then
														k2 = k2 + 1
														IsSig2(sim) = 1
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p2(StudY) = k2 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p2(StudY), PropsActFormat)
								Else
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k2 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BH.HiBndZ(StudY) Then
													k2 = k2 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If

												If IsSig2(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BH.HiBndZ(StudY) Then
														k2 = k2 + 1
														IsSig2(sim) = 1
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p2(StudY) = k2 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p2(StudY), PropsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Row(7), 0, Report, "", 0)

						' Design 4 pairs the efficacy bound BE with the bound BFE on the other
						' side. Counts go to k1 and k3, and the BFE proportion is shown in Row(7).
						Case 4
							With Looks(i)
								If Looks(0).AlternativeHypo = 2 Then
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												' When BFE.Binding is 0, a BFE crossing stops the
												' replicate: it shares IsSig1 with efficacy and is
												' counted once. For any other Binding value, a BFE
												' crossing is counted at every look and does not
												' stop the replicate. An earlier efficacy stop still
												' doesn't block the count.
												If Looks(0).BFE.Binding = 0 Then
													If IsSig1(sim) = 0 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
													End If
												ElseIf NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
								Else
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												' Same binding rule as above, with the sides
												' mirrored for the other direction.
												If Looks(0).BFE.Binding = 0 Then
													If IsSig1(sim) = 0 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
													End If
												ElseIf NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Row(7), 0, Report, "", 0)

						' Designs 5 and 6 check four bounds: BE and BH for efficacy, BFE and BFH
						' on the inner side. Proportions p1, p2, p3 and p4 feed Row(5), Row(9),
						' Row(7) and Row(11) beside their bounds.
						Case 5, 6
							With Looks(i)
								If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
								If Looks(0).AlternativeHypo = 2 Then
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(StudY)), Description)
									Row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(StudY)), Description)
									Row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										k2 = 0
										k4 = 0
										' With Width = 1, BE/BFE and BH/BFH are two independent
										' pairs, so one replicate can be counted in both pairs at
										' the same look.
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
													k3 = k3 + 1
												End If
												If NewMat(r, StudY - i, sim) < .BH.LoBndZ(StudY) Then
													k2 = k2 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
													k4 = k4 + 1
												End If
											Next sim
										Else
											' In first-crossing mode, all four bounds share
											' IsSig1, and the order of tests matters. BE is tested
											' first, then BH, then the BFE/BFH pair. A replicate
											' that stops on BE at a look is not tested against the
											' others at that look.
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BH.LoBndZ(StudY) Then
														k2 = k2 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													' Both bindings 0: a replicate stops only when it
													' lies beyond both BFE and BFH at once. It is then
													' counted in k3 and k4 together. Example: with
													' BFE.LoBndZ = 0.5 and BFH.HiBndZ = -0.5, a value of
													' 0.1 counts and stops, while 0.7 does neither.
													If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) And NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k3 = k3 + 1
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) And NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
														If NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k4 = k4 + 1
														End If
													ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) And NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													Else
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k4 = k4 + 1
														End If
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
										p2(StudY) = k2 / SimulationCount
										p4(StudY) = k4 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
									Row(9) = FormatNext(StudY, i, p2(StudY), PropsActFormat)
									Row(11) = FormatNext(StudY, i, p4(StudY), PropsActFormat)
								Else
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(StudY)), Description)
									Row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(StudY)), Description)
									Row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										k2 = 0
										k4 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
													k3 = k3 + 1
												End If
												If NewMat(r, StudY - i, sim) > .BH.HiBndZ(StudY) Then
													k2 = k2 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
													k4 = k4 + 1
												End If
											Next sim
										Else
											' This mirrors the first-crossing logic above for the
											' other direction: BE is tested below LoBndZ, BH above
											' HiBndZ, and the inner pair is tested between
											' BFH.LoBndZ and BFE.HiBndZ.
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BH.HiBndZ(StudY) Then
														k2 = k2 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													' Example for both bindings 0 in this direction:
													' with BFE.HiBndZ = -0.5 and BFH.LoBndZ = 0.5, a
													' value of 0.1 counts in k3 and k4 and stops the
													' replicate.
													If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) And NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k3 = k3 + 1
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) And NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
														If NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k4 = k4 + 1
														End If
													ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) And NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													Else
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k4 = k4 + 1
														End If
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
										p2(StudY) = k2 / SimulationCount
										p4(StudY) = k4 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
									Row(9) = FormatNext(StudY, i, p2(StudY), PropsActFormat)
									Row(11) = FormatNext(StudY, i, p4(StudY), PropsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Row(7), 0, Row(8), 0, Row(9), 0, Row(10), 0, Row(11), 0, Report, "", 0)

						' Design 7 follows the same counting and binding rules as design 4. It has
						' its own case so that its headings and rows can be set apart.
						Case 7
							With Looks(i)
								If Looks(0).AlternativeHypo = 2 Then
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												If Looks(0).BFE.Binding = 0 Then
													If IsSig1(sim) = 0 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
													End If
												ElseIf NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
								Else
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												If Looks(0).BFE.Binding = 0 Then
													If IsSig1(sim) = 0 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
													End If
												ElseIf NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
													k3 = k3 + 1
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Row(7), 0, Report, "", 0)

						' Designs 8 and 9 follow the same four-bound rules as designs 5 and 6.
						' Design 8 forces direction 2 in the same way design 5 does.
						Case 8, 9
							With Looks(i)
								If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
								If Looks(0).AlternativeHypo = 2 Then
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(StudY)), Description)
									Row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(StudY)), Description)
									Row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										k2 = 0
										k4 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
													k3 = k3 + 1
												End If
												If NewMat(r, StudY - i, sim) < .BH.LoBndZ(StudY) Then
													k2 = k2 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
													k4 = k4 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BE.HiBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BH.LoBndZ(StudY) Then
														k2 = k2 + 1
														IsSig1(sim) = 1
													End If
												End If
												' As in designs 5 and 6, this runs only for
												' replicates not yet stopped at this or an earlier
												' look. The binding flags of Looks(0) decide which
												' inner crossings stop a replicate.
												If IsSig1(sim) = 0 Then
													If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) And NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k3 = k3 + 1
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) And NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
														If NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k4 = k4 + 1
														End If
													ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) And NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													Else
														If NewMat(r, StudY - i, sim) < .BFE.LoBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) > .BFH.HiBndZ(StudY) Then
															k4 = k4 + 1
														End If
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
										p2(StudY) = k2 / SimulationCount
										p4(StudY) = k4 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
									Row(9) = FormatNext(StudY, i, p2(StudY), PropsActFormat)
									Row(11) = FormatNext(StudY, i, p4(StudY), PropsActFormat)
								Else
									Row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(StudY)), Description)
									Row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(StudY)), Description)
									Row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(StudY)), Description)
									Row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(StudY)), Description)
									If StudY > i Then
										k1 = 0
										k3 = 0
										k2 = 0
										k4 = 0
										If Width = 1 Then
											For sim = 1 To SimulationCount
												If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
													k1 = k1 + 1
												ElseIf NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
													k3 = k3 + 1
												End If
												If NewMat(r, StudY - i, sim) > .BH.HiBndZ(StudY) Then
													k2 = k2 + 1
												ElseIf NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
													k4 = k4 + 1
												End If
											Next sim
										Else
											For sim = 1 To SimulationCount
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) < .BE.LoBndZ(StudY) Then
														k1 = k1 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													If NewMat(r, StudY - i, sim) > .BH.HiBndZ(StudY) Then
														k2 = k2 + 1
														IsSig1(sim) = 1
													End If
												End If
												If IsSig1(sim) = 0 Then
													If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) And NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k3 = k3 + 1
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) And NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k3 = k3 + 1
															IsSig1(sim) = 1
														End If
														If NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k4 = k4 + 1
														End If
													ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) And NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k4 = k4 + 1
															IsSig1(sim) = 1
														End If
													Else
														If NewMat(r, StudY - i, sim) > .BFE.HiBndZ(StudY) Then
															k3 = k3 + 1
														End If
														If NewMat(r, StudY - i, sim) < .BFH.LoBndZ(StudY) Then
															k4 = k4 + 1
														End If
													End If
												End If
											Next sim
										End If
										p1(StudY) = k1 / SimulationCount
										p3(StudY) = k3 / SimulationCount
										p2(StudY) = k2 / SimulationCount
										p4(StudY) = k4 / SimulationCount
									End If
									Row(5) = FormatNext(StudY, i, p1(StudY), PropsActFormat)
									Row(7) = FormatNext(StudY, i, p3(StudY), PropsActFormat)
									Row(9) = FormatNext(StudY, i, p2(StudY), PropsActFormat)
									Row(11) = FormatNext(StudY, i, p4(StudY), PropsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Row(7), 0, Row(8), 0, Row(9), 0, Row(10), 0, Row(11), 0, Report, "", 0)

						' Unrecognised design types produce no row, but k was still incremented
						' for the look.
						Case Else
					End Select

				Next StudY

				' The footer and the keep-together layout close the scenario block, so the next
				' scenario starts its own header block.
				If i < Limit Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Report, 0)
				ElseIf i = Limit And Limit = Anchor Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Report, 0)
				End If
				' The layout call is made once per scenario, after all Limit rows are appended, so
				' it covers the whole block.
				AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
a300:
			Next r
		Else
			' With no looks left there is nothing to simulate. Each enabled scenario gets only its
			' parameters and a fixed message, using the same scenario filter as above.
			cnt = 0
			For r2 = 1 To Looks(0).NumDels
				If r2 = 1 And Looks(0).DelDesignFlag = 0 Then GoTo a400
				If r2 = 2 And Looks(0).DelDataFlag = 0 Then GoTo a400
				' finalHeaderWritten and k are reset just before the test, so the header is
				' written once for every enabled scenario.
				finalHeaderWritten = 0
				k = 0
				If k = 0 Or finalHeaderWritten = 0 Then
					finalHeaderWritten = 1
					' For scenario 2, the title and the means come from the observed data at the
					' final look, and the difference is computed as M1.Mean minus M2.Mean. Other
					' scenarios print their preset values from Looks(0).Del.
					If r2 = 2 Then
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(Limit).M1.Mean - Looks(Limit).M2.Mean, StringTable.ReadString(181898)), 0, Report)
					Else
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(i).Del(r2).Delta, StringTable.ReadString(181898)), 0, Report)
					End If
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Report, 3)
					If r2 = 2 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, ListSamples.FormatNumberValue(Looks(Limit).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, ListSamples.FormatNumberValue(Looks(Limit).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(Looks(Limit).M1.Mean - Looks(Limit).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, Looks(0).Del(r2).M1, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, Looks(0).Del(r2).M2, 0, Report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(0).Del(r2).Delta, 0, Report, 3)
					End If
				End If
				' One block counts as one row, so the caller receives k = 1 when at least one
				' scenario was written.
				k = k + 1
				' An empty line separates the parameters from the fixed message; then the block is
				' laid out like the simulation blocks.
				AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Report, 3)
				AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
a400:
			Next r2
		End If

	End Sub

End Class
End Namespace
