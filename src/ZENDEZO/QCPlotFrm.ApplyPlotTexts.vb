' Shows or hides the form's per-line controls to match the plot's active lines, then loads the
' title, header, footnote, file name, axis unit and comment texts for the current plot kind.
' UpdateActiveLineControls asks Plot to recompute its active lines, hides every per-line panel,
' re-shows the ones whose line index is active, and ends by calling ApplyPlotTexts. ApplyPlotTexts
' picks a string set by Plot.PlotType. For two kinds it also relabels checkboxes and moves
' controls up to close the gap left by hidden ones. The form caption and close menu item are built
' from the chosen main title last.
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class QCPlotFrm
		Inherits System.Windows.Forms.Form

		Private Sub UpdateActiveLineControls()
			' Active lines must be recomputed before the loop reads Plot.ActiveLines, or the
			' panels would follow the previous set.
			Plot.SetActiveLines()

			' All per-line controls are reset to hidden first, so a line that is no longer active
			' keeps its controls hidden while the loop only turns controls on. The fifth button is
			' always shown and the fourth, sixth and seventh always hidden, whatever lines are
			' active.
			FifthOrangeButton.Visible = True
			FourthOrangeButton.Visible = False
			SixthOrangeButton.Visible = False
			SeventhOrangeButton.Visible = False
			AxisCheckBox.Visible = False
			ThemeSplitButton.Visible = False
			Panel18.Visible = False
			Panel23.Visible = False
			Panel82.Visible = False
			Panel73.Visible = False
			Panel9.Visible = False
			Panel6.Visible = False
			Panel53.Visible = False
			Panel43.Visible = False
			Panel35.Visible = False

			Dim intLineNum As Integer

			' An index with no matching Case shows nothing, and a duplicate index just sets
			' Visible to True again. Line zero is the only index that turns on two controls.
			For Each intLineNum In Plot.ActiveLines
				Select Case intLineNum

					Case ChartPresets.PlotLineIndex.PointSymbolZero
						AxisCheckBox.Visible = True
						ThemeSplitButton.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolOne
						Panel18.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolTwo
						Panel23.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolFour
						Panel82.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolFive
						Panel73.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolNine
						Panel9.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolThree
						Panel6.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolSix
						Panel53.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolSeven
						Panel43.Visible = True

					Case ChartPresets.PlotLineIndex.PointSymbolEight
						Panel35.Visible = True

				End Select
			Next

			' Texts are reapplied after every visibility update, so a caller of this method
			' refreshes both.
			ApplyPlotTexts()
		End Sub

		Private Sub ApplyPlotTexts()

			' A PlotType without a Case leaves all six text fields at the values they held before.
			' Every kind shown uses the same axis unit string, and most reuse the main title as
			' the header.
			Select Case Plot.PlotType

				Case ChartPresets.ChartKind.RunRuleNone
					_mainTitle = StringTable.ReadString(326480)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(326491)
					_fileName = StringTable.ReadString(326590)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(326630)

				Case ChartPresets.ChartKind.RunRuleOne
					_mainTitle = StringTable.ReadString(326653)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(326674)
					_fileName = StringTable.ReadString(326793)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(326824)

				Case ChartPresets.ChartKind.RunRuleTwo
					_mainTitle = StringTable.ReadString(326857)
					_headerText = StringTable.ReadString(326898)
					_footnoteText = StringTable.ReadString(326915)
					_fileName = StringTable.ReadString(327075)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327126)

				Case ChartPresets.ChartKind.RunRuleThree
					_mainTitle = StringTable.ReadString(327179)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(327190)
					_fileName = StringTable.ReadString(327289)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327310)

					' A hidden control keeps its Height, so shift is the two checkbox heights plus
					' the value ImageFactory.Get(15) returns. For example, heights 17 and 17 with
					' a return of 6 give 40, moving Button24 from Top 200 to 160. The move is
					' relative to the current Top, so each pass through this case lifts the six
					' controls again.
					GetCheckBox162().Visible = False
					GetCheckBox17().Visible = False
					Dim shift As Integer = GetCheckBox162().Height + GetCheckBox17().Height + ImageFactory.Get(15)
					Button24.Top -= shift
					Button14.Top -= shift
					GetComboBox13().Top -= shift
					Label19.Top -= shift
					CheckBox62.Top -= shift
					Panel15.Top -= shift

					' Only the tags change here, and GetCheckBox14 also gets new text.
					LabelCheckBox.Tag = 1110
					GetCheckBox14().Text = StringTable.ReadString(327333)
					GetCheckBox14().Tag = 1121

				Case ChartPresets.ChartKind.RunRuleFour
					_mainTitle = StringTable.ReadString(327366)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(327377)
					_fileName = StringTable.ReadString(327523)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327556)

				Case ChartPresets.ChartKind.RunRuleFive
					_mainTitle = StringTable.ReadString(327591)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(327612)
					_fileName = StringTable.ReadString(327798)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327851)

				Case ChartPresets.ChartKind.RunRuleNine
					' RunRuleNine through RunRuleTwelve share the footnote, file name and comment
					' strings and differ only in title and header.
					_mainTitle = StringTable.ReadString(200787)
					_headerText = StringTable.ReadString(327906)
					_footnoteText = StringTable.ReadString(327921)
					_fileName = StringTable.ReadString(231185)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327994)

				Case ChartPresets.ChartKind.RunRuleTen
					_mainTitle = StringTable.ReadString(328091)
					_headerText = StringTable.ReadString(328096)
					_footnoteText = StringTable.ReadString(327921)
					_fileName = StringTable.ReadString(231185)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327994)

				Case ChartPresets.ChartKind.RunRuleEleven
					_mainTitle = StringTable.ReadString(2922)
					_headerText = StringTable.ReadString(328113)
					_footnoteText = StringTable.ReadString(327921)
					_fileName = StringTable.ReadString(231185)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327994)

				Case ChartPresets.ChartKind.RunRuleTwelve
					_mainTitle = StringTable.ReadString(42596)
					_headerText = StringTable.ReadString(328128)
					_footnoteText = StringTable.ReadString(327921)
					_fileName = StringTable.ReadString(231185)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(327994)

				Case ChartPresets.ChartKind.RunRuleSeven
					_mainTitle = StringTable.ReadString(328143)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(327921)
					_fileName = StringTable.ReadString(231185)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(139133)

					GridCheckBox.Text = StringTable.ReadString(212089)
					GridCheckBox.Tag = 1128

					' This is the same gap closing as RunRuleThree, but only four controls move,
					' so CheckBox62 and Panel15 keep their positions.
					GetCheckBox162().Visible = False
					GetCheckBox17().Visible = False
					Dim shift As Integer = GetCheckBox162().Height + GetCheckBox17().Height + ImageFactory.Get(15)
					Button24.Top -= shift
					Button14.Top -= shift
					GetComboBox13().Top -= shift
					Label19.Top -= shift

					' LegendCheckBox and three getter-based checkboxes each get a new label and a
					' distinct integer tag for this kind.
					LegendCheckBox.Text = StringTable.ReadString(31995)
					LegendCheckBox.Tag = 1129
					GetCheckBox14().Text = StringTable.ReadString(328172)
					GetCheckBox14().Tag = 1124
					GetCheckBox122().Text = StringTable.ReadString(328201)
					GetCheckBox122().Tag = 1125
					GetCheckBox29().Text = StringTable.ReadString(328230)
					GetCheckBox29().Tag = 1126

				Case ChartPresets.ChartKind.RunRuleEight
					_mainTitle = StringTable.ReadString(328259)
					_headerText = _mainTitle
					_footnoteText = StringTable.ReadString(328282)
					_fileName = StringTable.ReadString(328405)
					_axisUnit = StringTable.ReadString(326611)
					_commentText = StringTable.ReadString(328448)

			End Select

			' This runs after the Select, so an unmatched PlotType still builds the caption and
			' menu text from whatever _mainTitle already held.
			Text = _mainTitle & StringTable.ReadString(233710)
			CloseMenuItem.Text = _mainTitle & StringTable.ReadString(233737)

		End Sub

	End Class
End Namespace
