' Draws one scatter plot's legend by walking its ordered entry list and passing each entry kind to
' its own drawing routine. Group entries use a cloned symbol set, which may be replaced by
' raw-data symbols or given error-bar fills. They also temporarily rewrite the legend's
' label/symbol display type and restore it after drawing. Line entries gather cloned fit and
' reference lines into an array whose slot layout depends on the curve-fit flag. Extra lines and
' extra symbols pass straight through.
Namespace Reporting
Partial Module LegendLayout
	Public Sub DrawLegendSymbols(ByVal plotIndex As Integer, ByRef plot As LegendStructures.ScatterPlotType, ByRef gfx As Graphics)
		Dim entryIndex As Integer
		' EntryId is reset on every call, so the routines below, which all receive plot.Legend,
		' start from the same value each time the legend is drawn.
		plot.Legend.EntryId = 0
		' NumEntryOrder is the last index, not a count: a value of 2 draws three entries.
		For entryIndex = 0 To plot.Legend.NumEntryOrder
			Select Case plot.Legend.EntryOrder(entryIndex)
				Case e_Lgd_Ent.eGrp
					Dim useRawSymbols As Boolean
					Dim savedDisplayType As Integer
					Dim groupIndex As Integer
					Dim symbolSet As LegendStructures.SymbolGroupsStructure
					' The display type is rewritten below so the group routines see a
					' label-with-symbol mode, and it is put back at the end of this case.
					savedDisplayType = plot.Legend.GLabSymDisplayType
					useRawSymbols = False
					' Working on a clone lets fills be overwritten without touching plot.Symbols.
					symbolSet = CType(plot.Symbols.Clone(), LegendStructures.SymbolGroupsStructure)
					With symbolSet
						Select Case plot.Legend.GLabSymDisplayType
							Case e_LgdLbl_Sym_DispType.LblNSymb, e_LgdLbl_Sym_DispType.LblAndSymb
								' When the plot's own symbols are hidden, the legend borrows a
								' visible substitute. Raw-data symbols are tried first, then the Y
								' error bar's fill, then the X error bar's fill.
								If plot.Symbols.ShowSymbols = ZENDEZO.Enums._YesNo.No Then
									If plot.RawDataSymbols.ShowSymbols = ZENDEZO.Enums._YesNo.Yes Then
										useRawSymbols = True
									ElseIf plot.YErrBar.ShowErrorBars = ZENDEZO.Enums._YesNo.Yes Then
										plot.Legend.GLabSymDisplayType = e_LgdLbl_Sym_DispType.LblAndSymb
										Select Case plot.YErrBar.Line.Line.FormatSource
											Case ZENDEZO.Enums._ObjectFormatSource.Group
											' SingleBase gives every group the fill and
											' transparency of format group 0. Multiple copies
											' group N's fill to symbol group N. A Group source
											' leaves the cloned fills as they are.
											Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
												For groupIndex = 0 To symbolSet.NumGroups
													With symbolSet.Group(groupIndex)
														.Fill = CType(plot.YErrBar.Line.Line.Group(0).Fill.Clone(), LegendStructures.FillStructure)
														symbolSet.Group(groupIndex).FillTransparency = plot.YErrBar.Line.Line.Group(0).Transparency
													End With
												Next groupIndex
											Case ZENDEZO.Enums._ObjectFormatSource.Multiple
												For groupIndex = 0 To symbolSet.NumGroups
													With symbolSet.Group(groupIndex)
														.Fill = CType(plot.YErrBar.Line.Line.Group(groupIndex).Fill.Clone(), LegendStructures.FillStructure)
														symbolSet.Group(groupIndex).FillTransparency = plot.YErrBar.Line.Line.Group(groupIndex).Transparency
													End With
												Next groupIndex
										End Select
									ElseIf plot.XErrBar.ShowErrorBars = ZENDEZO.Enums._YesNo.Yes Then
										plot.Legend.GLabSymDisplayType = e_LgdLbl_Sym_DispType.LblAndSymb
										Select Case plot.XErrBar.Line.Line.FormatSource
											Case ZENDEZO.Enums._ObjectFormatSource.Group
											Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
												For groupIndex = 0 To symbolSet.NumGroups
													With symbolSet.Group(groupIndex)
														.Fill = CType(plot.XErrBar.Line.Line.Group(0).Fill.Clone(), LegendStructures.FillStructure)
														symbolSet.Group(groupIndex).FillTransparency = plot.XErrBar.Line.Line.Group(0).Transparency
													End With
												Next groupIndex
											Case ZENDEZO.Enums._ObjectFormatSource.Multiple
												For groupIndex = 0 To symbolSet.NumGroups
													With symbolSet.Group(groupIndex)
														.Fill = CType(plot.XErrBar.Line.Line.Group(groupIndex).Fill.Clone(), LegendStructures.FillStructure)
														symbolSet.Group(groupIndex).FillTransparency = plot.XErrBar.Line.Line.Group(groupIndex).Transparency
													End With
												Next groupIndex
										End Select
									End If
								End If

							' The figure modes draw raw-data symbols and map onto the matching
							' label/symbol mode. The symbol modes below map the same way but keep
							' the plot's own symbols.
							Case e_LgdLbl_Sym_DispType.FigNLabel
								useRawSymbols = True
								plot.Legend.GLabSymDisplayType = e_LgdLbl_Sym_DispType.LblNSymb
							Case e_LgdLbl_Sym_DispType.FigAndLabel
								useRawSymbols = True
								plot.Legend.GLabSymDisplayType = e_LgdLbl_Sym_DispType.LblAndSymb
							Case e_LgdLbl_Sym_DispType.SymbOnly
								plot.Legend.GLabSymDisplayType = e_LgdLbl_Sym_DispType.LblNSymb
							Case e_LgdLbl_Sym_DispType.SymbAndLabel
								plot.Legend.GLabSymDisplayType = e_LgdLbl_Sym_DispType.LblAndSymb
						End Select
						If useRawSymbols Then
							Dim textIndex As Integer
							' The raw-data set replaces the clone entirely, so group texts are
							' copied back from plot.Symbols to keep the plot's labels. Indices 0
							' through 100 are copied, which is 101 groups.
							symbolSet = CType(plot.RawDataSymbols.Clone(), LegendStructures.SymbolGroupsStructure)
							For textIndex = 0 To 100
								symbolSet.Group(textIndex).Text = plot.Symbols.Group(textIndex).Text
							Next textIndex
						End If
						If useRawSymbols Then
							' The raw-symbol path also receives plot.Symbols alongside the
							' substituted set.
							DrawSymbolGroupLabels(plotIndex, plot.PD.NumGroups, symbolSet, plot.Symbols, plot.Legend, gfx)
						Else
							DrawGroupLabels(plotIndex, plot.PD.NumGroups, symbolSet, plot.Legend, gfx)
						End If
						' Restoring here keeps the rewritten mode from leaking into later entries
						' or into the caller, since plot is passed ByRef.
						plot.Legend.GLabSymDisplayType = savedDisplayType
					End With

				Case e_Lgd_Ent.eLine
					' Indices 0 to 17 exist, but slot 0 is never filled, so the lines occupy slots
					' 1 onward.
					Dim lines(17) As LegendStructures.LineType
					Select Case plot.CurveFitFlag
						' Flag 0 fills all 17 slots. Flag 1 fills only slots 1 to 8, in a
						' different order, and leaves 9 to 17 as Nothing. Any other flag value
						' leaves every slot as Nothing.
						Case 0
							lines(1) = CType(plot.RegLine.Clone(), LegendStructures.LineType)
							lines(2) = CType(plot.ResidLine.Clone(), LegendStructures.LineType)
							lines(3) = CType(plot.CLInd.Clone(), LegendStructures.LineType)
							lines(4) = CType(plot.CLMean.Clone(), LegendStructures.LineType)
							lines(5) = CType(plot.Poly.Clone(), LegendStructures.LineType)
							lines(6) = CType(plot.Loess.Clone(), LegendStructures.LineType)
							lines(7) = CType(plot.MedSmooth.Clone(), LegendStructures.LineType)
							lines(8) = CType(plot.Spline.Clone(), LegendStructures.LineType)
							lines(9) = CType(plot.ConnLine.Clone(), LegendStructures.LineType)
							lines(10) = CType(plot.MeanLineVert.Clone(), LegendStructures.LineType)
							lines(11) = CType(plot.MeanLineHort.Clone(), LegendStructures.LineType)
							lines(12) = CType(plot.LinRegXY.Clone(), LegendStructures.LineType)
							lines(13) = CType(plot.OrthReg.Clone(), LegendStructures.LineType)
							lines(14) = CType(plot.ConBand.Clone(), LegendStructures.LineType)
							lines(15) = CType(plot.ProbEllipse.Clone(), LegendStructures.LineType)
							lines(16) = CType(plot.RobRegM.Clone(), LegendStructures.LineType)
							lines(17) = CType(plot.RobRegQ.Clone(), LegendStructures.LineType)
						Case 1
							lines(1) = CType(plot.RegLine.Clone(), LegendStructures.LineType)
							lines(2) = CType(plot.ResidLine.Clone(), LegendStructures.LineType)
							lines(3) = CType(plot.CLInd.Clone(), LegendStructures.LineType)
							lines(4) = CType(plot.Loess.Clone(), LegendStructures.LineType)
							lines(5) = CType(plot.Spline.Clone(), LegendStructures.LineType)
							lines(6) = CType(plot.ConnLine.Clone(), LegendStructures.LineType)
							lines(7) = CType(plot.MeanLineVert.Clone(), LegendStructures.LineType)
							lines(8) = CType(plot.MeanLineHort.Clone(), LegendStructures.LineType)
					End Select
					' The slot order set above is the order in which the line array reaches the
					' text-drawing routine.
					DrawSymbolLegendTexts(plotIndex, plot.PD.NumGroups, lines, plot.Symbols, plot.Legend, gfx)
				Case e_Lgd_Ent.eExtraLine
					' Extra lines are drawn from the plot's own collections with no cloning, using
					' NumLines as their count.
					DrawLineGroupLabels(plotIndex, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, gfx)
				Case e_Lgd_Ent.eExtraSymbol
					DrawSymbolLabels(plotIndex, plot.Legend, plot.ExtraSymbols, gfx)
			End Select
		Next entryIndex
	End Sub
End Module
End Namespace
