' Writes the boundary table for one analysis look, with one row per stage from 1 to MaxStageIndex,
' into _report. On the first pass it writes a title, the maximum information value, the
' alternative-hypothesis text, the binding rules, and a tab ruler with column headings chosen by
' _looks(0).GSDesign. Each row converts the stored Z boundaries of look ispan to t with
' ConvertZtoT, using that stage's df, and formats them. It adds the information proportion and
' compares the stage statistic with the boundaries to pick a decision string. After the loop, a
' footer with an information ratio is written only at the final look, and a keep-together layout
' is applied. The method also writes to shared state: it zeroes LoSpentCum(0) and, for designs 2,
' 5 and 8, sets _looks(0).AlternativeHypo to 2.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT
	''' <summary>
	''' ispan picks which look's boundaries, df and information are printed. row is reset to 0 and
	''' goes up by one per stage, so the caller gets back the number of rows written, which is
	''' MaxStageIndex when that is at least 1 and 0 otherwise.
	''' </summary>
	Private Sub WriteBoundaryReport(ByVal ispan As Integer, ByRef row As Integer)
		Dim i As Integer
		Dim TestStr, ValTest As String
		Dim gsBoundaries As Reporting2.RulerType
		row = 0
		Dim headerDone As Integer = 0
		' Seeds entry 0 of this look's cumulative low-side spending with zero; nothing later in
		' this method reads it.
		_looks(ispan).BE.LoSpentCum(0) = 0.0R
		Dim APCols() As Integer = {0}
		' When MaxStageIndex is below 1 the loop body never runs, so no title or headings are
		' written, but the footer check and the layout call below still run.
		For i = 1 To MaxStageIndex
			' Both conditions hold only on the first iteration, because row is incremented and
			' headerDone set to 1 during that pass, so the header block is written once per call.
			If row = 0 Or headerDone = 0 Then
				headerDone = 1
				' The title is a table string with the look index appended, so each look's table
				' is labelled separately.
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1119271) & ispan.ToString, 0, _report)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(ispan).InfoMaxVal(ispan), MaxValFormat), 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), _report)
				' The design decides the table shape: design 1 has five data columns, designs 2,
				' 3, 4 and 7 have six, and designs 5, 6, 8 and 9 have eight. The ruler and
				' headings here must match the cells filled for the same design in the row Select
				' below.
				Select Case _looks(0).GSDesign
					Case 1
						' The first argument equals the number of stop positions that follow, and
						' each position is followed by its own flag in the same order. Changing
						' the column count means changing the count, the positions and the flags
						' together.
						AutoReportModule.SetTabs(gsBoundaries, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(gsBoundaries, _report)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 2, 3
						' Design 2 overwrites AlternativeHypo on the shared _looks(0), so the row
						' code below and anything run later see 2. Design 3 keeps whatever value
						' was already set.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.SetNineTabs(gsBoundaries, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(gsBoundaries, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.SetNineTabs(gsBoundaries, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(gsBoundaries, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 5, 6
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
						' The four-boundary designs get an extra heading line above the usual two.
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
						' The two group labels swap places with the test direction, so the
						' headings follow the same upper-first or lower-first order that the row
						' code uses for columns 2 to 5.
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						End If
						' Nine stops with tighter spacing than the six-column designs so that
						' eight columns fit; the flags mark six columns instead of four.
						AutoReportModule.SetNineTabs(gsBoundaries, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(gsBoundaries, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						AutoReportModule.SetNineTabs(gsBoundaries, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(gsBoundaries, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
					Case 8, 9
						If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
						' Designs 8 and 9 use the same headings and ruler as designs 5 and 6, with
						' design 8 forcing AlternativeHypo to 2 just as design 5 does.
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _report)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _report)
						End If
						AutoReportModule.SetNineTabs(gsBoundaries, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(gsBoundaries, _report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
				End Select
			End If
			row = row + 1

			' The prefix is added only to the last row of the last look, and only when
			' MaxStageIndex equals TopStageCount. For example, with MaxStageIndex = TopStageCount
			' = 4, it applies at ispan = 4, i = 4 and is empty for every row when ispan = 3.
			If ispan = MaxStageIndex And i = MaxStageIndex And MaxStageIndex = TopStageCount Then
				TestStr = StringTable.ReadString(195739)
			Else
				TestStr = ""
			End If
			' A fresh 21-slot buffer is made for each row, so cells from the previous row never
			' carry over; slots not assigned stay Nothing.
			RowBuffer = New Object(20) {}
			Select Case _looks(0).GSDesign

				Case 1
					RowBuffer(0) = i.ToString
					' -1.7E+308 marks a missing statistic. When look ispan holds it, column 1 is
					' left as Nothing; otherwise stage i's statistic is formatted.
					If _looks(ispan).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
					' With AlternativeHypo 2 the upper boundary (HiBndZ) is shown, otherwise the
					' lower one. Each value passes through TenToMissing before conversion to the t
					' scale with this stage's df.
					If _looks(0).AlternativeHypo = 2 Then
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					Else
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					End If
					RowBuffer(3) = TestStr & ListSamples.FormatNumberValue(_looks(ispan).InfoPropsAct(i), ValFormat)
					' The decision starts as the default table string, becomes empty when the
					' statistic is missing, and changes to the crossing string only when Z is
					' beyond the converted boundary. For example, with a converted upper bound of
					' 2.5, Z = 2.8 crosses and Z = 2.0 keeps the default.
					ValTest = StringTable.ReadString(1119611)
					If _looks(i).Z = -1.7E+308 Then
						ValTest = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						' Unlike the displayed cells, the comparisons convert the raw boundary
						' without TenToMissing.
						If _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then ValTest = StringTable.ReadString(1119628)
					ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
						ValTest = StringTable.ReadString(1119628)
					End If
					RowBuffer(4) = ValTest
					' Stages later than the current look keep their boundary and information cells
					' but have the observed statistic and the decision blanked.
					If ispan < i Then
						RowBuffer(1) = ""
						RowBuffer(4) = ""
					End If
					' Each cell is passed with a 0 beside it, and the cell count must match the
					' headings written for this design.
					AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, _report, "", 0)

				Case 2, 3
					RowBuffer(0) = i.ToString
					If _looks(ispan).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
					' This repeats the design-2 forcing on every row, so the direction is fixed
					' even if the header block set something else.
					If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
					If _looks(0).AlternativeHypo = 2 Then
						' Two boundary sets are shown: BE in column 2 and BH in column 3, each
						' taken from the side that matches the test direction.
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BH.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					Else
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BH.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					End If
					RowBuffer(4) = TestStr & ListSamples.FormatNumberValue(_looks(ispan).InfoPropsAct(i), ValFormat)
					ValTest = StringTable.ReadString(1119611)
					If _looks(i).Z = -1.7E+308 Then
						ValTest = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						' BE is checked first, so if Z lies beyond both boundaries, the BE string
						' wins because of the ElseIf.
						If _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119679)
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BH.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119716)
						End If
					Else
						' This mirrors the branch above for the other direction, with the
						' comparisons reversed and Lo and Hi swapped.
						If _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119679)
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BH.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119716)
						End If
					End If
					RowBuffer(5) = ValTest
					If ispan < i Then
						RowBuffer(1) = ""
						RowBuffer(5) = ""
					End If
					AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)

				Case 4
					RowBuffer(0) = i.ToString
					If _looks(ispan).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
					If _looks(0).AlternativeHypo = 2 Then
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					Else
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					End If
					RowBuffer(4) = TestStr & ListSamples.FormatNumberValue(_looks(ispan).InfoPropsAct(i), ValFormat)
					ValTest = StringTable.ReadString(1119611)
					If _looks(i).Z = -1.7E+308 Then
						ValTest = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						' Same pattern as designs 2 and 3, with BFE in place of BH and its own
						' pair of decision strings.
						If _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119753)
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BFE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119786)
						End If
					Else
						If _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119753)
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BFE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119786)
						End If
					End If
					RowBuffer(5) = ValTest
					If ispan < i Then
						RowBuffer(1) = ""
						RowBuffer(5) = ""
					End If
					AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)

				Case 5, 6
					RowBuffer(0) = i.ToString
					If _looks(ispan).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
					' Design 5 forces the upper-side direction in the same way as design 2.
					If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
					' Four boundary sets fill columns 2 to 5; the information proportion moves to
					' column 6 and the decision to column 7.
					If _looks(0).AlternativeHypo = 2 Then
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BH.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFH.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					Else
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BH.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFH.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					End If
					RowBuffer(6) = TestStr & ListSamples.FormatNumberValue(_looks(ispan).InfoPropsAct(i), ValFormat)
					ValTest = StringTable.ReadString(1119611)
					If _looks(i).Z = -1.7E+308 Then
						ValTest = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(i).Z > ConvertZtoT(_looks(ispan).BFH.HiBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119819)
							ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BFE.LoBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119866)
							Else
								ValTest = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BFE.LoBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z < ConvertZtoT(_looks(ispan).BH.LoBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119950)
							Else
								ValTest = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BH.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119716)
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119679)
						End If
					Else
						' This mirrors the upper-side tree with Lo and Hi swapped and every
						' comparison reversed, so the same decision strings mark the same regions
						' on the lower side.
						If _looks(i).Z < ConvertZtoT(_looks(ispan).BFH.LoBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119819)
							ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BFE.HiBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119866)
							Else
								ValTest = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BFE.HiBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z > ConvertZtoT(_looks(ispan).BH.HiBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119950)
							Else
								ValTest = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BH.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119716)
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119679)
						End If
					End If
					RowBuffer(7) = ValTest
					' Blanks the statistic in slot 1 and the decision in slot 7 for stages after
					' the current look.
					If ispan < i Then
						RowBuffer(1) = ""
						RowBuffer(7) = ""
					End If
					' Eight cells match the eight-column headings written for designs 5 and 6.
					AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, _report, "", 0)

				Case 7
					' Design 7 fills the same cells with the same decision rules as design 4,
					' using the BE and BFE boundaries.
					RowBuffer(0) = i.ToString
					If _looks(ispan).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
					If _looks(0).AlternativeHypo = 2 Then
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					Else
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					End If
					RowBuffer(4) = TestStr & ListSamples.FormatNumberValue(_looks(ispan).InfoPropsAct(i), ValFormat)
					ValTest = StringTable.ReadString(1119611)
					If _looks(i).Z = -1.7E+308 Then
						ValTest = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						If _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119753)
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BFE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119786)
						End If
					Else
						If _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119753)
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BFE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119786)
						End If
					End If
					RowBuffer(5) = ValTest
					If ispan < i Then
						RowBuffer(1) = ""
						RowBuffer(5) = ""
					End If
					AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)

				Case 8, 9
					' Designs 8 and 9 repeat the design 5 and 6 row logic exactly, including the
					' forcing of AlternativeHypo when the design is 8.
					RowBuffer(0) = i.ToString
					If _looks(ispan).Z <> -1.7E+308 Then RowBuffer(1) = ListSamples.FormatNumberValue(_looks(i).Z, _exportPath)
					If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

					If _looks(0).AlternativeHypo = 2 Then
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BH.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFH.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					Else
						RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BE.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFE.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BH.HiBndZ(i)), _looks(ispan).df(i)), _errorMessage)
						RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(_looks(ispan).BFH.LoBndZ(i)), _looks(ispan).df(i)), _errorMessage)
					End If
					RowBuffer(6) = TestStr & ListSamples.FormatNumberValue(_looks(ispan).InfoPropsAct(i), ValFormat)
					ValTest = StringTable.ReadString(1119611)
					If _looks(i).Z = -1.7E+308 Then
						ValTest = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						' The same nested classification on BFH first as in designs 5 and 6; the
						' order of the tests decides which string wins when Z is beyond more than
						' one boundary.
						If _looks(i).Z > ConvertZtoT(_looks(ispan).BFH.HiBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119819)
							ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BFE.LoBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119866)
							Else
								ValTest = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BFE.LoBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z < ConvertZtoT(_looks(ispan).BH.LoBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119950)
							Else
								ValTest = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BH.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119716)
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BE.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119679)
						End If
					Else
						' The lower-side mirror of the tree above, with the comparisons reversed.
						If _looks(i).Z < ConvertZtoT(_looks(ispan).BFH.LoBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119819)
							ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BFE.HiBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119866)
							Else
								ValTest = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BFE.HiBndZ(i), _looks(ispan).df(i)) Then
							If _looks(i).Z > ConvertZtoT(_looks(ispan).BH.HiBndZ(i), _looks(ispan).df(i)) Then
								ValTest = StringTable.ReadString(1119950)
							Else
								ValTest = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(i).Z > ConvertZtoT(_looks(ispan).BH.HiBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119716)
						ElseIf _looks(i).Z < ConvertZtoT(_looks(ispan).BE.LoBndZ(i), _looks(ispan).df(i)) Then
							ValTest = StringTable.ReadString(1119679)
						End If
					End If
					RowBuffer(7) = ValTest
					' Blanks the statistic and the decision for stages after the current look, as
					' in the other designs.
					If ispan < i Then
						RowBuffer(1) = ""
						RowBuffer(7) = ""
					End If
					AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, _report, "", 0)

			End Select

		Next i

		' The footer appears only under the same final-look condition as the test prefix. It shows
		' this look's information at the last stage divided by look 0's; for example, 105 over 100
		' prints 1.05 in ValFormat. A zero denominator gives Infinity or NaN under Double
		' division, not an exception.
		If ispan = MaxStageIndex And MaxStageIndex = TopStageCount Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(MaxStageIndex).InfoVal(MaxStageIndex) / _looks(0).InfoVal(MaxStageIndex), ValFormat) & StringTable.ReadString(201514), 0, _report, 0)
		End If

		' This runs on every call, even when no rows were written, so the block's layout settings
		' are always applied to _report.
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
