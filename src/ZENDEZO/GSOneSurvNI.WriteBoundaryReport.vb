' Builds a text table in Header for the report at look currentLook, one row per look from 1 to
' MaxStage, with the columns chosen by Looks(0).GSDesign. The heading block and its ruler are
' written once, on the first pass of the loop. Each row then fills a fresh _rowValues array from
' Looks(look).Z and from the bound Z arrays held in Looks(currentLook), and turns them into
' standard normal tail probabilities. It adds the information proportion and time value, and picks
' a decision label by comparing Z with the bounds. Looks(0).AlternativeHypo is overwritten for
' designs 2, 5 and 8, so the caller sees that change after the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

	''' <summary>
	''' rowCount is passed ByRef. It is reset here and counts the rows appended. When MaxStage is 1
	''' or more it ends equal to MaxStage. If MaxStage is below 1 the loop never runs, no heading or
	''' row is written, and rowCount stays 0.
	''' </summary>
	Private Sub WriteBoundaryReport(
		currentLook As Integer, 
		ByRef rowCount As Integer)

		Dim finalMark As String
		Dim headerDone As Integer
		Dim ruler As Reporting2.RulerType

		' Both counters start at zero so that the heading test in the loop passes on the first
		' iteration only.
		rowCount = 0
		headerDone = 0

		' Element 0 of Looks(currentLook).BE.LoSpentCum is zeroed before any row is built. This
		' method does not read it again.
		Looks(currentLook).BE.LoSpentCum(0) = 0

		Dim lookFlags() As Integer = {0}
		Dim boundZ As Double
		Dim look As Integer
		Dim decision1 As String
		Dim decision23 As String
		Dim decision4 As String
		Dim decision56 As String
		Dim decision7 As String
		Dim decision89 As String

		' Every look up to MaxStage gets a row, including looks after currentLook. Those later
		' rows show bounds only, because the blanking step further down clears their observed and
		' decision cells.
		For look = 1 To MaxStage

			' On the first pass both values are 0, so the heading is written. After that pass
			' headerDone is 1 and rowCount is at least 1, so the condition never holds again.
			' Moving the rowCount increment above this test would not change that, because
			' headerDone alone still blocks a second heading.
			If rowCount = 0 Or headerDone = 0 Then
				headerDone = 1
				' The title string ends with the number of the current look, so each report names
				' the look it was built for.
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & currentLook.ToString, 0, Header)
				' The maximum information value is read from Looks(currentLook) at index
				' currentLook, not from Looks(0). Its format comes from _maxValFormat.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(currentLook).InfoMaxVal(currentLook), _maxValFormat), 0, Header, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Header, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, Header, 3)

				' The binding rules are taken from Looks(0), the design-level entry. The label
				' from BuildDesignLabel is kept in the _summaryText field, so it stays available
				' after this call.
				PlotFrameLayout.AddBindingRules(Looks(0), Header)
				_summaryText = BuildDesignLabel(_analysisIndex, _alphaSpending, _powerSpending)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, Header, 3)

				AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, Header, 0)
				' Each GSDesign value sets its own column headings and tab ruler. The row-building
				' Select below must use the same grouping of cases, or the headings and cell
				' columns will not line up.
				Select Case Looks(0).GSDesign
					Case 1

						' In this case the seven-stop ruler is applied before either heading line
						' is written. In the other cases the first heading line comes before the
						' ruler.
						AutoReportModule.SetTabs(ruler, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Header)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, Header)


						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)


					' Designs 2 and 3 share this layout with nine tab stops. Design 2 first forces
					' AlternativeHypo to 2, which changes the shared Looks(0) entry for the rest
					' of this method and for later callers.
					Case 2, 3

						If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2

						' This first heading line leaves blank strings for columns that carry no
						' upper label. The second line, after the ruler, names every column.
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Header)

						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)

					' Design 4 uses the same nine-stop ruler as designs 2 and 3. Its second
					' heading line differs in its third and fourth labels.
					Case 4
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Header)

						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)

					' Design 5 forces AlternativeHypo to 2, as design 2 does, and the row code
					' repeats the assignment.
					Case 5, 6
						If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2

						' The two group labels swap places depending on AlternativeHypo. This
						' keeps them above the columns the row code fills for that orientation.
						If Looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Header)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Header)
						End If


						' InvokeWithArguments takes ten label slots, here and on the second
						' heading line. This matches the ten values that AppendValues writes for
						' designs 5, 6, 8 and 9.
						AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
						AutoReportModule.SetElevenTabs(ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Header)

						AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)

					' The layout is the same as design 4, except that the eighth tab stop is at
					' 6.15 instead of 6.35.
					Case 7
						AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
						AutoReportModule.SetNineTabs(ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7, 0, 1, 1, 1, 1, 1, 0, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Header)

						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)

					' Designs 8 and 9 repeat the heading layout of designs 5 and 6. Design 8
					' forces AlternativeHypo to 2.
					Case 8, 9

						If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
						If Looks(0).AlternativeHypo = 2 Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, Header)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, Header)
						End If


						AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, Header)
						AutoReportModule.SetElevenTabs(ruler, 11, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6, 6.85, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0)
						AutoReportModule.ApplyRulerJustifications(ruler, Header)

						AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, Header)

				End Select

			End If

			' rowCount is increased before the row is appended, so it equals the current look
			' number inside the loop.
			rowCount = rowCount + 1
			' The final mark is set only on the last row, and only when this is the report for the
			' last look and MaxStage equals FinalStageNumber. For example, with MaxStage 3,
			' FinalStageNumber 3 and currentLook 3, only row 3 gets it. With currentLook 2, no row
			' gets it.
			If currentLook = MaxStage And look = MaxStage And MaxStage = FinalStageNumber Then
				' finalMark is put before the information proportion text in every design branch,
				' so that cell carries the marker.
				finalMark = StringTable.ReadString(195739)
			Else
				finalMark = ""
			End If
			' A new 21-slot array is made for every row, so a cell skipped below stays Nothing and
			' no value carries over from the previous look. Designs 5, 6, 8 and 9 use slots up to
			' 9.
			_rowValues = New Object(20) {}

			' The branches fill _rowValues slots in an order that differs from the printed column
			' order. Each AppendValues call lists the slots in the order they appear in the table.
			Select Case Looks(0).GSDesign
				Case 1
					_rowValues(0) = look.ToString

					' With AlternativeHypo 2, design 1 compares against the upper bound array
					' BE.HiBndZ and reports upper tails. Otherwise it uses BE.LoBndZ and lower
					' tails.
					If Looks(0).AlternativeHypo = 2 Then


						' The observed cell is filled only when the current look's Z is not
						' -1.7E+308. If this look's own Z equals -1.7E+308, that raw value is
						' formatted with _xAxisLabel instead of being turned into a probability.
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								' 1 - NormalCdf(z) is the upper tail area of the standard normal.
								' For example, z = 1.96 gives about 1 - 0.975 = 0.025, which is
								' formatted with _timeLabel.
								_rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(look).Z), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.HiBndZ(look)
						' A bound equal to plus or minus MissingValue is not converted. The value
						' -1.7E+308 is formatted with _exportPath instead, so that format decides
						' what text the cell shows.
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If


					Else

						' This mirrors the upper-tail branch, but uses NormalCdf directly. So z =
						' -1.96 gives about 0.025 here.
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(look).Z), _timeLabel)
							End If
						End If
						boundZ = Looks(currentLook).BE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					End If

					' The information proportion comes from Looks(currentLook).InfoPropsAct at
					' index look. It is read for every look, including those after currentLook.
					_rowValues(3) = finalMark & ListSamples.FormatNumberValue(Looks(currentLook).InfoPropsAct(look), _propsActFormat)
					' The label from string 1119611 is the default decision. It stays in place
					' unless Z is -1.7E+308, which blanks it, or Z crosses the bound in the
					' direction set by AlternativeHypo.
					decision1 = StringTable.ReadString(1119611)


					' The test is strict, so a Z exactly equal to the bound keeps the default
					' label.
					If Looks(look).Z = -1.7E+308 Then
						decision1 = ""
					ElseIf Looks(0).AlternativeHypo = 2 Then
						If Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then decision1 = StringTable.ReadString(1119628)

					Else
						If Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then decision1 = StringTable.ReadString(1119628)
					End If

					_rowValues(4) = decision1
					' For looks after currentLook, the observed and decision cells are cleared
					' after being computed. For example, with currentLook 2 and MaxStage 4, rows 3
					' and 4 show only the bound, time and information columns.
					If currentLook < look Then
						_rowValues(1) = ""
						_rowValues(4) = ""
					End If
					' The time value is stored in slot 8 but printed as the fourth column, before
					' the information proportion in slot 3.
					_rowValues(8) = ListSamples.FormatNumberValue(Looks(currentLook).TimeVal(look), _headerText)
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(8), 0, _rowValues(3), 0, _rowValues(4), 0, Header, "", 0)
				Case 2, 3
					_rowValues(0) = look.ToString

					' This repeats the design 2 override from the heading block. It is needed in
					' case the heading block was skipped, which happens on every pass after the
					' first.
					If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2

					If Looks(currentLook).Z <> -1.7E+308 Then
						If Looks(look).Z = -1.7E+308 Then
							_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
						Else
							' Designs 2 and 3 take the absolute value of Z, so the observed cell
							' is the same upper tail whatever the sign. For example, z = -2 and z
							' = 2 both give about 0.0228.
							_rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
						End If
					End If

					' With AlternativeHypo 2, slot 2 comes from BE.HiBndZ as an upper tail and
					' slot 3 from BH.LoBndZ as a lower tail. The other orientation swaps both the
					' arrays and the tails.
					If Looks(0).AlternativeHypo = 2 Then
						boundZ = Looks(currentLook).BE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BH.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					Else
						boundZ = Looks(currentLook).BE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BH.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					End If

					' Here the information proportion goes in slot 4 and the decision in slot 5,
					' one slot later than in design 1, because slot 3 holds the second bound.
					_rowValues(4) = finalMark & ListSamples.FormatNumberValue(Looks(currentLook).InfoPropsAct(look), _propsActFormat)

					decision23 = StringTable.ReadString(1119611)


					' Crossing the BE bound is checked first, so when both bounds are crossed at
					' once, the 1119679 label wins over 1119716.
					If Looks(look).Z = -1.7E+308 Then
						decision23 = ""
					ElseIf Looks(0).AlternativeHypo = 2 Then
						If Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
							decision23 = StringTable.ReadString(1119679)
						ElseIf Looks(look).Z < Looks(currentLook).BH.LoBndZ(look) Then
							decision23 = StringTable.ReadString(1119716)
						End If
					Else
						If Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
							decision23 = StringTable.ReadString(1119679)
						ElseIf Looks(look).Z > Looks(currentLook).BH.HiBndZ(look) Then
							decision23 = StringTable.ReadString(1119716)
						End If
					End If

					_rowValues(5) = decision23
					' Slots 1 and 5 are cleared for rows after currentLook, while both bound
					' columns stay.
					If currentLook < look Then
						_rowValues(1) = ""
						_rowValues(5) = ""
					End If
					_rowValues(8) = ListSamples.FormatNumberValue(Looks(currentLook).TimeVal(look), _headerText)
					' Seven cells are appended: look, observed, two bounds, time, information
					' proportion, and decision.
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)
				Case 4
					_rowValues(0) = look.ToString

					' Design 4 does not take the absolute value of Z. Its second bound comes from
					' BFE, and both bound cells use the same tail direction as the observed value.
					If Looks(0).AlternativeHypo = 2 Then


						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(look).Z), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						' Unlike the BH bound in designs 2 and 3, BFE.LoBndZ here is turned into
						' an upper tail with 1 - NormalCdf, matching the BE column.
						boundZ = Looks(currentLook).BFE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					Else
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(look).Z), _timeLabel)
							End If
						End If
						boundZ = Looks(currentLook).BE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					End If

					_rowValues(4) = finalMark & ListSamples.FormatNumberValue(Looks(currentLook).InfoPropsAct(look), _propsActFormat)
					decision4 = StringTable.ReadString(1119611)


					If Looks(look).Z = -1.7E+308 Then
						decision4 = ""
					ElseIf Looks(0).AlternativeHypo = 2 Then
						' The BE bound is again tested before the BFE bound, so 1119753 takes
						' priority when Z is past both.
						If Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
							decision4 = StringTable.ReadString(1119753)
						ElseIf Looks(look).Z < Looks(currentLook).BFE.LoBndZ(look) Then
							decision4 = StringTable.ReadString(1119786)
						End If
					Else
						If Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
							decision4 = StringTable.ReadString(1119753)
						ElseIf Looks(look).Z > Looks(currentLook).BFE.HiBndZ(look) Then
							decision4 = StringTable.ReadString(1119786)
						End If
					End If

					_rowValues(5) = decision4
					' Clearing follows the same rule as the other designs: looks after currentLook
					' lose their observed and decision cells.
					If currentLook < look Then
						_rowValues(1) = ""
						_rowValues(5) = ""
					End If
					_rowValues(8) = ListSamples.FormatNumberValue(Looks(currentLook).TimeVal(look), _headerText)
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)
				Case 5, 6
					_rowValues(0) = look.ToString

					' Design 5 forces AlternativeHypo to 2 before the branch below reads it, so
					' for design 5 the else branch is never taken.
					If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2

					If Looks(0).AlternativeHypo = 2 Then

						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								' Two observed cells are produced from |Z|, slot 1 and slot 4, and
								' they always add up to 1. For example, z = 2 gives about 0.0228
								' and 0.9772. Which one goes in slot 1 depends on AlternativeHypo.
								_rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If


						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(4) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If


						' Slots 5 and 6 hold the BH and BFH bounds with the opposite tail from
						' slots 2 and 3. This matches the swapped group headings written for these
						' designs.
						boundZ = Looks(currentLook).BH.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFH.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					Else
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(4) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If


						boundZ = Looks(currentLook).BH.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFH.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					End If

					' The information proportion goes in slot 7 and the time in slot 9, and
					' AppendValues prints time before information.
					_rowValues(7) = finalMark & ListSamples.FormatNumberValue(Looks(currentLook).InfoPropsAct(look), _propsActFormat)
					decision56 = StringTable.ReadString(1119611)


					' The default label from 1119611 stays only when Z falls in none of the
					' regions tested below.
					If Looks(look).Z = -1.7E+308 Then
						decision56 = ""
					ElseIf Looks(0).AlternativeHypo = 2 Then
						' The first split is on BFH.HiBndZ, then on BFE.LoBndZ. Only when Z is
						' past neither are BH.LoBndZ and BE.HiBndZ tried on their own. For
						' example, with BFH.HiBndZ 1.0, BE.HiBndZ 2.5 and BFE.LoBndZ 0.5, Z = 3
						' gives 1132169, and Z = 1.5 gives 1132231.
						If Looks(look).Z > Looks(currentLook).BFH.HiBndZ(look) Then
							If Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
								decision56 = StringTable.ReadString(1132169)
							ElseIf Looks(look).Z < Looks(currentLook).BFE.LoBndZ(look) Then
								decision56 = StringTable.ReadString(1132200)
							Else
								decision56 = StringTable.ReadString(1132231)
							End If

						ElseIf Looks(look).Z < Looks(currentLook).BFE.LoBndZ(look) Then
							If Looks(look).Z < Looks(currentLook).BH.LoBndZ(look) Then
								decision56 = StringTable.ReadString(1132258)
							Else
								decision56 = StringTable.ReadString(1132289)
							End If
						ElseIf Looks(look).Z < Looks(currentLook).BH.LoBndZ(look) Then
							decision56 = StringTable.ReadString(1132316)
						ElseIf Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
							decision56 = StringTable.ReadString(1132343)
						End If

					Else

						' This mirrors the branch above with every comparison reversed and Lo and
						' Hi swapped. For example, with BFH.LoBndZ -1.0 and BE.LoBndZ -2.5, Z = -3
						' gives 1132169.
						If Looks(look).Z < Looks(currentLook).BFH.LoBndZ(look) Then
							If Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
								decision56 = StringTable.ReadString(1132169)
							ElseIf Looks(look).Z > Looks(currentLook).BFE.HiBndZ(look) Then
								decision56 = StringTable.ReadString(1132200)

							Else
								decision56 = StringTable.ReadString(1132231)
							End If
						ElseIf Looks(look).Z > Looks(currentLook).BFE.HiBndZ(look) Then
							If Looks(look).Z > Looks(currentLook).BH.HiBndZ(look) Then
								decision56 = StringTable.ReadString(1132258)
							Else
								decision56 = StringTable.ReadString(1132289)
							End If
						ElseIf Looks(look).Z > Looks(currentLook).BH.HiBndZ(look) Then
							decision56 = StringTable.ReadString(1132316)
						ElseIf Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
							decision56 = StringTable.ReadString(1132343)
						End If

					End If

					_rowValues(8) = decision56
					' Both observed cells, slots 1 and 4, and the decision in slot 8 are cleared
					' for looks after currentLook.
					If currentLook < look Then
						_rowValues(1) = ""
						_rowValues(4) = ""
						_rowValues(8) = ""
					End If
					_rowValues(9) = ListSamples.FormatNumberValue(Looks(currentLook).TimeVal(look), _headerText)
					' Ten cells are appended, matching the ten labels written by
					' InvokeWithArguments in the heading.
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(9), 0, _rowValues(7), 0, _rowValues(8), 0, Header, "", 0)
				Case 7
					_rowValues(0) = look.ToString

					' Design 7 fills the same slots, with the same tails and the same bound
					' arrays, as design 4. Only its heading ruler differs.
					If Looks(0).AlternativeHypo = 2 Then


						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Looks(look).Z), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					Else
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Looks(look).Z), _timeLabel)
							End If
						End If
						boundZ = Looks(currentLook).BE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

					End If

					_rowValues(4) = finalMark & ListSamples.FormatNumberValue(Looks(currentLook).InfoPropsAct(look), _propsActFormat)
					decision7 = StringTable.ReadString(1119611)


					If Looks(look).Z = -1.7E+308 Then
						decision7 = ""
					ElseIf Looks(0).AlternativeHypo = 2 Then
						' As in design 4, the BE test comes before the BFE test, and a Z exactly
						' on a bound keeps the default label.
						If Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
							decision7 = StringTable.ReadString(1119753)
						ElseIf Looks(look).Z < Looks(currentLook).BFE.LoBndZ(look) Then
							decision7 = StringTable.ReadString(1119786)
						End If
					Else
						If Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
							decision7 = StringTable.ReadString(1119753)
						ElseIf Looks(look).Z > Looks(currentLook).BFE.HiBndZ(look) Then
							decision7 = StringTable.ReadString(1119786)
						End If
					End If

					_rowValues(5) = decision7
					' Rows after currentLook lose slots 1 and 5 here, as in designs 2, 3 and 4.
					If currentLook < look Then
						_rowValues(1) = ""
						_rowValues(5) = ""
					End If
					_rowValues(8) = ListSamples.FormatNumberValue(Looks(currentLook).TimeVal(look), _headerText)
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)
				Case 8, 9

					_rowValues(0) = look.ToString
					' Design 8 forces AlternativeHypo to 2 before the branch below, in the same
					' way as design 5 does.
					If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2

					' Designs 8 and 9 build their cells in the same way as designs 5 and 6, using
					' the same arrays, tails and slots.
					If Looks(0).AlternativeHypo = 2 Then


						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If


						' The second observed cell is the complement of slot 1, because both come
						' from |Z|.
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(4) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If


						boundZ = Looks(currentLook).BH.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFH.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

					Else
						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(1) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(1) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If

						boundZ = Looks(currentLook).BE.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(2) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFE.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(3) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						If Looks(currentLook).Z <> -1.7E+308 Then
							If Looks(look).Z = -1.7E+308 Then
								_rowValues(4) = ListSamples.FormatNumberValue(Looks(look).Z, _xAxisLabel)
							Else
								_rowValues(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(Looks(look).Z)), _timeLabel)
							End If
						End If


						boundZ = Looks(currentLook).BH.HiBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(5) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If

						boundZ = Looks(currentLook).BFH.LoBndZ(look)
						If boundZ = MissingValue Or boundZ = -MissingValue Then
							_rowValues(6) = ListSamples.FormatNumberValue(-1.7E+308, _exportPath)
						Else
							_rowValues(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(boundZ), _timeLabel)
						End If
					End If

					' As in designs 5 and 6, the information proportion goes in slot 7 and is
					' printed after the time in slot 9.
					_rowValues(7) = finalMark & ListSamples.FormatNumberValue(Looks(currentLook).InfoPropsAct(look), _propsActFormat)

					decision89 = StringTable.ReadString(1119611)


					' The decision tree matches designs 5 and 6 exactly, so a change to one should
					' be made to the other as well.
					If Looks(look).Z = -1.7E+308 Then
						decision89 = ""
					ElseIf Looks(0).AlternativeHypo = 2 Then
						If Looks(look).Z > Looks(currentLook).BFH.HiBndZ(look) Then
							If Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
								decision89 = StringTable.ReadString(1132169)
							ElseIf Looks(look).Z < Looks(currentLook).BFE.LoBndZ(look) Then
								decision89 = StringTable.ReadString(1132200)
							Else
								decision89 = StringTable.ReadString(1132231)
							End If
						ElseIf Looks(look).Z < Looks(currentLook).BFE.LoBndZ(look) Then
							If Looks(look).Z < Looks(currentLook).BH.LoBndZ(look) Then
								decision89 = StringTable.ReadString(1132258)
							Else
								decision89 = StringTable.ReadString(1132289)
							End If

						ElseIf Looks(look).Z < Looks(currentLook).BH.LoBndZ(look) Then
							decision89 = StringTable.ReadString(1132316)
						ElseIf Looks(look).Z > Looks(currentLook).BE.HiBndZ(look) Then
							decision89 = StringTable.ReadString(1132343)
						End If
					Else

						' The reversed comparisons apply when AlternativeHypo is not 2, which can
						' happen only for design 9.
						If Looks(look).Z < Looks(currentLook).BFH.LoBndZ(look) Then
							If Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
								decision89 = StringTable.ReadString(1132169)
							ElseIf Looks(look).Z > Looks(currentLook).BFE.HiBndZ(look) Then
								decision89 = StringTable.ReadString(1132200)

							Else
								decision89 = StringTable.ReadString(1132231)
							End If
						ElseIf Looks(look).Z > Looks(currentLook).BFE.HiBndZ(look) Then
							If Looks(look).Z > Looks(currentLook).BH.HiBndZ(look) Then
								decision89 = StringTable.ReadString(1132258)
							Else
								decision89 = StringTable.ReadString(1132289)
							End If
						ElseIf Looks(look).Z > Looks(currentLook).BH.HiBndZ(look) Then
							decision89 = StringTable.ReadString(1132316)
						ElseIf Looks(look).Z < Looks(currentLook).BE.LoBndZ(look) Then
							decision89 = StringTable.ReadString(1132343)
						End If

					End If

					_rowValues(8) = decision89
					' Slots 1, 4 and 8 are blanked for looks after currentLook, so those rows keep
					' only bounds, time and information values.
					If currentLook < look Then
						_rowValues(1) = ""
						_rowValues(4) = ""
						_rowValues(8) = ""
					End If
					_rowValues(9) = ListSamples.FormatNumberValue(Looks(currentLook).TimeVal(look), _headerText)
					AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(9), 0, _rowValues(7), 0, _rowValues(8), 0, Header, "", 0)

			End Select
		Next

		' The footer is added only to the report for the last look, and only when MaxStage equals
		' FinalStageNumber. This is the same condition as the final mark, without the per-row
		' test.
		If currentLook = MaxStage And MaxStage = FinalStageNumber Then
			Dim footerText As String = StringTable.ReadString(1120034)
			' The value is the ratio of InfoVal at MaxStage in Looks(MaxStage) to that in
			' Looks(0). For example, 90 over 100 gives 0.9, which is formatted with
			' _propsActFormat and placed between two fixed strings.
			AutoReportModule.AddFooterText(footerText & ListSamples.FormatNumberValue(Looks(MaxStage).InfoVal(MaxStage) / Looks(0).InfoVal(MaxStage), _propsActFormat) & StringTable.ReadString(201514), 0, Header, 0)
		End If

		' The layout call comes last, once the heading, every row and any footer have been
		' appended to Header.
		AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)


	End Sub

End Class
End Namespace
