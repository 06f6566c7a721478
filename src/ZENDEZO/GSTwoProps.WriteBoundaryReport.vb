' Builds a boundary table for one look of a group sequential design and appends it to Output, with
' one row for each stage from 1 to Size. The heading, summary lines and column rulers are written
' once. Each row then turns the observed Z of _looks(stage) and the boundary Z values held by
' _looks(lookNo) into normal-tail probabilities, adds the information fraction and a decision
' label, and appends the row. _looks(0).GSDesign chooses the columns and which of the boundary
' sets BE, BH, BFE and BFH appear. _looks(0).AlternativeHypo chooses the tail, and this method
' sets it to 2 for designs 2, 5 and 8. A closing footer is added only for the last look when Size
' equals Pivot, and a keep-together layout is applied to the whole output at the end.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps

	''' <summary>
	''' lineNo is reset to 0 here. On return it holds the number of stages processed: Size when Size
	''' is at least 1, and 0 when the loop never runs. lookNo sets which look's boundary arrays are
	''' printed. It also sets the cut-off after which stages keep their boundaries but lose their
	''' observed p-values and decision.
	''' </summary>
	Private Sub WriteBoundaryReport(ByVal lookNo As Integer, ByRef lineNo As Integer)
		Dim ruler As Reporting2.RulerType
		Dim finalMark As String
		Dim bound As Double
		Dim stage As Integer
		' There is one decision variable per design group. Each starts from the same default label
		' and is replaced only when Z crosses a boundary.
		Dim decision, decision23, decision4, decision56, decision7, decision89 As String
		lineNo = 0
		' The heading is written while this is still 0; it becomes 1 inside the heading block.
		Dim headerDone As Integer = 0
		' Element 0 of the cumulative lower spending array on the reported look is zeroed before
		' any row is built. Nothing else in this method reads it, so callers see the change.
		_looks(lookNo).BE.LoSpentCum(0) = 0.0#
		For stage = 1 To Size
			' lineNo is raised just after this block and headerDone is set inside it, so both
			' tests fail from the second stage on. The heading therefore appears only once, above
			' the first row.
			If lineNo = 0 Or headerDone = 0 Then
				headerDone = 1
				' The title string has the look number appended, for example look 3 ends the title
				' with "3".
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & lookNo.ToString(), 0, Output)
				' InfoMaxVal is read from the reported look and indexed by lookNo. The
				' alternative-hypothesis text always comes from _looks(0).
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookNo).InfoMaxVal(lookNo), _numberFormat), 0, Output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
				PlotFrameLayout.AddBindingRules(_looks(0), Output)
				AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Output, 0)
				' Headings and rulers depend on GSDesign. A value outside 1 to 9 matches no Case,
				' so neither headings nor rows are written, although lineNo still counts every
				' stage and the layout call at the end still runs.
				Select Case _looks(0).GSDesign
					Case 1
						' The leading 7 equals the number of positions that follow and the number
						' of values after them. SetNineTabs below keeps the same pattern with 9,
						' so keep the count and both runs in step when changing columns.
						AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Output)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, Output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
					Case 2, 3
						' Design 2 forces AlternativeHypo to 2 on _looks(0) before any tail is
						' chosen. The row code repeats this, and the change persists after the
						' call.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
					Case 5, 6
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
						' The two headings swap places with the alternative, so each one sits over
						' the p-value column that uses its tail.
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Output)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Output)
						End If
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Output)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Output)
						AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, Output)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7.0, 0, 1, 1, 1, 1, 0, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Output)
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
					Case 8, 9
						If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
						If _looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Output)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Output)
						End If
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, Output)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Output)
						AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Output)
				End Select
			End If
			' lineNo is raised once for every stage, whether or not a row is appended.
			lineNo += 1
			' The mark is used only on the last stage of the last look, and only when Size equals
			' Pivot. It is prefixed to the information column of that one row.
			If lookNo = Size And stage = Size And Size = Pivot Then
				finalMark = StringTable.ReadString(195739)
			Else
				finalMark = ""
			End If
			' ReDim without Preserve gives a fresh, empty 21-slot buffer for each stage. Any cell
			' a branch skips is therefore blank instead of carrying a value from the previous row.
			ReDim RowBuffer(20)
			Select Case _looks(0).GSDesign
				Case 1
					' Inside the With, members with a leading dot belong to the reported look,
					' _looks(lookNo). _looks(stage) supplies the observed Z of the row's own
					' stage.
					With _looks(lookNo)
						RowBuffer(0) = stage.ToString()
						If _looks(0).AlternativeHypo = 2 Then
							' The observed column is filled only when the reported look has a Z of
							' its own. Otherwise it stays empty from the ReDim.
							If .Z <> -1.7E+308 Then
								' A stage without a Z still has the -1.7E+308 marker formatted
								' into the column, using _legendText instead of the probability
								' format.
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									' With the upper alternative the p-value is the upper tail.
									' For example, Z = 1.96 gives 1 - NormalCdf(1.96), about
									' 0.025.
									RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(stage).Z), _xAxisTitle)
								End If
							End If
							' Boundary Z values are converted with the same tail as the observed
							' Z, so the two columns can be compared directly.
							bound = .BE.HiBndZ(stage)
							' MissingValue is matched with either sign. A missing boundary prints
							' the -1.7E+308 marker with _formulaText instead of a probability.
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						Else
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									' Lower alternative: the p-value is the lower tail, so Z =
									' -1.96 gives NormalCdf(-1.96), about 0.025.
									RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(stage).Z), _xAxisTitle)
								End If
							End If
							bound = .BE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						End If
						' The information column uses InfoPropsAct of the reported look at this
						' stage, formatted with PropsActFormat.
						RowBuffer(3) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsActFormat)
						' The default label stands unless Z crosses the boundary on the side of
						' the alternative. A stage without Z gets no label at all.
						decision = StringTable.ReadString(1119611)
						If _looks(stage).Z = -1.7E+308 Then
							decision = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' The comparison is strict, so a Z exactly equal to HiBndZ keeps the
							' default label.
							If _looks(stage).Z > .BE.HiBndZ(stage) Then decision = StringTable.ReadString(1119628)
						ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
							decision = StringTable.ReadString(1119628)
						End If
						RowBuffer(4) = decision
						' For stages after the reported look, the observed p-value and the
						' decision are cleared, while the boundary and information columns stay
						' filled.
						If lookNo < stage Then
							RowBuffer(1) = ""
							RowBuffer(4) = ""
						End If
						' Design 1 appends five cells: stage, observed p-value, boundary p-value,
						' information and decision.
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, Output, "", 0)
					End With
				Case 2, 3
					With _looks(lookNo)
						RowBuffer(0) = stage.ToString()
						' The same forcing as in the heading is repeated here, so design 2 always
						' reads the upper-alternative branches below.
						If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
						If .Z <> -1.7E+308 Then
							If _looks(stage).Z = -1.7E+308 Then
								RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
							Else
								' Designs 2 and 3 use |Z|, so the sign does not matter. Z = -2.0
								' and Z = 2.0 both give 1 - NormalCdf(2.0), about 0.0228.
								RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
							End If
						End If
						' With the upper alternative, BE gives the upper boundary (upper tail) and
						' BH the lower boundary (lower tail). The other alternative mirrors both.
						If _looks(0).AlternativeHypo = 2 Then
							bound = .BE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BH.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						Else
							bound = .BE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BH.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						End If
						' The information column moves to slot 4 here because designs 2 and 3
						' carry two boundary columns.
						RowBuffer(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsActFormat)
						decision23 = StringTable.ReadString(1119611)
						If _looks(stage).Z = -1.7E+308 Then
							decision23 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(stage).Z > .BE.HiBndZ(stage) Then
								decision23 = StringTable.ReadString(1119679)
							ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
								decision23 = StringTable.ReadString(1119716)
							End If
						ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
							decision23 = StringTable.ReadString(1119679)
						ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
							decision23 = StringTable.ReadString(1119716)
						End If
						RowBuffer(5) = decision23
						' Columns 1 and 5 hold the observed values for designs 2 and 3, so these
						' are the ones cleared for stages after the reported look.
						If lookNo < stage Then
							RowBuffer(1) = ""
							RowBuffer(5) = ""
						End If
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
					End With
				Case 4
					With _looks(lookNo)
						RowBuffer(0) = stage.ToString()
						' Design 4 pairs BE with BFE. With the upper alternative, both boundaries
						' are converted with the upper tail, so BFE.LoBndZ becomes 1 -
						' NormalCdf(bound) even though it is a lower boundary.
						If _looks(0).AlternativeHypo = 2 Then
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(stage).Z), _xAxisTitle)
								End If
							End If
							bound = .BE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						Else
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(stage).Z), _xAxisTitle)
								End If
							End If
							bound = .BE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							' For the other alternative both boundaries use the lower tail,
							' including BFE.HiBndZ.
							bound = .BFE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						End If
						RowBuffer(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsActFormat)
						decision4 = StringTable.ReadString(1119611)
						If _looks(stage).Z = -1.7E+308 Then
							decision4 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(stage).Z > .BE.HiBndZ(stage) Then
								decision4 = StringTable.ReadString(1119753)
							ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
								decision4 = StringTable.ReadString(1119786)
							End If
						ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
							decision4 = StringTable.ReadString(1119753)
						ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
							decision4 = StringTable.ReadString(1119786)
						End If
						RowBuffer(5) = decision4
						' Same clearing as designs 2 and 3: the observed p-value and the decision
						' are blanked for stages after the reported look.
						If lookNo < stage Then
							RowBuffer(1) = ""
							RowBuffer(5) = ""
						End If
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
					End With
				Case 5, 6
					With _looks(lookNo)
						RowBuffer(0) = stage.ToString()
						' Design 5 is forced to the upper alternative, as in the heading.
						If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
						' Designs 5 and 6 show observed p-values on both sides. Column 1 is beside
						' the BE and BFE boundaries and column 4 beside the BH and BFH boundaries.
						If _looks(0).AlternativeHypo = 2 Then
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									' Column 1 takes 1 - NormalCdf(|Z|) and column 4 takes
									' NormalCdf(|Z|), so the two always add up to 1. For example,
									' Z = 2.0 gives about 0.0228 and 0.9772.
									RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							' BFE.LoBndZ uses the upper tail, like BE. BH and BFH below use the
							' lower tail.
							bound = .BFE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BH.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFH.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						Else
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BH.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFH.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						End If
						' The information column moves to slot 7 because this layout has two
						' p-value columns and four boundary columns.
						RowBuffer(7) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsActFormat)
						decision56 = StringTable.ReadString(1119611)
						If _looks(stage).Z = -1.7E+308 Then
							decision56 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' Inside this branch, crossing BE gives one label and falling below
							' BFE gives a second. When neither happens, a third label is used, so
							' every Z above BFH gets a label other than the default.
							If _looks(stage).Z > .BFH.HiBndZ(stage) Then
								If _looks(stage).Z > .BE.HiBndZ(stage) Then
									decision56 = StringTable.ReadString(1119819)
								ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
									decision56 = StringTable.ReadString(1119866)
								Else
									decision56 = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
								If _looks(stage).Z < .BH.LoBndZ(stage) Then
									decision56 = StringTable.ReadString(1119950)
								Else
									decision56 = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
								decision56 = StringTable.ReadString(1119716)
							ElseIf _looks(stage).Z > .BE.HiBndZ(stage) Then
								decision56 = StringTable.ReadString(1119679)
							End If
						ElseIf _looks(stage).Z < .BFH.LoBndZ(stage) Then
							If _looks(stage).Z < .BE.LoBndZ(stage) Then
								decision56 = StringTable.ReadString(1119819)
							ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
								decision56 = StringTable.ReadString(1119866)
							Else
								decision56 = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
							If _looks(stage).Z > .BH.HiBndZ(stage) Then
								decision56 = StringTable.ReadString(1119950)
							Else
								decision56 = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
							decision56 = StringTable.ReadString(1119716)
						ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
							decision56 = StringTable.ReadString(1119679)
						End If
						RowBuffer(8) = decision56
						' Three cells are cleared here for later stages because this layout has
						' two observed p-value columns as well as the decision.
						If lookNo < stage Then
							RowBuffer(1) = ""
							RowBuffer(4) = ""
							RowBuffer(8) = ""
						End If
						' Nine cells are appended, matching the nine tab stops set for designs 5
						' and 6 in the heading.
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Output, "", 0)
					End With
				' Design 7 builds its row exactly as design 4 does: the same columns, boundary
				' sets, tails and labels.
				Case 7
					With _looks(lookNo)
						RowBuffer(0) = stage.ToString()
						If _looks(0).AlternativeHypo = 2 Then
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(_looks(stage).Z), _xAxisTitle)
								End If
							End If
							bound = .BE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						Else
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(_looks(stage).Z), _xAxisTitle)
								End If
							End If
							bound = .BE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						End If
						RowBuffer(4) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsActFormat)
						decision7 = StringTable.ReadString(1119611)
						If _looks(stage).Z = -1.7E+308 Then
							decision7 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(stage).Z > .BE.HiBndZ(stage) Then
								decision7 = StringTable.ReadString(1119753)
							ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
								decision7 = StringTable.ReadString(1119786)
							End If
						ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
							decision7 = StringTable.ReadString(1119753)
						ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
							decision7 = StringTable.ReadString(1119786)
						End If
						RowBuffer(5) = decision7
						If lookNo < stage Then
							RowBuffer(1) = ""
							RowBuffer(5) = ""
						End If
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Output, "", 0)
					End With
				' Designs 8 and 9 repeat designs 5 and 6 line for line. Design 8 is forced to the
				' upper alternative, like design 5.
				Case 8, 9
					With _looks(lookNo)
						RowBuffer(0) = stage.ToString()
						If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
						If _looks(0).AlternativeHypo = 2 Then
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BH.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFH.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						Else
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(1) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BE.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFE.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							If .Z <> -1.7E+308 Then
								If _looks(stage).Z = -1.7E+308 Then
									RowBuffer(4) = ListSamples.FormatNumberValue(_looks(stage).Z, _legendText)
								Else
									RowBuffer(4) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(Math.Abs(_looks(stage).Z)), _xAxisTitle)
								End If
							End If
							bound = .BH.HiBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(5) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
							bound = .BFH.LoBndZ(stage)
							If bound = MissingValue Or bound = -MissingValue Then
								RowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, _formulaText)
							Else
								RowBuffer(6) = ListSamples.FormatNumberValue(1.0# - DistributionFunctions.NormalCdf(bound), _xAxisTitle)
							End If
						End If
						RowBuffer(7) = finalMark & ListSamples.FormatNumberValue(.InfoPropsAct(stage), PropsActFormat)
						decision89 = StringTable.ReadString(1119611)
						If _looks(stage).Z = -1.7E+308 Then
							decision89 = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' Same nested precedence as designs 5 and 6, so a change to one tree
							' has to be made in both to keep the reports consistent.
							If _looks(stage).Z > .BFH.HiBndZ(stage) Then
								If _looks(stage).Z > .BE.HiBndZ(stage) Then
									decision89 = StringTable.ReadString(1119819)
								ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
									decision89 = StringTable.ReadString(1119866)
								Else
									decision89 = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(stage).Z < .BFE.LoBndZ(stage) Then
								If _looks(stage).Z < .BH.LoBndZ(stage) Then
									decision89 = StringTable.ReadString(1119950)
								Else
									decision89 = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(stage).Z < .BH.LoBndZ(stage) Then
								decision89 = StringTable.ReadString(1119716)
							ElseIf _looks(stage).Z > .BE.HiBndZ(stage) Then
								decision89 = StringTable.ReadString(1119679)
							End If
						ElseIf _looks(stage).Z < .BFH.LoBndZ(stage) Then
							If _looks(stage).Z < .BE.LoBndZ(stage) Then
								decision89 = StringTable.ReadString(1119819)
							ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
								decision89 = StringTable.ReadString(1119866)
							Else
								decision89 = StringTable.ReadString(1119913)
							End If
						ElseIf _looks(stage).Z > .BFE.HiBndZ(stage) Then
							If _looks(stage).Z > .BH.HiBndZ(stage) Then
								decision89 = StringTable.ReadString(1119950)
							Else
								decision89 = StringTable.ReadString(1119997)
							End If
						ElseIf _looks(stage).Z > .BH.HiBndZ(stage) Then
							decision89 = StringTable.ReadString(1119716)
						ElseIf _looks(stage).Z < .BE.LoBndZ(stage) Then
							decision89 = StringTable.ReadString(1119679)
						End If
						RowBuffer(8) = decision89
						' The same three cells are cleared as in designs 5 and 6.
						If lookNo < stage Then
							RowBuffer(1) = ""
							RowBuffer(4) = ""
							RowBuffer(8) = ""
						End If
						AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, Output, "", 0)
					End With
			End Select
		Next
		' The footer is written only when the reported look is the last one and Size equals Pivot,
		' the same condition that sets finalMark on the last row.
		If lookNo = Size And Size = Pivot Then
			' The ratio divides the reported look's information at stage Size by that of look 0.
			' For example, 110 over 100 prints as 1.1 in PropsActFormat, between two fixed
			' strings.
			AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(Size).InfoVal(Size) / _looks(0).InfoVal(Size), PropsActFormat) & StringTable.ReadString(201514), 0, Output, 0)
		End If
		' The keep-together layout runs once, after every row and any footer have been appended,
		' so it covers the whole table.
		AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, CSng(1.0#), 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub

End Class
End Namespace
