' Writes one table to _output for look d: a heading block, one row per look m from 1 to
' _lookCount, and a footer when d is the final, completed look. _looks(0).GSDesign picks the
' heading labels, the tab ruler, and which bound sets (BE, BH, BFE, BFH) appear in each row.
' _looks(0).AlternativeHypo picks between the HiBndZ and LoBndZ side of each set. Each row takes
' its bounds, df and information proportion from look d at index m, and its statistic from look m.
' Designs 2, 5 and 8 overwrite _looks(0).AlternativeHypo with 2, and that change stays after the
' method returns.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

	''' <summary>
	''' iext is reset to 0 and incremented once per row, so on return it holds the number of rows
	''' written. That is _lookCount, or 0 when _lookCount is below 1, in which case the heading is
	''' not written either. d is also compared with m to blank later rows, and with _lookCount to
	''' decide the prefix and the footer.
	''' </summary>
	Private Sub WriteLookRows(ByVal d As Integer, ByRef iext As Integer)

		Dim ty As Reporting2.RulerType
		iext = 0
		Dim priord As String
		Dim i As Integer = 0
		_looks(d).BE.LoSpentCum(0) = 0
		Dim m As Integer
		Dim Decision1, Decision23, Decision4, Decision56, Decision7, Decision89 As String
		Dim Nextl() As Integer = {0}

		For m = 1 To _lookCount
			' Both iext and i are 0 on entry and both become nonzero during the first pass, so the
			' heading block is written exactly once, before row 1. VB's Or evaluates both sides,
			' which does no harm here because neither side has side effects.
			If iext = 0 Or i = 0 Then
				i = 1
				' The title is a string table entry with d appended. The next lines add look d's
				' maximum information, formatted with _maxValFormat, then values taken from look 0
				' that apply to the whole table.
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1119271) & d.ToString(), 0, _output)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(d).InfoMaxVal(d), _maxValFormat), 0, _output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString(), 0, _output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), _output)
				' Each design branch writes one or two heading lines around a ruler set on ty and
				' applied to _output. The label count on the last heading line matches the cell
				' count the matching row branch passes to AppendValues: five for design 1, six for
				' 2, 3, 4 and 7, eight for 5, 6, 8 and 9. Change both Select blocks together.
				Select Case _looks(0).GSDesign
					Case 1
						' Design 1 builds a seven-stop ruler with SetTabs. Every other design
						' builds nine stops with SetNineTabs.
						AutoReportModule.SetTabs(ty, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ty, _output)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
					Case 2, 3
						' Design 2 is forced to AlternativeHypo 2 here and again in its row
						' branch, so it always takes the HiBndZ side for BE. Design 3 keeps
						' whatever value AlternativeHypo already had.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						AutoReportModule.SetNineTabs(ty, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ty, _output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						AutoReportModule.SetNineTabs(ty, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ty, _output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
					Case 5, 6
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						' These designs write an extra heading line first. The order of the two
						' labels on the next line flips with AlternativeHypo. The row cells keep
						' the same BE, BFE, BH, BFH order either way and only switch between
						' HiBndZ and LoBndZ.
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _output)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						End If
						' This ruler is spaced more tightly than the one for designs 2, 3, 4 and
						' 7, and sets more justification flags, because the matching rows carry
						' eight cells instead of six.
						AutoReportModule.SetNineTabs(ty, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ty, _output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						AutoReportModule.SetNineTabs(ty, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ty, _output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
					Case 8, 9
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _output)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, _output)
						End If
						AutoReportModule.SetNineTabs(ty, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ty, _output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
				End Select
			End If
			iext = iext + 1
			' priord prefixes the information proportion only on the last row of the table for the
			' last look, and only when _completedStages equals _lookCount. Example: with
			' _lookCount = 3, _completedStages = 3 and d = 3, row 3 gets the prefix. With
			' _completedStages = 2, no row gets it.
			If d = _lookCount And m = _lookCount And _lookCount = _completedStages Then
				priord = StringTable.ReadString(195739)
			Else
				priord = ""
			End If
			' ReDim without Preserve gives each row a fresh 21-cell buffer. Cells skipped by the Z
			' check below are then Nothing, not the previous row's text.
			ReDim _rowBuffer(20)
			Select Case _looks(0).GSDesign
				Case 1
					' Inside With _looks(d), every dotted member (bounds, df, InfoPropsAct) comes
					' from look d indexed by m. The statistic is read explicitly from _looks(m).Z.
					With _looks(d)
						_rowBuffer(0) = m.ToString()
						' When look d's own Z equals -1.7E+308, the statistic cell stays unset on
						' every row. Otherwise it is formatted with FootnoteText.
						If .Z <> -1.7E+308 Then
							_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
						End If
						' Design 1 shows a single bound: BE.HiBndZ when AlternativeHypo is 2,
						' BE.LoBndZ otherwise. TenToMissing is applied to it, and ConvertZtoT with
						' df(m) turns it into the value shown, formatted with LegendText.
						If _looks(0).AlternativeHypo = 2 Then
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(m)), .df(m)), LegendText)
						Else
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(m)), .df(m)), LegendText)
						End If
						_rowBuffer(3) = priord & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
						' The decision starts as the default entry and changes only when the
						' statistic crosses the bound: above it for AlternativeHypo 2, below it
						' otherwise. A statistic of -1.7E+308 gives an empty decision. The
						' comparison passes the raw bound to ConvertZtoT, not the TenToMissing
						' result used for display.
						Decision1 = StringTable.ReadString(1119611)
						If _looks(m).Z = -1.7E+308 Then
							Decision1 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
								Decision1 = StringTable.ReadString(1119628)
							End If
						ElseIf _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
							Decision1 = StringTable.ReadString(1119628)
						End If
						_rowBuffer(4) = Decision1
						' Rows for looks after d keep their bounds and information proportion, but
						' their statistic and decision cells are cleared.
						If d < m Then
							_rowBuffer(1) = ""
							_rowBuffer(4) = ""
						End If
						AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _output, "", 0)
					End With
				Case 2, 3
					With _looks(d)
						_rowBuffer(0) = m.ToString()
						If .Z <> -1.7E+308 Then
							_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
						End If
						' Repeats the heading's forcing of AlternativeHypo for design 2, on every
						' row.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						' Designs 2 and 3 show two opposite-side bounds. With AlternativeHypo 2
						' these are BE.HiBndZ and BH.LoBndZ; otherwise they are BE.LoBndZ and
						' BH.HiBndZ.
						If _looks(0).AlternativeHypo = 2 Then
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(m)), .df(m)), LegendText)
						Else
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(m)), .df(m)), LegendText)
						End If
						_rowBuffer(4) = priord & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
						' BE is tested before BH, so a statistic past both keeps the BE entry.
						' Example with AlternativeHypo 2, converted BE high 2.5 and BH low -0.5: Z
						' = 3 picks the BE entry, Z = -1 picks the BH entry, and Z = 1 keeps the
						' default.
						Decision23 = StringTable.ReadString(1119611)
						If _looks(m).Z = -1.7E+308 Then
							Decision23 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
								Decision23 = StringTable.ReadString(1119679)
							ElseIf _looks(m).Z < ConvertZtoT(.BH.LoBndZ(m), .df(m)) Then
								Decision23 = StringTable.ReadString(1119716)
							End If
						ElseIf _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
							Decision23 = StringTable.ReadString(1119679)
						ElseIf _looks(m).Z > ConvertZtoT(.BH.HiBndZ(m), .df(m)) Then
							Decision23 = StringTable.ReadString(1119716)
						End If
						_rowBuffer(5) = Decision23
						If d < m Then
							_rowBuffer(1) = ""
							_rowBuffer(5) = ""
						End If
						AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
					End With
				' Design 4 has the same columns and decision shape as designs 2 and 3. The second
				' bound comes from BFE instead of BH, and both decision entries are different
				' string table entries.
				Case 4
					With _looks(d)
						_rowBuffer(0) = m.ToString()
						If .Z <> -1.7E+308 Then
							_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(m)), .df(m)), LegendText)
						Else
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(m)), .df(m)), LegendText)
						End If
						' The information proportion moves to cell 4 here, and the decision goes
						' to cell 5.
						_rowBuffer(4) = priord & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
						Decision4 = StringTable.ReadString(1119611)
						If _looks(m).Z = -1.7E+308 Then
							Decision4 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
								Decision4 = StringTable.ReadString(1119753)
							ElseIf _looks(m).Z < ConvertZtoT(.BFE.LoBndZ(m), .df(m)) Then
								Decision4 = StringTable.ReadString(1119786)
							End If
						ElseIf _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
							Decision4 = StringTable.ReadString(1119753)
						ElseIf _looks(m).Z > ConvertZtoT(.BFE.HiBndZ(m), .df(m)) Then
							Decision4 = StringTable.ReadString(1119786)
						End If
						_rowBuffer(5) = Decision4
						If d < m Then
							_rowBuffer(1) = ""
							_rowBuffer(5) = ""
						End If
						AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
					End With
				' Designs 5 and 6 show four bounds in a fixed order: BE, BFE, BH, BFH. Each one
				' switches between HiBndZ and LoBndZ with AlternativeHypo, and design 5 is forced
				' to 2 first.
				Case 5, 6
					With _looks(d)
						_rowBuffer(0) = m.ToString()
						If .Z <> -1.7E+308 Then
							_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
						End If
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(m)), .df(m)), LegendText)
						Else
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(m)), .df(m)), LegendText)
						End If
						_rowBuffer(6) = priord & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
						' In the upper case, the outer test is whether Z is above BFH high. If it
						' is, then being above BE high, below BFE low, or neither picks one of
						' three entries. If it is not, being below BFE low picks one of two
						' entries, depending on whether Z is also below BH low. Failing that,
						' crossing only BH low or only BE high reuses the two entries from designs
						' 2 and 3.
						Decision56 = StringTable.ReadString(1119611)
						If _looks(m).Z = -1.7E+308 Then
							Decision56 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' Example, with converted bounds BFH high 1.0, BE high 2.5, BFE low
							' 0.2 and BH low -0.5. Z = 3 takes the entry on the next branch. Z =
							' 1.5 passes BFH only and falls to the third nested entry. Z = 0 fails
							' BFH, is below BFE but not BH, and takes the last entry. Z = -1 takes
							' the entry just before it.
							If _looks(m).Z > ConvertZtoT(.BFH.HiBndZ(m), .df(m)) Then
								If _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
									Decision56 = StringTable.ReadString(1119819)
								ElseIf _looks(m).Z < ConvertZtoT(.BFE.LoBndZ(m), .df(m)) Then
									Decision56 = StringTable.ReadString(1119866)
								Else
									Decision56 = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(m).Z < ConvertZtoT(.BFE.LoBndZ(m), .df(m)) Then
								If _looks(m).Z < ConvertZtoT(.BH.LoBndZ(m), .df(m)) Then
									Decision56 = StringTable.ReadString(1119950)
								Else
									Decision56 = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(m).Z < ConvertZtoT(.BH.LoBndZ(m), .df(m)) Then
								Decision56 = StringTable.ReadString(1119716)
							ElseIf _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
								Decision56 = StringTable.ReadString(1119679)
							End If
						ElseIf _looks(m).Z < ConvertZtoT(.BFH.LoBndZ(m), .df(m)) Then
							If _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
								Decision56 = StringTable.ReadString(1119819)
							ElseIf _looks(m).Z > ConvertZtoT(.BFE.HiBndZ(m), .df(m)) Then
								Decision56 = StringTable.ReadString(1119866)
							Else
								Decision56 = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(m).Z > ConvertZtoT(.BFE.HiBndZ(m), .df(m)) Then
							If _looks(m).Z > ConvertZtoT(.BH.HiBndZ(m), .df(m)) Then
								Decision56 = StringTable.ReadString(1119950)
							Else
								Decision56 = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(m).Z > ConvertZtoT(.BH.HiBndZ(m), .df(m)) Then
							Decision56 = StringTable.ReadString(1119716)
						ElseIf _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
							Decision56 = StringTable.ReadString(1119679)
						End If
						' Cell 6 holds the information proportion and cell 7 the decision. For d <
						' m, cells 1 and 7 are cleared.
						_rowBuffer(7) = Decision56
						If d < m Then
							_rowBuffer(1) = ""
							_rowBuffer(7) = ""
						End If
						AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)
					End With
				' Design 7 repeats design 4 cell for cell: same bounds, same column order, same
				' decision entries.
				Case 7
					With _looks(d)
						_rowBuffer(0) = m.ToString()
						If .Z <> -1.7E+308 Then
							_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(m)), .df(m)), LegendText)
						Else
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(m)), .df(m)), LegendText)
						End If
						_rowBuffer(4) = priord & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
						Decision7 = StringTable.ReadString(1119611)
						If _looks(m).Z = -1.7E+308 Then
							Decision7 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
								Decision7 = StringTable.ReadString(1119753)
							ElseIf _looks(m).Z < ConvertZtoT(.BFE.LoBndZ(m), .df(m)) Then
								Decision7 = StringTable.ReadString(1119786)
							End If
						ElseIf _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
							Decision7 = StringTable.ReadString(1119753)
						ElseIf _looks(m).Z > ConvertZtoT(.BFE.HiBndZ(m), .df(m)) Then
							Decision7 = StringTable.ReadString(1119786)
						End If
						_rowBuffer(5) = Decision7
						If d < m Then
							_rowBuffer(1) = ""
							_rowBuffer(5) = ""
						End If
						AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
					End With
				' Designs 8 and 9 match designs 5 and 6 in every cell and decision, with design 8
				' forced to AlternativeHypo 2.
				Case 8, 9
					With _looks(d)
						_rowBuffer(0) = m.ToString()
						If .Z <> -1.7E+308 Then
							_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(m).Z, FootnoteText)
						End If
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						If _looks(0).AlternativeHypo = 2 Then
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(m)), .df(m)), LegendText)
						Else
							_rowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(m)), .df(m)), LegendText)
							_rowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(m)), .df(m)), LegendText)
							_rowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(m)), .df(m)), LegendText)
						End If
						_rowBuffer(6) = priord & ListSamples.FormatNumberValue(.InfoPropsAct(m), _propsActFormat)
						Decision89 = StringTable.ReadString(1119611)
						If _looks(m).Z = -1.7E+308 Then
							Decision89 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' Same nesting as designs 5 and 6. An edit to one of these decision
							' trees needs the same edit in the other.
							If _looks(m).Z > ConvertZtoT(.BFH.HiBndZ(m), .df(m)) Then
								If _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
									Decision89 = StringTable.ReadString(1119819)
								ElseIf _looks(m).Z < ConvertZtoT(.BFE.LoBndZ(m), .df(m)) Then
									Decision89 = StringTable.ReadString(1119866)
								Else
									Decision89 = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(m).Z < ConvertZtoT(.BFE.LoBndZ(m), .df(m)) Then
								If _looks(m).Z < ConvertZtoT(.BH.LoBndZ(m), .df(m)) Then
									Decision89 = StringTable.ReadString(1119950)
								Else
									Decision89 = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(m).Z < ConvertZtoT(.BH.LoBndZ(m), .df(m)) Then
								Decision89 = StringTable.ReadString(1119716)
							ElseIf _looks(m).Z > ConvertZtoT(.BE.HiBndZ(m), .df(m)) Then
								Decision89 = StringTable.ReadString(1119679)
							End If
						ElseIf _looks(m).Z < ConvertZtoT(.BFH.LoBndZ(m), .df(m)) Then
							If _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
								Decision89 = StringTable.ReadString(1119819)
							ElseIf _looks(m).Z > ConvertZtoT(.BFE.HiBndZ(m), .df(m)) Then
								Decision89 = StringTable.ReadString(1119866)
							Else
								Decision89 = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(m).Z > ConvertZtoT(.BFE.HiBndZ(m), .df(m)) Then
							If _looks(m).Z > ConvertZtoT(.BH.HiBndZ(m), .df(m)) Then
								Decision89 = StringTable.ReadString(1119950)
							Else
								Decision89 = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(m).Z > ConvertZtoT(.BH.HiBndZ(m), .df(m)) Then
							Decision89 = StringTable.ReadString(1119716)
						ElseIf _looks(m).Z < ConvertZtoT(.BE.LoBndZ(m), .df(m)) Then
							Decision89 = StringTable.ReadString(1119679)
						End If
						_rowBuffer(7) = Decision89
						If d < m Then
							_rowBuffer(1) = ""
							_rowBuffer(7) = ""
						End If
						AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _output, "", 0)
					End With
			End Select
		Next m
		' The footer appears only when d is the final look and every stage is complete. It shows
		' the last look's InfoVal at stage _lookCount divided by look 0's InfoVal at that stage,
		' formatted with _propsActFormat. Example: 110 over 100 shows as 1.1.
		If d = _lookCount And _lookCount = _completedStages Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat) & StringTable.ReadString(201514), 0, _output, 0)
		End If
		' Runs for every d, whether or not the footer was added, so the table block on _output is
		' always closed with this layout after the last row.
		AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
