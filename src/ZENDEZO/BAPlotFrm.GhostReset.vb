' Puts one part of the plot model in _plot back from a stored working field, then starts a redraw.
' The integer in _ghostAction picks both the target member and the stored field that feeds it.
' _textLine feeds titles and labels, _fill and _fillGroups feed fills, _symbol and _symbolGroups
' feed symbols, _lineGroups and _lineAddEnds feed lines, and the other fields feed ticks, bars,
' axes, meta data, number formats and borders. Each branch assigns the result of Clone() on that
' stored field, cast to the target type. Some legend entries take their index from the current
' selection in a checked list box or from _plotCounterA, so those must be set before the call.
' StartBackgroundRender runs after the Select in every case.
Option Strict Off
Option Explicit On
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Restores one plot element from its stored working copy, then redraws. _ghostAction picks the
	''' element. Several codes reach the same target: 101-108 match 1-8, 109-112 match 14-17,
	''' 113-116 match 10-13, and 117/118 match 9/34. Keep each pair pointing at the same member when
	''' either one changes.
	''' </summary>
	Public Sub GhostReset()
		' gi holds the legend group slot found through Legend.GroupOrder. Only cases 20/21 and
		' 35/36 set or read it.
		Dim gi As Integer
		' The codes fall in bands: 1-50 for texts, fills, symbols and the regression line; 101-118
		' for repeated text targets; 201-233 for ticks, bars, whole axes, meta data and number
		' formats; 300-329 for lines, borders and frames; 461-462 for the data label; 600-653 for
		' fitted lines and fills. A value with no Case, such as 51 or 221, assigns nothing.
		Select Case _ghostAction
			' Codes 1-8 reach title slots in the order 2, 2, 3, 3, 0, 0, 1, 1. Odd codes write
			' Title1 and even codes write Title2, so code 5 writes Title1(0) and code 8 writes
			' Title2(1).
			Case 1
                ' With Option Strict Off, CType converts the Object from Clone() at run time. A
                ' result that cannot become TextLineStructure throws InvalidCastException here,
                ' and the redraw at the end is then skipped.
                _plot.Labs.Title1(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 2
                _plot.Labs.Title2(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 3
                _plot.Labs.Title1(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 4
                _plot.Labs.Title2(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 5
                _plot.Labs.Title1(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 6
                _plot.Labs.Title2(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 7
                _plot.Labs.Title1(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 8
                _plot.Labs.Title2(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Legend.Label is also written by code 117. Both codes take their value from
			' _textLine.
			Case 9
                _plot.Legend.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Codes 10-13 write the reference label of Axis(0) to Axis(3), so code 10+n targets
			' Axis(n). Codes 14-17 then write each axis's own Label in the same order.
			Case 10
                _plot.Axis(0).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 11
                _plot.Axis(1).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 12
                _plot.Axis(2).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 13
                _plot.Axis(3).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 14
                _plot.Axis(0).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 15
                _plot.Axis(1).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 16
                _plot.Axis(2).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 17
                _plot.Axis(3).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Both codes write the first group label, slot 0. No list selection is read here,
			' unlike the pair 20/21 that follows.
			Case 18, 19
                ' _ghostLinePart picks which half of a line setting to restore: 0 is the line itself,
                ' 1 is its end decorations (LineAddEnds). Any other value restores nothing in the
                ' line branches, but the redraw still runs.
                _plot.Legend.GroupLabels(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' The list position goes up by one and then passes through GroupOrder. For example,
			' SelectedIndex 0 reads GroupOrder(1), and if that holds 3, GroupLabels(3).TxT is
			' written. With no selection, SelectedIndex is -1, so GroupOrder(0) is read.
			Case 20, 21
                gi = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                _plot.Legend.GroupLabels(gi).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' The legend list pairs follow one pattern. 22/24, 26/28 and 30/32 write fixed slot 0
			' of TextLabels, ValueLabels2 and SymbolLabels. 23/25, 27/29 and 31/33 write the slot
			' of the selected entry.
			Case 22, 24
                _plot.Legend.TextLabels(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 23, 25
                ' The text-label slot comes from _intArrayA, indexed by the list position plus
                ' one. SelectedIndex 2 reads _intArrayA(3), and that value is the TextLabels index
                ' written.
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 26, 28
                _plot.Legend.ValueLabels2(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 27, 29
                ' Value labels use list box 3 and _intArrayC in the same way. Case 39/40 uses the
                ' same box and the same array, so the same selection reaches the same ValueLabels2
                ' entry.
                _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 30, 32
                _plot.Legend.SymbolLabels(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 31, 33
                ' The SLab slot comes from _intArrayB, as in the title branch (41/42), so the same
                ' selection reaches the same slot.
                _plot.Legend.SymbolLabels(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Legend.Label2 is also written by code 118.
			Case 34
                _plot.Legend.Label2 = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Cases 35-42 write the Title member rather than TxT. Each pair uses the same list box
			' and index array as its TxT counterpart: 35/36 as 20/21, 37/38 as 23/25, 39/40 as
			' 27/29, and 41/42 as 31/33.
			Case 35, 36
                gi = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                _plot.Legend.GroupLabels(gi).Title = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 37, 38
                ' The index runs through _intArrayA after the list position plus one, matching
                ' case 23/25. A change to either lookup has to be made in both places.
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).Title = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 39, 40
                _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).Title = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 41, 42
                _plot.Legend.SymbolLabels(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).Title = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Codes 43-45 all read _fill and write, in turn, the legend fill, the background fill
			' and the interior fill of PD.
			Case 43
                _plot.Legend.Fill = CType(_fill.Clone(), LegendStructures.FillStructure)
			Case 44
                _plot.PD.BackgroundFill = CType(_fill.Clone(), LegendStructures.FillStructure)
			Case 45
                _plot.PD.InteriorFill = CType(_fill.Clone(), LegendStructures.FillStructure)
			' Code 46 writes one group of ExtraSymbols, and codes 47 and 48 both write the same
			' group of Symbols. The group index is _plotCounterA, so it must already point at the
			' intended group before this method runs.
			Case 46
                _plot.ExtraSymbols.Group(_plotCounterA) = CType(_symbol.Clone(), LegendStructures.SymbolStructure)
			Case 47
                _plot.Symbols.Group(_plotCounterA) = CType(_symbol.Clone(), LegendStructures.SymbolStructure)
			Case 48
                _plot.Symbols.Group(_plotCounterA) = CType(_symbol.Clone(), LegendStructures.SymbolStructure)
			' Only one half of the regression line is written per call, chosen by _ghostLinePart.
			' Restoring both halves takes two calls with different _ghostLinePart values.
			Case 49
				Select Case _ghostLinePart
					Case 0
                        _plot.RegLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.RegLine.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Line45Fill reads the same single-fill field, _fill, as codes 43-45. It is not the
			' fill-groups field used by the 600 band.
			Case 50
                _plot.Line45Fill = CType(_fill.Clone(), LegendStructures.FillStructure)
			' The first-hundreds band does not add a fixed 100 to the codes above 8. For example,
			' 110 restores Axis(1).Label, which is code 15 and not code 10, and 114 restores
			' Axis(1).Ref.Label, which is code 11.
			Case 101
                _plot.Labs.Title1(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 102
                _plot.Labs.Title2(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 103
                _plot.Labs.Title1(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 104
                _plot.Labs.Title2(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 105
                _plot.Labs.Title1(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 106
                _plot.Labs.Title2(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 107
                _plot.Labs.Title1(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 108
                _plot.Labs.Title2(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 109
                _plot.Axis(0).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 110
                _plot.Axis(1).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 111
                _plot.Axis(2).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 112
                _plot.Axis(3).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 113
                _plot.Axis(0).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 114
                _plot.Axis(1).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 115
                _plot.Axis(2).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 116
                _plot.Axis(3).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 117
                _plot.Legend.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 118
                _plot.Legend.Label2 = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Codes 201-208 go through the four axes two at a time. Code 201+2n writes TickMajor
			' of Axis(n) and 202+2n writes TickMinor, so 205 writes Axis(2).TickMajor and 208
			' writes Axis(3).TickMinor.
			Case 201
                _plot.Axis(0).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 202
                _plot.Axis(0).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 203
                _plot.Axis(1).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 204
                _plot.Axis(1).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 205
                _plot.Axis(2).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 206
                _plot.Axis(2).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 207
                _plot.Axis(3).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 208
                _plot.Axis(3).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			' Codes 209-212 write DataTick(0) to DataTick(3) from the same _tickmarks field. Codes
			' 213-216 write DataBar(0) to DataBar(3) from _barData, so code 209+n or 213+n targets
			' slot n.
			Case 209
                _plot.DataTick(0) = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 210
                _plot.DataTick(1) = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 211
                _plot.DataTick(2) = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 212
                _plot.DataTick(3) = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 213
                _plot.DataBar(0) = CType(_barData.Clone(), LegendStructures.BarType)
			Case 214
                _plot.DataBar(1) = CType(_barData.Clone(), LegendStructures.BarType)
			Case 215
                _plot.DataBar(2) = CType(_barData.Clone(), LegendStructures.BarType)
			Case 216
                _plot.DataBar(3) = CType(_barData.Clone(), LegendStructures.BarType)
			' Codes 217 and 218 replace whole axis entries, not single parts. 217 fills Axis(2)
			' and Axis(3) from the stored x and y parameters, and 218 fills Axis(0) and Axis(1).
			' Labels, ticks, lines and formats on those axes then become whatever the stored
			' parameters hold.
			Case 217
                _plot.Axis(2) = CType(_xAxisParms.Clone(), LegendStructures.AxisParmsType)
                _plot.Axis(3) = CType(_yAxisParms.Clone(), LegendStructures.AxisParmsType)
			Case 218
                _plot.Axis(0) = CType(_xAxisParms.Clone(), LegendStructures.AxisParmsType)
                _plot.Axis(1) = CType(_yAxisParms.Clone(), LegendStructures.AxisParmsType)
			' Both codes write the whole Meta member from _metaInfo.
			Case 219, 220
                _plot.Meta = CType(_metaInfo.Clone(), LegendStructures.MetaType)
			' Codes 230-233 write the number format of the axis reference, with code 230+n
			' targeting Axis(n). There are no codes 221-229, so those values reach only the
			' redraw.
			Case 230
                _plot.Axis(0).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 231
                _plot.Axis(1).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 232
                _plot.Axis(2).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 233
                _plot.Axis(3).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			' Line45 is split in two like the regression line. _ghostLinePart 0 writes its Line
			' and 1 writes its LineAddEnds.
			Case 300
				Select Case _ghostLinePart
					Case 0
                        _plot.Line45.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Line45.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 301-304 restore the lines of Axis(0) to Axis(3), so code 301+n targets
			' Axis(n). Each uses the same _ghostLinePart split.
			Case 301
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(0).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(0).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 302
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(1).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 303
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(2).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(2).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 304
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(3).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(3).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 305-308 copy one stored value into two axes at once. 305 and 306 write the
			' major and minor grid of Axis(0) and Axis(1), and 307 and 308 write the major and
			' minor grid of Axis(3) and Axis(2). Each axis gets its own Clone() call.
			Case 305
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(0).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _plot.Axis(1).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(0).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _plot.Axis(1).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 306
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(0).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _plot.Axis(1).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(0).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _plot.Axis(1).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 307
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(3).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _plot.Axis(2).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(3).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _plot.Axis(2).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 308
				Select Case _ghostLinePart
					Case 0
                        _plot.Axis(3).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _plot.Axis(2).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.Axis(3).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _plot.Axis(2).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 309-312 alternate between GridLine1 and GridLine2, starting at index 1. 309
			' writes GridLine1(1), 310 writes GridLine2(1), 311 writes GridLine1(0) and 312 writes
			' GridLine2(0).
			Case 309
				Select Case _ghostLinePart
					Case 0
                        _plot.GridLine1(1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.GridLine1(1).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 310
				Select Case _ghostLinePart
					Case 0
                        _plot.GridLine2(1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.GridLine2(1).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 311
				Select Case _ghostLinePart
					Case 0
                        _plot.GridLine1(0).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.GridLine1(0).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 312
				Select Case _ghostLinePart
					Case 0
                        _plot.GridLine2(0).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.GridLine2(0).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Border styles come in vertical and horizontal pairs that share one stored field. Box
			' uses 313/314, dot uses 315/316, histogram uses 324/325 and DTrace uses 326/327, and
			' in each pair the lower code writes the vertical member.
			Case 313
                _plot.BorderBoxVert = CType(_borderBoxPlot.Clone(), LegendStructures.BorderBoxPlotType)
			Case 314
                _plot.BorderBoxHort = CType(_borderBoxPlot.Clone(), LegendStructures.BorderBoxPlotType)
			Case 315
                _plot.BorderDotVert = CType(_borderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
			Case 316
                _plot.BorderDotHort = CType(_borderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
			' DataLine(0) and DataLine(1) take codes 317 and 318. DataLine(2) and DataLine(3)
			' continue at 322 and 323, after codes 319-321.
			Case 317
				Select Case _ghostLinePart
					Case 0
                        _plot.DataLine(0).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.DataLine(0).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 318
				Select Case _ghostLinePart
					Case 0
                        _plot.DataLine(1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.DataLine(1).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 319
                ' The legend frame takes the whole line group. There is no _ghostLinePart split here,
                ' so LineAddEnds is never involved.
                _plot.Legend.Frame = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' The line index is the list position plus one and uses no index array. SelectedIndex
			' 0 writes _plot.Line(1), and only its Line member is written, so _ghostLinePart has
			' no effect here.
			Case 320
                _plot.Line(GetCheckedListBox5().SelectedIndex + 1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' The comment slot is the list-box-7 position plus one. SelectedIndex 0 writes
			' Comments(1).
			Case 321
                _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 322
				Select Case _ghostLinePart
					Case 0
                        _plot.DataLine(2).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.DataLine(2).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 323
				Select Case _ghostLinePart
					Case 0
                        _plot.DataLine(3).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.DataLine(3).LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 324
                _plot.BorderHistoVert = CType(_borderHisto.Clone(), LegendStructures.BorderHistoType)
			Case 325
                _plot.BorderHistoHort = CType(_borderHisto.Clone(), LegendStructures.BorderHistoType)
			Case 326
                _plot.BorderDTraceVert = CType(_borderDTrace.Clone(), LegendStructures.BorderDTraceType)
			Case 327
                _plot.BorderDTraceHort = CType(_borderDTrace.Clone(), LegendStructures.BorderDTraceType)
			' Codes 328 and 329 both read _lineGroups. 328 writes the Line member of Sun, and 329
			' replaces the whole BackgroundFrame of PD.
			Case 328
                _plot.Sun.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 329
                _plot.PD.BackgroundFrame = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' Codes 461 and 462 write the same DataLabel member from _textLine.
			Case 461
                _plot.DataLabel = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 462
                _plot.DataLabel = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Code 600 replaces the whole Symbols member with _symbolGroups. Codes 47 and 48
			' replace just the one group chosen by _plotCounterA.
			Case 600
                _plot.Symbols = CType(_symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
			Case 601
                ' Unlike case 49, this writes RegLine.Line whatever _ghostLinePart is, and never
                ' touches RegLine.LineAddEnds.
                _plot.RegLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 602
				Select Case _ghostLinePart
					Case 0
                        ' The residual line follows the same 0/1 rule on _ghostLinePart as the other
                        ' two-part line branches.
                        _plot.ResidLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.ResidLine.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 603-609, 624-627, 632-633 and 640-645 each write only the Line member of their
			' fitted or derived line. _ghostLinePart is ignored for all of them.
			Case 603
                _plot.Poly.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 604
                _plot.CLInd.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 605
                _plot.CLMean.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 606
                _plot.Loess.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 607
                _plot.MedSmooth.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 608
                _plot.Spline.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 609
                _plot.ConnLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 610
				Select Case _ghostLinePart
					Case 0
                        ' The vertical and horizontal mean lines are separate members (610 and
                        ' 611). Each one is restored on its own with the same _ghostLinePart split.
                        _plot.MeanLineVert.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.MeanLineVert.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 611
				Select Case _ghostLinePart
					Case 0
                        _plot.MeanLineHort.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
                        _plot.MeanLineHort.LineAddEnds = CType(_lineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 612-617, 628-631 and 650-653 each replace a whole fill-groups member from
			' _fillGroups. The fills and lines of the same curve use separate codes, for example
			' 603 for Poly.Line and 613 for PolyFill.
			Case 612
                _plot.RegFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 613
                _plot.PolyFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 614
                _plot.LoessFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 615
                _plot.SplineFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 616
                _plot.MedSmoothFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 617
                _plot.ConnFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			' The codes skip from 617 to 624. Values 618-623 have no Case, so they assign nothing
			' and only trigger the redraw.
			Case 624
                _plot.LinRegXY.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 625
                _plot.OrthReg.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 626
                _plot.ConBand.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 627
                _plot.ProbEllipse.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 628
                _plot.CLIndFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 629
                _plot.CLMeanFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 630
                _plot.ConBandFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 631
                _plot.ProbEllipseFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 632
                _plot.RobRegM.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 633
                _plot.RobRegQ.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' Codes 640-645 go in the order difference, lower, upper, first for the plain lines
			' and then for their CI lines. Codes 650-653 follow the same order for the fills, with
			' LimitsFill first.
			Case 640
                _plot.DiffLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 641
                _plot.LowerLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 642
                _plot.UpperLine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 643
                _plot.DiffCILine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 644
                _plot.LowerCILine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 645
                _plot.UpperCILine.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' There are no codes 646-649, so the fills start again at 650.
			Case 650
                _plot.LimitsFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 651
                _plot.DiffCIFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 652
                _plot.LowerCIFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
			Case 653
                _plot.UpperCIFill = CType(_fillGroups.Clone(), LegendStructures.FillGroupsStructure)
		End Select
		' This runs for every _ghostAction, including values with no matching case. An unknown code
		' restores nothing but still starts a redraw.
		StartBackgroundRender()
	End Sub
End Class
End Namespace
