' Fills the result labels of a two-group proportion comparison for the procedure ids handled here.
' It reads each group's counts from PanelObjects and derives per-group proportions, their
' difference, their ratio and an odds ratio. Each value is formatted with
' ListSamples.FormatNumberValue using format strings from StringTable and written to entries of
' Label1. PanelObjects(108) selects the input layout: mode 0 takes a total and an event count per
' group, and mode 1 takes event and non-event counts per group. Undefined ratios carry the
' -1.7E+308 marker until formatting, and ProblemCount decides whether the summary labels show
' statistics or fixed messages.
Option Strict Off
Option Explicit On
Imports Reporting
Imports Reporting.SpecialFunctions
Imports System.Math
Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
	Inherits System.Windows.Forms.Form

''' <summary>
''' Recomputes every shown value from the current PanelObjects contents on each call and keeps
''' nothing between calls; a ProcIdNum outside 332 and 335 to 338, or a mode other than 0 or 1,
''' leaves all labels unchanged.
''' </summary>
Private Sub UpdateResultLabels()
	Select Case ProcIdNum
		Case 332, 335 To 338
			Dim AllEvents As Double
			Dim AllEventsStr As Object
			Dim AllNonEvents As Double
			Dim AllNonEventsStr As Object
			' Caption labels are shortened by TruncateWithEllipsis to at most 12 characters so the
			' names copied from PanelObjects fit their cells.
			Dim MaxLen As Integer = 12
			Dim Total1 As Double
			Dim Total1Str As String
			Dim Total2 As Double
			Dim Total2Str As String
			Dim GrandTotal As Double
			Dim GrandTotalStr As Object
			Dim Prop1 As Double
			Dim Prop1Str As String
			Dim Prop2 As Double
			Dim Prop2Str As String
			Dim OddsRatio As Double
			Dim OddsRatioStr As String
			Dim PropDiff As Double
			Dim PropDiffStr As String
			Dim PropRatio As Double
			Dim PropRatioStr As String
			Dim ProblemCount As Integer
			Dim Events1 As Double
			Dim Events1Str As String
			Dim NonEvents1 As Double
			Dim NonEvents1Str As String
			Dim Events2 As Double
			Dim Events2Str As String
			Dim NonEvents2 As Double
			Dim NonEvents2Str As String

			' Mode 0 reads totals and event counts, mode 1 reads event and non-event counts, and
			' each mode writes to its own set of labels.
			Select Case PanelObjects(108).V(0)
				Case 0
					Label1(109).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(83).V(0)), MaxLen)
					Label1(111).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(48).V(0)), MaxLen)
					Label1(118).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(59).V(0)), MaxLen)
					Label1(124).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(82).V(0)), MaxLen)
					Label1(113).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(85).V(0)), MaxLen)
					Label1(132).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(86).V(0)), MaxLen)
					' Counts the groups that cannot yield a proportion: a zero total, or in this
					' mode more events than the total.
					ProblemCount = 0
					' Abs turns a negative entry into its magnitude, so -40 is read as 40 and
					' every count and ratio below is non-negative.
					Total1 = Abs(ToDouble2(PanelObjects(119).V(0)))
					Events1 = Abs(ToDouble2(PanelObjects(120).V(0)))
					Total2 = Abs(ToDouble2(PanelObjects(125).V(0)))
					Events2 = Abs(ToDouble2(PanelObjects(126).V(0)))
					GrandTotal = Total1 + Total2
					GrandTotalStr = ListSamples.FormatNumberValue(GrandTotal, StringTable.ReadString(181898))
					If Total1 > 0 Then
						Prop1 = Events1 / Total1
						' More events than the total would give a negative non-event count, so it
						' is clamped to 0; that zero also forces the odds ratio for group 1 to the
						' undefined marker.
						If Events1 > Total1 Then
							NonEvents1 = 0
						Else
							NonEvents1 = Total1 - Events1
						End If
					Else
						Prop1 = 0
						NonEvents1 = 0
					End If
					If Total2 > 0 Then
						Prop2 = Events2 / Total2
						If Events2 > Total2 Then
							NonEvents2 = 0
						Else
							NonEvents2 = Total2 - Events2
						End If
					Else
						Prop2 = 0
						NonEvents2 = 0
					End If
					PropDiff = Prop1 - Prop2
					' A zero Prop2 would divide by zero, so -1.7E+308 marks the ratio as
					' undefined; with non-negative inputs no real ratio can equal that marker.
					If Prop2 > 0 Then
						PropRatio = Prop1 / Prop2
					Else
						PropRatio = -1.7E+308
					End If
					' Both tests are evaluated, and a zero in either divisor factor gives the
					' marker. Example: Events1 30 of 100 and Events2 20 of 100 give NonEvents 70
					' and 80, proportions 0.3 and 0.2, difference 0.1, ratio 1.5, and odds ratio
					' 30*80/(20*70) = 2400/1400 ≈ 1.714.
					If Not Events2 = 0 And Not NonEvents1 = 0 Then
						OddsRatio = Events1 * NonEvents2 / (Events2 * NonEvents1)
					Else
						OddsRatio = -1.7E+308
					End If
					AllEvents = Events1 + Events2
					AllNonEvents = NonEvents1 + NonEvents2
					AllEventsStr = ListSamples.FormatNumberValue(AllEvents, StringTable.ReadString(181898))
					AllNonEventsStr = ListSamples.FormatNumberValue(AllNonEvents, StringTable.ReadString(181898))
					Total1Str = ListSamples.FormatNumberValue(Total1, StringTable.ReadString(181898))
					Events1Str = ListSamples.FormatNumberValue(Events1, StringTable.ReadString(181898))
					Total2Str = ListSamples.FormatNumberValue(Total2, StringTable.ReadString(181898))
					Events2Str = ListSamples.FormatNumberValue(Events2, StringTable.ReadString(181898))
					NonEvents1Str = ListSamples.FormatNumberValue(NonEvents1, StringTable.ReadString(181898))
					NonEvents2Str = ListSamples.FormatNumberValue(NonEvents2, StringTable.ReadString(181898))
					' Proportions and derived statistics use a different format string than the
					' counts above.
					Prop1Str = ListSamples.FormatNumberValue(Prop1, StringTable.ReadString(293613))
					Prop2Str = ListSamples.FormatNumberValue(Prop2, StringTable.ReadString(293613))
					PropDiffStr = ListSamples.FormatNumberValue(PropDiff, StringTable.ReadString(293613))
					' A marker value is never formatted; a fixed message string is shown in its
					' place.
					If PropRatio <> -1.7E+308 Then
						PropRatioStr = ListSamples.FormatNumberValue(PropRatio, StringTable.ReadString(293613))
					Else
						PropRatioStr = StringTable.ReadString(293624)
					End If
					If OddsRatio <> -1.7E+308 Then
						OddsRatioStr = ListSamples.FormatNumberValue(OddsRatio, StringTable.ReadString(293613))
					Else
						OddsRatioStr = StringTable.ReadString(293624)
					End If
					Label1(121).Text = Events2Str
					Label1(127).Text = NonEvents2Str
					Label1(73).Text = CStr(GrandTotalStr)
					Label1(74).Text = CStr(AllEventsStr)
					Label1(81).Text = CStr(AllNonEventsStr)
					' If group 1 has more events than its total, fixed messages replace its row
					' and a problem is counted. If its total is zero, the raw counts are followed
					' by another message instead of a proportion.
					If Total1 > 0 Then
						If Events1 > Total1 Then
							Label1(121).Text = StringTable.ReadString(293624)
							Label1(138).Text = StringTable.ReadString(293643)
							ProblemCount += 1
						Else
							Label1(121).Text = NonEvents1Str
							Label1(138).Text = Prop1Str & StringTable.ReadString(49839) & Events1Str & StringTable.ReadString(244237) & Total1Str & StringTable.ReadString(37224)
						End If
					Else
						Label1(138).Text = Events1Str & StringTable.ReadString(244237) & Total1Str & StringTable.ReadString(293713)
						Label1(121).Text = StringTable.ReadString(5922)
						ProblemCount += 1
					End If
					' Applies the same three-way handling to group 2, writing to labels 139 and
					' 127.
					If Total2 > 0 Then
						If Events2 > Total2 Then
							Label1(139).Text = StringTable.ReadString(293674)
							Label1(127).Text = StringTable.ReadString(293624)
							ProblemCount += 1
						Else
							Label1(139).Text = Prop2Str & StringTable.ReadString(49839) & Events2Str & StringTable.ReadString(244237) & Total2Str & StringTable.ReadString(37224)
							Label1(127).Text = NonEvents2Str
						End If
					Else
						Label1(139).Text = Events2Str & StringTable.ReadString(244237) & Total2Str & StringTable.ReadString(293713)
						Label1(127).Text = StringTable.ReadString(5922)
						ProblemCount += 1
					End If
					' One problem group hides all three comparison statistics, even those that
					' could be computed, so the summary never rests on an invalid group.
					If ProblemCount > 0 Then
						Label1(144).Text = StringTable.ReadString(293738)
						Label1(225).Text = StringTable.ReadString(293801)
						Label1(226).Text = StringTable.ReadString(293850)
					Else
						Label1(144).Text = StringTable.ReadString(293909) & PropDiffStr
						Label1(225).Text = StringTable.ReadString(293956) & PropRatioStr
						Label1(226).Text = StringTable.ReadString(293989) & OddsRatioStr
					End If
				' In this mode totals are sums, so events can never exceed a total and only a zero
				' total counts as a problem, for example 0 events and 0 non-events in a group.
				Case 1
					Label1(14).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(64).V(0)), MaxLen)
					Label1(16).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(65).V(0)), MaxLen)
					Label1(10).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(68).V(0)), MaxLen)
					Label1(11).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(69).V(0)), MaxLen)
					Label1(8).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(66).V(0)), MaxLen)
					Label1(9).Text = ChartHelpers.TruncateWithEllipsis(CStr(PanelObjects(67).V(0)), MaxLen)
					ProblemCount = 0
					Events1 = Abs(ToDouble2(PanelObjects(1).V(0)))
					NonEvents1 = Abs(ToDouble2(PanelObjects(2).V(0)))
					Events2 = Abs(ToDouble2(PanelObjects(3).V(0)))
					NonEvents2 = Abs(ToDouble2(PanelObjects(4).V(0)))
					' Totals and marginal sums come from the four cell counts, so with 30/70 and
					' 20/80 the totals are 100 and 100 and the grand total is 200.
					Total1 = Events1 + NonEvents1
					Total2 = Events2 + NonEvents2
					GrandTotal = Total1 + Total2
					AllEvents = Events1 + Events2
					AllNonEvents = NonEvents1 + NonEvents2
					If Total1 > 0 Then
						Prop1 = Events1 / Total1
					Else
						Prop1 = 0
					End If
					If Total2 > 0 Then
						Prop2 = Events2 / Total2
					Else
						Prop2 = 0
					End If
					PropDiff = Prop1 - Prop2
					If Prop2 > 0 Then
						PropRatio = Prop1 / Prop2
					Else
						PropRatio = -1.7E+308
					End If
					' Uses the same odds ratio rule as mode 0: a zero Events2 or NonEvents1 gives
					' the undefined marker, while a zero Events1 or NonEvents2 gives a valid 0.
					If Not Events2 = 0 And Not NonEvents1 = 0 Then
						OddsRatio = Events1 * NonEvents2 / (Events2 * NonEvents1)
					Else
						OddsRatio = -1.7E+308
					End If
					AllEventsStr = ListSamples.FormatNumberValue(AllEvents, StringTable.ReadString(181898))
					AllNonEventsStr = ListSamples.FormatNumberValue(AllNonEvents, StringTable.ReadString(181898))
					GrandTotalStr = ListSamples.FormatNumberValue(GrandTotal, StringTable.ReadString(181898))
					Total1Str = ListSamples.FormatNumberValue(Total1, StringTable.ReadString(181898))
					Events1Str = ListSamples.FormatNumberValue(Events1, StringTable.ReadString(181898))
					Total2Str = ListSamples.FormatNumberValue(Total2, StringTable.ReadString(181898))
					Events2Str = ListSamples.FormatNumberValue(Events2, StringTable.ReadString(181898))
					NonEvents1Str = ListSamples.FormatNumberValue(NonEvents1, StringTable.ReadString(181898))
					Prop1Str = ListSamples.FormatNumberValue(Prop1, StringTable.ReadString(293613))
					Prop2Str = ListSamples.FormatNumberValue(Prop2, StringTable.ReadString(293613))
					PropDiffStr = ListSamples.FormatNumberValue(PropDiff, StringTable.ReadString(293613))
					If PropRatio <> -1.7E+308 Then
						PropRatioStr = ListSamples.FormatNumberValue(PropRatio, StringTable.ReadString(293613))
					Else
						PropRatioStr = StringTable.ReadString(293624)
					End If
					If OddsRatio <> -1.7E+308 Then
						OddsRatioStr = ListSamples.FormatNumberValue(OddsRatio, StringTable.ReadString(293613))
					Else
						OddsRatioStr = StringTable.ReadString(293624)
					End If
					Label1(12).Text = Total1Str
					Label1(13).Text = Total2Str
					Label1(27).Text = CStr(AllEventsStr)
					Label1(37).Text = CStr(AllNonEventsStr)
					Label1(38).Text = CStr(GrandTotalStr)
					' Each group line here starts with its own group prefix string, which the mode
					' 0 lines lack.
					If Total1 > 0 Then
						Label1(140).Text = StringTable.ReadString(294032) & Prop1Str & StringTable.ReadString(49839) & Events1Str & StringTable.ReadString(244237) & Total1Str & StringTable.ReadString(37224)
					Else
						Label1(140).Text = StringTable.ReadString(294032) & Events1Str & StringTable.ReadString(244237) & Total1Str & StringTable.ReadString(293713)
						ProblemCount += 1
					End If
					If Total2 > 0 Then
						Label1(141).Text = StringTable.ReadString(294043) & Prop2Str & StringTable.ReadString(49839) & Events2Str & StringTable.ReadString(244237) & Total2Str & StringTable.ReadString(37224)
					Else
						Label1(141).Text = StringTable.ReadString(294043) & Events2Str & StringTable.ReadString(244237) & Total2Str & StringTable.ReadString(293713)
						ProblemCount += 1
					End If
					' Applies the same all-or-nothing summary rule as mode 0, written to labels
					' 128, 223 and 224.
					If ProblemCount > 0 Then
						Label1(128).Text = StringTable.ReadString(293738)
						Label1(223).Text = StringTable.ReadString(293801)
						Label1(224).Text = StringTable.ReadString(293850)
					Else
						Label1(128).Text = StringTable.ReadString(293909) & PropDiffStr
						Label1(223).Text = StringTable.ReadString(293956) & PropRatioStr
						Label1(224).Text = StringTable.ReadString(293989) & OddsRatioStr
					End If
			End Select
	End Select
End Sub
End Class
End Namespace
