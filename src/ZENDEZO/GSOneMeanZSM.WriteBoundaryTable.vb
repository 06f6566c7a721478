' Writes one report block, a table of boundary values for the look chosen by the first argument,
' at the shared Cursor. One loop over indices 1 to LastIndex does the work. Its first pass writes
' the title, the header values and the column headings. Every pass then writes one row whose
' columns and decision text depend on Looks(0).GSDesign. Bounds, information values and the Z
' check come from the chosen look's entry of Looks, while each row shows the Z of its own entry.
' The row count goes back through the ByRef argument, and a footer and a keep-together layout
' close the block.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

#Region "Specialty Routines"

	''' <summary>
	''' The caller passes in the index of the look to report. c_ParNumStage is reset here and
	''' returned as the number of rows written. That is LastIndex when LastIndex is at least 1; when
	''' LastIndex is below 1 the loop never runs and it stays 0. Looks(0).AlternativeHypo may be
	''' changed on the shared array, and that change outlives the call.
	''' </summary>
	Private Sub WriteBoundaryTable(z_WhichBound_ParAdjusted As Integer, ByRef c_ParNumStage As Integer)

		' One ruler object is filled by SetTabs or SetNineTabs for the design and then applied at
		' Cursor. In each call the count argument comes first, followed by two groups of that many
		' values.
		Dim c_DesignType As New Reporting2.RulerType
		c_ParNumStage = 0
		Dim TempStr As String
		Dim bb_WriteIt As Integer = 0
		' This resets entry 0 of LoSpentCum on the chosen look before anything is written, so
		' callers see that entry as zero afterwards.
		Looks(z_WhichBound_ParAdjusted).BE.LoSpentCum(0) = 0
		Dim bb_a As Integer
		Dim InitVal() As Integer = {0}

		For bb_a = 1 To LastIndex
			' c_ParNumStage becomes 1 and bb_WriteIt becomes 1 by the end of the first pass. So
			' this header block runs exactly once per call, on index 1.
			If c_ParNumStage = 0 Or bb_WriteIt = 0 Then
				bb_WriteIt = 1
				' The title is a string-table entry with the chosen look's index appended to it.
				' For example, look 3 gives that text followed by "3".
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & z_WhichBound_ParAdjusted.ToString, 0, Cursor)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(z_WhichBound_ParAdjusted).InfoMaxVal(z_WhichBound_ParAdjusted), ValueFormat), 0, Cursor, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Cursor, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Mean2Design.ToString, 0, Cursor, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, Cursor, 3)
				' This is written into the same Cursor after the four header values and before the
				' column headings, so the order of these calls sets the order on the page.
				PlotFrameLayout.AddBindingRules(Looks(0), Cursor)
				Select Case Looks(0).GSDesign
					Case 1
						' Design 1 sets its seven-stop ruler before its first heading line. The
						' other designs write their first heading line and only then apply the
						' nine-stop ruler.
						AutoReportModule.SetTabs(c_DesignType, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(c_DesignType, Cursor)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Cursor)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
					Case 2, 3
						' Design 2 forces AlternativeHypo to 2 before the headings are built. The
						' row pass below forces it again, so designs 2 and 3 share one code path
						' and differ only in this setting.
						If Looks(0).GSDesign = 2 Then
							Looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						AutoReportModule.SetNineTabs(c_DesignType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(c_DesignType, Cursor)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
					' Design 4 uses the BE and BFE bounds. Design 7 further down repeats these
					' exact heading and ruler steps.
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						AutoReportModule.SetNineTabs(c_DesignType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(c_DesignType, Cursor)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
					Case 5, 6
						If Looks(0).GSDesign = 5 Then
							Looks(0).AlternativeHypo = 2
						End If
						' Designs 5, 6, 8 and 9 add a three-cell heading line above the six-column
						' heading. It is written after AlternativeHypo has been forced, so the
						' order chosen just below matches the rows.
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Cursor)
						If Looks(0).AlternativeHypo = 2 Then
							' The two heading cells appear in one order when AlternativeHypo is 2
							' and in the swapped order for any other value.
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						End If
						AutoReportModule.SetNineTabs(c_DesignType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(c_DesignType, Cursor)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						AutoReportModule.SetNineTabs(c_DesignType, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(c_DesignType, Cursor)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
					Case 8, 9 'Boundaries same as design 5
						If Looks(0).GSDesign = 8 Then
							Looks(0).AlternativeHypo = 2
						End If
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, Cursor)
						If Looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(193437), 0, Cursor)
						End If
						AutoReportModule.SetNineTabs(c_DesignType, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(c_DesignType, Cursor)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Cursor)
				End Select
			End If

			' The counter is incremented on every pass, including passes for designs that write no
			' row.
			c_ParNumStage = c_ParNumStage + 1

			' The marker string is placed in front of the information value only on the final row.
			' This happens only when the chosen look is the last one and LastIndex equals
			' FirstIndex. In every other case the prefix is empty.
			If z_WhichBound_ParAdjusted = LastIndex And bb_a = LastIndex And LastIndex = FirstIndex Then
				TempStr = StringTable.ReadString(195739)
			Else
				TempStr = ""
			End If
			' A fresh 21-slot array is made for every row. Any cell not assigned on this pass is
			' then Nothing rather than a value left over from the previous row.
			RowValues = New Object(20) {}
			Select Case Looks(0).GSDesign
				Case 1
					Dim DecisionStr As String
					With Looks(z_WhichBound_ParAdjusted)
						RowValues(0) = bb_a.ToString
						' The check is on the chosen look's Z, not the row's. When it equals
						' -1.7E+308, column 1 is left unset, but the row's Z is still compared
						' below.
						If .Z <> -1.7E+308 Then
							RowValues(1) = ListSamples.FormatNumberValue(Looks(bb_a).Z, ExportFileName)
						End If
						' AlternativeHypo 2 reads the upper bound; any other value, such as 1 or
						' 3, reads the lower bound.
						If Looks(0).AlternativeHypo = 2 Then
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(bb_a)), ErrorMessage)
						Else
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(bb_a)), ErrorMessage)
						End If
						RowValues(3) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(bb_a), PropsFormat)
						DecisionStr = StringTable.ReadString(1119611)
						' A row Z of -1.7E+308 yields an empty decision. Otherwise the default
						' text stays unless Z is past the bound on the side that AlternativeHypo
						' picks. Example: with AlternativeHypo 2, HiBndZ(2) at 2.5 and a Z of 2.7,
						' the second text is used.
						If Looks(bb_a).Z = -1.7E+308 Then
							DecisionStr = ""
						ElseIf Looks(0).AlternativeHypo = 2 Then
							If Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119628)
							End If
						ElseIf Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119628)
						End If
						RowValues(4) = DecisionStr
						' Rows after the chosen look keep their bounds and information values but
						' blank the Z and decision cells. For example, with look 2 chosen and
						' LastIndex 4, rows 3 and 4 show only bounds.
						If z_WhichBound_ParAdjusted < bb_a Then
							RowValues(1) = ""
							RowValues(4) = ""
						End If
						AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, Cursor, "", 0)
					End With
				Case 2, 3
					Dim DecisionStr As String
					With Looks(z_WhichBound_ParAdjusted)
						RowValues(0) = bb_a.ToString
						If .Z <> -1.7E+308 Then
							RowValues(1) = ListSamples.FormatNumberValue(Looks(bb_a).Z, ExportFileName)
						End If
						If Looks(0).GSDesign = 2 Then
							Looks(0).AlternativeHypo = 2
						End If
						' Both bounds come from opposite sides: the upper BE bound with the lower
						' BH bound when AlternativeHypo is 2, and the reverse otherwise.
						If Looks(0).AlternativeHypo = 2 Then
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(bb_a)), ErrorMessage)
						Else
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(bb_a)), ErrorMessage)
						End If
						RowValues(4) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(bb_a), PropsFormat)
						DecisionStr = StringTable.ReadString(1119611)
						If Looks(bb_a).Z = -1.7E+308 Then
							DecisionStr = ""
						ElseIf Looks(0).AlternativeHypo = 2 Then
							If Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119679)
							ElseIf Looks(bb_a).Z < .BH.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119716)
							End If
						ElseIf Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119679)
						ElseIf Looks(bb_a).Z > .BH.HiBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119716)
						End If
						RowValues(5) = DecisionStr
						If z_WhichBound_ParAdjusted < bb_a Then
							RowValues(1) = ""
							RowValues(5) = ""
						End If
						' This is the six-cell form of AppendValues. Each value is followed by a
						' 0, with Cursor, "" and 0 at the end.
						AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)
					End With
				Case 4
					Dim DecisionStr As String
					With Looks(z_WhichBound_ParAdjusted)
						RowValues(0) = bb_a.ToString
						If .Z <> -1.7E+308 Then
							RowValues(1) = ListSamples.FormatNumberValue(Looks(bb_a).Z, ExportFileName)
						End If
						' Design 4 pairs BE with BFE in the same way that designs 2 and 3 pair BE
						' with BH, including which side each uses.
						If Looks(0).AlternativeHypo = 2 Then
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(bb_a)), ErrorMessage)
						Else
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(bb_a)), ErrorMessage)
						End If
						RowValues(4) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(bb_a), PropsFormat)
						DecisionStr = StringTable.ReadString(1119611)
						If Looks(bb_a).Z = -1.7E+308 Then
							DecisionStr = ""
						ElseIf Looks(0).AlternativeHypo = 2 Then
							If Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119753)
							ElseIf Looks(bb_a).Z < .BFE.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119786)
							End If
						ElseIf Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119753)
						ElseIf Looks(bb_a).Z > .BFE.HiBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119786)
						End If
						RowValues(5) = DecisionStr
						If z_WhichBound_ParAdjusted < bb_a Then
							RowValues(1) = ""
							RowValues(5) = ""
						End If
						AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)
					End With
				Case 5, 6
					Dim DecisionStr As String
					With Looks(z_WhichBound_ParAdjusted)
						RowValues(0) = bb_a.ToString
						If .Z <> -1.7E+308 Then
							RowValues(1) = ListSamples.FormatNumberValue(Looks(bb_a).Z, ExportFileName)
						End If
						' Design 5 forces AlternativeHypo to 2 on every row. Design 6 keeps
						' whatever value the caller set.
						If Looks(0).GSDesign = 5 Then
							Looks(0).AlternativeHypo = 2
						End If
						' Four bounds fill columns 2 to 5 in the fixed order BE, BFE, BH, BFH, and
						' only the Hi/Lo side flips with AlternativeHypo. Column 6 holds the
						' information value, and column 7 holds the decision.
						If Looks(0).AlternativeHypo = 2 Then
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(bb_a)), ErrorMessage)
							RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(bb_a)), ErrorMessage)
						Else
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(bb_a)), ErrorMessage)
							RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(bb_a)), ErrorMessage)
						End If
						RowValues(6) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(bb_a), PropsFormat)
						DecisionStr = StringTable.ReadString(1119611)
						If Looks(bb_a).Z = -1.7E+308 Then
							DecisionStr = ""
						ElseIf Looks(0).AlternativeHypo = 2 Then
							If Looks(bb_a).Z > .BFH.HiBndZ(bb_a) Then
								If Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
									DecisionStr = StringTable.ReadString(1119819)
								ElseIf Looks(bb_a).Z < .BFE.LoBndZ(bb_a) Then
									DecisionStr = StringTable.ReadString(1119866)
								Else
									DecisionStr = StringTable.ReadString(1119913)
								End If
							ElseIf Looks(bb_a).Z < .BFE.LoBndZ(bb_a) Then
								If Looks(bb_a).Z < .BH.LoBndZ(bb_a) Then
									DecisionStr = StringTable.ReadString(1119950)
								Else
									DecisionStr = StringTable.ReadString(1119997)
								End If
							ElseIf Looks(bb_a).Z < .BH.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119716)
							ElseIf Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119679)
							End If
						ElseIf Looks(bb_a).Z < .BFH.LoBndZ(bb_a) Then
							If Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119819)
							ElseIf Looks(bb_a).Z > .BFE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119866)
							Else
								DecisionStr = StringTable.ReadString(1119913)
							End If
						ElseIf Looks(bb_a).Z > .BFE.HiBndZ(bb_a) Then
							If Looks(bb_a).Z > .BH.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119950)
							Else
								DecisionStr = StringTable.ReadString(1119997)
							End If
						ElseIf Looks(bb_a).Z > .BH.HiBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119716)
						ElseIf Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119679)
						End If
						RowValues(7) = DecisionStr
						If z_WhichBound_ParAdjusted < bb_a Then
							RowValues(1) = ""
							RowValues(7) = ""
						End If
						' This is the eight-cell form of AppendValues, matching the nine-stop
						' ruler set for these designs in the header block.
						AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Cursor, "", 0)
					End With
				' Design 7 runs the same row steps as design 4.
				Case 7
					Dim DecisionStr As String
					With Looks(z_WhichBound_ParAdjusted)
						RowValues(0) = bb_a.ToString
						If .Z <> -1.7E+308 Then
							RowValues(1) = ListSamples.FormatNumberValue(Looks(bb_a).Z, ExportFileName)
						End If
						If Looks(0).AlternativeHypo = 2 Then
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(bb_a)), ErrorMessage)
						Else
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(bb_a)), ErrorMessage)
						End If
						RowValues(4) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(bb_a), PropsFormat)
						DecisionStr = StringTable.ReadString(1119611)
						If Looks(bb_a).Z = -1.7E+308 Then
							DecisionStr = ""
						ElseIf Looks(0).AlternativeHypo = 2 Then
							If Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119753)
							ElseIf Looks(bb_a).Z < .BFE.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119786)
							End If
						ElseIf Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119753)
						ElseIf Looks(bb_a).Z > .BFE.HiBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119786)
						End If
						RowValues(5) = DecisionStr
						If z_WhichBound_ParAdjusted < bb_a Then
							RowValues(1) = ""
							RowValues(5) = ""
						End If
						AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Cursor, "", 0)
					End With
				' Designs 8 and 9 repeat the row logic of designs 5 and 6. Design 8 forces
				' AlternativeHypo to 2.
				Case 8, 9
					Dim DecisionStr As String
					With Looks(z_WhichBound_ParAdjusted)
						RowValues(0) = bb_a.ToString
						If .Z <> -1.7E+308 Then
							RowValues(1) = ListSamples.FormatNumberValue(Looks(bb_a).Z, ExportFileName)
						End If
						If Looks(0).GSDesign = 8 Then
							Looks(0).AlternativeHypo = 2
						End If
						If Looks(0).AlternativeHypo = 2 Then
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(bb_a)), ErrorMessage)
							RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(bb_a)), ErrorMessage)
						Else
							RowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(bb_a)), ErrorMessage)
							RowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(bb_a)), ErrorMessage)
							RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(bb_a)), ErrorMessage)
							RowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(bb_a)), ErrorMessage)
						End If
						RowValues(6) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(bb_a), PropsFormat)
						DecisionStr = StringTable.ReadString(1119611)
						If Looks(bb_a).Z = -1.7E+308 Then
							DecisionStr = ""
						ElseIf Looks(0).AlternativeHypo = 2 Then
							If Looks(bb_a).Z > .BFH.HiBndZ(bb_a) Then
								If Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
									DecisionStr = StringTable.ReadString(1119819)
								ElseIf Looks(bb_a).Z < .BFE.LoBndZ(bb_a) Then
									DecisionStr = StringTable.ReadString(1119866)
								Else
									DecisionStr = StringTable.ReadString(1119913)
								End If
							ElseIf Looks(bb_a).Z < .BFE.LoBndZ(bb_a) Then
								If Looks(bb_a).Z < .BH.LoBndZ(bb_a) Then
									DecisionStr = StringTable.ReadString(1119950)
								Else
									DecisionStr = StringTable.ReadString(1119997)
								End If
							ElseIf Looks(bb_a).Z < .BH.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119716)
							ElseIf Looks(bb_a).Z > .BE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119679)
							End If
						ElseIf Looks(bb_a).Z < .BFH.LoBndZ(bb_a) Then
							If Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119819)
							ElseIf Looks(bb_a).Z > .BFE.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119866)
							Else
								DecisionStr = StringTable.ReadString(1119913)
							End If
						ElseIf Looks(bb_a).Z > .BFE.HiBndZ(bb_a) Then
							If Looks(bb_a).Z > .BH.HiBndZ(bb_a) Then
								DecisionStr = StringTable.ReadString(1119950)
							Else
								DecisionStr = StringTable.ReadString(1119997)
							End If
						ElseIf Looks(bb_a).Z > .BH.HiBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119716)
						ElseIf Looks(bb_a).Z < .BE.LoBndZ(bb_a) Then
							DecisionStr = StringTable.ReadString(1119679)
						End If
						RowValues(7) = DecisionStr
						If z_WhichBound_ParAdjusted < bb_a Then
							RowValues(1) = ""
							RowValues(7) = ""
						End If
						AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Cursor, "", 0)
					End With
				' A GSDesign outside 1 to 9 writes no headings and no rows. The counter still
				' rises, and the footer and layout below still run.
				Case Else
			End Select
		Next bb_a

		' The footer uses the same condition as the row marker, without the row test. It shows
		' InfoVal(LastIndex) of the last look divided by that of Looks(0). For example, 120 over
		' 100 is shown as 1.2 in PropsFormat, between two string-table texts.
		If z_WhichBound_ParAdjusted = LastIndex And LastIndex = FirstIndex Then
			AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(Looks(LastIndex).InfoVal(LastIndex) / Looks(0).InfoVal(LastIndex), PropsFormat) & StringTable.ReadString(201514), 0, Cursor, 0)
		End If

		' This runs once, after all rows and the footer are written, so the whole table written at
		' Cursor is covered by the keep-together layout.
		AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub
#End Region

End Class
End Namespace
