' Draws legend entries for grouped, DR, pie and rose charts. Each chart entry point sets the
' legend's EntryId to 0, then steps through EntryOrder from 0 to NumEntryOrder inclusive and
' passes each kind code to a drawing routine. DrawGroupLabels handles text labels visited in
' ptrlev_loc order, drawing one plain entry or one entry per group. The three pie label routines
' differ only in which label set and label type they pass to LayoutPieLegendEntries.
Imports ZENDEZO.Enums
Namespace Reporting
Partial Module LegendLayout

#Region "Legend "

	''' <summary>
	''' A label is drawn only if its location is within the NumPerWrite cap, NGRP_GS.ShowItem is 1
	''' there, its Show flag is set, and either its line is active or LegPtr holds a nonzero entry
	''' for it.
	''' </summary>
	Friend Sub DrawGroupLabels(ByVal rn As Integer, ByVal cpl As Integer, _
		 ByRef LineState() As LegendStructures.LineType, ByRef SymbolGroups As LegendStructures.SymbolGroupsStructure, _
		ByRef Symbol As LegendStructures.SymbolStructure, _
		ByRef Legend As LegendStructures.LegendType, ByRef ptrlev_loc() As Integer, ByRef LegPtr() As Integer, _
		ByRef tampf() As Integer, ByRef ncess As Integer, ByRef NGRP_GS As GroupSequentialPlotSetup.SPL_GSType, _
		ByRef g As Graphics)



		Dim Site As Integer = 0
		Dim NumPerWrite As Integer
		' The cap is 5 locations when ncess is 0 and 7 otherwise; for example, with ncess = 0 a
		' label mapped to location 6 is skipped.
		If ncess = 0 Then
			NumPerWrite = 5

		Else
			NumPerWrite = 7
		End If

		Dim FirstLo As Integer = 1
		Dim TrueSiteNum, Lo As Integer

		Dim NewLine As LegendStructures.LineStructure
		Dim LegendAddPrint As String

		Dim OutString, OutString1 As String

		Dim FirstGroup, OldGroup, NewGroup, Group, Gloop As Integer

		Dim GroupLine As LegendStructures.LineStructure
		Dim NewSymb As LegendStructures.SymbolStructure
		Dim LegendPrefix As String
		Dim LegendAdd As String
		Dim NewTick As LegendStructures.TickmarkStructure

		For toploop As Integer = FirstLo To Legend.NumTLab
			Lo = ptrlev_loc(toploop)
			' And evaluates both sides, so NGRP_GS.ShowItem is indexed even for locations above
			' the cap; it must cover every value ptrlev_loc can hold.
			If (Lo <= NumPerWrite) And (NGRP_GS.ShowItem(Lo) = 1) Then
				Site = 0
				With Legend.TextLabels(Lo)
					TrueSiteNum = 0
					' TrueSiteNum is 1 only for an active line and goes to AddEntry in the grouped
					' branch.
					If (LineState(Lo).Active <> 0) Then TrueSiteNum = 1
					If (.Show <> 0) And ((LineState(Lo).Active <> 0) Or (LegPtr(Lo) <> 0)) Then
						Select Case .ShowByGroups
							Case 0

								'set up a new line style. Note that it is important to use a copy
								'so the active field is set correctly. Otherwise
								'the legend will look strange.

								NewLine = AxisHelper.ResolveLineFormat(1, LineState(Lo).Line, SymbolGroups)
								' With more than one group, the ungrouped entry's fill is reset to
								' black instead of keeping the format resolved for group 1.
								If cpl > 1 Then NewLine.Fill.Reset(Color.Black)
								LegendAddPrint = Legend.TextLabels(Lo).TxT.Text

								DrawLegendEntry(1, rn, Lo, Site, _
								LegendAddPrint, True, True, Legend, NewLine, g)

							' Grouped entries: the line format is resolved per group, and the
							' symbol for this location is cloned so AddEntry can change it without
							' touching SymbolGroups.
							Case 1
								'creating the group specific line type for the groups for the current parameter
								OldGroup = 1
								NewGroup = SpecialFunctions.MinValue(cpl, GlobalSettings.DefaultStartIndex)
								FirstGroup = 1
								Site = 0

								' The loop runs only for Gloop = 1, so only the group at
								' Legend.GroupOrder(1) is drawn.
								For Gloop = 1 To 1
									Group = Legend.GroupOrder(Gloop)
									GroupLine = AxisHelper.ResolveLineFormat(Group, LineState(Lo).Line, SymbolGroups)
									NewSymb = CType(SymbolGroups.Group(Lo).Clone(), LegendStructures.SymbolStructure)
									' LabelOrder chooses the text: 0 puts the prefix before the
									' label text, 1 puts it after, 2 uses the prefix alone, and 3
									' uses the label text alone.
									Select Case Legend.TextLabels(Lo).LabelOrder
										Case 0
											OutString = ""
											OutString1 = Legend.TextLabels(Lo).TxT.Text
											LegendAdd = LegendPrefix & OutString & OutString1
										Case 1
											OutString = ""
											OutString1 = Legend.TextLabels(Lo).TxT.Text
											LegendAdd = OutString1 & OutString & LegendPrefix
										Case 2
											LegendAdd = LegendPrefix
										Case 3
											OutString1 = Legend.TextLabels(Lo).TxT.Text

											LegendAdd = OutString1

									End Select

									' FirstGroup and OldGroup are both 1, so both flags are True
									' only when the group drawn is 1; NewTick is in parentheses,
									' so AddEntry gets a copy even if its parameter is ByRef.
									AddEntry(1, rn, Lo, Site, _
									LegendAdd, Group = FirstGroup, Group = OldGroup, Legend, GroupLine, NewSymb, (NewTick), TrueSiteNum, LegPtr(Lo), g)
								Next Gloop

						End Select
					End If
				End With
			End If
		Next toploop

	End Sub
#End Region
#Region "DR Legend"

	Public Sub DrawLegendEntries(ByVal rn As Integer, ByRef Plot As PlotTypes.DRPlotType, ByRef g As Graphics)

		'routine to add items to the legend

		'created 3/20/07

		Dim k As Integer
		' Entry numbering restarts at 0 on every draw, so AddEntry-style routines can count
		' entries from the start.
		Plot.Legend.EntryId = 0

		' The loop bound is inclusive, so EntryOrder needs NumEntryOrder + 1 elements; codes
		' outside 0 to 3 draw nothing.
		For k = 0 To Plot.Legend.NumEntryOrder
			Select Case Plot.Legend.EntryOrder(k)
				Case 0
					'symbols
					DrawGroupLabels(rn, Plot.PlotData.NumGroups, Plot.Symbols, Plot.Legend, g)
				Case 1
					'lines
					Dim Lines(19) As LegendStructures.LineType
					Lines(1) = CType(Plot.DemingRegLine.Clone(), LegendStructures.LineType)
					Lines(2) = CType(Plot.DemingResidLine.Clone(), LegendStructures.LineType)
					Lines(3) = CType(Plot.DemingCLMeanLine.Clone(), LegendStructures.LineType)
					Lines(4) = CType(Plot.RegLine.Clone(), LegendStructures.LineType)
					Lines(5) = CType(Plot.CLInd.Clone(), LegendStructures.LineType)
					Lines(6) = CType(Plot.ConBand.Clone(), LegendStructures.LineType)
					Lines(7) = CType(Plot.CLMean.Clone(), LegendStructures.LineType)
					Lines(8) = CType(Plot.ProbEllipse.Clone(), LegendStructures.LineType)
					Lines(9) = CType(Plot.LinRegXY.Clone(), LegendStructures.LineType)
					Lines(10) = CType(Plot.OrthReg.Clone(), LegendStructures.LineType)
					Lines(11) = CType(Plot.RobRegM.Clone(), LegendStructures.LineType)
					Lines(12) = CType(Plot.RobRegQ.Clone(), LegendStructures.LineType)
					Lines(13) = CType(Plot.Poly.Clone(), LegendStructures.LineType)
					Lines(14) = CType(Plot.Loess.Clone(), LegendStructures.LineType)
					Lines(15) = CType(Plot.MedSmooth.Clone(), LegendStructures.LineType)
					Lines(16) = CType(Plot.Spline.Clone(), LegendStructures.LineType)
					Lines(17) = CType(Plot.ConnLine.Clone(), LegendStructures.LineType)
					Lines(18) = CType(Plot.MeanLineVert.Clone(), LegendStructures.LineType)
					Lines(19) = CType(Plot.MeanLineHort.Clone(), LegendStructures.LineType)

					DrawSymbolLegendTexts(rn, Plot.PlotData.NumGroups, Lines, Plot.Symbols, Plot.Legend, g)

				Case 2
					'extra lines
					DrawLineGroupLabels(rn, Plot.NumLines, Plot.Legend, Plot.ExtraLines, Plot.Line, g)

				Case 3
					'extra symbols
					DrawSymbolLabels(rn, Plot.Legend, Plot.ExtraSymbols, g)
				Case Else
					'should have no case else

			End Select
		Next

	End Sub

#End Region
#Region "Pie chart"

	''' <summary>
	''' Only code 0 draws anything; codes 1, 2 and 3 are recognised but leave the legend unchanged.
	''' </summary>
	Public Sub DrawPieLegend(ByVal rn As Integer, ByRef Plot As LegendStructures.PieChartType, ByRef g As Graphics)

		'created 7/1/10
		Dim j As Integer

		Plot.Legend.EntryId = 0


		For j = 0 To Plot.Legend.NumEntryOrder
			Select Case Plot.Legend.EntryOrder(j)
				Case 2
					'comments

				Case 3
					'extra symbols

				Case 0
					'symbols
					DrawLegend(rn, Plot.PlotData.NumGroups, Plot, Plot.Legend, g)


				Case 1
					'lines

				Case Else
					'should have no case else

			End Select
		Next

	End Sub

	Public Sub DrawPieLegendLabels(ByVal PieArray() As LegendStructures.PieArrayType, ByVal XArraySize As Integer, ByRef PieChart As LegendStructures.PieChartType, _
	   ByRef g As Graphics)
		' Label text for each slice goes through the shared layout with the LegendLabelsOut set
		' and the Label type.
		LayoutPieLegendEntries(PieArray, XArraySize, PieChart.PlotData.NumGroups, PieChart, PieChart.LegendLabelsOut, g, _CustomLabelType.Label)

	End Sub

	Public Sub DrawPieLegendValues(ByVal PieArray() As LegendStructures.PieArrayType, ByVal XArraySize As Integer, ByRef PieChart As LegendStructures.PieChartType, _
	   ByRef g As Graphics)

		' Same layout, fed the LegendLabelsValues set and tagged as Value.
		LayoutPieLegendEntries(PieArray, XArraySize, PieChart.PlotData.NumGroups, PieChart, PieChart.LegendLabelsValues, g, _CustomLabelType.Value)

	End Sub

	Public Sub DrawPieLegendPercents(ByVal PieArray() As LegendStructures.PieArrayType, ByVal XArraySize As Integer, ByRef PieChart As LegendStructures.PieChartType, _
	   ByRef g As Graphics)

		' Same layout, fed the LegendLabelsPercents set and tagged as Percent.
		LayoutPieLegendEntries(PieArray, XArraySize, PieChart.PlotData.NumGroups, PieChart, PieChart.LegendLabelsPercents, g, _CustomLabelType.Percent)

	End Sub

#End Region
#Region "Rose Chart"

	Public Sub DrawRoseLegend(ByVal rn As Integer, ByRef Plot As LegendStructures.RosePlotType, ByRef g As Graphics)

		'created 7/27/06

		Dim k As Integer
		' As with the other charts, EntryId restarts at 0 and only code 0 draws the rose legend;
		' any other code is passed over.
		Plot.Legend.EntryId = 0

		For k = 0 To Plot.Legend.NumEntryOrder
			Select Case Plot.Legend.EntryOrder(k)
				Case 0
					'symbols
					DrawRosePlotLegend(Plot, rn, Plot.PlotData.NumGroups, Plot.Symbols, Plot.Legend, g)


			End Select
		Next

	End Sub
#End Region

End Module
End Namespace
