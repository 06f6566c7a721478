' Writes a boundary table for one look into the shared _report: a header block, then one row per
' stage s from 1 to _groupCount, then an optional closing footer and a final layout pass.
' _looks(0) supplies design-wide settings: GSDesign, AlternativeHypo, AltHypoStr, Mean2Design and
' InfoVal. _looks(LookNumber) supplies the boundary sets (BE, BH, BFE, BFH) and InfoPropsAct for
' every stage. _looks(s).Z supplies each stage's observed statistic. GSDesign picks both the
' column layout and the boundaries shown. For designs 2, 5 and 8 the routine also writes
' AlternativeHypo = 2 back into _looks(0), so the change outlasts the call.
Imports Reporting


Namespace ZENDEZO
	Partial Public NotInheritable Class GSOneMeanZ
		
		''' <summary>
		''' LookNumber indexes _looks and marks how far the observed data reach: stages after it get
		''' blank observed columns. lngErrorNumber is reset to 0 and then raised once per stage row,
		''' so on return it holds the number of rows written. If _groupCount is below 1, nothing is
		''' written except the final layout, and it stays 0.
		''' </summary>
		Private Sub PrintBoundaryReport(ByVal LookNumber As Integer, ByRef lngErrorNumber As Integer)
			
			' Ruler that describes the column tab stops; each GSDesign branch passes it to a tab
			' call and then to ApplyRulerJustifications.
			Dim PassedTo As Reporting2.RulerType
			
			' Doubles as the row counter and, together with lngCntr, as the test that lets the
			' header block run only once.
			lngErrorNumber = 0
			Dim SpendingStr As String
			Dim lngCntr As Integer = 0
			' Clears the stage-zero entry of this look's cumulative lower spending before any row
			' is built.
			_looks(LookNumber).BE.LoSpentCum(0) = 0
			Dim Stage() As Integer = {0}
			Dim Desc As String
			Dim Alpha As Double
			
			' Stage s runs from 1, so every lookup (HiBndZ(s), InfoPropsAct(s), _looks(s).Z)
			' treats index 0 as outside the stage range.
			For s = 1 To _groupCount
				' True only on the first pass: both counters start at 0, lngCntr becomes 1 here
				' and lngErrorNumber becomes 1 below, so later passes skip the header.
				If lngErrorNumber = 0 Or lngCntr = 0 Then
					lngCntr = 1
					
					' Title is a fixed string with the look number appended, for example look 2
					' ends in "2".
					Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & LookNumber.ToString(), 0, _report)
					' The header shows, in order: the InfoMaxVal entry at index LookNumber,
					' formatted with MaxValFormat; the alternative-hypothesis text; and the design
					' mean, all read from _looks(0) except the first.
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(LookNumber).InfoMaxVal(LookNumber), MaxValFormat), 0, _report, 3)
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString(), 0, _report, 3)
					' Binding-rule lines are taken from the design entry _looks(0), not from the
					' look being reported.
					Call PlotFrameLayout.AddBindingRules(_looks(0), _report)
					
					Call AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _report, 0)
					' Heading layout per design: design 1 gets five columns; designs 2–4 and 7 get
					' six; designs 5, 6, 8 and 9 get nine. The heading layout must match the cell
					' count that the row branch below passes to AppendValues for the same design.
					' Any other GSDesign value writes no headings and no rows, but still
					' increments the counter.
					Select Case _looks(0).GSDesign
						Case 1
							' Seven tab positions with their justification flags; the header cells
							' of the five-column table line up against these stops.
							Call AutoReportModule.SetTabs(PassedTo, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
							Call AutoReportModule.ApplyRulerJustifications(PassedTo, _report)
							Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _report)
							Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
							
						' Designs 2 and 3 show two boundary columns, BE and BH. Design 2 always
						' runs with AlternativeHypo = 2, and this write to _looks(0) also fixes
						' the direction that the row code reads later.
						Case 2, 3
							If _looks(0).GSDesign = 2 Then
								_looks(0).AlternativeHypo = 2
							End If
							
							' Here the top heading row is written before the nine-stop ruler is
							' applied, and only the second heading row follows it.
							Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
							Call AutoReportModule.SetNineTabs(PassedTo, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
							Call AutoReportModule.ApplyRulerJustifications(PassedTo, _report)
							Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
							
						Case 4
							Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
							Call AutoReportModule.SetNineTabs(PassedTo, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
							Call AutoReportModule.ApplyRulerJustifications(PassedTo, _report)
							Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
							
						' Designs 5 and 6 use four boundary sets and two observed-probability
						' columns. Design 5 forces AlternativeHypo = 2 in the same way design 2
						' does.
						Case 5, 6
							If _looks(0).GSDesign = 5 Then
								_looks(0).AlternativeHypo = 2
							End If
							' The two group captions swap sides with the direction, so each
							' caption stays above the columns whose tail matches it in the rows
							' below.
							If _looks(0).AlternativeHypo = 2 Then
								Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
							Else
								Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
							End If
							Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _report)
							' Every middle stop here carries the same justification flag, unlike
							' the six-column layout, because nine columns hold numbers.
							Call AutoReportModule.SetNineTabs(PassedTo, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
							Call AutoReportModule.ApplyRulerJustifications(PassedTo, _report)
							Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)

						Case 7
							Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _report)
							Call AutoReportModule.SetNineTabs(PassedTo, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
							Call AutoReportModule.ApplyRulerJustifications(PassedTo, _report)
							Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
							
						Case 8, 9
							If _looks(0).GSDesign = 8 Then
								_looks(0).AlternativeHypo = 2
							End If
							If _looks(0).AlternativeHypo = 2 Then
								Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _report)
							Else
								Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _report)
							End If
							Call AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _report)
							Call AutoReportModule.SetNineTabs(PassedTo, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
							Call AutoReportModule.ApplyRulerJustifications(PassedTo, _report)
							Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _report)
						
					End Select
					
				End If
				
				' Counting rows here, after the header check, is what turns the header condition
				' false from the second stage onward.
				lngErrorNumber = lngErrorNumber + 1
				
				' The spending prefix goes only on the last stage row, and only when the reported
				' look is the last group and _groupCount equals _finalStep. For example, with
				' _groupCount = _finalStep = 4 and LookNumber = 4, only row s = 4 gets the prefix.
				If LookNumber = _groupCount And s = _groupCount And _groupCount = _finalStep Then
					SpendingStr = StringTable.ReadString(195739)
				Else
					SpendingStr = ""
				End If
				
				' A fresh 21-slot array for every row, so that cells one branch leaves unset or
				' blanks cannot carry values over from the previous stage.
				_cells = New Object(20) {}
				
				' Row branches mirror the heading branches: each fills cells 0..n, blanks the
				' observed cells for stages beyond LookNumber, and writes the row with
				' AppendValues.
				Select Case _looks(0).GSDesign
					Case 1
						With _looks(LookNumber)
							_cells(0) = s.ToString()
							' AlternativeHypo = 2 selects the upper tail (1 − Φ) and the high
							' boundary; any other value selects the lower tail (Φ) and the low
							' boundary.
							If _looks(0).AlternativeHypo = 2 Then
								' -1.7E+308 marks "no statistic". If the reported look itself has
								' none, the observed cell stays Nothing. If only stage s lacks
								' one, the marker is printed with FootnoteText formatting.
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										' Observed one-sided probability. For example, Z = 1.96
										' gives 1 − Φ(1.96) ≈ 0.025.
										_cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(s).Z), ConclusionText)
									End If
								End If
								' Alpha holds a boundary on the z scale. A boundary equal to
								' ±SentinelValue means no boundary at that stage; it is printed as
								' the -1.7E+308 marker with LabelTwo formatting, not converted.
								Alpha = .BE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									' Turns the upper z boundary into a nominal tail probability.
									' For example, HiBndZ = 2.5 gives 1 − Φ(2.5) ≈ 0.0062.
									_cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										' Lower-tail case: Z = -1.96 gives Φ(-1.96) ≈ 0.025, the
										' same size as the upper-tail example with the sign
										' flipped.
										_cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(s).Z), ConclusionText)
									End If
								End If
								Alpha = .BE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							End If
							' Column 3 is the information proportion for stage s. On the final
							' qualifying row it carries the spending prefix chosen above.
							_cells(3) = SpendingStr & ListSamples.FormatNumberValue(.InfoPropsAct(s), PropsActFormat)
							
							' Starts with the default decision text. Only a boundary crossing in
							' the chosen direction replaces it, and a missing Z clears it.
							Desc = StringTable.ReadString(1119611)
							If _looks(s).Z = -1.7E+308 Then
								Desc = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								' The comparison is strict, so a Z exactly on the boundary keeps
								' the default text.
								If _looks(s).Z > .BE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119628)
								End If
							ElseIf _looks(s).Z < .BE.LoBndZ(s) Then
								Desc = StringTable.ReadString(1119628)
							End If
						End With
						_cells(4) = Desc
						
						' Stages after the reported look have no data yet; their observed and
						' decision cells are blanked, but their boundaries are still printed.
						If LookNumber < s Then
							_cells(1) = ""
							_cells(4) = ""
						End If
						Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _report, "", 0)
						
					' Designs 2 and 3 report one observed value and two boundaries, BE and BH,
					' which sit on opposite sides depending on the direction.
					Case 2, 3
						With _looks(LookNumber)
							_cells(0) = s.ToString()
							If _looks(0).GSDesign = 2 Then
								_looks(0).AlternativeHypo = 2
							End If
							
							' The gate is still the reported look's own Z, as in design 1.
							If .Z <> -1.7E+308 Then
								If _looks(s).Z = -1.7E+308 Then
									_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
								Else
									' Uses |Z| regardless of direction, so Z = -2 and Z = 2 both
									' show 1 − Φ(2) ≈ 0.0228.
									_cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
								End If
							End If
							' Upper direction: BE's high bound is shown as an upper tail and BH's
							' low bound as a lower tail. The else branch swaps both sides.
							If _looks(0).AlternativeHypo = 2 Then
								Alpha = .BE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BH.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							Else
								Alpha = .BE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BH.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							End If
							_cells(4) = SpendingStr & ListSamples.FormatNumberValue(.InfoPropsAct(s), PropsActFormat)
							
							' BE is checked before BH, so if Z passed both, only the BE message
							' would show.
							Desc = StringTable.ReadString(1119611)
							If _looks(s).Z = -1.7E+308 Then
								Desc = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(s).Z > .BE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119679)
								ElseIf _looks(s).Z < .BH.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119716)
								End If
							ElseIf _looks(s).Z < .BE.LoBndZ(s) Then
								Desc = StringTable.ReadString(1119679)
							ElseIf _looks(s).Z > .BH.HiBndZ(s) Then
								Desc = StringTable.ReadString(1119716)
							End If
						End With
						_cells(5) = Desc
						
						' Cell 5 holds the decision in this six-column layout, so cells 1 and 5
						' are the ones blanked for future stages.
						If LookNumber < s Then
							_cells(1) = ""
							_cells(5) = ""
						End If
						Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
					
					' Design 4 pairs BE with BFE. The same code is repeated for design 7 below, so
					' the two designs produce identical rows.
					Case 4
						With _looks(LookNumber)
							_cells(0) = s.ToString()
							' With AlternativeHypo = 2, both boundary columns are converted as
							' upper tails, including the BFE low bound. In the other direction
							' both use Φ.
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(s).Z), ConclusionText)
									End If
								End If
								Alpha = .BE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(s).Z), ConclusionText)
									End If
								End If
								Alpha = .BE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							End If
							_cells(4) = SpendingStr & ListSamples.FormatNumberValue(.InfoPropsAct(s), PropsActFormat)
							
							' Crossing BE in the chosen direction gives one message. Crossing BFE
							' on the opposite side gives the other, and BE is tested first.
							Desc = StringTable.ReadString(1119611)
							If _looks(s).Z = -1.7E+308 Then
								Desc = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(s).Z > .BE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119753)
								ElseIf _looks(s).Z < .BFE.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119786)
								End If
							ElseIf _looks(s).Z < .BE.LoBndZ(s) Then
								Desc = StringTable.ReadString(1119753)
							ElseIf _looks(s).Z > .BFE.HiBndZ(s) Then
								Desc = StringTable.ReadString(1119786)
							End If
						End With
						_cells(5) = Desc
						
						If LookNumber < s Then
							_cells(1) = ""
							_cells(5) = ""
						End If
						Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)
						
					' Designs 5 and 6 fill nine cells: the stage, two observed probabilities
					' (cells 1 and 4), four boundaries (cells 2, 3, 5, 6), information (cell 7)
					' and the decision (cell 8).
					Case 5, 6
						With _looks(LookNumber)
							_cells(0) = s.ToString()
							If _looks(0).GSDesign = 5 Then
								_looks(0).AlternativeHypo = 2
							End If
							
							' Design 5 has already forced this value above. Design 6 keeps
							' whatever direction _looks(0) held.
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								' Cell 4 is the complement of cell 1 from the same |Z|. For
								' example, Z = -2 gives 0.0228 in cell 1 and 0.9772 in cell 4
								' here; the else branch reverses the pair.
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(4) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								' The second group of bounds: BH's low bound as Φ and BFH's high
								' bound as Φ. The else branch takes BH high and BFH low, both as 1
								' − Φ.
								Alpha = .BH.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(5) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFH.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(6) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							Else
								' Mirror of the branch above. Cell 1 now holds Φ(|Z|) and cell 4
								' holds 1 − Φ(|Z|).
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(4) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BH.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(5) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFH.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(6) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							End If
							_cells(7) = SpendingStr & ListSamples.FormatNumberValue(.InfoPropsAct(s), PropsActFormat)
							
							' The decision is nested. BFH in the chosen direction, or BFE on the
							' opposite side, is tested first and then refined by BE or BH. Only
							' when neither holds do the single BH or BE checks apply. Reordering
							' the branches would change which message wins.
							Desc = StringTable.ReadString(1119611)
							If _looks(s).Z = -1.7E+308 Then
								Desc = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								' Upper direction, Z above BFH's high bound: above BE as well
								' gives the first combined message; below BFE's low bound gives
								' the second; otherwise the third.
								If _looks(s).Z > .BFH.HiBndZ(s) Then
									If _looks(s).Z > .BE.HiBndZ(s) Then
										Desc = StringTable.ReadString(1119819)
									ElseIf _looks(s).Z < .BFE.LoBndZ(s) Then
										Desc = StringTable.ReadString(1119866)
									Else
										Desc = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(s).Z < .BFE.LoBndZ(s) Then
									If _looks(s).Z < .BH.LoBndZ(s) Then
										Desc = StringTable.ReadString(1119950)
									Else
										Desc = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(s).Z < .BH.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119716)
								ElseIf _looks(s).Z > .BE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119679)
								End If
							ElseIf _looks(s).Z < .BFH.LoBndZ(s) Then
								If _looks(s).Z < .BE.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119819)
								ElseIf _looks(s).Z > .BFE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119866)
								Else
									Desc = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(s).Z > .BFE.HiBndZ(s) Then
								If _looks(s).Z > .BH.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119950)
								Else
									Desc = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(s).Z > .BH.HiBndZ(s) Then
								Desc = StringTable.ReadString(1119716)
							ElseIf _looks(s).Z < .BE.LoBndZ(s) Then
								Desc = StringTable.ReadString(1119679)
							End If
						End With
						' The decision goes in cell 8 for the nine-column layout.
						_cells(8) = Desc
						
						' Both observed-probability cells (1 and 4) and the decision are blanked
						' for stages after the reported look.
						If LookNumber < s Then
							_cells(1) = ""
							_cells(4) = ""
							_cells(8) = ""
						End If
						Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _report, "", 0)
						
					' Same logic as design 4: BE and BFE boundaries with a single observed column.
					Case 7
						With _looks(LookNumber)
							_cells(0) = s.ToString()
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(_looks(s).Z), ConclusionText)
									End If
								End If
								Alpha = .BE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(s).Z), ConclusionText)
									End If
								End If
								Alpha = .BE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							End If
							_cells(4) = SpendingStr & ListSamples.FormatNumberValue(.InfoPropsAct(s), PropsActFormat)
							
							Desc = StringTable.ReadString(1119611)
							If _looks(s).Z = -1.7E+308 Then
								Desc = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(s).Z > .BE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119753)
								ElseIf _looks(s).Z < .BFE.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119786)
								End If
							ElseIf _looks(s).Z < .BE.LoBndZ(s) Then
								Desc = StringTable.ReadString(1119753)
							ElseIf _looks(s).Z > .BFE.HiBndZ(s) Then
								Desc = StringTable.ReadString(1119786)
							End If
						End With
						_cells(5) = Desc
						
						If LookNumber < s Then
							_cells(1) = ""
							_cells(5) = ""
						End If
						Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)

					' Same logic as designs 5 and 6, with design 8 forcing AlternativeHypo = 2 in
					' place of design 5.
					Case 8, 9
						With _looks(LookNumber)
							_cells(0) = s.ToString()
							If _looks(0).GSDesign = 8 Then
								_looks(0).AlternativeHypo = 2
							End If
							
							' As in designs 5 and 6: cells 1 and 4 are complementary tails of |Z|,
							' and the four boundary cells come from BE, BFE, BH and BFH.
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(4) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BH.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(5) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFH.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(6) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(1) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BE.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(2) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFE.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(3) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								If .Z <> -1.7E+308 Then
									If _looks(s).Z = -1.7E+308 Then
										_cells(4) = ListSamples.FormatNumberValue(_looks(s).Z, FootnoteText)
									Else
										_cells(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(s).Z)), ConclusionText)
									End If
								End If
								Alpha = .BH.HiBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(5) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
								Alpha = .BFH.LoBndZ(s)
								If Alpha = SentinelValue Or Alpha = -SentinelValue Then
									_cells(6) = ListSamples.FormatNumberValue(-1.7E+308, LabelTwo)
								Else
									_cells(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Alpha), ConclusionText)
								End If
							End If
							_cells(7) = SpendingStr & ListSamples.FormatNumberValue(.InfoPropsAct(s), PropsActFormat)
							
							' The nested decision order is the same as in designs 5 and 6: the
							' combined BFH/BFE cases first, then the single BH or BE crossing.
							Desc = StringTable.ReadString(1119611)
							If _looks(s).Z = -1.7E+308 Then
								Desc = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(s).Z > .BFH.HiBndZ(s) Then
									If _looks(s).Z > .BE.HiBndZ(s) Then
										Desc = StringTable.ReadString(1119819)
									ElseIf _looks(s).Z < .BFE.LoBndZ(s) Then
										Desc = StringTable.ReadString(1119866)
									Else
										Desc = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(s).Z < .BFE.LoBndZ(s) Then
									If _looks(s).Z < .BH.LoBndZ(s) Then
										Desc = StringTable.ReadString(1119950)
									Else
										Desc = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(s).Z < .BH.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119716)
								ElseIf _looks(s).Z > .BE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119679)
								End If
							ElseIf _looks(s).Z < .BFH.LoBndZ(s) Then
								If _looks(s).Z < .BE.LoBndZ(s) Then
									Desc = StringTable.ReadString(1119819)
								ElseIf _looks(s).Z > .BFE.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119866)
								Else
									Desc = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(s).Z > .BFE.HiBndZ(s) Then
								If _looks(s).Z > .BH.HiBndZ(s) Then
									Desc = StringTable.ReadString(1119950)
								Else
									Desc = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(s).Z > .BH.HiBndZ(s) Then
								Desc = StringTable.ReadString(1119716)
							ElseIf _looks(s).Z < .BE.LoBndZ(s) Then
								Desc = StringTable.ReadString(1119679)
							End If
						End With
						_cells(8) = Desc
						
						' Blanks the same cells as designs 5 and 6, so future stages show
						' boundaries only.
						If LookNumber < s Then
							_cells(1) = ""
							_cells(4) = ""
							_cells(8) = ""
						End If
						Call AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _report, "", 0)
				End Select
			Next
			
			' The closing footer is written only when the reported look is the last group and the
			' group count equals _finalStep, the same test the spending prefix uses, without the
			' per-row check.
			If LookNumber = _groupCount And _groupCount = _finalStep Then
				Dim Obrien As String
				Obrien = StringTable.ReadString(1120034)
				
				' Ratio of the last look's InfoVal to the InfoVal held by _looks(0), both at index
				' _groupCount. For example, 105 / 100 is printed as 1.05 in PropsActFormat. A zero
				' denominator would yield an infinite or NaN value.
				Call AutoReportModule.AddFooterText(Obrien & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), PropsActFormat) & StringTable.ReadString(201514), 0, _report, 0)
			End If
			
			' Layout is applied once, after the header, all rows and any footer are in _report, so
			' it covers the whole table.
			Call AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
	End Class
End Namespace
