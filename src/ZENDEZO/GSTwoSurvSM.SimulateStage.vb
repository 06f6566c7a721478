' Runs in two phases that must stay in this order. The first phase keeps each arm's observed
' subjects from _looks(R), fills in end times still open at _stageTimes(R), and adds subjects up
' to the final-look sizes. It then stores one statistic per remaining look in PowerSumTemp,
' RejectCount and the Delta sums. The second phase reads only those arrays and the boundaries in
' _looks(R), and writes the report tables through AutoReportModule. Besides _report, it changes
' the shared _cells on every row, and for GSDesign 2, 5 and 8 it changes
' _looks(0).AlternativeHypo.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM
	''' <summary>
	''' Simulates the rest of the trial from stage R, where R is the number of looks already done,
	''' and writes the report tables. For each effect setting, _simulationCount replicates extend the
	''' observed follow-up, add the remaining subjects, and compute the statistic at every remaining
	''' look. It then writes two tables: the fraction of replicates crossing each efficacy, harm and
	''' futility boundary per look, and the sample sizes, events and times. R2 comes back as the row
	''' count of the last table written, and stays unchanged when every DelNum is skipped.
	''' </summary>
	Private Sub SimulateStage(ByVal R As Integer, ByRef R2 As Integer)

		' Per-replicate flags indexed 1 to _simulationCount, read only when _groupIndex is not 1.
		' A 1 in Reject means the replicate was already counted as stopping, so later looks skip
		' it. RejectLo does the same for the second boundary in GSDesign 2 and 3.
		Dim Reject(), RejectLo(), RejectM(), RejectN() As Integer
		Dim Z1Lower, Z1Upper As Double
		' Indexed (DelNum, K): sums of the Z1Lower and Z1Upper values left by each statistic call.
		' They are turned into means after the replicates and shown in the second table's two
		' event columns for looks after R.
		Dim Delta1Sum(,), Delta2Sum(,) As Double
		Dim RejectStr As String
		' Indexed (DelNum, K): counts replicates whose statistic at look R + K came back as
		' -1.7E+308. The first table's heading prints these counts when any is non-zero.
		Dim RejectCount(,) As Integer
		' Statistic per effect setting, remaining-look offset K and replicate, with K = LookNum -
		' R. With R = 2 and LookCount = 5, offsets 1 to 3 hold looks 3 to 5.
		Dim PowerSumTemp(,,) As Double
		Dim RejectTotal As Integer
		Dim Delta As Double
		Dim EffCount, HarmCount, FutCount, FutHarmCount As Integer
		Dim M1Temp As Double
		Dim Delta1, Delta2 As Double
		Dim I1, I2, DelNum, SimNum, L1, L2, K, Iter As Integer
		Dim OverallStr As String
		Dim dDouble1, dDouble2, dDouble3 As Double
		Dim Iter1, L41, Iter3, L42 As Integer
		' Fractions of replicates crossing each boundary, indexed by look number 1 to LookCount.
		' They are reallocated for each effect setting, so looks up to R keep 0, as does any array
		' a design never fills.
		Dim BoundHiPlot(), BoundLoPlot(), BoundFutPlot(), BoundFutLoPlot() As Double
		Dim DesignStr As String
		' The *Temp arrays hold the observed per-subject values copied once from _looks(R). The
		' *Sub arrays are the working copies each replicate rebuilds, sized for the final-look
		' sample so new subjects fit after the observed ones.
		Dim X1Temp(), Flag1Sub(), End1Temp(), End1Sub(), Start1Temp(), Start1Sub() As Double
		Dim X2Temp(), Flag2Sub(), End2Temp(), End2Sub(), Start2Temp(), Start2Sub() As Double
		Dim PowerVal As Double
		Dim dInt0, dInt1 As Integer
		Dim CombObj As Object
		Dim HeaderFlag, LookNum As Integer
		Dim UnitsStr, UnitsStr2 As String

		' Simulation runs only while looks remain after R. The report block below uses the same
		' test, so every slice it reads has been filled here first.
		If (R < LookCount) Then
			' Upper index of each arm's working arrays, taken from that arm's sample size at the
			' final look. Entries Iter1 + 1 to L41 (and Iter3 + 1 to L42) are the subjects still
			' to be added.
			L41 = SpecialFunctions.ConvertIntoIndex(_looks(R).N1(LookCount))
			L42 = SpecialFunctions.ConvertIntoIndex(_looks(R).N2(LookCount))
			' Number of subjects already observed in each arm at look R. They keep their recorded
			' start, end and flag unless their end is still open.
			Iter1 = CInt(_looks(R).M1.N)
			Iter3 = CInt(_looks(R).M2.N)

			' Index 0 of every array here stays unused, since all loops start at 1.
			ReDim X1Temp(Iter1)
			ReDim X2Temp(Iter3)
			ReDim Start1Temp(Iter1)
			ReDim Start2Temp(Iter3)
			ReDim End1Temp(Iter1)
			ReDim End2Temp(Iter3)

			' Copy in the information from the design that is used in the simulation
			For I1 = 1 To Iter1
				X1Temp(I1) = _looks(R).X1(I1)
				Start1Temp(I1) = _looks(R).X1Start(I1)
				End1Temp(I1) = _looks(R).X1End(I1)
			Next I1
			For I2 = 1 To Iter3
				X2Temp(I2) = _looks(R).X2(I2)
				Start2Temp(I2) = _looks(R).X2Start(I2)
				End2Temp(I2) = _looks(R).X2End(I2)
			Next I2

			' Allocated once before the effect-setting loop and never cleared, so each DelNum
			' slice is written only by its own pass. Skipped settings leave their slice at 0.
			ReDim PowerSumTemp(_looks(0).NumDels, LookCount - R, _simulationCount)
			ReDim RejectCount(_looks(0).NumDels, LookCount - R)
			ReDim Delta1Sum(_looks(0).NumDels, LookCount - R)
			ReDim Delta2Sum(_looks(0).NumDels, LookCount - R)
			' Only the sign of Delta is used below. At or below zero, added subjects start at
			' _stageTimes(R); above zero, their start is moved later by ComputeExpectedDuration.
			Delta = _alpha - _stageTimes(R)
			' Setting 1 runs only when DelDesignFlag is non-zero, and setting 2 only when
			' DelDataFlag is non-zero; any higher DelNum always runs. The report block repeats the
			' same skip rules, so it reads only slices filled here.
			For DelNum = 1 To _looks(0).NumDels
				If (DelNum = 1 And _looks(0).DelDesignFlag = 0) Then Continue For
				If (DelNum = 2 And _looks(0).DelDataFlag = 0) Then
					Continue For
				End If

				' Once at least one look is done, setting 2 takes both arm parameters from the
				' observed means at look R. At R = 0 there is no observed data, so it uses the
				' stored Del values like every other setting.
				If (DelNum = 2) Then
					If (R > 0) Then
						Delta1 = _looks(R).M1.Mean
						Delta2 = _looks(R).M2.Mean
					Else
						Delta1 = _looks(0).Del(DelNum).M1
						Delta2 = _looks(0).Del(DelNum).M2
					End If
				Else
					Delta1 = _looks(0).Del(DelNum).M1
					Delta2 = _looks(0).Del(DelNum).M2
				End If

				For Iter = 1 To _simulationCount

					' Adds a progress line every 1000 replicates; with 3500 replicates it appears
					' at 1000, 2000 and 3000. With fewer than 1000 replicates, no line is written.
					If (Iter Mod 1000 = 0) Then
						With _panelForm
							' The notes box is read into a local, appended to, and assigned back
							' to the form property.
							Dim MyRichText As RichTextBox = .RichTextBox_Notes
							StyleMapper.AppendLine(MyRichText, StringTable.ReadString(1124510) & Iter.ToString() & StringTable.ReadString(49839) & _simulationCount.ToString() & StringTable.ReadString(37224))
							.RichTextBox_Notes = MyRichText
						End With
					End If

					' ReDim without Preserve gives fresh zeroed arrays on every replicate, so no
					' draw from one replicate carries into the next.
					ReDim Flag1Sub(L41)
					ReDim Flag2Sub(L42)
					ReDim Start1Sub(L41)
					ReDim Start2Sub(L42)
					ReDim End1Sub(L41)
					ReDim End2Sub(L42)

					' Observed subjects keep their recorded flag, start and end. Only those whose
					' end equals -1.7E+308 get a new end, drawn from _stageTimes(R) onward.
					For L1 = 1 To Iter1
						Flag1Sub(L1) = X1Temp(L1)
						Start1Sub(L1) = Start1Temp(L1)
						End1Sub(L1) = End1Temp(L1)
						If End1Sub(L1) = -1.7E+308 Then
							dDouble1 = _stageTimes(R) + PlotFrameLayout.SampleExponentialTime(Delta1)
							dDouble2 = PlotFrameLayout.SampleExponentialTime(_boundary1)
							dDouble3 = _stageTimes(R) + dDouble2
							' Two competing draws: the Delta1 time wins with flag 1 when it is
							' earlier, or when the _boundary1 draw equals -1.7E+308. Otherwise the
							' _boundary1 time is kept with flag 0, and a tie also goes to flag 0.
							' Example: stage time 10 with draws 3 and 5 gives 13 and 15, so the
							' end is 13 and the flag is 1.
							If (dDouble2 = -1.7E+308 Or dDouble1 < dDouble3) Then
								End1Sub(L1) = dDouble1
								Flag1Sub(L1) = 1
							Else
								End1Sub(L1) = dDouble3
								Flag1Sub(L1) = 0
							End If
						End If
					Next

					' Subjects not yet observed in arm 1. The loop does nothing when the
					' final-look size equals the observed count. The start time is computed afresh
					' for each subject.
					For L1 = Iter1 + 1 To L41
						If (Delta <= 0) Then
							Start1Sub(L1) = _stageTimes(R)
						Else
							Start1Sub(L1) = _stageTimes(R) + PlotFrameLayout.ComputeExpectedDuration(_iterations, _increment, _tolerance, Delta)
						End If

						' Same competing-draw rule as for open observed subjects, but measured
						' from this subject's own start instead of _stageTimes(R).
						dDouble1 = Start1Sub(L1) + PlotFrameLayout.SampleExponentialTime(Delta1)
						dDouble2 = PlotFrameLayout.SampleExponentialTime(_boundary1)
						dDouble3 = Start1Sub(L1) + dDouble2
						If (dDouble2 = -1.7E+308 Or dDouble1 < dDouble3) Then
							End1Sub(L1) = dDouble1
							Flag1Sub(L1) = 1
						Else
							End1Sub(L1) = dDouble3
							Flag1Sub(L1) = 0
						End If
					Next

					' Arm 2 repeats the arm 1 steps with Delta2 and _boundary2; the draws for the
					' two arms are separate calls.
					For L2 = 1 To Iter3
						Flag2Sub(L2) = X2Temp(L2)
						Start2Sub(L2) = Start2Temp(L2)
						End2Sub(L2) = End2Temp(L2)
						If (End2Sub(L2) = -1.7E+308) Then
							dDouble1 = _stageTimes(R) + PlotFrameLayout.SampleExponentialTime(Delta2)
							dDouble2 = PlotFrameLayout.SampleExponentialTime(_boundary2)
							dDouble3 = _stageTimes(R) + dDouble2
							If (dDouble2 = -1.7E+308 Or dDouble1 < dDouble3) Then
								End2Sub(L2) = dDouble1
								Flag2Sub(L2) = 1
							Else
								End2Sub(L2) = dDouble3
								Flag2Sub(L2) = 0
							End If
						End If
					Next

					' New arm 2 subjects use the same start rule on Delta as arm 1.
					For L2 = Iter3 + 1 To L42
						If (Delta <= 0) Then
							Start2Sub(L2) = _stageTimes(R)
						Else
							Start2Sub(L2) = _stageTimes(R) + PlotFrameLayout.ComputeExpectedDuration(_iterations, _increment, _tolerance, Delta)
						End If

						dDouble1 = Start2Sub(L2) + PlotFrameLayout.SampleExponentialTime(Delta2)
						dDouble2 = PlotFrameLayout.SampleExponentialTime(_boundary2)
						dDouble3 = Start2Sub(L2) + dDouble2
						If (dDouble2 = -1.7E+308 Or dDouble1 < dDouble3) Then
							End2Sub(L2) = dDouble1
							Flag2Sub(L2) = 1
						Else
							End2Sub(L2) = dDouble3
							Flag2Sub(L2) = 0
						End If
					Next

					' One statistic per remaining look, all from the same replicate data. R + K is
					' the look number passed, and the full working arrays with their sizes L41 and
					' L42 are handed over each time.
					For K = 1 To LookCount - R
						PowerVal = CDbl(PlotFrameLayout.ComputeAdjustedStatisticPlus(L41, L42, Start1Sub, Start2Sub, End1Sub, End2Sub, Flag1Sub, Flag2Sub,
							R + K, _looks(R).InfoPropsActTime, _timeScale, Z1Lower, Z1Upper,
							_looks(0).AlternativeHypo, _looks(0).SM))

						' A statistic equal to -1.7E+308 is counted in RejectCount and stored as
						' 0. The report then compares that 0 against the bounds like any other
						' value.
						If (PowerVal = -1.7E+308) Then
							RejectCount(DelNum, K) += 1
							PowerVal = 0
						End If

						PowerSumTemp(DelNum, K, Iter) = PowerVal

						' The sums use whatever Z1Lower and Z1Upper hold after the call. Divided
						' by _simulationCount below, they become the per-look means in the second
						' table.
						Delta1Sum(DelNum, K) += Z1Lower

						Delta2Sum(DelNum, K) += Z1Upper
					Next
				Next

				For K = 1 To LookCount - R
					' Turns the sums into means over _simulationCount replicates. When _simulationCount is 0, the
					' loops above do not run and these become NaN.
					Delta1Sum(DelNum, K) = Delta1Sum(DelNum, K) / _simulationCount
					Delta2Sum(DelNum, K) = Delta2Sum(DelNum, K) / _simulationCount
				Next

			Next DelNum
		End If

		' Report block: for each enabled setting it writes the crossing table, then the
		' sample-size table, each closed with ApplyKeepTogetherLayout.
		If (R < LookCount) Then
			' Index 0 of the cumulative lower spending in _looks(R).BE is set to 0 before any
			' table is written.
			_looks(R).BE.LoSpentCum(0) = 0
			CombObj = SpecialFunctions.CountCombinations(R, LookCount - 1)
			dInt0 = 0
			For DelNum = 1 To _looks(0).NumDels
				If (DelNum = 1 And _looks(0).DelDesignFlag = 0) Then Continue For
				If (DelNum = 2 And _looks(0).DelDataFlag = 0) Then Continue For
				HeaderFlag = 0
				R2 = 0

				' With _groupIndex 0, the flags are cleared for each setting, so every setting's
				' sequential counts start from a clean slate.
				If (_groupIndex = 0) Then
					ReDim Reject(_simulationCount)
					ReDim RejectLo(_simulationCount)
					ReDim RejectM(_simulationCount)
					ReDim RejectN(_simulationCount)
				End If

				' Fresh zeroed fraction arrays for each setting, so values from an earlier setting
				' never show up in this one's rows.
				ReDim BoundHiPlot(LookCount)
				ReDim BoundLoPlot(LookCount)
				ReDim BoundFutPlot(LookCount)
				ReDim BoundFutLoPlot(LookCount)

				M1Temp = 0

				' First table: one row per look, observed and projected alike.
				For LookNum = 1 To LookCount
					' R2 and HeaderFlag both start at 0 and are set on the first pass, so the
					' heading is written only before the row for look 1.
					If (R2 = 0 Or HeaderFlag = 0) Then
						HeaderFlag = 1
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(R).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)
						' Totals RejectCount over the remaining looks. The extra lines below
						' appear only when some replicate gave -1.7E+308.
						RejectTotal = 0
						RejectStr = ""
						For K = 1 To LookCount - R
							RejectTotal += RejectCount(DelNum, K)
						Next
						If (RejectTotal > 0) Then
							AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132402), 0, _report, 3)
							' Builds one line naming each remaining look with its count, joined by
							' the separator entry except after the last. With R = 1 and LookCount
							' = 3, it lists looks 2 and 3.
							For K = 1 To LookCount - R
								RejectStr = RejectStr & StringTable.ReadString(1132600) & (R + K).ToString() & StringTable.ReadString(437982) & CStr(RejectCount(DelNum, K))
								If (K < LookCount - R) Then
									RejectStr &= StringTable.ReadString(193492)
								End If
							Next
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132613), 0, RejectStr, 0, _report, 3)
							AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
						End If
						PlotFrameLayout.AddBindingRules(_looks(0), _report)
						PlotFrameLayout.WriteDesignNotes(_groupIndex, _looks(0), _report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _report, 3)
						DesignStr = GetDesignDescription(_numberOfLooks, _spendingAlpha, _spendingBeta)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, DesignStr, 0, _report, 3)
						' Same source rule as the simulation: setting 2 reports the observed arm
						' means at look R when R > 0, and the stored values otherwise.
						If (DelNum = 2) Then
							If (R > 0) Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, ListSamples.FormatNumberValue(_looks(R).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, ListSamples.FormatNumberValue(_looks(R).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(R).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
						End If
						' Column headings follow GSDesign. Design 1 has one boundary pair; 2, 3, 4
						' and 7 have two; 5, 6, 8 and 9 have four, matching the rows written
						' below. A GSDesign outside 1 to 9 gets neither headings nor rows.
						Select Case _looks(0).GSDesign
							Case 1
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
							Case 2, 3
								' GSDesign 2 sets AlternativeHypo to 2 on the shared _looks(0), so
								' the change outlasts this call; 5 and 8 do the same.
								If (_looks(0).GSDesign = 2) Then
									_looks(0).AlternativeHypo = 2
								End If
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
							Case 4
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
							Case 5, 6
								If (_looks(0).GSDesign = 5) Then
									_looks(0).AlternativeHypo = 2
								End If
								' The two labels over the column groups swap places depending on
								' AlternativeHypo.
								If (_looks(0).AlternativeHypo = 2) Then
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
								Else
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0,
									StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
									StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
							Case 7
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
								AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
							Case 8, 9
								If (_looks(0).GSDesign = 8) Then
									_looks(0).AlternativeHypo = 2
								End If
								If (_looks(0).AlternativeHypo = 2) Then
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
								Else
									AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
								End If
								AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
								AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0,
									StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
									StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
						End Select
					End If
					' Counts rows written. The header test above relies on it, and its final value
					' is what the caller receives in R2.
					R2 += 1
					' OverallStr is set here but no cell below reads it.
					If (R = LookCount And LookNum = LookCount And LookCount = _finalRow) Then
						OverallStr = StringTable.ReadString(195739)
					Else
						OverallStr = ""
					End If
					' A new 21-slot array for each row, so cells a design does not fill stay
					' Nothing. Cell 3 also stays Nothing for a past look when _looks(R).Z is
					' -1.7E+308.
					_cells = New Object(20) {}
					With _looks(R)
						' Looks after R are projections, so their size cells get the prefix entry;
						' observed looks get none.
						If (LookNum > R) Then
							UnitsStr = StringTable.ReadString(195739)
						Else
							UnitsStr = ""
						End If
						_cells(0) = LookNum.ToString()
						_cells(1) = UnitsStr & ListSamples.FormatNumberValue(.N1(LookNum), _nFormat)
						_cells(2) = UnitsStr & ListSamples.FormatNumberValue(.N2(LookNum), _nFormat)
						' The test reads Z of _looks(R), while the printed value is Z of
						' _looks(LookNum).
						If (LookNum <= R) Then
							If (.Z <> -1.7E+308) Then
								_cells(3) = ListSamples.FormatNumberValue(_looks(LookNum).Z, _headerText)
							End If
						Else
							_cells(3) = ""
						End If
					End With

					' Every design prints bounds from _looks(R) through TenToMissing. Only looks
					' after R count crossings; looks up to R pass the untouched 0 to FormatValue
					' along with LookNum and R.
					Select Case _looks(0).GSDesign
						Case 1
							With _looks(R)
								' With AlternativeHypo 2, efficacy means above BE.HiBndZ; with any
								' other value it means below BE.LoBndZ. Every other boundary in
								' each design flips the same way.
								If (_looks(0).AlternativeHypo = 2) Then
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										' With _groupIndex 1, each replicate is tested at every
										' look independently, so the fractions over looks can add
										' up to more than 1. Otherwise a replicate counts once, at
										' its first crossing, and Reject keeps it out of later
										' looks.
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
													EffCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
											Next
										End If
										' Example: 230 of 1000 replicates crossing gives 0.23.
										' With _simulationCount 0 this is 0/0, which yields NaN.
										BoundHiPlot(LookNum) = EffCount / _simulationCount
									End If
								Else
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
													EffCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
									End If
								End If
							End With
							_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
							AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
						Case 2, 3
							With _looks(R)
								If (_looks(0).GSDesign = 2) Then
									_looks(0).AlternativeHypo = 2
								End If
								' In the independent pass, ElseIf means a replicate crossing
								' efficacy is not also counted as harm at the same look.
								If (_looks(0).AlternativeHypo = 2) Then
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										HarmCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BH.LoBndZ(LookNum)) Then
													HarmCount += 1
												End If
											Next
										Else
											' Efficacy and harm use separate flags, Reject and
											' RejectLo. So a replicate counted for efficacy at one
											' look can still be counted for harm at a later one,
											' and the reverse.
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If (RejectLo(SimNum) = 0) Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BH.LoBndZ(LookNum)) Then
														HarmCount += 1
														RejectLo(SimNum) = 1
													End If
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundLoPlot(LookNum) = HarmCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundLoPlot(LookNum), _percentFormat)
								Else
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										HarmCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BH.HiBndZ(LookNum)) Then
													HarmCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If RejectLo(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BH.HiBndZ(LookNum)) Then
														HarmCount += 1
														RejectLo(SimNum) = 1
													End If
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundLoPlot(LookNum) = HarmCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundLoPlot(LookNum), _percentFormat)
								End If
							End With
							AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)
						Case 4
							With _looks(R)
								If (_looks(0).AlternativeHypo = 2) Then
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												' When BFE.Binding is 0, a futility crossing marks
												' the replicate just as efficacy does, so it drops
												' out of later looks. Otherwise futility is counted
												' at every look it is crossed, even for replicates
												' already marked, and does not block later efficacy
												' counts.
												If (_looks(0).BFE.Binding = 0) Then
													If Reject(SimNum) = 0 Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
													End If
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
								Else
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If (_looks(0).BFE.Binding = 0) Then
													If Reject(SimNum) = 0 Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
													End If
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
								End If
							End With
							AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)
						Case 5, 6
							With _looks(R)
								If (_looks(0).GSDesign = 5) Then
									_looks(0).AlternativeHypo = 2
								End If
								If (_looks(0).AlternativeHypo = 2) Then
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _caption)
									_cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNum)), _caption)
									_cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										HarmCount = 0
										FutHarmCount = 0
										' Each look pairs efficacy with futility, and harm with
										' the second futility bound. Within a pair the first bound
										' takes precedence, but the two pairs are tested
										' independently.
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
													FutCount += 1
												End If
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BH.LoBndZ(LookNum)) Then
													HarmCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
													FutHarmCount += 1
												End If
											Next
										Else
											' Efficacy is tested first, then harm, and each marks
											' the replicate. A replicate caught by either skips
											' the futility tests at this look and every later one.
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BH.LoBndZ(LookNum)) Then
														HarmCount += 1
														Reject(SimNum) = 1
													End If
												End If
												' Futility handling depends on the two Binding
												' flags. When both are 0, only a replicate beyond
												' both futility bounds is counted, in both columns,
												' and then marked.
												If Reject(SimNum) = 0 Then
													If (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutCount += 1
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													ElseIf (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													ElseIf (_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													Else
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													End If
												End If
											Next
										End If
										' All four fractions share the same denominator, so under
										' sequential counting, efficacy plus harm over all looks
										' cannot exceed 1.
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
										BoundLoPlot(LookNum) = HarmCount / _simulationCount
										BoundFutLoPlot(LookNum) = FutHarmCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
									_cells(9) = FormatValue(LookNum, R, BoundLoPlot(LookNum), _percentFormat)
									_cells(11) = FormatValue(LookNum, R, BoundFutLoPlot(LookNum), _percentFormat)
								Else
									' Mirror of the branch above for other AlternativeHypo values:
									' efficacy below BE.LoBndZ, harm above BH.HiBndZ, futility
									' above BFE.HiBndZ, and the second futility bound below
									' BFH.LoBndZ.
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _caption)
									_cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNum)), _caption)
									_cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										HarmCount = 0
										FutHarmCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
													FutCount += 1
												End If
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BH.HiBndZ(LookNum)) Then
													HarmCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
													FutHarmCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BH.HiBndZ(LookNum)) Then
														HarmCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutCount += 1
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													ElseIf (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													ElseIf (_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													Else
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													End If
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
										BoundLoPlot(LookNum) = HarmCount / _simulationCount
										BoundFutLoPlot(LookNum) = FutHarmCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
									_cells(9) = FormatValue(LookNum, R, BoundLoPlot(LookNum), _percentFormat)
									_cells(11) = FormatValue(LookNum, R, BoundFutLoPlot(LookNum), _percentFormat)
								End If
							End With
							' Four-boundary rows fill twelve cells, even slots 4 to 10 for bounds
							' and odd slots 5 to 11 for fractions, written through
							' WriteFormattedValues.
							AutoReportModule.WriteFormattedValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _cells(9), 0, _cells(10), 0, _cells(11), 0, _report, "", 0)
						' GSDesign 7 repeats the GSDesign 4 headings, bound choice and counting
						' rules line for line.
						Case 7
							With _looks(R)
								If (_looks(0).AlternativeHypo = 2) Then
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If (_looks(0).BFE.Binding = 0) Then
													If Reject(SimNum) = 0 Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
													End If
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
								Else
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If (_looks(0).BFE.Binding = 0) Then
													If Reject(SimNum) = 0 Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
													End If
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
													FutCount += 1
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
								End If
							End With
							AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)
						' GSDesign 8 and 9 repeat the 5 and 6 logic; 8 sets AlternativeHypo to 2
						' as 5 does.
						Case 8, 9
							With _looks(R)
								If (_looks(0).GSDesign = 8) Then
									_looks(0).AlternativeHypo = 2
								End If
								If (_looks(0).AlternativeHypo = 2) Then
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _caption)
									_cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNum)), _caption)
									_cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										HarmCount = 0
										FutHarmCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
													FutCount += 1
												End If
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BH.LoBndZ(LookNum)) Then
													HarmCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
													FutHarmCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BE.HiBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BH.LoBndZ(LookNum)) Then
														HarmCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutCount += 1
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													ElseIf (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													ElseIf (_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													Else
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFE.LoBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFH.HiBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													End If
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
										BoundLoPlot(LookNum) = HarmCount / _simulationCount
										BoundFutLoPlot(LookNum) = FutHarmCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
									_cells(9) = FormatValue(LookNum, R, BoundLoPlot(LookNum), _percentFormat)
									_cells(11) = FormatValue(LookNum, R, BoundFutLoPlot(LookNum), _percentFormat)
								Else
									_cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _caption)
									_cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _caption)
									_cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNum)), _caption)
									_cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(LookNum)), _caption)
									If (LookNum > R) Then
										EffCount = 0
										FutCount = 0
										HarmCount = 0
										FutHarmCount = 0
										If (_groupIndex = 1) Then
											For SimNum = 1 To _simulationCount
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
													EffCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
													FutCount += 1
												End If
												If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BH.HiBndZ(LookNum)) Then
													HarmCount += 1
												ElseIf (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
													FutHarmCount += 1
												End If
											Next
										Else
											For SimNum = 1 To _simulationCount
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BE.LoBndZ(LookNum)) Then
														EffCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BH.HiBndZ(LookNum)) Then
														HarmCount += 1
														Reject(SimNum) = 1
													End If
												End If
												If Reject(SimNum) = 0 Then
													If (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutCount += 1
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													ElseIf (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutCount += 1
															Reject(SimNum) = 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													ElseIf (_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0) Then
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum) And PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutHarmCount += 1
															Reject(SimNum) = 1
														End If
													Else
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) > .BFE.HiBndZ(LookNum)) Then
															FutCount += 1
														End If
														If (PowerSumTemp(DelNum, LookNum - R, SimNum) < .BFH.LoBndZ(LookNum)) Then
															FutHarmCount += 1
														End If
													End If
												End If
											Next
										End If
										BoundHiPlot(LookNum) = EffCount / _simulationCount
										BoundFutPlot(LookNum) = FutCount / _simulationCount
										BoundLoPlot(LookNum) = HarmCount / _simulationCount
										BoundFutLoPlot(LookNum) = FutHarmCount / _simulationCount
									End If
									_cells(5) = FormatValue(LookNum, R, BoundHiPlot(LookNum), _percentFormat)
									_cells(7) = FormatValue(LookNum, R, BoundFutPlot(LookNum), _percentFormat)
									_cells(9) = FormatValue(LookNum, R, BoundLoPlot(LookNum), _percentFormat)
									_cells(11) = FormatValue(LookNum, R, BoundFutLoPlot(LookNum), _percentFormat)
								End If
							End With
							AutoReportModule.WriteFormattedValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _cells(9), 0, _cells(10), 0, _cells(11), 0, _report, "", 0)
					End Select
				Next LookNum

				If (R < LookCount) Then
					' Footer note under the crossing table of a projection.
					AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _report, 0)
				ElseIf (R = LookCount And LookCount = _finalRow) Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _report, 0)
				End If
				' Closes the first table with fixed layout arguments. The same call closes the
				' second table and each block of the no-simulation path.
				AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

				' Second table for the same setting. It restarts R2 and HeaderFlag with the same
				' heading-once rule, so R2 ends at LookCount here.
				HeaderFlag = 0
				R2 = 0
				For LookNum = 1 To LookCount
					If (R2 = 0 Or HeaderFlag = 0) Then
						HeaderFlag = 1
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1132646) & ListSamples.FormatNumberValue(_looks(R).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)
						If (DelNum = 2) Then
							If (R > 0) Then
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, ListSamples.FormatNumberValue(_looks(R).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, ListSamples.FormatNumberValue(_looks(R).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(R).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report, 3)
							Else
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
							End If
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
						End If
						' Three heading rows: the group label, then the second label row, then the
						' column names for look, sizes, statistic, the two event columns and time.
						AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1139222), 0, _report)
						AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1139289), 0, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1139212), 0, StringTable.ReadString(1139217), 0, StringTable.ReadString(193483), 0, _report)
					End If
					R2 += 1
					If (R = LookCount And LookNum = LookCount And LookCount = _finalRow) Then
						OverallStr = StringTable.ReadString(195739)
					Else
						OverallStr = ""
					End If
					_cells = New Object(20) {}
					With _looks(R)
						' Projected looks get prefix entries: UnitsStr on sizes and time,
						' UnitsStr2 on the event columns.
						If (LookNum > R) Then
							UnitsStr = StringTable.ReadString(195739)
							UnitsStr2 = StringTable.ReadString(976413)
						Else
							UnitsStr = ""
							UnitsStr2 = ""
						End If
						_cells(0) = LookNum.ToString()
						' Observed looks print N1, N2 and the recorded event counts of _looks(R),
						' formatted with string table entry 560651. Projected looks print N1 and
						' N2 in _nFormat, a blank statistic, and the replicate means.
						If (LookNum <= R) Then
							_cells(1) = UnitsStr & ListSamples.FormatNumberValue(.N1(LookNum), StringTable.ReadString(560651))
							_cells(2) = UnitsStr & ListSamples.FormatNumberValue(.N2(LookNum), StringTable.ReadString(560651))
							If (.Z <> -1.7E+308) Then
								_cells(3) = ListSamples.FormatNumberValue(_looks(LookNum).Z, _headerText)
							End If
							_cells(4) = UnitsStr2 & ListSamples.FormatNumberValue(.EventCount1(LookNum), StringTable.ReadString(560651))
							_cells(5) = UnitsStr2 & ListSamples.FormatNumberValue(.EventCount2(LookNum), StringTable.ReadString(560651))
						Else
							_cells(1) = UnitsStr & ListSamples.FormatNumberValue(.N1(LookNum), _nFormat)
							_cells(2) = UnitsStr & ListSamples.FormatNumberValue(.N2(LookNum), _nFormat)
							_cells(3) = ""
							' Offset LookNum - R picks the remaining look. With R = 1, look 3
							' reads offset 2: the mean over all replicates of this setting of the
							' Z1Lower values from the look-3 call.
							_cells(4) = UnitsStr2 & ListSamples.FormatNumberValue(Delta1Sum(DelNum, LookNum - R), StringTable.ReadString(1132728))
							_cells(5) = UnitsStr2 & ListSamples.FormatNumberValue(Delta2Sum(DelNum, LookNum - R), StringTable.ReadString(1132728))
						End If
						' Time of each look comes from _looks(R).TimeVal, with the prefix only on
						' projected looks.
						_cells(6) = UnitsStr & ListSamples.FormatNumberValue(.TimeVal(LookNum), _nFormat)
					End With
					AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)
				Next LookNum

				If (R < LookCount) Then
					' Two footer notes under the projected sample-size table.
					AutoReportModule.AddFooterText(StringTable.ReadString(1132755), 0, _report, 0)
					AutoReportModule.AddFooterText(StringTable.ReadString(1132945), 0, _report, 0)
				ElseIf (R = LookCount And LookCount = _finalRow) Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1132988), 0, _report, 0)
				End If
				AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next DelNum
		Else
			' No looks remain, so nothing is simulated and each enabled setting gets a heading
			' block with no table rows.
			dInt1 = 0
			For DelNum = 1 To _looks(0).NumDels
				If (DelNum = 1 And _looks(0).DelDesignFlag = 0) Then Continue For
				If (DelNum = 2 And _looks(0).DelDataFlag = 0) Then Continue For
				HeaderFlag = 0
				' HeaderFlag and R2 are reset just before the test, so the heading is always
				' written. R2 leaves this method as 1 whenever a setting runs here.
				R2 = 0
				If (R2 = 0 Or HeaderFlag = 0) Then
					HeaderFlag = 1
					If (DelNum = 2) Then
						' Setting 2 titles the block with the difference of the observed arm means
						' at the final look, appended directly to the title string with no number
						' format.
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & (_looks(LookCount).M1.Mean - _looks(LookCount).M2.Mean), 0, _report)
					Else
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & _looks(R).Del(DelNum).Delta, 0, _report)
					End If
					' The simulation-count line carries a fixed string table entry instead of a
					' number, since no replicates ran.
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
					If (DelNum = 2) Then
						' Setting 2 reports the observed means at the final look and their
						' difference. Other settings report the stored M1, M2 and Delta.
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(LookCount).M1.Mean, 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(LookCount).M2.Mean, 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(LookCount).M1.Mean - _looks(LookCount).M2.Mean, 0, _report, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
					End If
				End If
				R2 += 1
				AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
				' After a blank line, a closing note is written and the block is closed with the
				' shared layout call.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _report, 3)
				AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Next DelNum
		End If

	End Sub
End Class
End Namespace
