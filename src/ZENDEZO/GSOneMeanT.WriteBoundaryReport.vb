' Writes one look's results table for a group-sequential one-mean t design into Report. It starts
' with a header block: a title carrying the look number A1, summary values, binding rules, and a
' ruler with column headings chosen by _looks(0).GSDesign. It then writes one row per look J from
' 1 to ItemCount. Each row shows the statistic from _looks(J) next to boundaries, df and
' information values taken from _looks(A1) at index J, with boundaries converted from Z to t. The
' method shares the _looks array, RowBuffer and Report with the rest of the class, and for designs
' 2, 5 and 8 it overwrites _looks(0).AlternativeHypo with 2, a change that persists after it
' returns.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT


#Region " Write One Design Results"
	''' <summary>
	''' RowCount is passed ByRef and rises by one per row, so it ends equal to ItemCount; if
	''' ItemCount is below 1 the loop never runs, RowCount stays 0 and neither header nor rows are
	''' written, though the closing layout is still applied.
	''' </summary>
	Private Sub WriteBoundaryReport(ByVal A1 As Integer, ByRef RowCount As Integer)
		Dim Design As Reporting2.RulerType
		Dim DF_Str As String
		Dim i, J As Integer

		' RowCount and the flag i both start at zero, so the header block below runs on the first
		' pass only.
		RowCount = 0
		i = 0
		' Element 0 of look A1's BE.LoSpentCum is set to zero before any row is written; nothing
		' else in this method reads it.
		_looks(A1).BE.LoSpentCum(0) = 0.0#

		For J = 1 To ItemCount
			' Both operands are zero only on the first pass, because i becomes 1 and RowCount is
			' then incremented; Or evaluates both sides, which is harmless here since neither side
			' has side effects.
			If RowCount = 0 Or i = 0 Then
				i = 1
				' The look number is appended to the title text, so look 3 yields the title string
				' followed by "3".
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1119271) & A1.ToString, 0, Report)
				' The maximum information value is read from look A1 at index A1, not from
				' _looks(0).
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(A1).InfoMaxVal(A1), MaxValFormat), 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString, 0, Report, 3)
				' Binding rules are always taken from _looks(0), which holds the design-wide
				' settings used throughout this method.
				PlotFrameLayout.AddBindingRules(_looks(0), Report)
				' The header layout must match the row layout below: design 1 has five cells per
				' row, designs 2, 3, 4 and 7 have six, and designs 5, 6, 8 and 9 have eight. Any
				' other GSDesign value writes no headings and no rows, but RowCount is still
				' counted.
				Select Case _looks(0).GSDesign
					Case 1
						' In design 1 the ruler is built and applied before both heading lines;
						' the other designs write their first heading line before setting the
						' ruler.
						AutoReportModule.SetTabs(Design, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(Design, Report)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 2, 3
						' Design 2 forces the upper-side alternative on the shared _looks(0)
						' before headings are chosen, and the row code sets it again, so headings
						' and rows use the same sidedness.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.SetNineTabs(Design, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(Design, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.SetNineTabs(Design, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(Design, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 5, 6
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
						' The two middle heading labels swap places with AlternativeHypo, just as
						' the rows swap Hi and Lo boundaries for each boundary set.
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						End If
						AutoReportModule.SetNineTabs(Design, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(Design, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						AutoReportModule.SetNineTabs(Design, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(Design, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
					Case 8, 9
						If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Report)
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Report)
						End If
						AutoReportModule.SetNineTabs(Design, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(Design, Report)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Report)
				End Select
			End If

			' Counted before the row is built, so a GSDesign value with no matching Case still
			' advances RowCount.
			RowCount = RowCount + 1

			' The prefix is non-empty only on the final row of the final look, and only when all
			' MaxStages looks exist; with ItemCount = MaxStages = 4 and A1 = 4, only row J = 4
			' gets it.
			If A1 = ItemCount And J = ItemCount And ItemCount = MaxStages Then
				DF_Str = StringTable.ReadString(195739)
			Else
				DF_Str = ""
			End If

			' ReDim without Preserve gives 21 fresh Nothing elements on every row, so no cell
			' carries over from the previous row; a skipped statistic cell is left empty rather
			' than stale.
			ReDim RowBuffer(20)

			Select Case _looks(0).GSDesign
				Case 1
					' Boundaries, df and InfoPropsAct come from look A1 indexed by row J, while
					' the observed statistic is read from _looks(J).
					With _looks(A1)
						RowBuffer(0) = J.ToString
						' -1.7E+308 is the marker for a missing statistic; when look A1's Z holds
						' it, the statistic cell stays empty.
						If .Z <> -1.7E+308 Then
							RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
						End If

						' With AlternativeHypo = 2 the upper BE boundary is shown, otherwise the
						' lower one. The displayed value passes through TenToMissing before
						' conversion, while the crossing tests below convert the boundary
						' directly.
						If _looks(0).AlternativeHypo = 2 Then
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(J)), .df(J)), ReportName)
						Else
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(J)), .df(J)), ReportName)
						End If

						' DF_Str is prepended to the information cell, so it appears only on the
						' row chosen above.
						RowBuffer(3) = DF_Str & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsActFormat)

						' The default label stands for "no crossing"; it is cleared when the
						' statistic is missing and replaced when the statistic lies strictly
						' beyond the converted boundary. For example, with AlternativeHypo = 2, a
						' bound converting to t = 2.5 and Z = 2.8, the crossing label is used; Z =
						' 2.5 keeps the default.
						Dim BndryStr As String = StringTable.ReadString(1119611)
						If _looks(J).Z = -1.7E+308 Then
							BndryStr = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then BndryStr = StringTable.ReadString(1119628)
						Else
							If _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then BndryStr = StringTable.ReadString(1119628)
						End If

						RowBuffer(4) = BndryStr

						' Rows for looks after A1 keep their boundaries and information but blank
						' the statistic and the label, so later looks appear only as planned
						' values.
						If A1 < J Then
							RowBuffer(1) = ""
							RowBuffer(4) = ""
						End If
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Report, "", 0)
					End With

				' Two boundary sets, BE and BH, are reported on opposite sides: with
				' AlternativeHypo = 2 these are BE upper and BH lower, otherwise BE lower and BH
				' upper.
				Case 2, 3
					With _looks(A1)
						RowBuffer(0) = J.ToString
						If .Z <> -1.7E+308 Then
							RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
						End If

						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If

						If _looks(0).AlternativeHypo = 2 Then
							'Converting to t-Values
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(J)), .df(J)), ReportName)
						Else
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(J)), .df(J)), ReportName)
						End If

						' The information cell moves to index 4 here because two boundary columns
						' precede it.
						RowBuffer(4) = DF_Str & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsActFormat)

						Dim BndryStr As String = StringTable.ReadString(1119611)
						If _looks(J).Z = -1.7E+308 Then
							BndryStr = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' BE is tested first, so a statistic beyond both boundaries gets the
							' BE label; the BH label applies only when BE is not crossed.
							If _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119679)
							ElseIf _looks(J).Z < ConvertZtoT(.BH.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119716)
							End If
						Else
							If _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119679)
							ElseIf _looks(J).Z > ConvertZtoT(.BH.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119716)
							End If
						End If

						RowBuffer(5) = BndryStr

						' Same blanking for later looks, now for cells 1 and 5.
						If A1 < J Then
							RowBuffer(1) = ""
							RowBuffer(5) = ""
						End If

						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
					End With

				' Same two-column pattern as designs 2 and 3, but pairing BE with BFE instead of
				' BH and using their own labels; AlternativeHypo is not forced here.
				Case 4
					With _looks(A1)
						RowBuffer(0) = J.ToString
						If .Z <> -1.7E+308 Then
							RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
						End If

						If _looks(0).AlternativeHypo = 2 Then
							'Converting to t-Values
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(J)), .df(J)), ReportName)
						Else
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(J)), .df(J)), ReportName)
						End If

						RowBuffer(4) = DF_Str & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsActFormat)

						Dim BndryStr As String = StringTable.ReadString(1119611)
						If _looks(J).Z = -1.7E+308 Then
							BndryStr = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' BE takes priority over BFE when both are crossed, as in designs 2
							' and 3.
							If _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119753)
							ElseIf _looks(J).Z < ConvertZtoT(.BFE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119786)
							End If
						Else
							If _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119753)
							ElseIf _looks(J).Z > ConvertZtoT(.BFE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119786)
							End If
						End If

						RowBuffer(5) = BndryStr

						If A1 < J Then
							RowBuffer(1) = ""
							RowBuffer(5) = ""
						End If

						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
					End With

				' Four boundary sets share one row, in the order BE, BFE, BH, BFH, and only their
				' Hi and Lo sides swap with AlternativeHypo; the information cell moves to index 6
				' and the label to index 7.
				Case 5, 6
					With _looks(A1)
						RowBuffer(0) = J.ToString
						If .Z <> -1.7E+308 Then
							RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
						End If

						' Design 5 forces AlternativeHypo to 2 on the shared _looks(0); design 6
						' keeps whatever value is already stored.
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If

						If _looks(0).AlternativeHypo = 2 Then
							'Converting to t-Values
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(J)), .df(J)), ReportName)
						Else
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(J)), .df(J)), ReportName)
						End If

						RowBuffer(6) = DF_Str & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsActFormat)

						Dim BndryStr As String = StringTable.ReadString(1119611)
						If _looks(J).Z = -1.7E+308 Then
							BndryStr = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' For example, with t-bounds BFH upper 1.0 and BE upper 2.5, Z = 3.0
							' takes the first label; Z = 1.5 takes the third unless it is below
							' BFE lower.
							If _looks(J).Z > ConvertZtoT(.BFH.HiBndZ(J), .df(J)) Then
								If _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119819)
								ElseIf _looks(J).Z < ConvertZtoT(.BFE.LoBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119866)
								Else
									BndryStr = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(J).Z < ConvertZtoT(.BFE.LoBndZ(J), .df(J)) Then
								If _looks(J).Z < ConvertZtoT(.BH.LoBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119950)
								Else
									BndryStr = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(J).Z < ConvertZtoT(.BH.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119716)
							ElseIf _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119679)
							End If
						Else
							' Mirror of the branch above for the lower-side alternative: every
							' inequality is reversed and each Hi bound is swapped for the
							' corresponding Lo bound, with the same labels in the same positions.
							If _looks(J).Z < ConvertZtoT(.BFH.LoBndZ(J), .df(J)) Then
								If _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119819)
								ElseIf _looks(J).Z > ConvertZtoT(.BFE.HiBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119866)
								Else
									BndryStr = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(J).Z > ConvertZtoT(.BFE.HiBndZ(J), .df(J)) Then
								If _looks(J).Z > ConvertZtoT(.BH.HiBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119950)
								Else
									BndryStr = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(J).Z > ConvertZtoT(.BH.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119716)
							ElseIf _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119679)
							End If
						End If

						RowBuffer(7) = BndryStr

						' Later looks blank the statistic and label, now at cells 1 and 7.
						If A1 < J Then
							RowBuffer(1) = ""
							RowBuffer(7) = ""
						End If

						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
					End With

				' The row logic is identical to design 4, using BE and BFE with the same labels,
				' column indexes and blanking.
				Case 7
					With _looks(A1)
						RowBuffer(0) = J.ToString
						If .Z <> -1.7E+308 Then
							RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
						End If

						If _looks(0).AlternativeHypo = 2 Then
							'Converting to t-Values
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(J)), .df(J)), ReportName)
						Else
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(J)), .df(J)), ReportName)
						End If

						RowBuffer(4) = DF_Str & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsActFormat)

						Dim BndryStr As String = StringTable.ReadString(1119611)
						If _looks(J).Z = -1.7E+308 Then
							BndryStr = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119753)
							ElseIf _looks(J).Z < ConvertZtoT(.BFE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119786)
							End If
						Else
							If _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119753)
							ElseIf _looks(J).Z > ConvertZtoT(.BFE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119786)
							End If
						End If

						RowBuffer(5) = BndryStr

						If A1 < J Then
							RowBuffer(1) = ""
							RowBuffer(5) = ""
						End If

						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
					End With

				' The row logic is identical to designs 5 and 6, with design 8 forcing
				' AlternativeHypo to 2 in place of design 5.
				Case 8, 9
					With _looks(A1)
						RowBuffer(0) = J.ToString
						If .Z <> -1.7E+308 Then
							RowBuffer(1) = ListSamples.FormatNumberValue(_looks(J).Z, NoteText)
						End If

						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If

						If _looks(0).AlternativeHypo = 2 Then
							'Converting to t-Values
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(J)), .df(J)), ReportName)
						Else
							RowBuffer(2) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(J)), .df(J)), ReportName)
							RowBuffer(3) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(J)), .df(J)), ReportName)
							RowBuffer(5) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(J)), .df(J)), ReportName)
						End If

						RowBuffer(6) = DF_Str & ListSamples.FormatNumberValue(.InfoPropsAct(J), PropsActFormat)

						Dim BndryStr As String = StringTable.ReadString(1119611)
						If _looks(J).Z = -1.7E+308 Then
							BndryStr = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(J).Z > ConvertZtoT(.BFH.HiBndZ(J), .df(J)) Then
								If _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119819)
								ElseIf _looks(J).Z < ConvertZtoT(.BFE.LoBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119866)
								Else
									BndryStr = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(J).Z < ConvertZtoT(.BFE.LoBndZ(J), .df(J)) Then
								If _looks(J).Z < ConvertZtoT(.BH.LoBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119950)
								Else
									BndryStr = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(J).Z < ConvertZtoT(.BH.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119716)
							ElseIf _looks(J).Z > ConvertZtoT(.BE.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119679)
							End If
						Else
							If _looks(J).Z < ConvertZtoT(.BFH.LoBndZ(J), .df(J)) Then
								If _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119819)
								ElseIf _looks(J).Z > ConvertZtoT(.BFE.HiBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119866)
								Else
									BndryStr = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(J).Z > ConvertZtoT(.BFE.HiBndZ(J), .df(J)) Then
								If _looks(J).Z > ConvertZtoT(.BH.HiBndZ(J), .df(J)) Then
									BndryStr = StringTable.ReadString(1119950)
								Else
									BndryStr = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(J).Z > ConvertZtoT(.BH.HiBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119716)
							ElseIf _looks(J).Z < ConvertZtoT(.BE.LoBndZ(J), .df(J)) Then
								BndryStr = StringTable.ReadString(1119679)
							End If
						End If

						RowBuffer(7) = BndryStr

						If A1 < J Then
							RowBuffer(1) = ""
							RowBuffer(7) = ""
						End If

						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
					End With
			End Select
		Next

		' The footer is written only for the final look when all MaxStages looks exist. It shows
		' the last look's information at index ItemCount divided by the design information in
		' _looks(0) at the same index, formatted like the information column; for example, 110
		' over 100 prints as 1.1. A zero divisor yields a Double infinity or NaN instead of an
		' exception.
		If A1 = ItemCount And ItemCount = MaxStages Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(ItemCount).InfoVal(ItemCount) / _looks(0).InfoVal(ItemCount), PropsActFormat) & StringTable.ReadString(201514), 0, Report, 0)
		End If
		' The layout is applied once, after the rows and any footer, and runs for every design
		' value, including those that wrote nothing.
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub
#End Region

End Class
End Namespace
