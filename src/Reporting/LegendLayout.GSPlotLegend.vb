' Draws a plot legend by walking the legend's entry order and sending each entry code to the
' routine for that kind of entry: code 0 for symbol groups, 1 for fitted or boundary lines, 2 for
' extra lines and 3 for extra symbols. DrawLegendEntries serves the BAPlotType plot, and
' DrawGSPlotLegend serves the GSPlotType plot. Both reset e.Legend.EntryId to zero before the walk
' and pass e.Legend to every drawing routine, so these routines share that legend state in the
' order the entry codes list them.
Namespace Reporting
Partial Module LegendLayout

	Public Sub DrawLegendEntries(ByVal d As Integer, ByRef e As PlotPresets.BAPlotType, ByRef g As System.Drawing.Graphics)
		Dim i As Integer
		Dim j() As LegendStructures.LineType
		e.Legend.EntryId = 0
		' The bound is inclusive, so EntryOrder must hold NumEntryOrder + 1 codes; any code other
		' than 0 to 3 draws nothing.
		For i = 0 To e.Legend.NumEntryOrder
			Select Case e.Legend.EntryOrder(i)
				Case 0 '***** PLOT SYMBOL GROUPS
					DrawGroupLabels(d, e.PD.NumGroups, e.Symbols, e.Legend, g)

				Case 1 '***** CURVE FIT LINES
					' This sizing also covers any CurveFitFlag other than 0, 1 or 2, which passes
					' an array of eighteen empty slots.
					ReDim j(17)
					Select Case e.CurveFitFlag
						Case 0
							ReDim j(17)
							' Slot 0 is never filled, so the line list is 1-based and element 0
							' stays Nothing in every case.
							j(1) = CType(e.RegLine.Clone, LegendStructures.LineType)
							j(2) = CType(e.ResidLine.Clone, LegendStructures.LineType)
							j(3) = CType(e.CLInd.Clone, LegendStructures.LineType)
							j(4) = CType(e.CLMean.Clone, LegendStructures.LineType)
							j(5) = CType(e.Poly.Clone, LegendStructures.LineType)
							j(6) = CType(e.Loess.Clone, LegendStructures.LineType)
							j(7) = CType(e.MedSmooth.Clone, LegendStructures.LineType)
							j(8) = CType(e.Spline.Clone, LegendStructures.LineType)
							j(9) = CType(e.ConnLine.Clone, LegendStructures.LineType)
							j(10) = CType(e.MeanLineVert.Clone, LegendStructures.LineType)
							j(11) = CType(e.MeanLineHort.Clone, LegendStructures.LineType)
							j(12) = CType(e.LinRegXY.Clone, LegendStructures.LineType)
							j(13) = CType(e.OrthReg.Clone, LegendStructures.LineType)
							j(14) = CType(e.ConBand.Clone, LegendStructures.LineType)
							j(15) = CType(e.ProbEllipse.Clone, LegendStructures.LineType)
							j(16) = CType(e.RobRegM.Clone, LegendStructures.LineType)
							j(17) = CType(e.RobRegQ.Clone, LegendStructures.LineType)

						Case 1
							ReDim j(17)
							' This flag fills only slots 1 to 8 and leaves 9 to 17 empty, and the
							' order differs from flag 0: slot 4 is Loess here but CLMean there, so
							' a slot's meaning depends on the flag.
							j(1) = CType(e.RegLine.Clone, LegendStructures.LineType)
							j(2) = CType(e.ResidLine.Clone, LegendStructures.LineType)
							j(3) = CType(e.CLInd.Clone, LegendStructures.LineType)
							j(4) = CType(e.Loess.Clone, LegendStructures.LineType)
							j(5) = CType(e.Spline.Clone, LegendStructures.LineType)
							j(6) = CType(e.ConnLine.Clone, LegendStructures.LineType)
							j(7) = CType(e.MeanLineVert.Clone, LegendStructures.LineType)
							j(8) = CType(e.MeanLineHort.Clone, LegendStructures.LineType)
						Case 2
							' Slots 1 to 17 match flag 0, and slots 18 to 23 add the difference,
							' lower and upper lines and their CI lines.
							ReDim j(23)
							j(1) = CType(e.RegLine.Clone, LegendStructures.LineType)
							j(2) = CType(e.ResidLine.Clone, LegendStructures.LineType)
							j(3) = CType(e.CLInd.Clone, LegendStructures.LineType)
							j(4) = CType(e.CLMean.Clone, LegendStructures.LineType)
							j(5) = CType(e.Poly.Clone, LegendStructures.LineType)
							j(6) = CType(e.Loess.Clone, LegendStructures.LineType)
							j(7) = CType(e.MedSmooth.Clone, LegendStructures.LineType)
							j(8) = CType(e.Spline.Clone, LegendStructures.LineType)
							j(9) = CType(e.ConnLine.Clone, LegendStructures.LineType)
							j(10) = CType(e.MeanLineVert.Clone, LegendStructures.LineType)
							j(11) = CType(e.MeanLineHort.Clone, LegendStructures.LineType)
							j(12) = CType(e.LinRegXY.Clone, LegendStructures.LineType)
							j(13) = CType(e.OrthReg.Clone, LegendStructures.LineType)
							j(14) = CType(e.ConBand.Clone, LegendStructures.LineType)
							j(15) = CType(e.ProbEllipse.Clone, LegendStructures.LineType)
							j(16) = CType(e.RobRegM.Clone, LegendStructures.LineType)
							j(17) = CType(e.RobRegQ.Clone, LegendStructures.LineType)
							j(18) = CType(e.DiffLine.Clone, LegendStructures.LineType)
							j(19) = CType(e.LowerLine.Clone, LegendStructures.LineType)
							j(20) = CType(e.UpperLine.Clone, LegendStructures.LineType)
							j(21) = CType(e.DiffCILine.Clone, LegendStructures.LineType)
							j(22) = CType(e.LowerCILine.Clone, LegendStructures.LineType)
							j(23) = CType(e.UpperCILine.Clone, LegendStructures.LineType)
					End Select

					' The symbol-group count and symbols go with the line array, so each legend
					' text can pair a line with the group drawn at that slot.
					DrawSymbolLegendTexts(d, e.PD.NumGroups, j, e.Symbols, e.Legend, g)
				Case 2 'Extra Lines
					' Extra lines come from e.ExtraLines, with e.NumLines giving how many there
					' are.
					DrawLineGroupLabels(d, e.NumLines, e.Legend, e.ExtraLines, e.Line, g)

				Case 3 '***** EXTRA SYMBOLS
					DrawSymbolLabels(d, e.Legend, e.ExtraSymbols, g)
			End Select
		Next i
	End Sub

	Public Sub DrawGSPlotLegend(ByVal d As Integer, ByRef e As GroupSequentialPlotSetup.GSPlotType, ByRef g As System.Drawing.Graphics)
		Dim i As Integer
		Dim j() As LegendStructures.LineType
		e.Legend.EntryId = 0
		For i = 0 To e.Legend.NumEntryOrder
			Select Case e.Legend.EntryOrder(i)
				Case 0 '***** PLOT SYMBOL GROUPS
					DrawGroupLabels(d, e.PlotData.NumGroups, e.Symbols, e.Legend, g)

				Case 1 '***** LINES
					' The seven line slots use 1-based indexing as in DrawLegendEntries, and slot
					' 0 stays Nothing.
					ReDim j(7)
					ReDim j(7)
					j(1) = CType(e.LineZ.Clone, LegendStructures.LineType)
					j(2) = CType(e.LineEff1.Clone, LegendStructures.LineType)
					j(3) = CType(e.LineEff2.Clone, LegendStructures.LineType)
					j(4) = CType(e.LineFut1.Clone, LegendStructures.LineType)
					j(5) = CType(e.LineFut2.Clone, LegendStructures.LineType)
					' Slots 6 and 7 both take LineZ, while the symbols at the same slots come from
					' SymZeff and SymZfut.
					j(6) = CType(e.LineZ.Clone, LegendStructures.LineType)
					j(7) = CType(e.LineZ.Clone, LegendStructures.LineType)
					' These writes overwrite Group(1) to Group(7) of e.Symbols on the caller's
					' setup each time code 1 appears, so Group needs an upper bound of at least 7.
					e.Symbols.Group(1) = CType(e.SymZ.Clone, LegendStructures.SymbolStructure)
					e.Symbols.Group(2) = CType(e.SymEff1.Clone, LegendStructures.SymbolStructure)
					e.Symbols.Group(3) = CType(e.SymEff2.Clone, LegendStructures.SymbolStructure)
					e.Symbols.Group(4) = CType(e.SymFut1.Clone, LegendStructures.SymbolStructure)
					e.Symbols.Group(5) = CType(e.SymFut2.Clone, LegendStructures.SymbolStructure)
					e.Symbols.Group(6) = CType(e.SymZeff.Clone, LegendStructures.SymbolStructure)
					e.Symbols.Group(7) = CType(e.SymZfut.Clone, LegendStructures.SymbolStructure)
					' This overload also receives the boundary order, the symbol display flags,
					' the vertical line extent and GSParms.
					DrawGroupLabels(d, e.PlotData.NumGroups, j, e.Symbols, e.SymZ, e.Legend, e.BndOrder, e.ShowSym, e.VLineExtent, e.ShowCrossedSyms, e.GSParms, g)
				Case 2 'Extra Lines
					DrawLineGroupLabels(d, e.NumLines, e.Legend, e.ExtraLines, e.Line, g)

				Case 3 '***** EXTRA SYMBOLS
					DrawSymbolLabels(d, e.Legend, e.ExtraSymbols, g)
			End Select
		Next i
	End Sub
End Module
End Namespace
