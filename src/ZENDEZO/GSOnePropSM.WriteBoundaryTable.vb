' Builds one table of group-sequential boundaries for look jj and appends it to the shared
' _outputBuffer through AutoReportModule calls. A title and heading block is written first, with
' columns chosen by _looks(0).GSDesign. One row follows for each look from 1 to _lookCount,
' holding the look number, the observed Z, boundary values from look jj's BE, BH, BFE and BFH
' sets, the information proportion and a decision message. Design settings are read from
' _looks(0), observed Z values from _looks(j), and every boundary from _looks(jj). Designs 2, 5
' and 8 also write AlternativeHypo = 2 into _looks(0), and that change remains after the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM
	''' <summary>
	''' lcPCnt is reset to zero and incremented once per row, so on return it equals _lookCount. If
	''' _lookCount is below 1 the loop does not run, no header or rows are written and lcPCnt stays
	''' 0, but the footer test and the final layout call still run.
	''' </summary>
	Private Sub WriteBoundaryTable(ByVal jj As Integer, ByRef lcPCnt As Integer)
		Dim RowTrk As String
		' Ruler filled by SetTabs or SetNineTabs and then pushed to the buffer by
		' ApplyRulerJustifications. It is only set inside the header branch, before any row is
		' appended.
		Dim TempGS As Reporting2.RulerType
		Dim Mess1 As String
		Dim i, j As Integer
		' i records that the header has been written. Because lcPCnt also starts at zero, the
		' header test is true on the first pass only.
		i = 0
		lcPCnt = 0
		' Entry 0 of look jj's cumulative lower spending is cleared before anything is written.
		_looks(jj).BE.LoSpentCum(0) = 0
		For j = 1 To _lookCount
			' i is set here and lcPCnt is raised at the end of every pass, so after the first
			' iteration both are nonzero and the title and headings appear once above all rows.
			If (lcPCnt = 0 Or i = 0) Then
				i = 1
				AutoReportModule.SetReportTitleOnly(ResourceStrings.GetString(1127147) & jj.ToString(), 0, _outputBuffer)
				' The header lines give InfoMaxVal of look jj, formatted with _infoFormat,
				' followed by look 0's alternative-hypothesis text and NIM, and then the binding
				' rules.
				AutoReportModule.AppendFormattedNumber(ResourceStrings.GetString(1119230), 0, ListSamples.FormatNumberValue(_looks(jj).InfoMaxVal(jj), _infoFormat), 0, _outputBuffer, 3)
				AutoReportModule.AppendFormattedNumber(ResourceStrings.GetString(1118624), 0, _looks(0).AltHypoStr, 0, _outputBuffer, 3)
				AutoReportModule.AppendFormattedNumber(ResourceStrings.GetString(734634), 0, _looks(0).NIM, 0, _outputBuffer, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), _outputBuffer)
				' The column set follows GSDesign. Design 1 has one boundary column, 2 and 3 add
				' BH, 4 and 7 add BFE, and 5, 6, 8 and 9 show BE, BFE, BH and BFH. The tab stops
				' and heading labels here must match the number of cells appended for the same
				' design in the row section below.
				Select Case _looks(0).GSDesign
					Case 1
						' The count 7 is followed by seven stop positions and then seven flags,
						' one per column of the five-cell design 1 rows.
						AutoReportModule.SetTabs(TempGS, 7L, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)

						AutoReportModule.ApplyRulerJustifications(TempGS, _outputBuffer)
						AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(184868), 0, ResourceStrings.GetString(193437), 0 _
									, _outputBuffer)
						AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(905604), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputBuffer)
					Case 2, 3
						' The forced value is written into the shared look-0 record before any row
						' reads it, so every row of this table and any later reader of _looks(0)
						' see side 2. Design 3 keeps whatever AlternativeHypo already held.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119351), 0, "", 0, ResourceStrings.GetString(193437), 0 _
									, _outputBuffer)
						' The count 9 is followed by nine positions and nine flags. This layout is
						' shared with designs 4 and 7.
						AutoReportModule.SetNineTabs(TempGS, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

						AutoReportModule.ApplyRulerJustifications(TempGS, _outputBuffer)
						AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(1119388), 0, ResourceStrings.GetString(1119409), 0 _
									, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputBuffer)
					Case 4
						AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119351), 0, "", 0, ResourceStrings.GetString(193437), 0 _
									, _outputBuffer)
						AutoReportModule.SetNineTabs(TempGS, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

						AutoReportModule.ApplyRulerJustifications(TempGS, _outputBuffer)
						AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(184868), 0, ResourceStrings.GetString(184912), 0 _
									, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0, _outputBuffer)
					Case 5, 6
						' Same override as for design 2, applied to design 5 only. Design 6 keeps
						' the caller's AlternativeHypo.
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
						' These designs write three heading rows: a spanning line, a line whose
						' two group labels swap places depending on AlternativeHypo, and the
						' column names.
						AutoReportModule.Invoke("", 0, "", 0, ResourceStrings.GetString(1119430), 0, _outputBuffer)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputBuffer)
						Else
							AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputBuffer)
						End If

						' Wider, evenly spaced stops for the eight-cell rows of these designs,
						' with six flags set instead of four.
						AutoReportModule.SetNineTabs(TempGS, 9L, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)

						AutoReportModule.ApplyRulerJustifications(TempGS, _outputBuffer)
						AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(1119388), 0, ResourceStrings.GetString(1119569), 0 _
									, ResourceStrings.GetString(1119409), 0, ResourceStrings.GetString(1119590), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0 _
									, _outputBuffer)
					Case 7
						AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119351), 0, "", 0, ResourceStrings.GetString(193437), 0 _
									, _outputBuffer)
						AutoReportModule.SetNineTabs(TempGS, 9L, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)

						AutoReportModule.ApplyRulerJustifications(TempGS, _outputBuffer)
						AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(184868), 0, ResourceStrings.GetString(184912), 0 _
									, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0 _
									, _outputBuffer)
					Case 8, 9
						If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, "", 0, ResourceStrings.GetString(1119430), 0, _outputBuffer)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputBuffer)
						Else
							AutoReportModule.Invoke("", 0, ResourceStrings.GetString(585205), 0, ResourceStrings.GetString(1119518), 0, "", 0, ResourceStrings.GetString(1119467), 0, "", 0, ResourceStrings.GetString(193437), 0, _outputBuffer)
						End If

						AutoReportModule.SetNineTabs(TempGS, 9L, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)

						AutoReportModule.ApplyRulerJustifications(TempGS, _outputBuffer)
						AutoReportModule.Invoke(ResourceStrings.GetString(193426), 0, ResourceStrings.GetString(294819), 0, ResourceStrings.GetString(1119388), 0, ResourceStrings.GetString(1119569), 0 _
									, ResourceStrings.GetString(1119409), 0, ResourceStrings.GetString(1119590), 0, ResourceStrings.GetString(230634), 0, ResourceStrings.GetString(831137), 0 _
									, _outputBuffer)
				End Select
			End If
			' Counted before the row is written. From the second pass on, this keeps the header
			' test false.
			lcPCnt += 1
			' The marker is used only on the last row of the last look's table, and only when
			' _lookCount equals InterimLook. It is prefixed to the information-proportion cell.
			If jj = _lookCount And j = _lookCount And _lookCount = InterimLook Then
				RowTrk = ResourceStrings.GetString(195739)
			Else
				RowTrk = ""
			End If
			' A fresh 21-slot array is created for each row, so any cell left unset, such as a
			' skipped Z, is Nothing instead of a value carried over from the previous row.
			_rowValues = New Object(20) {}
			' Each design fills its cells in column order and passes exactly that many to
			' AppendValues: 5 for design 1, 6 for designs 2, 3, 4 and 7, and 8 for designs 5, 6, 8
			' and 9.
			Select Case _looks(0).GSDesign
				Case 1
					_rowValues(0) = j.ToString
					' -1.7E+308 marks a missing Z. The test reads look jj's Z while the cell shows
					' look j's Z, so when look jj has no Z, the Z cell stays empty on every row.
					If _looks(jj).Z <> -1.7E+308 Then
						_rowValues(1) = ListSamples.FormatNumberValue(_looks(j).Z, NoteText)
					End If
					' With AlternativeHypo 2 the BE bound shown is HiBndZ and crossing means Z
					' above it. Otherwise LoBndZ is shown and crossing means Z below it.
					If _looks(0).AlternativeHypo = 2 Then
						' Every bound comes from look jj's set at index j, passes through
						' TenToMissing, and is formatted with LegendText.
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.HiBndZ(j)), LegendText)
					Else
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.LoBndZ(j)), LegendText)
					End If
					_rowValues(3) = RowTrk & ListSamples.FormatNumberValue(_looks(jj).InfoPropsAct(j), _propsActFormat)
					' Default message, cleared when Z is missing and replaced when Z crosses the
					' bound. Example: with AlternativeHypo 2, HiBndZ 2.1 and Z 2.4, the crossing
					' text is used; with Z 1.8 the default stays.
					Mess1 = ResourceStrings.GetString(1119611)
					If _looks(j).Z = -1.7E+308 Then
						Mess1 = ""
					Else
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119628)
							End If
						Else
							If _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119628)
							End If
						End If
					End If
					_rowValues(4) = Mess1
					' Looks after jj show their bounds and information but no outcome, so their Z
					' and message cells are blanked after being computed.
					If jj < j Then
						_rowValues(1) = ""
						_rowValues(4) = ""
					End If
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _outputBuffer, "", 0)
				Case 2, 3
					_rowValues(0) = j.ToString
					If _looks(jj).Z <> -1.7E+308 Then
						_rowValues(1) = ListSamples.FormatNumberValue(_looks(j).Z, NoteText)
					End If
					' The design-2 override is repeated here, before each row's side is chosen.
					If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
					' BE and BH sit on opposite sides. With AlternativeHypo 2, BE uses HiBndZ and
					' BH uses LoBndZ; otherwise BE uses LoBndZ and BH uses HiBndZ.
					If _looks(0).AlternativeHypo = 2 Then
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.HiBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BH.LoBndZ(j)), LegendText)
					Else
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.LoBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BH.HiBndZ(j)), LegendText)
					End If
					_rowValues(4) = RowTrk & ListSamples.FormatNumberValue(_looks(jj).InfoPropsAct(j), _propsActFormat)
					Mess1 = ResourceStrings.GetString(1119611)
					If _looks(j).Z = -1.7E+308 Then
						Mess1 = ""
					Else
						' BE is tested before BH, and only one of the two messages can apply. A Z
						' lying between the two bounds keeps the default text.
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119679)
							ElseIf _looks(j).Z < _looks(jj).BH.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119716)
							End If
						Else
							If _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119679)
							ElseIf _looks(j).Z > _looks(jj).BH.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119716)
							End If
						End If
					End If
					' The message moves to the sixth cell because the extra bound column occupies
					' cell 3.
					_rowValues(5) = Mess1
					If jj < j Then
						_rowValues(1) = ""
						_rowValues(5) = ""
					End If
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
				Case 4
					_rowValues(0) = j.ToString
					If _looks(jj).Z <> -1.7E+308 Then
						_rowValues(1) = ListSamples.FormatNumberValue(_looks(j).Z, NoteText)
					End If
					' BFE takes the opposite-side role that BH has in designs 2 and 3, and it has
					' its own pair of message strings.
					If _looks(0).AlternativeHypo = 2 Then
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.HiBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.LoBndZ(j)), LegendText)
					Else
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.LoBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.HiBndZ(j)), LegendText)
					End If
					_rowValues(4) = RowTrk & ListSamples.FormatNumberValue(_looks(jj).InfoPropsAct(j), _propsActFormat)
					Mess1 = ResourceStrings.GetString(1119611)
					If _looks(j).Z = -1.7E+308 Then
						Mess1 = ""
					Else
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119753)
							ElseIf _looks(j).Z < _looks(jj).BFE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119786)
							End If
						Else
							If _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119753)
							ElseIf _looks(j).Z > _looks(jj).BFE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119786)
							End If
						End If
					End If
					_rowValues(5) = Mess1
					If jj < j Then
						_rowValues(1) = ""
						_rowValues(5) = ""
					End If
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
				Case 5, 6
					_rowValues(0) = j.ToString
					If _looks(jj).Z <> -1.7E+308 Then
						_rowValues(1) = ListSamples.FormatNumberValue(_looks(j).Z, NoteText)
					End If
					' Design 5 forces side 2 again before the four bounds are chosen.
					If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
					' With AlternativeHypo 2, BE and BFH use upper bounds while BFE and BH use
					' lower ones. The other setting mirrors every side.
					If _looks(0).AlternativeHypo = 2 Then
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.HiBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.LoBndZ(j)), LegendText)
						_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BH.LoBndZ(j)), LegendText)
						_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFH.HiBndZ(j)), LegendText)
					Else
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.LoBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.HiBndZ(j)), LegendText)
						_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BH.HiBndZ(j)), LegendText)
						_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFH.LoBndZ(j)), LegendText)
					End If
					_rowValues(6) = RowTrk & ListSamples.FormatNumberValue(_looks(jj).InfoPropsAct(j), _propsActFormat)
					Mess1 = ResourceStrings.GetString(1119611)
					If _looks(j).Z = -1.7E+308 Then
						Mess1 = ""
					Else
						' The first matching branch wins. A Z past BFH is classed by BE, then by
						' BFE; a Z past BFE is classed by BH; otherwise BH alone and then BE alone
						' are tested. Example with BFH.Hi 1.0, BE.Hi 2.2, BFE.Lo -1.0 and BH.Lo
						' -2.0: Z 2.5 gives the first text, Z 1.5 the third, Z -2.5 the fourth,
						' and Z -0.5 keeps the default.
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(j).Z > _looks(jj).BFH.HiBndZ(j) Then
								If _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119819)
								ElseIf _looks(j).Z < _looks(jj).BFE.LoBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119866)
								Else
									Mess1 = ResourceStrings.GetString(1119913)
								End If
							ElseIf _looks(j).Z < _looks(jj).BFE.LoBndZ(j) Then
								If _looks(j).Z < _looks(jj).BH.LoBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119950)
								Else
									Mess1 = ResourceStrings.GetString(1119997)
								End If
							ElseIf _looks(j).Z < _looks(jj).BH.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119716)
							ElseIf _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119679)
							End If
						Else
							' Mirror of the tree above, with every comparison reversed and the Lo
							' and Hi bounds swapped.
							If _looks(j).Z < _looks(jj).BFH.LoBndZ(j) Then
								If _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119819)
								ElseIf _looks(j).Z > _looks(jj).BFE.HiBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119866)
								Else
									Mess1 = ResourceStrings.GetString(1119913)
								End If
							ElseIf _looks(j).Z > _looks(jj).BFE.HiBndZ(j) Then
								If _looks(j).Z > _looks(jj).BH.HiBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119950)
								Else
									Mess1 = ResourceStrings.GetString(1119997)
								End If
							ElseIf _looks(j).Z > _looks(jj).BH.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119716)
							ElseIf _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119679)
							End If
						End If
					End If
					' The message is the eighth cell, after the four bounds and the information
					' proportion, and it is blanked with Z for looks after jj.
					_rowValues(7) = Mess1
					If jj < j Then
						_rowValues(1) = ""
						_rowValues(7) = ""
					End If
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
				' Design 7 fills the same cells with the same BE and BFE message logic as design
				' 4, without any override of AlternativeHypo.
				Case 7
					_rowValues(0) = j.ToString
					If _looks(jj).Z <> -1.7E+308 Then
						_rowValues(1) = ListSamples.FormatNumberValue(_looks(j).Z, NoteText)
					End If
					If _looks(0).AlternativeHypo = 2 Then
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.HiBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.LoBndZ(j)), LegendText)
					Else
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.LoBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.HiBndZ(j)), LegendText)
					End If
					_rowValues(4) = RowTrk & ListSamples.FormatNumberValue(_looks(jj).InfoPropsAct(j), _propsActFormat)
					Mess1 = ResourceStrings.GetString(1119611)
					If _looks(j).Z = -1.7E+308 Then
						Mess1 = ""
					Else
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119753)
							ElseIf _looks(j).Z < _looks(jj).BFE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119786)
							End If
						Else
							If _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119753)
							ElseIf _looks(j).Z > _looks(jj).BFE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119786)
							End If
						End If
					End If
					_rowValues(5) = Mess1
					If jj < j Then
						_rowValues(1) = ""
						_rowValues(5) = ""
					End If
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
				' Cells and decision tree match designs 5 and 6, with design 8 forcing
				' AlternativeHypo to 2.
				Case 8, 9
					_rowValues(0) = j.ToString
					If _looks(jj).Z <> -1.7E+308 Then
						_rowValues(1) = ListSamples.FormatNumberValue(_looks(j).Z, NoteText)
					End If
					If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
					If _looks(0).AlternativeHypo = 2 Then
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.HiBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.LoBndZ(j)), LegendText)
						_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BH.LoBndZ(j)), LegendText)
						_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFH.HiBndZ(j)), LegendText)
					Else
						_rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BE.LoBndZ(j)), LegendText)
						_rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFE.HiBndZ(j)), LegendText)
						_rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BH.HiBndZ(j)), LegendText)
						_rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(_looks(jj).BFH.LoBndZ(j)), LegendText)
					End If
					_rowValues(6) = RowTrk & ListSamples.FormatNumberValue(_looks(jj).InfoPropsAct(j), _propsActFormat)
					Mess1 = ResourceStrings.GetString(1119611)
					If _looks(j).Z = -1.7E+308 Then
						Mess1 = ""
					Else
						If _looks(0).AlternativeHypo = 2 Then
							If _looks(j).Z > _looks(jj).BFH.HiBndZ(j) Then
								If _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119819)
								ElseIf _looks(j).Z < _looks(jj).BFE.LoBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119866)
								Else
									Mess1 = ResourceStrings.GetString(1119913)
								End If
							ElseIf _looks(j).Z < _looks(jj).BFE.LoBndZ(j) Then
								If _looks(j).Z < _looks(jj).BH.LoBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119950)
								Else
									Mess1 = ResourceStrings.GetString(1119997)
								End If
							ElseIf _looks(j).Z < _looks(jj).BH.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119716)
							ElseIf _looks(j).Z > _looks(jj).BE.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119679)
							End If
						Else
							If _looks(j).Z < _looks(jj).BFH.LoBndZ(j) Then
								If _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119819)
								ElseIf _looks(j).Z > _looks(jj).BFE.HiBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119866)
								Else
									Mess1 = ResourceStrings.GetString(1119913)
								End If
							ElseIf _looks(j).Z > _looks(jj).BFE.HiBndZ(j) Then
								If _looks(j).Z > _looks(jj).BH.HiBndZ(j) Then
									Mess1 = ResourceStrings.GetString(1119950)
								Else
									Mess1 = ResourceStrings.GetString(1119997)
								End If
							ElseIf _looks(j).Z > _looks(jj).BH.HiBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119716)
							ElseIf _looks(j).Z < _looks(jj).BE.LoBndZ(j) Then
								Mess1 = ResourceStrings.GetString(1119679)
							End If
						End If
					End If
					_rowValues(7) = Mess1
					If jj < j Then
						_rowValues(1) = ""
						_rowValues(7) = ""
					End If
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
			End Select
		Next j
		' The footer uses the same condition as the row marker, minus the row test, so the marker
		' and footer appear together. It shows InfoVal(_lookCount) of the last look divided by
		' that of look 0. For example, 0.9 over 1.0 prints 0.9 in _propsActFormat.
		If jj = _lookCount And _lookCount = InterimLook Then
			AutoReportModule.AddFooterText(ResourceStrings.GetString(1120034) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat) & ResourceStrings.GetString(201514), 0, _outputBuffer, 0)
		End If

		' Runs last, once per call, over the buffer that now holds the finished table and any
		' footer.
		AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
			1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
End Class
End Namespace
