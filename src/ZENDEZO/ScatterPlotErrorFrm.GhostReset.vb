' Copies one saved piece of chart formatting from this form back into _scatterPlot and then starts
' a render. GhostReset uses _ghostAction to choose the target, and for line targets it also uses
' _ghostLinePart. For some legend, line and comment entries it reads a list selection to find the
' slot. The form fields it reads (_textLineSettings, _lineGroups, _fillGroups and the others) must
' be set before the call, because the method only copies from them. With Option Strict Off, the
' compiler accepts implicit narrowing conversions and late binding in these assignments.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Writes the saved formatting held in this form back into the part of _scatterPlot chosen by
	''' _ghostAction, then starts a redraw. Every assignment takes a Clone() of the form's field,
	''' never the field itself.
	''' </summary>
	Public Sub GhostReset()
		' Holds the GroupLabels slot that Legend.GroupOrder returns for codes 20 and 21.
		Dim iGrp As Integer
		' Holds the same kind of slot for codes 35 and 36, where the entry's Title is written
		' instead of its TxT.
		Dim iGrp2 As Integer
		' Each code picks exactly one destination and one source field. A code with no matching
		' Case assigns nothing, but the method still reaches StartRenderWorker.
		Select Case _ghostAction
			' Codes 1 to 8 alternate between Title1 (odd codes) and Title2 (even codes) and visit
			' slots 2, 3, 0, 1 in that order. For example, code 5 writes Title1(0) and code 6
			' writes Title2(0).
			Case 1
				_scatterPlot.Labs.Title1(2) = _textLineSettings.Clone()
			Case 2
				_scatterPlot.Labs.Title2(2) = _textLineSettings.Clone()
			Case 3
				_scatterPlot.Labs.Title1(3) = _textLineSettings.Clone()
			Case 4
				_scatterPlot.Labs.Title2(3) = _textLineSettings.Clone()
			Case 5
				_scatterPlot.Labs.Title1(0) = _textLineSettings.Clone()
			Case 6
				_scatterPlot.Labs.Title2(0) = _textLineSettings.Clone()
			Case 7
				_scatterPlot.Labs.Title1(1) = _textLineSettings.Clone()
			Case 8
				_scatterPlot.Labs.Title2(1) = _textLineSettings.Clone()
			Case 9
				_scatterPlot.Legend.Label = _textLineSettings.Clone()
			' In codes 10 to 13 the axis index is the code minus 10, and each writes Ref.Label.
			' For example, 12 writes Axis(2).Ref.Label. Codes 14 to 17 write Label on axis (code
			' minus 14).
			Case 10
				_scatterPlot.Axis(0).Ref.Label = _textLineSettings.Clone()
			Case 11
				_scatterPlot.Axis(1).Ref.Label = _textLineSettings.Clone()
			Case 12
				_scatterPlot.Axis(2).Ref.Label = _textLineSettings.Clone()
			Case 13
				_scatterPlot.Axis(3).Ref.Label = _textLineSettings.Clone()
			Case 14
				_scatterPlot.Axis(0).Label = _textLineSettings.Clone()
			Case 15
				_scatterPlot.Axis(1).Label = _textLineSettings.Clone()
			Case 16
				_scatterPlot.Axis(2).Label = _textLineSettings.Clone()
			Case 17
				_scatterPlot.Axis(3).Label = _textLineSettings.Clone()
			' Both codes write GroupLabels slot 0, whatever is selected in any list.
			Case 18, 19
				_scatterPlot.Legend.GroupLabels(0).TxT = _textLineSettings.Clone()
			Case 20, 21
				' The zero-based list position plus one is looked up in Legend.GroupOrder, and the
				' value found there is the GroupLabels slot. For example, position 2 reads
				' GroupOrder(3); if that holds 5, GroupLabels(5) is written.
				iGrp = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
				_scatterPlot.Legend.GroupLabels(iGrp).TxT = _textLineSettings.Clone()
			' For TextLabels, ValueLabels2 and SymbolLabels, the even code of each group of four
			' writes slot 0, and the odd code reaches the selected entry.
			Case 22, 24
				_scatterPlot.Legend.TextLabels(0).TxT = _textLineSettings.Clone()
			Case 23, 25
				' Here the mapping from list position to slot comes from the form's _groupIndexes,
				' not from Legend.GroupOrder. For example, position 0 reads _groupIndexes(1).
				_scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).TxT = _textLineSettings.Clone()
			Case 26, 28
				_scatterPlot.Legend.ValueLabels2(0).TxT = _textLineSettings.Clone()
			Case 27, 29
				' The slot for ValueLabels2 comes through _vLabIndexes, using the position in
				' CheckedList3 plus one.
				_scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).TxT = _textLineSettings.Clone()
			Case 30, 32
				_scatterPlot.Legend.SymbolLabels(0).TxT = _textLineSettings.Clone()
			Case 31, 33
				' The SLab slot comes from _sLabIndexes, as in codes 41 and 42.
				_scatterPlot.Legend.SymbolLabels(_sLabIndexes(CheckedList2.SelectedIndex + 1)).TxT = _textLineSettings.Clone()
			Case 34
				_scatterPlot.Legend.Label2 = _textLineSettings.Clone()
			' Codes 35 to 42 write the Title of the selected entry rather than its TxT. They use
			' the same lookups as 20/21, 23/25, 27/29 and 31/33. No code here writes a Title to
			' slot 0.
			Case 35, 36
				iGrp2 = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
				_scatterPlot.Legend.GroupLabels(iGrp2).Title = _textLineSettings.Clone()
			Case 37, 38
				_scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).Title = _textLineSettings.Clone()
			Case 39, 40
				_scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).Title = _textLineSettings.Clone()
			Case 41, 42
				_scatterPlot.Legend.SymbolLabels(_sLabIndexes(CheckedList2.SelectedIndex + 1)).Title = _textLineSettings.Clone()
			Case 43
				' Codes 43 to 45 and 50 take the single fill in _fillSettings. The group-fill
				' codes in the 600s take _fillGroups instead.
				_scatterPlot.Legend.Fill = _fillSettings.Clone()
			Case 44
				_scatterPlot.PD.BackgroundFill = _fillSettings.Clone()
			Case 45
				_scatterPlot.PD.InteriorFill = _fillSettings.Clone()
			Case 46
				' Codes 46 to 48 replace one symbol group at SelectedSymbolIndex with
				' _symbolSettings. Code 46 writes ExtraSymbols, and 47 and 48 both write the same
				' slot of Symbols.
				_scatterPlot.ExtraSymbols.Group(SelectedSymbolIndex) = _symbolSettings.Clone()
			Case 47
				_scatterPlot.Symbols.Group(SelectedSymbolIndex) = _symbolSettings.Clone()
			Case 48
				_scatterPlot.Symbols.Group(SelectedSymbolIndex) = _symbolSettings.Clone()
			Case 49
				' _ghostLinePart chooses which of two line settings is restored. 0 writes Line from
				' _lineGroups and 1 writes LineAddEnds from _lineAddEnds. Any other value writes
				' nothing for this code. The same rule holds for every nested Select on _ghostLinePart
				' below.
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.RegLine.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.RegLine.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 50
				_scatterPlot.Line45Fill = _fillSettings.Clone()
			' Codes 101 to 118 reach the same destinations as 1 to 17 and 34. The difference is
			' that 109 to 112 write Label and 113 to 116 write Ref.Label, the reverse of 10 to 17.
			' For example, 110 writes Axis(1).Label, the same target as 15.
			Case 101
				_scatterPlot.Labs.Title1(2) = _textLineSettings.Clone()
			Case 102
				_scatterPlot.Labs.Title2(2) = _textLineSettings.Clone()
			Case 103
				_scatterPlot.Labs.Title1(3) = _textLineSettings.Clone()
			Case 104
				_scatterPlot.Labs.Title2(3) = _textLineSettings.Clone()
			Case 105
				_scatterPlot.Labs.Title1(0) = _textLineSettings.Clone()
			Case 106
				_scatterPlot.Labs.Title2(0) = _textLineSettings.Clone()
			Case 107
				_scatterPlot.Labs.Title1(1) = _textLineSettings.Clone()
			Case 108
				_scatterPlot.Labs.Title2(1) = _textLineSettings.Clone()
			Case 109
				_scatterPlot.Axis(0).Label = _textLineSettings.Clone()
			Case 110
				_scatterPlot.Axis(1).Label = _textLineSettings.Clone()
			Case 111
				_scatterPlot.Axis(2).Label = _textLineSettings.Clone()
			Case 112
				_scatterPlot.Axis(3).Label = _textLineSettings.Clone()
			Case 113
				_scatterPlot.Axis(0).Ref.Label = _textLineSettings.Clone()
			Case 114
				_scatterPlot.Axis(1).Ref.Label = _textLineSettings.Clone()
			Case 115
				_scatterPlot.Axis(2).Ref.Label = _textLineSettings.Clone()
			Case 116
				_scatterPlot.Axis(3).Ref.Label = _textLineSettings.Clone()
			Case 117
				_scatterPlot.Legend.Label = _textLineSettings.Clone()
			Case 118
				_scatterPlot.Legend.Label2 = _textLineSettings.Clone()
			Case 201
				' In codes 201 to 208 the axis is (code minus 201) \ 2; odd codes write TickMajor
				' and even codes write TickMinor. For example, 206 gives 5 \ 2 = 2, and being even
				' it writes Axis(2).TickMinor.
				_scatterPlot.Axis(0).TickMajor = _tickmarkSettings.Clone()
			Case 202
				_scatterPlot.Axis(0).TickMinor = _tickmarkSettings.Clone()
			Case 203
				_scatterPlot.Axis(1).TickMajor = _tickmarkSettings.Clone()
			Case 204
				_scatterPlot.Axis(1).TickMinor = _tickmarkSettings.Clone()
			Case 205
				_scatterPlot.Axis(2).TickMajor = _tickmarkSettings.Clone()
			Case 206
				_scatterPlot.Axis(2).TickMinor = _tickmarkSettings.Clone()
			Case 207
				_scatterPlot.Axis(3).TickMajor = _tickmarkSettings.Clone()
			Case 208
				_scatterPlot.Axis(3).TickMinor = _tickmarkSettings.Clone()
			Case 209
				' DataTick uses index (code minus 209) for 209 to 212, and DataBar uses (code
				' minus 213) for 213 to 216.
				_scatterPlot.DataTick(0) = _tickmarkSettings.Clone()
			Case 210
				_scatterPlot.DataTick(1) = _tickmarkSettings.Clone()
			Case 211
				_scatterPlot.DataTick(2) = _tickmarkSettings.Clone()
			Case 212
				_scatterPlot.DataTick(3) = _tickmarkSettings.Clone()
			Case 213
				_scatterPlot.DataBar(0) = _barSettings.Clone()
			Case 214
				_scatterPlot.DataBar(1) = _barSettings.Clone()
			Case 215
				_scatterPlot.DataBar(2) = _barSettings.Clone()
			Case 216
				_scatterPlot.DataBar(3) = _barSettings.Clone()
			Case 217
				' Codes 217 and 218 replace whole axis objects rather than one member. The x
				' parameters go to the even index and the y parameters to the odd index: axes 2
				' and 3 for 217, axes 0 and 1 for 218.
				_scatterPlot.Axis(2) = _xAxisParams.Clone()
				_scatterPlot.Axis(3) = _yAxisParams.Clone()
			Case 218
				_scatterPlot.Axis(0) = _xAxisParams.Clone()
				_scatterPlot.Axis(1) = _yAxisParams.Clone()
			Case 219, 220
				' Both codes replace Meta as a whole.
				_scatterPlot.Meta = _metaSettings.Clone()
			Case 230
				' In codes 230 to 233 the axis index is the code minus 230, and each writes
				' Ref.Format from _numberFormat.
				_scatterPlot.Axis(0).Ref.Format = _numberFormat.Clone()
			Case 231
				_scatterPlot.Axis(1).Ref.Format = _numberFormat.Clone()
			Case 232
				_scatterPlot.Axis(2).Ref.Format = _numberFormat.Clone()
			Case 233
				_scatterPlot.Axis(3).Ref.Format = _numberFormat.Clone()
			Case 300
				' Code 300 targets Line45. Codes 301 to 304 target the line of Axis(code minus
				' 301).
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Line45.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Line45.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 301
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(0).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(0).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 302
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(1).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(1).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 303
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(2).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(2).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 304
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(3).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(3).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 305
				' Codes 305 and 306 write the major and minor grid of axes 0 and 1 together, and
				' 307 and 308 do the same for axes 3 and 2. Clone() is called once per axis
				' instead of one result being shared by both.
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(0).GridMajor.Line = _lineGroups.Clone()
						_scatterPlot.Axis(1).GridMajor.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(0).GridMajor.LineAddEnds = _lineAddEnds.Clone()
						_scatterPlot.Axis(1).GridMajor.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 306
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(0).GridMinor.Line = _lineGroups.Clone()
						_scatterPlot.Axis(1).GridMinor.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(0).GridMinor.LineAddEnds = _lineAddEnds.Clone()
						_scatterPlot.Axis(1).GridMinor.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 307
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(3).GridMajor.Line = _lineGroups.Clone()
						_scatterPlot.Axis(2).GridMajor.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(3).GridMajor.LineAddEnds = _lineAddEnds.Clone()
						_scatterPlot.Axis(2).GridMajor.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 308
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.Axis(3).GridMinor.Line = _lineGroups.Clone()
						_scatterPlot.Axis(2).GridMinor.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.Axis(3).GridMinor.LineAddEnds = _lineAddEnds.Clone()
						_scatterPlot.Axis(2).GridMinor.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 309
				' Codes 309 and 310 use index 1 of GridLine1 and GridLine2, while 311 and 312 use
				' index 0.
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.GridLine1(1).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.GridLine1(1).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 310
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.GridLine2(1).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.GridLine2(1).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 311
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.GridLine1(0).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.GridLine1(0).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 312
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.GridLine2(0).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.GridLine2(0).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 313
				' Each border field feeds a Vert/Hort pair: box for 313 and 314, dot for 315 and
				' 316, histogram for 324 and 325, and the DTrace border for 326 and 327.
				_scatterPlot.BorderBoxVert = _boxPlotBorder.Clone()
			Case 314
				_scatterPlot.BorderBoxHort = _boxPlotBorder.Clone()
			Case 315
				_scatterPlot.BorderDotVert = _dotPlotBorder.Clone()
			Case 316
				_scatterPlot.BorderDotHort = _dotPlotBorder.Clone()
			Case 317
				' DataLine indices are not consecutive in code. Codes 317 and 318 reach
				' DataLine(0) and (1), and 322 and 323 reach DataLine(2) and (3).
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.DataLine(0).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.DataLine(0).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 318
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.DataLine(1).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.DataLine(1).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 319
				' Codes 319, 328 and 329 assign _lineGroups whole and ignore _ghostLinePart.
				_scatterPlot.Legend.Frame = _lineGroups.Clone()
			Case 320
				' The list position plus one is used directly as the Line index, with no lookup
				' table. Code 321 does the same with CheckedList7 for Comments.
				_scatterPlot.Line(CheckedList5.SelectedIndex + 1).Line = _lineGroups.Clone()
			Case 321
				_scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1) = _textLineSettings.Clone()
			Case 322
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.DataLine(2).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.DataLine(2).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 323
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.DataLine(3).Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.DataLine(3).LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 324
				_scatterPlot.BorderHistoVert = _histoBorder.Clone()
			Case 325
				_scatterPlot.BorderHistoHort = _histoBorder.Clone()
			Case 326
				_scatterPlot.BorderDTraceVert = _dTraceBorder.Clone()
			Case 327
				_scatterPlot.BorderDTraceHort = _dTraceBorder.Clone()
			Case 328
				_scatterPlot.Sun.Line = _lineGroups.Clone()
			Case 329
				_scatterPlot.PD.BackgroundFrame = _lineGroups.Clone()
			Case 461
				' Both 461 and 462 replace DataLabel.
				_scatterPlot.DataLabel = _textLineSettings.Clone()
			Case 462
				_scatterPlot.DataLabel = _textLineSettings.Clone()
			Case 600
				' Code 600 replaces all of Symbols from _symbolGroups, while 47 and 48 replace
				' only one group. Case 636 is listed before 601, but Select Case matches by value,
				' so the order has no effect.
				_scatterPlot.Symbols = _symbolGroups.Clone()
			Case 636
				_scatterPlot.RawDataSymbols = _symbolGroups.Clone()
			Case 601
				' Code 601 writes RegLine.Line without consulting _ghostLinePart, while code 49
				' reaches the same RegLine through that nested choice.
				_scatterPlot.RegLine.Line = _lineGroups.Clone()
			Case 602
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.ResidLine.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.ResidLine.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 603
				_scatterPlot.Poly.Line = _lineGroups.Clone()
			Case 604
				_scatterPlot.CLInd.Line = _lineGroups.Clone()
			Case 605
				_scatterPlot.CLMean.Line = _lineGroups.Clone()
			Case 606
				_scatterPlot.Loess.Line = _lineGroups.Clone()
			Case 607
				_scatterPlot.MedSmooth.Line = _lineGroups.Clone()
			Case 608
				_scatterPlot.Spline.Line = _lineGroups.Clone()
			Case 609
				_scatterPlot.ConnLine.Line = _lineGroups.Clone()
			Case 610
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.MeanLineVert.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.MeanLineVert.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 611
				Select Case _ghostLinePart
					Case 0
						_scatterPlot.MeanLineHort.Line = _lineGroups.Clone()
					Case 1
						_scatterPlot.MeanLineHort.LineAddEnds = _lineAddEnds.Clone()
				End Select
			Case 612
				' Codes 612 to 617 and 628 to 631 assign whole fill groups from _fillGroups.
				_scatterPlot.RegFill = _fillGroups.Clone()
			Case 613
				_scatterPlot.PolyFill = _fillGroups.Clone()
			Case 614
				_scatterPlot.LoessFill = _fillGroups.Clone()
			Case 615
				_scatterPlot.SplineFill = _fillGroups.Clone()
			Case 616
				_scatterPlot.MedSmoothFill = _fillGroups.Clone()
			Case 617
				_scatterPlot.ConnFill = _fillGroups.Clone()
			Case 624
				_scatterPlot.LinRegXY.Line = _lineGroups.Clone()
			Case 625
				_scatterPlot.OrthReg.Line = _lineGroups.Clone()
			Case 626
				_scatterPlot.ConBand.Line = _lineGroups.Clone()
			Case 627
				_scatterPlot.ProbEllipse.Line = _lineGroups.Clone()
			Case 628
				_scatterPlot.CLIndFill = _fillGroups.Clone()
			Case 629
				_scatterPlot.CLMeanFill = _fillGroups.Clone()
			Case 630
				_scatterPlot.ConBandFill = _fillGroups.Clone()
			Case 631
				_scatterPlot.ProbEllipseFill = _fillGroups.Clone()
			Case 632
				_scatterPlot.RobRegM.Line = _lineGroups.Clone()
			Case 633
				_scatterPlot.RobRegQ.Line = _lineGroups.Clone()
			Case 634
				' The error bars hold their line settings one level deeper, so the assignment goes
				' to Line.Line.
				_scatterPlot.YErrBar.Line.Line = _lineGroups.Clone()
			Case 635
				_scatterPlot.XErrBar.Line.Line = _lineGroups.Clone()
		End Select
		' This runs after every code, including one that matched no Case, so a render starts even
		' when no setting changed.
		StartRenderWorker()
	End Sub
End Class
End Namespace
