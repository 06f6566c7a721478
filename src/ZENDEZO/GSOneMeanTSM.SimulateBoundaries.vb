' Estimates, by Monte Carlo simulation, how often a one-mean t statistic crosses each
' group-sequential boundary at the looks still to come, and writes the results as report tables.
' For each active delta scenario it first builds SimulationCount replicate data sets. Each keeps
' the observed values, fills the rest of the planned sample with normal draws, and stores one
' statistic per future look in ArrayC. It then walks every look of the design, writing a header
' once per scenario, one row per look (sample size, observed Z, T-scale boundaries, simulated
' crossing proportions) and a footer. The counts depend on GSDesign, on ColorIndex, which decides
' whether a replicate stops at its first crossing, and on the Binding settings of the futility
' boundaries. GSDesign values 2, 5 and 8 overwrite _looks(0).AlternativeHypo with 2, and that
' change outlasts this call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM
#Region " Power "

	''' <summary>
	''' Simulates the remaining looks after stage look and writes one report block for each active
	''' delta scenario. When look is below _lookCount, SimulationCount replicates are drawn and boundary
	''' crossings are counted for each future look. Otherwise only a header and a closing note are
	''' written. vrow is reset to 0 for each scenario and ends as the number of rows written for the
	''' last one.
	''' </summary>
	Private Sub SimulateBoundaries(ByVal look As Integer, ByRef vrow As Integer)

		'This subroutine calculates the power values.

		' The following variables are local to this subroutine.
		Dim i As Integer
		' Indexed as (scenario dd, future-look offset rowb, replicate i), each counted from 1, so
		' index 0 of every dimension stays unused.
		Dim ArrayC(,,) As Double
		' In the first-crossing mode, TestFlag(ii) = 1 marks a replicate that has already stopped
		' at an earlier look, so later looks skip it.
		Dim TestFlag() As Integer
		' Plays the role of TestFlag for the harm boundary BH in designs 2 and 3, so stopping at
		' one boundary does not remove a replicate from the other boundary's count.
		Dim DoneRecs() As Integer
		Dim rowb As Integer
		Dim col As Integer
		' Sample variance of the first nSmall values, using the n - 1 denominator.
		Dim VarianceDen As Double
		Dim Tcal As Double
		' Standard error s / sqrt(n). It is refreshed only when nSmall is at least 2; otherwise it
		' keeps the value from the previous rowb, which is 0 on the first pass.
		Dim Z0 As Double
		Dim ZN As Double
		Dim Diff As Double
		' nLo is the number of observed values at the current look, and nHi is the planned total
		' at the final look.
		Dim nLo As Integer
		Dim nHi As Integer
		Dim nSmall As Integer 'A sample-size value.
		Dim SmallMeanYBar As Double
		Dim SmallVariance As Double
		Dim SmallStdDev As Double
		Dim Deviation As Double
		Dim DeviationCopy As Double
		Dim XData() As Double
		Dim ArrayY() As Double
		Dim dd As Integer
		Dim ii As Integer
		' The four counters hold crossings per look: kLoGot counts BE, nLoGot counts BFE, kHiGot
		' counts BH, and nHiGot counts BFH.
		Dim nHiGot As Integer
		Dim kHiGot As Integer
		Dim nLoGot As Integer
		Dim kLoGot As Integer
		Dim HeaderFlag As Integer
		Dim StageCount As Object
		Dim TempStr As String
		Dim r As Integer

		' Per-look proportions indexed by r: Beta1Lo for BE, Beta1Hi for BFE, Beta2Lo for BH,
		' Beta2Hi for BFH.
		Dim Beta1Hi(), Beta1Lo() As Double
		Dim Beta2Hi(), Beta2Lo() As Double

		'Determine calculated test statistic (T or Z).

		If look < _lookCount Then
			'Calculate one-mean test statistic.
			nHi = SpecialFunctions.RoundInt(_looks(look).N1(_lookCount))
			' Observed sample size so far. Positions 1..nLo of every replicate are taken from
			' these observations.
			nLo = CInt(_looks(look).M1.N)
			' Copied once, so every replicate starts from the same observed prefix. Element 0 is
			' unused.
			XData = New Double(nLo) {}
			For col = 1 To nLo
				XData(col) = _looks(look).X1(col)
			Next col
			' The second dimension covers only the remaining looks. For example, with 5 looks and
			' look 2, offsets 1..3 stand for looks 3..5.
			ArrayC = New Double(_looks(0).NumDels, _lookCount - look, SimulationCount) {}
			' Scenario 1 runs only when DelDesignFlag is nonzero and scenario 2 only when
			' DelDataFlag is nonzero. Any higher index always runs.
			For dd = 1 To _looks(0).NumDels
				If dd = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If dd = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				For i = 1 To SimulationCount
					' Writes a progress note at replicates 1000, 2000 and so on. No note appears
					' when SimulationCount is below 1000.
					If i Mod 1000 = 0 Then
						With Panel
							StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1124510) & i.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
						End With
					End If
					' A fresh array for each replicate keeps simulated values from one replicate
					' out of the next.
					ArrayY = New Double(nHi) {}
					' The observed values are identical in every replicate. Only positions after
					' nLo vary.
					For col = 1 To nLo
						ArrayY(col) = XData(col)
					Next col
					' When nHi is not above nLo, this loop runs zero times and the replicate is
					' pure observed data.
					For col = nLo + 1 To nHi
						' Scenario 2 centres the draws on the observed mean once data exist. At
						' look 0 there is no data, so it falls back to Sigma1(0) and the
						' scenario's M1.
						If dd = 2 Then
							If look > 0 Then
								ArrayY(col) = DistributionModule.SampleNormal(1) * _looks(look).M1.StdDev + _looks(look).M1.Mean    'Simulate data.
							Else
								ArrayY(col) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + _looks(0).Del(dd).M1
							End If
						Else
							' Other scenarios keep the scenario's M1 as the mean but switch to the
							' observed standard deviation once look is above 0.
							If look > 0 Then
								ArrayY(col) = DistributionModule.SampleNormal(1) * _looks(look).M1.StdDev + _looks(0).Del(dd).M1 'Simulate data.
							Else
								ArrayY(col) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + _looks(0).Del(dd).M1
							End If
						End If
					Next col
					' rowb = 1 is the next look and rowb = _lookCount - look is the final look.
					For rowb = 1 To _lookCount - look
						' Compute each test statistic
						nSmall = SpecialFunctions.RoundInt(_looks(look).N1(look + rowb))
						' The sample is cumulative. Each look uses the first nSmall values of the
						' same replicate, so statistics at successive looks share data, as they
						' would in a real accumulating trial.
						SmallMeanYBar = 0
						For col = 1 To nSmall        'Estimate mean of current sample size
							SmallMeanYBar = SmallMeanYBar + ArrayY(col)
						Next col
						' Mean over the first nSmall values only, not over the whole replicate.
						SmallMeanYBar = SmallMeanYBar / nSmall
						' Sum of squared deviations about the mean just computed.
						SmallVariance = 0
						For col = 1 To nSmall        'Estimate variance from current sample size.
							Deviation = SpecialFunctions.SafeAdd(ArrayY(col), -SmallMeanYBar)
							DeviationCopy = Deviation
							SmallVariance = SmallVariance + Deviation * DeviationCopy
						Next col
						' Example: values 1, 2, 3 give mean 2, squared deviations summing to 2,
						' and variance 2 / 2 = 1.
						VarianceDen = SmallVariance / (nSmall - 1.0#)
						SmallStdDev = System.Math.Sqrt(VarianceDen)

						' Compute the t-test suitable for one-sample and paired data.
						Tcal = (SmallMeanYBar - _looks(0).Mean2Design)

						' AlternativeHypo 1 adds NIM to the mean difference and any other value
						' subtracts it. Example: a mean difference of 0.3 with NIM 0.2 gives 0.5
						' under 1 and 0.1 otherwise.
						Select Case _looks(0).AlternativeHypo
							Case 1
								Diff = Tcal + _looks(0).NIM
							Case Else
								Diff = Tcal - _looks(0).NIM
						End Select

						' The standard error needs at least two values for the n - 1 variance.
						If nSmall >= 2 Then     'Test statistic.
							Z0 = SmallStdDev / System.Math.Sqrt(nSmall)
						End If

						' Worked example: mean 10.5, Mean2Design 10, NIM 0.2, AlternativeHypo 2
						' give Diff 0.3. With s = 2 and n = 16, Z0 is 0.5, so ZN is 0.6.
						ZN = Diff / Z0
						' Stored on the T scale. The counting below therefore converts each Z
						' boundary with ConvertZtoT before comparing.
						ArrayC(dd, rowb, i) = ZN
					Next rowb
				Next i
			Next dd
		End If

		'(*** Compute Power ***)

		If look < _lookCount Then
			' Sets the cumulative lower spending at index 0 of the current look to zero before the
			' tables are written.
			_looks(look).BE.LoSpentCum(0) = 0
			StageCount = SpecialFunctions.CountCombinations(look, _lookCount - 1)
			For dd = 1 To _looks(0).NumDels
				If dd = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If dd = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				' Resetting both values lets the header block print once at the start of each
				' scenario's table.
				HeaderFlag = 0
				vrow = 0
				' The stop flags are reallocated per scenario, so replicates stopped under one
				' scenario start fresh under the next. They exist only when ColorIndex is 0.
				If ColorIndex = 0 Then
					TestFlag = New Integer(SimulationCount) {}
					DoneRecs = New Integer(SimulationCount) {}
				End If
				' The proportions are zeroed per scenario. Entries for completed looks (r <= look)
				' are never filled and stay 0.
				Beta1Lo = New Double(_lookCount) {}
				Beta2Lo = New Double(_lookCount) {}
				Beta1Hi = New Double(_lookCount) {}
				Beta2Hi = New Double(_lookCount) {}
				' r covers every look of the design, completed or not, so the table shows the
				' whole plan.
				For r = 1 To _lookCount
					' True only on the first pass of r, because both values are set before the
					' next pass.
					If vrow = 0 Or HeaderFlag = 0 Then
						HeaderFlag = 1
						' Report title carrying the scenario's delta, formatted with the shared
						' number format.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(look).Del(dd).Delta, StringTable.ReadString(181898)), 0, _output)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, CStr(0)), 0, _output, 3)
						' Records the random seed and whether it was generated, so the simulated
						' figures can be tied to that seed.
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, _output, 3)
						' Writes the binding rules and the design notes taken from look 0.
						PlotFrameLayout.AddBindingRules(_looks(0), _output)
						PlotFrameLayout.WriteDesignNotes(ColorIndex, _looks(0), _output)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
						' Scenario 2 with data reports the observed means and delta of the current
						' look. Every other case reports the scenario's stored M1, M2 and Delta.
						If dd = 2 Then
							If look > 0 Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(look).M1.Mean, StringTable.ReadString(181898)), 0, _output, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(look).M2.Mean, StringTable.ReadString(181898)), 0, _output, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(look).Del(dd).Delta, StringTable.ReadString(181898)), 0, _output, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(dd).M1, 0, _output, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(dd).M2, 0, _output, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(dd).Delta, 0, _output, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(dd).M1, 0, _output, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(dd).M2, 0, _output, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(dd).Delta, 0, _output, 3)
						End If
						' The standard deviation shown is the observed one of the current look,
						' whichever scenario is active.
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814512), 0, _looks(look).M1.StdDev, 0, _output, 3)
						' Column headings follow the design. Design 1 has one boundary; designs
						' 2/3, 4 and 7 have two; designs 5/6 and 8/9 have four, with an extra
						' grouping row above.
						Select Case _looks(0).GSDesign
							Case 1 'Fixed Sample
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _output)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _output)
							Case 2, 3 'GS Fixed Root, GS Fixed Weight
								' Design 2 forces AlternativeHypo to 2 in the shared look 0 state
								' before the headings and the row loop read it.
								If _looks(0).GSDesign = 2 Then
									_looks(0).AlternativeHypo = 2
								End If
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _output)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _output)
							Case 4
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _output)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _output)
							Case 5, 6
								' Design 5 forces AlternativeHypo to 2. The two group labels then
								' swap places according to the tail.
								If _looks(0).GSDesign = 5 Then
									_looks(0).AlternativeHypo = 2
								End If
								' Upper-tail and lower-tail tables list their boundary groups in
								' opposite order.
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _output)
								Else
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _output)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _output)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _output)
							Case 7
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _output)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _output)
							Case 8, 9
								' Design 8 forces AlternativeHypo to 2, as design 5 does.
								If _looks(0).GSDesign = 8 Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _output)
								Else
									AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _output)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _output)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _output)
						End Select
					End If
					' Counts rows for this scenario. After the loop it equals _lookCount, provided
					' at least one look exists.
					vrow = vrow + 1              'Record index
					' ReDim clears the previous row's cells, so a column left unset prints empty.
					ReDim _rowBuffer(20)
					With _looks(look)
						' Future looks get a marker prefix on their sample sizes, which sets
						' planned values apart from reached ones.
						If r > look Then
							TempStr = StringTable.ReadString(195739)
						Else
							TempStr = ""
						End If
						' Cell 0 is the look number and cell 1 the sample size. Cell 2 is filled
						' but not passed to the row writers below.
						_rowBuffer(0) = r.ToString()
						_rowBuffer(1) = TempStr & ListSamples.FormatNumberValue(.N1(r), _n1Format)
						_rowBuffer(2) = TempStr & ListSamples.FormatNumberValue(.N2(r), _n1Format)
						' Completed looks show the observed Z of look r, unless the current look's
						' Z holds the -1.7E+308 sentinel.
						If r <= look Then
							If .Z <> -1.7E+308 Then
								_rowBuffer(3) = ListSamples.FormatNumberValue(_looks(r).Z, FootnoteText)
							End If
						Else
							_rowBuffer(3) = ""
						End If
					End With

					' Each design writes its boundaries on the T scale and, for future looks, the
					' simulated proportion beyond each one.
					Select Case _looks(0).GSDesign
						Case 1
							With _looks(look)
								' AlternativeHypo 2 tests the upper tail against BE.HiBndZ. Any
								' other value tests the lower tail against BE.LoBndZ.
								If _looks(0).AlternativeHypo = 2 Then
									'upper tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(r)), .df(r)), LegendText)
									' Only future looks are simulated. r - look maps look r to its
									' ArrayC offset, e.g. look 2 and r = 4 give offset 2.
									If r > look Then
										kLoGot = 0
										' ColorIndex 1 checks every replicate at every future
										' look. The proportions are then per-look rates and may
										' sum above 1 across looks.
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then kLoGot = kLoGot + 1
											Next ii
										Else
											' Otherwise a replicate counts only at its first
											' crossing and is skipped afterwards. The proportions
											' are disjoint, and their sum is the chance of
											' stopping by the final look.
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
											Next ii
										End If
										' Example: 37 crossings out of 1000 replicates gives
										' 0.037.
										Beta1Lo(r) = kLoGot / SimulationCount
									End If
								Else
									'lower tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(r)), .df(r)), LegendText)
									' Mirror of the upper-tail branch. A replicate crosses when
									' its statistic falls below the lower efficacy bound.
									If r > look Then
										kLoGot = 0
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then kLoGot = kLoGot + 1
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
									End If
								End If
							End With
							' FormatStatistic receives r and look along with the proportion, so
							' formatting can depend on whether the look is completed.
							_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
							' Design 1 rows carry five cells: look, sample size, observed Z,
							' boundary and proportion.
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)

						Case 2, 3
							With _looks(look)
								' Forcing AlternativeHypo here again means design 2 always takes
								' the upper-tail branch below.
								If _looks(0).GSDesign = 2 Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									'upper tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(r)), .df(r)), LegendText)
									' In the upper-tail table, efficacy is above BE.HiBndZ and the
									' second boundary is below BH.LoBndZ.
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										kHiGot = 0
										' The ElseIf keeps a replicate counted above BE at a look
										' from also being counted below BH at that same look.
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BH.LoBndZ(r), .df(r)) Then
													kHiGot = kHiGot + 1
												End If
											Next ii
										Else
											' The two boundaries use separate flag arrays. A
											' replicate stopped by BE can still be counted once at
											' BH at a later look, and the reverse also holds.
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If DoneRecs(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BH.LoBndZ(r), .df(r)) Then
														kHiGot = kHiGot + 1
														DoneRecs(ii) = 1
													End If
												End If
											Next ii
										End If
										' Beta1Lo holds the efficacy proportion and Beta2Lo the
										' proportion beyond the BH boundary.
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta2Lo(r) = kHiGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta2Lo(r), _propsActFormat)
								Else
									'lower tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(r)), .df(r)), LegendText)
									' The lower-tail table uses BE.LoBndZ for efficacy and
									' BH.HiBndZ for the opposite boundary.
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										kHiGot = 0
										' The same exclusive ElseIf as in the upper tail, with the
										' comparisons reversed.
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BH.HiBndZ(r), .df(r)) Then
													kHiGot = kHiGot + 1
												End If
											Next ii
										Else
											' The same separate flags TestFlag and DoneRecs as in
											' the upper tail.
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If DoneRecs(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BH.HiBndZ(r), .df(r)) Then
														kHiGot = kHiGot + 1
														DoneRecs(ii) = 1
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta2Lo(r) = kHiGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta2Lo(r), _propsActFormat)
								End If
							End With
							' Designs 2 and 3 write seven cells: look, size, Z, then a boundary
							' and its proportion for each of the two boundaries.
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)

						' Design 4 pairs the efficacy boundary BE with a futility boundary BFE.
						Case 4
							With _looks(look)
								If _looks(0).AlternativeHypo = 2 Then
									'upper tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										' Per-look mode: a replicate above BE is not also counted
										' as below BFE at the same look.
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												' With Binding 0 a futility crossing stops the
												' replicate. Otherwise the crossing is counted, but
												' the replicate stays in play and can still cross BE
												' at a later look.
												If _looks(0).BFE.Binding = 0 Then
													If TestFlag(ii) = 0 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
													End If
												Else
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
														nLoGot = nLoGot + 1
													End If
												End If
											Next ii
										End If
										' Beta1Hi holds the futility proportion for design 4.
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
								Else
									'lower tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(r)), .df(r)), LegendText)
									' The lower-tail table places futility above BFE.HiBndZ.
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												' The same binding rule as in the upper tail: only
												' Binding 0 stops a replicate on a futility
												' crossing.
												If _looks(0).BFE.Binding = 0 Then
													If TestFlag(ii) = 0 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
													End If
												Else
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
														nLoGot = nLoGot + 1
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
								End If
							End With
							' Design 4 rows use the same seven-cell layout as designs 2 and 3.
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)

						' Designs 5 and 6 track four boundaries: BE with futility BFE, and BH with
						' futility BFH.
						Case 5, 6
							With _looks(look)
								If _looks(0).GSDesign = 5 Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									'upper tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(r)), .df(r)), LegendText)
									' Upper tail: BH is a lower bound and BFH an upper bound, the
									' reverse of BE and BFE.
									_rowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(r)), .df(r)), LegendText)
									_rowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										kHiGot = 0
										nHiGot = 0
										' Per-look mode treats BE/BFE and BH/BFH as two
										' independent pairs. A replicate can be counted once in
										' each pair.
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BH.LoBndZ(r), .df(r)) Then
													kHiGot = kHiGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
													nHiGot = nHiGot + 1
												End If
											Next ii
										Else
											' Order matters. BE is checked first, then BH, then
											' futility, and each check skips flagged replicates. A
											' replicate crossing BE is never counted at BH or at
											' futility in that look.
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BH.LoBndZ(r), .df(r)) Then
														kHiGot = kHiGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													' When neither futility bound is binding, a
													' replicate counts and stops only if it lies below
													' BFE and above BFH at once. Both futility counters
													' rise together.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													Else
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													End If
												End If
											Next ii
										End If
										' Each of the four proportions divides by the full
										' SimulationCount, not by the replicates still running.
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
										Beta2Lo(r) = kHiGot / SimulationCount
										Beta2Hi(r) = nHiGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
									_rowBuffer(9) = FormatStatistic(r, look, Beta2Lo(r), _propsActFormat)
									_rowBuffer(11) = FormatStatistic(r, look, Beta2Hi(r), _propsActFormat)
								Else
									'lower tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(r)), .df(r)), LegendText)
									' Lower tail: BE and BH swap directions, with futility above
									' BFE.HiBndZ and below BFH.LoBndZ.
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										kHiGot = 0
										nHiGot = 0
										' Per-look mode for the lower tail, again with two
										' independent exclusive pairs.
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BH.HiBndZ(r), .df(r)) Then
													kHiGot = kHiGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
													nHiGot = nHiGot + 1
												End If
											Next ii
										Else
											' The same check order as the upper tail: BE, then BH,
											' then the futility rules, each skipping stopped
											' replicates.
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BH.HiBndZ(r), .df(r)) Then
														kHiGot = kHiGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													' Neither futility bound binding: stop only in the
													' joint region above BFE and below BFH.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													Else
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
										Beta2Lo(r) = kHiGot / SimulationCount
										Beta2Hi(r) = nHiGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
									_rowBuffer(9) = FormatStatistic(r, look, Beta2Lo(r), _propsActFormat)
									_rowBuffer(11) = FormatStatistic(r, look, Beta2Hi(r), _propsActFormat)
								End If
							End With
							' The four-boundary rows write eleven cells: look, size, Z, then a
							' boundary and its proportion for each of the four boundaries.
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _rowBuffer(9), 0, _rowBuffer(10), 0, _rowBuffer(11), 0, _output, "", 0)

						' Design 7 uses the same two-boundary counting as design 4.
						Case 7
							With _looks(look)
								If _looks(0).AlternativeHypo = 2 Then
									'upper tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												' As in design 4, only Binding 0 lets a futility
												' crossing remove the replicate from later looks.
												If _looks(0).BFE.Binding = 0 Then
													If TestFlag(ii) = 0 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
													End If
												Else
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
														nLoGot = nLoGot + 1
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
								Else
									'lower tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(r)), .df(r)), LegendText)
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If TestFlag(ii) = 0 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
													End If
												Else
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
														nLoGot = nLoGot + 1
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)

						' Designs 8 and 9 repeat the four-boundary counting of designs 5 and 6,
						' with design 8 forcing the upper tail.
						Case 8, 9
							With _looks(look)
								If _looks(0).GSDesign = 8 Then
									_looks(0).AlternativeHypo = 2
								End If
								If _looks(0).AlternativeHypo = 2 Then
									'upper tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(r)), .df(r)), LegendText)
									_rowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(r)), .df(r)), LegendText)
									_rowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										kHiGot = 0
										nHiGot = 0
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BH.LoBndZ(r), .df(r)) Then
													kHiGot = kHiGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
													nHiGot = nHiGot + 1
												End If
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BE.HiBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BH.LoBndZ(r), .df(r)) Then
														kHiGot = kHiGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													' The same binding cases as designs 5 and 6: the
													' joint futility region stops a replicate only where
													' a non-binding bound is involved.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													Else
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFE.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFH.HiBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
										Beta2Lo(r) = kHiGot / SimulationCount
										Beta2Hi(r) = nHiGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
									_rowBuffer(9) = FormatStatistic(r, look, Beta2Lo(r), _propsActFormat)
									_rowBuffer(11) = FormatStatistic(r, look, Beta2Hi(r), _propsActFormat)
								Else
									'lower tail
									_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(r)), .df(r)), LegendText)
									_rowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(r)), .df(r)), LegendText)
									_rowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(r)), .df(r)), LegendText)
									If r > look Then
										kLoGot = 0
										nLoGot = 0
										kHiGot = 0
										nHiGot = 0
										If ColorIndex = 1 Then
											For ii = 1 To SimulationCount
												If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
													kLoGot = kLoGot + 1
												ElseIf ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
													nLoGot = nLoGot + 1
												End If
												If ArrayC(dd, r - look, ii) > ConvertZtoT(.BH.HiBndZ(r), .df(r)) Then
													kHiGot = kHiGot + 1
												ElseIf ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
													nHiGot = nHiGot + 1
												End If
											Next ii
										Else
											For ii = 1 To SimulationCount
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) < ConvertZtoT(.BE.LoBndZ(r), .df(r)) Then
														kLoGot = kLoGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													If ArrayC(dd, r - look, ii) > ConvertZtoT(.BH.HiBndZ(r), .df(r)) Then
														kHiGot = kHiGot + 1
														TestFlag(ii) = 1
													End If
												End If
												If TestFlag(ii) = 0 Then
													' The lower-tail binding cases mirror the upper
													' tail, as in designs 5 and 6.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
															TestFlag(ii) = 1
														End If
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) And ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
															TestFlag(ii) = 1
														End If
													Else
														If ArrayC(dd, r - look, ii) > ConvertZtoT(.BFE.HiBndZ(r), .df(r)) Then
															nLoGot = nLoGot + 1
														End If
														If ArrayC(dd, r - look, ii) < ConvertZtoT(.BFH.LoBndZ(r), .df(r)) Then
															nHiGot = nHiGot + 1
														End If
													End If
												End If
											Next ii
										End If
										Beta1Lo(r) = kLoGot / SimulationCount
										Beta1Hi(r) = nLoGot / SimulationCount
										Beta2Lo(r) = kHiGot / SimulationCount
										Beta2Hi(r) = nHiGot / SimulationCount
									End If
									_rowBuffer(5) = FormatStatistic(r, look, Beta1Lo(r), _propsActFormat)
									_rowBuffer(7) = FormatStatistic(r, look, Beta1Hi(r), _propsActFormat)
									_rowBuffer(9) = FormatStatistic(r, look, Beta2Lo(r), _propsActFormat)
									_rowBuffer(11) = FormatStatistic(r, look, Beta2Hi(r), _propsActFormat)
								End If
							End With
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _rowBuffer(9), 0, _rowBuffer(10), 0, _rowBuffer(11), 0, _output, "", 0)
						' Other design codes write no data row, yet vrow still counts the pass.
						Case Else
							'do nothing
					End Select

				Next r
				' This branch runs only when look is below _lookCount, so each scenario's table
				' closes with the first footer note.
				If look < _lookCount Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _output, 0)
				ElseIf look = _lookCount And _lookCount = _completedStages Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _output, 0)
				End If
				' Lays out the scenario's header, rows and footer as one keep-together block
				' before the next scenario starts.
				AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next dd

		Else
			' No looks remain, so each active scenario gets only a header and a closing note, with
			' no simulation.
			For dd = 1 To _looks(0).NumDels
				If dd = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If dd = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				HeaderFlag = 0
				' Reset per scenario, so the test below always writes the header once.
				vrow = 0
				If vrow = 0 Or HeaderFlag = 0 Then
					HeaderFlag = 1
					If dd = 2 Then
						' Scenario 2's title uses the final look's observed M1 mean minus its M2
						' mean instead of a stored delta.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _output)
					Else
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(look).Del(dd).Delta, StringTable.ReadString(181898)), 0, _output)
					End If
					' The simulation-count entry shows a fixed text instead of a number, since
					' nothing was simulated.
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _output, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
					' Scenario 2 reports the final look's observed means and their difference.
					' Other scenarios report their stored design values.
					If dd = 2 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean, StringTable.ReadString(181898)), 0, _output, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _output, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _output, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(dd).M1, 0, _output, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(dd).M2, 0, _output, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(dd).Delta, 0, _output, 3)
					End If
				End If
				' vrow ends as 1 for each scenario on this path.
				vrow = vrow + 1
				' A blank line and then the closing note stand in place of the look table.
				AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _output, 3)
				' Uses the same block layout as the simulated tables.
				AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next dd
		End If

	End Sub

#End Region
End Class
End Namespace
