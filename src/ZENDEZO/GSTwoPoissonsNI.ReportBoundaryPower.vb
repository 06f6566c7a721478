' Simulates and reports how often a statistic comparing two samples crosses each stopping boundary
' at the looks still to come in a group-sequential design. When TimeNow is below MaxStage,
' ReportBoundaryPower first fills SimPowerRes. For each enabled alternative and each of
' SimulationCount runs, it keeps the data observed up to look TimeNow, draws the remaining
' observations with DistributionModule.SampleTruncatedExponential and computes one statistic per
' future look with PlotFrameLayout.ComputeLowerMarginStatistic. It then writes one table per
' alternative into _outputState: a header block, column headings chosen by _looks(0).GSDesign, one
' row per look with sizes, observed Z, boundaries and crossing shares, and a footer. At or past
' MaxStage nothing is simulated, and each alternative gets only a header and footer.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI


	''' <summary>
	''' TimeNow indexes _looks for the look just reached; at TimeNow = 0 the observed means are not
	''' used and design values from _looks(0).Del stand in. Tester is reset for each enabled
	''' alternative and counts the rows written. After a simulated report the caller gets MaxStage,
	''' and after a final-stage report it gets 1, both for the last enabled alternative. If no
	''' alternative is enabled, Tester is left as passed.
	''' </summary>
	Private Sub ReportBoundaryPower(ByVal TimeNow As Integer, ByRef Tester As Integer)

		' Per-run flags set to 1 once a run has been counted at some look, so later looks skip it.
		' They are read only when PrecisionDigits is not 1. NSimType2Data keeps a separate flag
		' for the BH side in designs 2 and 3.
		Dim NSimType1Data() As Integer
		Dim NSimType2Data() As Integer
		Dim SimPowerRes(,,) As Double
		Dim StpType1Data() As Integer
		Dim StpType2Data() As Integer
		' Tallies for one look, each reset before every future look: NCum counts BE crossings,
		' NCumLess the BFE side, BndCumLess the BH side and BondCumLess the BFH side.
		Dim NCum As Integer
		Dim BndCumLess As Integer
		Dim NCumLess As Integer
		Dim BondCumLess As Integer
		Dim CumPowDecLook As Double
		Dim VarCnt As Integer
		Dim DelCnt As Integer
		Dim CumCnt As Integer
		Dim LoopCnt2 As Integer
		Dim JIterCnt As Integer
		Dim tempo As String
		' Holds _looks(TimeNow).M1.N, used only as the number of observed X1 values copied into
		' each simulated vector.
		Dim m1Mean As Integer
		' Length of each simulated X1 vector, taken as a count from _looks(TimeNow).N1 at
		' MaxStage; DelThruNumInterim plays the same part for X2.
		Dim DelThruTimeNow As Integer
		Dim N1 As Integer
		Dim m2Mean As Integer
		Dim DelThruNumInterim As Integer
		Dim N2 As Integer
		' Crossing shares indexed by look 1 to MaxStage. PCum and PCumLess hold the BE and BFE
		' sides, and PCumU and PCumLessU hold the BH and BFH sides.
		Dim PCum() As Double
		Dim PCumU() As Double
		Dim PCumLess() As Double
		Dim PCumLessU() As Double
		' Snapshots of the observed values, taken once so that every run restarts from the same
		' observed prefix.
		Dim DummyM1() As Double
		Dim VectorX1() As Double
		Dim DummyM2() As Double
		Dim VectorX2() As Double
		Dim NStat As Double
		Dim NLook As Integer
		Dim LookCombos As Object
		Dim DECnt As Integer
		Dim DEFlag As Integer
		Dim TimeInterim As Integer
		Dim prefix As String
		Dim HoldNCum As Integer
		Dim DelNum As Integer
		Dim DelFlag As Integer
		'////////////////////////////////////////////////////////////////////////
		'SET UP STORAGE FOR INDIVIDUAL SIMULATION RESULTS (SIMRESULT)
		'////////////////////////////////////////////////////////////////////////
		If TimeNow < MaxStage Then
			' Both sizes are read from the current look's N1 and N2 arrays at MaxStage, so each
			' run is simulated out to the last look.
			DelThruTimeNow = SpecialFunctions.ToCount(_looks(TimeNow).N1(MaxStage))
			DelThruNumInterim = SpecialFunctions.ToCount(_looks(TimeNow).N2(MaxStage))
			m1Mean = CInt(_looks(TimeNow).M1.N)
			m2Mean = CInt(_looks(TimeNow).M2.N)
			' Index 0 is left unused, matching the 1-based copy loops below.
			ReDim DummyM1(m1Mean)
			ReDim DummyM2(m2Mean)
			For VarCnt = 1 To m1Mean
				DummyM1(VarCnt) = _looks(TimeNow).X1(VarCnt)
			Next
			For VarCnt = 1 To m2Mean
				DummyM2(VarCnt) = _looks(TimeNow).X2(VarCnt)
			Next
			' This is indexed as (alternative, look offset, iteration). Example: 2 alternatives, 4
			' remaining looks and SimulationCount = 10000 give 3 × 5 × 10001 doubles, about 1.2 MB. Index 0
			' of each dimension stays unused.
			ReDim SimPowerRes(_looks(0).NumDels, MaxStage - TimeNow, SimulationCount)

			' Alternative 1 is skipped when DelDesignFlag is 0 and alternative 2 when DelDataFlag
			' is 0; any higher index always runs. The summary loop and the final-stage loop apply
			' the same filter, so they only read SimPowerRes slices filled here.
			For DelCnt = 1 To _looks(0).NumDels
				If DelCnt = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If DelCnt = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				' Each run is independent; run JIterCnt fills column JIterCnt of SimPowerRes for
				' every future look of this alternative.
				For JIterCnt = 1 To SimulationCount
					' Progress is written only at multiples of 1000. Example: SimulationCount = 2500 reports
					' at 1000 and 2000, and runs under 1000 report nothing.
					If ((JIterCnt Mod 1000) = 0) Then
						' Progress goes to the notes box on PanelForm, not to _outputState, so it
						' never appears in the report.
						StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, "................. " & JIterCnt.ToString & " of " & SimulationCount.ToString & " iterations...........")
					End If
					' PLUG IN DATA ARRAYS
					ReDim VectorX1(DelThruTimeNow)
					' Re-dimensioning every run gives fresh zeroed vectors, so no draw from the
					' previous run or alternative survives.
					ReDim VectorX2(DelThruNumInterim)
					For VarCnt = 1 To m1Mean
						VectorX1(VarCnt) = DummyM1(VarCnt)
					Next
					' Slots after the observed prefix are drawn fresh each run. Example:
					' DelThruTimeNow = 120 and m1Mean = 45 keep slots 1 to 45 observed and draw
					' slots 46 to 120, so 75 draws per run. When m1Mean equals DelThruTimeNow,
					' nothing is drawn.
					For VarCnt = m1Mean + 1 To DelThruTimeNow
						' Alternative 2 draws with the observed mean at the current look once any
						' look has passed, and with its design mean at TimeNow = 0. Every other
						' alternative always uses its design mean from _looks(0).Del. The header
						' written later reports the same choice.
						If DelCnt = 2 Then
							If TimeNow > 0 Then
								VectorX1(VarCnt) = DistributionModule.SampleTruncatedExponential(_looks(TimeNow).M1.Mean)
							Else
								VectorX1(VarCnt) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(DelCnt).M1)
							End If
						Else
							VectorX1(VarCnt) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(DelCnt).M1)
						End If
					Next VarCnt
					For VarCnt = 1 To m2Mean
						VectorX2(VarCnt) = DummyM2(VarCnt)
					Next
					' The same prefix-then-draw fill as for X1, using the M2 and X2 values and
					' DelThruNumInterim.
					For VarCnt = m2Mean + 1 To DelThruNumInterim
						If DelCnt = 2 Then
							If TimeNow > 0 Then
								VectorX2(VarCnt) = DistributionModule.SampleTruncatedExponential(_looks(TimeNow).M2.Mean)
							Else
								VectorX2(VarCnt) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(DelCnt).M2)
							End If
						Else
							VectorX2(VarCnt) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(DelCnt).M2)
						End If
					Next VarCnt
					' LoopCnt2 is the offset past TimeNow. Example: TimeNow = 1 and MaxStage = 4
					' give offsets 1 to 3, for looks 2 to 4, each using that look's N1 and N2 from
					' the current look's arrays.
					For LoopCnt2 = 1 To MaxStage - TimeNow
						N1 = SpecialFunctions.ToCount(_looks(TimeNow).N1(TimeNow + LoopCnt2))
						N2 = SpecialFunctions.ToCount(_looks(TimeNow).N2(TimeNow + LoopCnt2))
						' The statistic gets the look's counts with the full vectors, plus the
						' alternative hypothesis and NIM from _looks(0).
						NStat = CDbl(PlotFrameLayout.ComputeLowerMarginStatistic(N1, N2, VectorX1, VectorX2, _looks(0).AlternativeHypo, _looks(0).NIM))
						' The summary reads this back as SimPowerRes(DECnt, TimeInterim - TimeNow,
						' run), so the offset convention must stay the same in both places.
						SimPowerRes(DelCnt, LoopCnt2, JIterCnt) = NStat
					Next LoopCnt2
				Next
			Next DelCnt
		End If
		'///////////////////////////////////////////////////////////////////////
		'SUMMARIZE SIMULATION RESULTS
		'///////////////////////////////////////////////////////////////////////
		If TimeNow < MaxStage Then
			_looks(TimeNow).BE.LoSpentCum(0) = 0.0

			LookCombos = SpecialFunctions.CountCombinations(TimeNow, MaxStage - 1)
			NLook = 0
			' One complete table is written per enabled alternative, using the same skip rules as
			' the simulation loop.
			For DECnt = 1 To _looks(0).NumDels
				If DECnt = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If DECnt = 2 And _looks(0).DelDataFlag = 0 Then Continue For

				' Both are reset here so that each alternative's table gets its own header block
				' on its first row.
				DEFlag = 0
				Tester = 0

				' The flags are re-created for each alternative, so runs counted for one
				' alternative start uncounted for the next.
				If PrecisionDigits = 0 Then
					ReDim NSimType1Data(SimulationCount)
					ReDim NSimType2Data(SimulationCount)
					ReDim StpType1Data(SimulationCount)
					ReDim StpType2Data(SimulationCount)
				End If
				' Fresh arrays per alternative leave every entry at 0, including the entries for
				' looks at or before TimeNow, which are never assigned.
				ReDim PCum(MaxStage)
				ReDim PCumU(MaxStage)
				ReDim PCumLess(MaxStage)
				ReDim PCumLessU(MaxStage)
				CumPowDecLook = 0
				' One row per look from 1 to MaxStage. Past looks show boundaries and observed Z,
				' and future looks also show simulated crossing shares.
				For TimeInterim = 1 To MaxStage
					' DEFlag is 0 only before the first row of this alternative, so the header is
					' written once, ahead of the row for look 1.
					If Tester = 0 Or DEFlag = 0 Then
						DEFlag = 1
						' The title carries the delta of _looks(TimeNow).Del for this alternative,
						' while the simulation drew from _looks(0).Del.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(TimeNow).Del(DECnt).Delta, StringTable.ReadString(181898)), 0, _outputState)
						' Records the number of simulated runs and the seed state from RandomSeed
						' and SeedWasGenerated alongside the table.
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, _outputState, 3)
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, _outputState, 3)
						' Binding rules and design notes come from _looks(0) and PrecisionDigits,
						' so the header reflects the same settings the counting below uses.
						PlotFrameLayout.AddBindingRules(_looks(0), _outputState)
						PlotFrameLayout.WriteDesignNotes(PrecisionDigits, _looks(0), _outputState)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputState, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _outputState, 3)
						' Mirrors the sampling choice above: alternative 2 after a look shows the
						' observed means and the current look's delta; every other case shows the
						' design values.
						If DECnt = 2 Then
							If TimeNow > 0 Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, ListSamples.FormatNumberValue(_looks(TimeNow).M1.Mean, StringTable.ReadString(181898)), 0, _outputState, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, ListSamples.FormatNumberValue(_looks(TimeNow).M2.Mean, StringTable.ReadString(181898)), 0, _outputState, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(TimeNow).Del(DECnt).Delta, StringTable.ReadString(181898)), 0, _outputState, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, _looks(0).Del(DECnt).M1, 0, _outputState, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, _looks(0).Del(DECnt).M2, 0, _outputState, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DECnt).Delta, 0, _outputState, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, _looks(0).Del(DECnt).M1, 0, _outputState, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, _looks(0).Del(DECnt).M2, 0, _outputState, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DECnt).Delta, 0, _outputState, 3)
						End If
						' The number of heading strings must match the row values written for the
						' same design: 6 for design 1, 8 for designs 2, 3, 4 and 7, and 12 for
						' designs 5, 6, 8 and 9.
						Select Case _looks(0).GSDesign
							Case 1
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _outputState)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputState)
							Case 2, 3
								' Design 2 forces AlternativeHypo to 2 in _looks(0) before the
								' headings are written. The write is made after the simulation has
								' already passed AlternativeHypo to ComputeLowerMarginStatistic,
								' and it stays in _looks(0) after this method returns.
								If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _outputState)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputState)
							Case 4
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _outputState)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputState)
							Case 5, 6
								If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
								' In designs 5, 6, 8 and 9 the top heading row swaps its two
								' labels with the direction, matching the swap of upper and lower
								' bounds in the rows.
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _outputState)
								Else
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _outputState)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _outputState)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _outputState)
							Case 7
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _outputState)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputState)
							Case 8, 9
								If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
								If _looks(0).AlternativeHypo = 2 Then
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _outputState)
								Else
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _outputState)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _outputState)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _outputState)
						End Select
					End If
					' Counts rows for this alternative; it is passed back through the ByRef
					' parameter.
					Tester = Tester + 1
					If TimeNow = MaxStage And TimeInterim = MaxStage And MaxStage = MaxIterations Then
						tempo = StringTable.ReadString(195739)
					Else
						tempo = ""
					End If
					' Re-dimensioning per row clears every cell, so a column that this design or
					' this look does not fill is left as Nothing rather than holding the previous
					' row's text.
					ReDim _rowValues(20)
					With _looks(TimeNow)
						' Future looks get the prefix string in front of their sizes, setting
						' projected sizes apart from those already reached.
						If TimeInterim > TimeNow Then
							prefix = StringTable.ReadString(195739)
						Else
							prefix = ""
						End If
						_rowValues(0) = TimeInterim.ToString
						' Sizes come from the current look's N1 and N2 arrays for every look, past
						' or future.
						_rowValues(1) = prefix & ListSamples.FormatNumberValue(.N1(TimeInterim), YAxisLabel)
						_rowValues(2) = prefix & ListSamples.FormatNumberValue(.N2(TimeInterim), YAxisLabel)
						' Observed Z is shown only for looks already reached; future looks get an
						' empty cell.
						If TimeInterim <= TimeNow Then
							' The -1.7E+308 check is made on _looks(TimeNow).Z, the With target,
							' while the value written is _looks(TimeInterim).Z. When the check
							' fails, the cell stays Nothing.
							If .Z <> -1.7E+308 Then
								_rowValues(3) = ListSamples.FormatNumberValue(_looks(TimeInterim).Z, XAxisLabel)
							End If
						Else
							_rowValues(3) = ""
						End If
					End With
					' Each design fills the boundary and share columns in pairs: cells 4 and 5 for
					' the BE side, 6 and 7 for the second boundary, and 8 to 11 for the extra pair
					' in designs 5, 6, 8 and 9.
					Select Case _looks(0).GSDesign
						Case 1
							With _looks(TimeNow)
								' AlternativeHypo = 2 reports the BE upper bound and counts values
								' above it. Any other value reports the BE lower bound and counts
								' values below it.
								If _looks(0).AlternativeHypo = 2 Then
									' The boundary passes through TenToMissing before it is
									' formatted with ColorScheme, for past and future looks alike.
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(TimeInterim)), ColorScheme)
									' Shares are computed only for future looks, since SimPowerRes
									' has no offset for looks at or before TimeNow.
									If TimeInterim > TimeNow Then
										NCum = 0
										' With PrecisionDigits = 1, each look counts every run
										' beyond the bound. Otherwise a run counts only at the
										' first look it crosses. Example: with 1000 runs, 150
										' cross at look 2 and 400 at look 3, 130 of them already
										' counted. The shares at look 3 are then 0.40 with
										' PrecisionDigits = 1 and 0.27 in the other mode.
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
													NCum = NCum + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												' Flags persist across the TimeInterim loop, so a
												' run flagged at an earlier look is ignored here
												' even if its statistic is beyond this look's bound.
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
											Next
										End If
										' SimulationCount is the iteration count, so this is a share of runs.
										' Example: 237 of 10000 runs gives 0.0237. With SimulationCount = 0
										' the loops do not run and 0 / 0 yields NaN.
										PCum(TimeInterim) = NCum / SimulationCount
									End If
								Else
									' Same counting as the upper-bound branch, with the comparison
									' reversed against the BE lower bound.
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
													NCum = NCum + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
									End If
								End If
							End With
							' For looks at or before TimeNow, PCum is still 0 from the
							' re-dimension; FormatValue also receives both look indexes.
							_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
							' Six cells per row, matching the two heading rows written for design
							' 1.
							AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputState, "", 0)
						Case 2, 3
							With _looks(TimeNow)
								' Repeats the header's override, so the row direction matches the
								' headings for design 2.
								If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
								If _looks(0).AlternativeHypo = 2 Then
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										BndCumLess = 0
										' The If/ElseIf gives BE priority: a value counted above
										' the BE upper bound is not also tested against the BH
										' lower bound.
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BH.LoBndZ(TimeInterim) Then
													BndCumLess = BndCumLess + 1
												End If
											Next
										Else
											' In first-crossing mode the BE and BH sides use
											' separate flag arrays, so a run counted on one side
											' can still be counted once on the other side at the
											' same or a later look.
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType2Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BH.LoBndZ(TimeInterim) Then
														BndCumLess = BndCumLess + 1
														NSimType2Data(CumCnt) = 1
													End If
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumU(TimeInterim) = BndCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumU(TimeInterim), _ratioFormat)
								Else
									' Mirror of the branch above: the BE lower bound and BH upper
									' bound, with comparisons reversed.
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										BndCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BH.HiBndZ(TimeInterim) Then
													BndCumLess = BndCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType2Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BH.HiBndZ(TimeInterim) Then
														BndCumLess = BndCumLess + 1
														NSimType2Data(CumCnt) = 1
													End If
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumU(TimeInterim) = BndCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumU(TimeInterim), _ratioFormat)
								End If
							End With
							' Eight cells per row, matching the eight-column heading row for
							' designs 2 and 3.
							AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputState, "", 0)
						Case 4
							With _looks(TimeNow)
								' Design 4 pairs the BE bound with a BFE bound on the opposite
								' side; cells 6 and 7 carry the BFE side.
								If _looks(0).AlternativeHypo = 2 Then
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												' With BFE.Binding = 0, a BFE crossing shares the BE
												' flag: the run is counted once, at its first
												' crossing of either bound, and a run that crossed
												' BE at this look is not counted here. Example: a
												' run below the BFE bound at look 2 and above BE at
												' look 3 counts only in PCumLess(2). With any other
												' Binding value, BFE crossings are counted at every
												' look without a flag, and that run would also count
												' in PCum(3).
												If _looks(0).BFE.Binding = 0 Then
													If NSimType1Data(CumCnt) = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													End If
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
													' Non-zero Binding: counted even for runs already
													' flagged, and no flag is set.
													NCumLess = NCumLess + 1
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
								Else
									' Mirror of the branch above for the other direction: the BE
									' lower bound with the BFE upper bound.
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If NSimType1Data(CumCnt) = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													End If
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
								End If
							End With
							AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputState, "", 0)
						Case 5, 6
							With _looks(TimeNow)
								' Designs 5 and 6 report four bounds: BE and BFE on opposite
								' sides, and BH and BFH on opposite sides, giving cells 4 to 11.
								If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
								If _looks(0).AlternativeHypo = 2 Then
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										BndCumLess = 0
										BondCumLess = 0
										' In per-look mode the BE/BFE pair and the BH/BFH pair are
										' tallied independently, so one value can count once in
										' each pair.
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BH.LoBndZ(TimeInterim) Then
													BndCumLess = BndCumLess + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
													BondCumLess = BondCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												' In first-crossing mode the checks run in a fixed
												' order sharing NSimType1Data: BE, then BH, then the
												' BFE/BFH block. An earlier match at the same look
												' blocks the later ones.
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BH.LoBndZ(TimeInterim) Then
														BndCumLess = BndCumLess + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													' The BFE and BFH tallies depend on both Binding
													' values. With both 0, a run counts in both tallies
													' and is flagged only when it is beyond both bounds.
													' With BFE 0 and BFH 1, a run beyond both counts in
													' NCumLess and is flagged, and any run beyond BFH
													' counts in BondCumLess. With BFE 1 and BFH 0 it is
													' the reverse. Any other combination counts each
													' side on its own with no flag.
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
														' This test is not gated by the flag just set above,
														' so a run beyond both bounds counts in BondCumLess
														' in the same pass in which it is flagged.
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													Else
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													End If
												End If
											Next
										End If
										' All four shares divide by SimulationCount. Example: 312
										' of 10000 runs gives 0.0312.
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
										PCumU(TimeInterim) = BndCumLess / SimulationCount
										PCumLessU(TimeInterim) = BondCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
									_rowValues(9) = FormatValue(TimeInterim, TimeNow, PCumU(TimeInterim), _ratioFormat)
									_rowValues(11) = FormatValue(TimeInterim, TimeNow, PCumLessU(TimeInterim), _ratioFormat)
								Else
									' Mirror for the other direction: the BE and BH bounds swap
									' sides, and so do BFE and BFH, with every comparison
									' reversed.
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										BndCumLess = 0
										BondCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BH.HiBndZ(TimeInterim) Then
													BndCumLess = BndCumLess + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
													BondCumLess = BondCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BH.HiBndZ(TimeInterim) Then
														BndCumLess = BndCumLess + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													Else
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													End If
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
										PCumU(TimeInterim) = BndCumLess / SimulationCount
										PCumLessU(TimeInterim) = BondCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
									_rowValues(9) = FormatValue(TimeInterim, TimeNow, PCumU(TimeInterim), _ratioFormat)
									_rowValues(11) = FormatValue(TimeInterim, TimeNow, PCumLessU(TimeInterim), _ratioFormat)
								End If
							End With
							' Twelve cells per row, matching the twelve-column heading row for
							' designs 5 and 6.
							AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _outputState, "", 0)
						' Design 7 repeats the design 4 logic line for line, including the
						' BFE.Binding rule and the headings, so a change to one should be mirrored
						' in the other.
						Case 7
							With _looks(TimeNow)
								If _looks(0).AlternativeHypo = 2 Then
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If NSimType1Data(CumCnt) = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													End If
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
								Else
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If _looks(0).BFE.Binding = 0 Then
													If NSimType1Data(CumCnt) = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													End If
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
								End If
							End With
							AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputState, "", 0)
						' Designs 8 and 9 repeat the logic of designs 5 and 6 line for line, with
						' design 8 forcing AlternativeHypo to 2 as design 5 does, so the two
						' blocks must change together.
						Case 8, 9
							With _looks(TimeNow)
								If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
								If _looks(0).AlternativeHypo = 2 Then
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										BndCumLess = 0
										BondCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BH.LoBndZ(TimeInterim) Then
													BndCumLess = BndCumLess + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
													BondCumLess = BondCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BE.HiBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BH.LoBndZ(TimeInterim) Then
														BndCumLess = BndCumLess + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													Else
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFE.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFH.HiBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													End If
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
										PCumU(TimeInterim) = BndCumLess / SimulationCount
										PCumLessU(TimeInterim) = BondCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
									_rowValues(9) = FormatValue(TimeInterim, TimeNow, PCumU(TimeInterim), _ratioFormat)
									_rowValues(11) = FormatValue(TimeInterim, TimeNow, PCumLessU(TimeInterim), _ratioFormat)
								Else
									_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(TimeInterim)), ColorScheme)
									_rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(TimeInterim)), ColorScheme)
									_rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(TimeInterim)), ColorScheme)
									If TimeInterim > TimeNow Then
										NCum = 0
										NCumLess = 0
										BndCumLess = 0
										BondCumLess = 0
										If PrecisionDigits = 1 Then
											For CumCnt = 1 To SimulationCount
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
													NCum = NCum + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
													NCumLess = NCumLess + 1
												End If
												If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BH.HiBndZ(TimeInterim) Then
													BndCumLess = BndCumLess + 1
												ElseIf SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
													BondCumLess = BondCumLess + 1
												End If
											Next
										Else
											For CumCnt = 1 To SimulationCount
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BE.LoBndZ(TimeInterim) Then
														NCum = NCum + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BH.HiBndZ(TimeInterim) Then
														BndCumLess = BndCumLess + 1
														NSimType1Data(CumCnt) = 1
													End If
												End If
												If NSimType1Data(CumCnt) = 0 Then
													If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) And _
															SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
															NSimType1Data(CumCnt) = 1
														End If
													Else
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) > .BFE.HiBndZ(TimeInterim) Then
															NCumLess = NCumLess + 1
														End If
														If SimPowerRes(DECnt, TimeInterim - TimeNow, CumCnt) < .BFH.LoBndZ(TimeInterim) Then
															BondCumLess = BondCumLess + 1
														End If
													End If
												End If
											Next
										End If
										PCum(TimeInterim) = NCum / SimulationCount
										PCumLess(TimeInterim) = NCumLess / SimulationCount
										PCumU(TimeInterim) = BndCumLess / SimulationCount
										PCumLessU(TimeInterim) = BondCumLess / SimulationCount
									End If
									_rowValues(5) = FormatValue(TimeInterim, TimeNow, PCum(TimeInterim), _ratioFormat)
									_rowValues(7) = FormatValue(TimeInterim, TimeNow, PCumLess(TimeInterim), _ratioFormat)
									_rowValues(9) = FormatValue(TimeInterim, TimeNow, PCumU(TimeInterim), _ratioFormat)
									_rowValues(11) = FormatValue(TimeInterim, TimeNow, PCumLessU(TimeInterim), _ratioFormat)
								End If
							End With
							AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _outputState, "", 0)
					End Select
				Next TimeInterim
				' The footer and keep-together layout close each alternative's table before the
				' next alternative's header starts.
				If TimeNow < MaxStage Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _outputState, 0)
				ElseIf TimeNow = MaxStage And MaxStage = MaxIterations Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _outputState, 0)
				End If
				' These are the same layout arguments as in the final-stage branch, so both kinds
				' of table are laid out alike.
				AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next DECnt
		Else
			' At or past MaxStage no future look is left to simulate, so each enabled alternative
			' gets only a header block and a footer.
			HoldNCum = 0
			For DelNum = 1 To _looks(0).NumDels
				If DelNum = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
				If DelNum = 2 And _looks(0).DelDataFlag = 0 Then Continue For
				DelFlag = 0
				Tester = 0
				' DelFlag and Tester were just set to 0, so this block always runs, once per
				' alternative.
				If Tester = 0 Or DelFlag = 0 Then
					DelFlag = 1
					If DelNum = 2 Then
						' Alternative 2 is titled with the difference of the observed means at
						' MaxStage, and the others with their design delta from the current look.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(MaxStage).M1.Mean - _looks(MaxStage).M2.Mean, StringTable.ReadString(181898)), 0, _outputState)
					Else
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(TimeNow).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _outputState)
					End If
					' A fixed string from the table takes the place of the simulation count, since
					' no runs are made here.
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _outputState, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputState, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _outputState, 3)
					' The shown means follow the title: observed means at MaxStage for alternative
					' 2, design values for the others.
					If DelNum = 2 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, ListSamples.FormatNumberValue(_looks(MaxStage).M1.Mean, StringTable.ReadString(181898)), 0, _outputState, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, ListSamples.FormatNumberValue(_looks(MaxStage).M2.Mean, StringTable.ReadString(181898)), 0, _outputState, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(MaxStage).M1.Mean - _looks(MaxStage).M2.Mean, StringTable.ReadString(181898)), 0, _outputState, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, _looks(0).Del(DelNum).M1, 0, _outputState, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, _looks(0).Del(DelNum).M2, 0, _outputState, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelNum).Delta, 0, _outputState, 3)
					End If
				End If
				Tester = Tester + 1
				' A blank line separates the header from the footer text, which uses the same
				' string as the full-run footer in the simulated branch.
				AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _outputState, 3)
				' Each alternative's block is closed with the same keep-together layout as the
				' simulated tables.
				AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next DelNum
		End If

	End Sub

End Class
End Namespace
