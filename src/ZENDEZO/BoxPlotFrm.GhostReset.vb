' Puts back one saved piece of the box plot's appearance, then redraws. The integer code in
' _ghostAction picks both the target inside _boxPlot and which snapshot field supplies it. The
' snapshot fields are _textLineSettings, _fillSettings, _symbolSettings, _tickmarkSettings,
' _numberFormat, the two axis-parameter fields, _metaSettings, _lineGroupSettings, _lineAddEnds,
' _fillGroupSettings and _symbolGroupSettings. Codes fall in bands: text items below 119 and at
' 321, 461 and 462; axis, tick and meta settings in the 200s; lines in the 300s; box-plot parts
' from 501 up. Some codes find their target from the current selection in a list control, so that
' selection is read at restore time, not when the snapshot was taken.
Option Strict Off
Option Explicit On
Namespace ZENDEZO
Partial Public Class BoxPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Writes the stored snapshot for the element named by _ghostAction back into _boxPlot, then
	''' redraws. Only the one element that code names is restored, so _ghostAction and the
	''' matching snapshot field must both describe the same edit when this runs.
	''' </summary>
	Public Sub GhostReset()
        Dim Temp1 As Reporting.LegendStructures.TextLineStructure
        Dim Temp2 As Reporting.LegendStructures.FillStructure
        Dim Temp3 As Reporting.LegendStructures.SymbolStructure
        Dim Temp4 As Reporting.LegendStructures.TickmarkStructure
        Dim Temp5 As Reporting.LegendStructures.NumberFormatStructure
        Dim Temp7 As Reporting.LegendStructures.AxisParmsType
        Dim Temp8 As Reporting.LegendStructures.MetaType
        Dim Temp9 As Reporting.LegendStructures.LineGroupsStructure
        Dim Temp10 As Reporting.LegendStructures.LineAddEndsType
		Dim Temp11 As Reporting.LegendStructures.FillGroupsStructure
        Dim Temp12 As Reporting.LegendStructures.SymbolGroupsStructure


		' Every branch assigns the result of Clone on a snapshot field, never the field itself. A
		' code with no matching case, such as 47, 119 or 505, leaves _boxPlot untouched, but the
		' update call after the Select still runs.
		Select Case _ghostAction
			'Labels
			Case Is = 1
                ' Codes 1 to 8 alternate between Title1 for odd codes and Title2 for even codes,
                ' with the index running 2, 3, 0, 1 per pair. For example, code 5 is the third
                ' pair, so it writes Title1(0), and code 8 is the fourth pair's even member, so it
                ' writes Title2(1).
                _boxPlot.Labs.Title1(2) = _textLineSettings.Clone
			Case Is = 2
                _boxPlot.Labs.Title2(2) = _textLineSettings.Clone
			Case Is = 3
                _boxPlot.Labs.Title1(3) = _textLineSettings.Clone
			Case Is = 4
                _boxPlot.Labs.Title2(3) = _textLineSettings.Clone
			Case Is = 5
                _boxPlot.Labs.Title1(0) = _textLineSettings.Clone
			Case Is = 6
                _boxPlot.Labs.Title2(0) = _textLineSettings.Clone
			Case Is = 7
                _boxPlot.Labs.Title1(1) = _textLineSettings.Clone
			Case Is = 8
                _boxPlot.Labs.Title2(1) = _textLineSettings.Clone
			Case Is = 9
                _boxPlot.Legend.Label = _textLineSettings.Clone
			Case Is = 10
                ' Codes 10 to 13 restore the Ref.Label of Axis(code - 10), and codes 14 to 17
                ' restore the plain Label of Axis(code - 14). For example, code 12 writes
                ' Axis(2).Ref.Label and code 16 writes Axis(2).Label.
                _boxPlot.Axis(0).Ref.Label = _textLineSettings.Clone
			Case Is = 11
                _boxPlot.Axis(1).Ref.Label = _textLineSettings.Clone
			Case Is = 12
                _boxPlot.Axis(2).Ref.Label = _textLineSettings.Clone
			Case Is = 13
                _boxPlot.Axis(3).Ref.Label = _textLineSettings.Clone
			Case Is = 14
                _boxPlot.Axis(0).Label = _textLineSettings.Clone
			Case Is = 15
                _boxPlot.Axis(1).Label = _textLineSettings.Clone
			Case Is = 16
                _boxPlot.Axis(2).Label = _textLineSettings.Clone
			Case Is = 17
                _boxPlot.Axis(3).Label = _textLineSettings.Clone
			Case Is = 18, 19
                ' Codes 18 and 19 both restore the entry at index 0 of GroupLabels. Codes 20 and
                ' 21 restore whichever entry the list selection points to.
                _boxPlot.Legend.GroupLabels(0).TxT = _textLineSettings.Clone
			Case Is = 20, 21
                ' SelectedIndex counts from zero and GroupOrder is read from position one, so the
                ' +1 lines the two up. For example, selecting the first list row (index 0) reads
                ' GroupOrder(1), and the value stored there is the GroupLabels index that gets
                ' written. If the selection index reads -1, the lookup uses GroupOrder(0).
                _boxPlot.Legend.GroupLabels(_boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)).TxT = _textLineSettings.Clone
			Case Is = 22, 24
                ' This follows the same pattern as the group labels. Codes 22 and 24 go to index
                ' 0. Codes 23 and 25 map the selected row through _itemIndexMap, with the same +1
                ' shift.
                _boxPlot.Legend.TextLabels(0).TxT = _textLineSettings.Clone
			Case Is = 23, 25
                _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).TxT = _textLineSettings.Clone
			Case Is = 26, 28
                ' For value labels, codes 26 and 28 hit index 0. Codes 27 and 29 map the selected
                ' row of GetCheckedList1 through _vLabIndexMap.
                _boxPlot.Legend.ValueLabels2(0).TxT = _textLineSettings.Clone
			Case Is = 27, 29
                _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).TxT = _textLineSettings.Clone
			Case Is = 30, 32
                ' For symbol labels, codes 30 and 32 hit index 0. Codes 31 and 33 map the selected
                ' row of GetCheckedListBox49 through _sLabIndexMap.
                _boxPlot.Legend.SymbolLabels(0).TxT = _textLineSettings.Clone
			Case Is = 31, 33
                _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).TxT = _textLineSettings.Clone
			Case Is = 34
                _boxPlot.Legend.Label2 = _textLineSettings.Clone
			Case Is = 35, 36
                ' Codes 35 to 42 restore the Title rather than the TxT of the selected legend
                ' entry. They use the same selection-plus-one lookups as the TxT codes above, and
                ' none of them has an index-0 form.
                _boxPlot.Legend.GroupLabels(_boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)).Title = _textLineSettings.Clone
			Case Is = 37, 38
                _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).Title = _textLineSettings.Clone
			Case Is = 39, 40
                _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).Title = _textLineSettings.Clone
			Case Is = 41, 42
                _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).Title = _textLineSettings.Clone
			Case Is = 43
                ' Codes 43 to 45 take _fillSettings, a FillStructure-style snapshot. The
                ' group-level fills further down take _fillGroupSettings instead.
                _boxPlot.Legend.Fill = _fillSettings.Clone
			Case Is = 44
                _boxPlot.PlotData.BackgroundFill = _fillSettings.Clone
			Case Is = 45
                _boxPlot.PlotData.InteriorFill = _fillSettings.Clone
			Case Is = 46
                ' SelectedSymbolIndex is used as the Group index directly, with no +1 shift,
                ' unlike the list-selection lookups above.
                _boxPlot.ExtraSymbols.Group(SelectedSymbolIndex) = _symbolSettings.Clone
			Case Is = 48
                ' Codes 48 and 49 restore only the Fill of Group(0) inside a side's BoxFill, from
                ' _fillSettings. Codes 502 and 503 replace the whole BoxFill from
                ' _fillGroupSettings.
                _boxPlot.Box.Side(0).BoxFill.Group(0).Fill = _fillSettings.Clone
			Case Is = 49
                _boxPlot.Box.Side(1).BoxFill.Group(0).Fill = _fillSettings.Clone
			Case Is = 50, 52
                ' For the box-plot legend, codes 50 and 52 write Lab(0). Codes 51 and 53 write the
                ' Lab picked by the selected row of GetCheckedListBoxControl58 plus one, looked up
                ' through _boxLabIndexes.
                _boxPlot.LegendBP.Lab(0).TxT = _textLineSettings.Clone
			Case Is = 51, 53
                _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).TxT = _textLineSettings.Clone
			Case Is = 54, 55
                ' Codes 54 and 55 use that same lookup but restore Title instead of TxT.
                _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).Title = _textLineSettings.Clone
			'Titles
			Case Is = 101
                ' Codes 101 to 108 reach the same title slots as codes 1 to 8, in the same order.
                _boxPlot.Labs.Title1(2) = _textLineSettings.Clone
			Case Is = 102
                _boxPlot.Labs.Title2(2) = _textLineSettings.Clone
			Case Is = 103
                _boxPlot.Labs.Title1(3) = _textLineSettings.Clone
			Case Is = 104
                _boxPlot.Labs.Title2(3) = _textLineSettings.Clone
			Case Is = 105
                _boxPlot.Labs.Title1(0) = _textLineSettings.Clone
			Case Is = 106
                _boxPlot.Labs.Title2(0) = _textLineSettings.Clone
			Case Is = 107
                _boxPlot.Labs.Title1(1) = _textLineSettings.Clone
			Case Is = 108
                _boxPlot.Labs.Title2(1) = _textLineSettings.Clone
			Case Is = 109
                ' The axis text order here is flipped from codes 10 to 17. Codes 109 to 112 write
                ' the plain Label and codes 113 to 116 write Ref.Label. For example, code 10 and
                ' code 113 both land on Axis(0).Ref.Label.
                _boxPlot.Axis(0).Label = _textLineSettings.Clone
			Case Is = 110
                _boxPlot.Axis(1).Label = _textLineSettings.Clone
			Case Is = 111
                _boxPlot.Axis(2).Label = _textLineSettings.Clone
			Case Is = 112
                _boxPlot.Axis(3).Label = _textLineSettings.Clone
			Case Is = 113
                _boxPlot.Axis(0).Ref.Label = _textLineSettings.Clone
			Case Is = 114
                _boxPlot.Axis(1).Ref.Label = _textLineSettings.Clone
			Case Is = 115
                _boxPlot.Axis(2).Ref.Label = _textLineSettings.Clone
			Case Is = 116
                _boxPlot.Axis(3).Ref.Label = _textLineSettings.Clone
			'Legend
			Case Is = 117
                ' Code 117 writes the same field as code 9, and code 118 writes the same field as
                ' code 34.
                _boxPlot.Legend.Label = _textLineSettings.Clone
			Case Is = 118
                _boxPlot.Legend.Label2 = _textLineSettings.Clone
			
			'Tickmarks
			Case Is = 201
                ' In codes 201 to 208, the axis is (code - 201) integer-divided by 2; odd codes
                ' restore TickMajor and even codes restore TickMinor. For example, code 205 gives
                ' 4 \ 2 = 2, so it writes Axis(2).TickMajor, and code 206 writes
                ' Axis(2).TickMinor.
                _boxPlot.Axis(0).TickMajor = _tickmarkSettings.Clone
			Case Is = 202
                _boxPlot.Axis(0).TickMinor = _tickmarkSettings.Clone
			Case Is = 203
                _boxPlot.Axis(1).TickMajor = _tickmarkSettings.Clone
			Case Is = 204
                _boxPlot.Axis(1).TickMinor = _tickmarkSettings.Clone
			Case Is = 205
                _boxPlot.Axis(2).TickMajor = _tickmarkSettings.Clone
			Case Is = 206
                _boxPlot.Axis(2).TickMinor = _tickmarkSettings.Clone
			Case Is = 207
                _boxPlot.Axis(3).TickMajor = _tickmarkSettings.Clone
			Case Is = 208
                _boxPlot.Axis(3).TickMinor = _tickmarkSettings.Clone
			Case Is = 209
                ' Only axes 0 and 1 have a number-format restore, by codes 209 and 210.
                _boxPlot.Axis(0).Ref.Format = _numberFormat.Clone
			Case Is = 210
                _boxPlot.Axis(1).Ref.Format = _numberFormat.Clone
			Case Is = 217
                ' Codes 217 and 218 each replace two whole Axis entries at once.
                ' _horizontalAxisParms fills the lower index and _verticalAxisParms the higher
                ' one, so both snapshots must hold the matching pair. Code 217 covers axes 2 and
                ' 3, and code 218 covers axes 0 and 1.
                _boxPlot.Axis(2) = _horizontalAxisParms.Clone
                _boxPlot.Axis(3) = _verticalAxisParms.Clone
			Case Is = 218
                _boxPlot.Axis(0) = _horizontalAxisParms.Clone
                _boxPlot.Axis(1) = _verticalAxisParms.Clone
			Case Is = 219, 220
                ' Codes 219 and 220 share a single restore of the entire Meta block.
                _boxPlot.Meta = _metaSettings.Clone
			'Lines
			'Axis Lines
			Case Is = 301
                ' For line elements, _ghostLinePart picks which snapshot is restored: 0 restores Line
                ' from _lineGroupSettings and 1 restores LineAddEnds from _lineAddEnds. Any other
                ' value restores nothing.
                Select Case _ghostLinePart
					Case Is = 0
                        ' Codes 301 to 304 restore the line of Axis(code - 301).
                        _boxPlot.Axis(0).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(0).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 302
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Axis(1).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(1).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 303
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Axis(2).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(2).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 304
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Axis(3).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(3).LineAddEnds = _lineAddEnds.Clone
				End Select
			'Gridlines
			Case Is = 305
                Select Case _ghostLinePart
					Case Is = 0
                        ' One snapshot feeds two axes here, so after a restore both axes carry
                        ' identical line settings. Codes 305 and 306 cover axes 0 and 1 (major and
                        ' minor grid), and codes 307 and 308 cover axes 3 and 2.
                        _boxPlot.Axis(0).GridMajor.Line = _lineGroupSettings.Clone
                        _boxPlot.Axis(1).GridMajor.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(0).GridMajor.LineAddEnds = _lineAddEnds.Clone
                        _boxPlot.Axis(1).GridMajor.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 306
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Axis(0).GridMinor.Line = _lineGroupSettings.Clone
                        _boxPlot.Axis(1).GridMinor.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(0).GridMinor.LineAddEnds = _lineAddEnds.Clone
                        _boxPlot.Axis(1).GridMinor.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 307
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Axis(3).GridMajor.Line = _lineGroupSettings.Clone
                        _boxPlot.Axis(2).GridMajor.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(3).GridMajor.LineAddEnds = _lineAddEnds.Clone
                        _boxPlot.Axis(2).GridMajor.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 308
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Axis(3).GridMinor.Line = _lineGroupSettings.Clone
                        _boxPlot.Axis(2).GridMinor.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Axis(3).GridMinor.LineAddEnds = _lineAddEnds.Clone
                        _boxPlot.Axis(2).GridMinor.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 309
                Select Case _ghostLinePart
					Case Is = 0
                        ' The GridLine codes run index 1 before index 0. Code 309 is GridLine1(1),
                        ' 310 is GridLine2(1), 311 is GridLine1(0) and 312 is GridLine2(0).
                        _boxPlot.GridLine1(1).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.GridLine1(1).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 310
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.GridLine2(1).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.GridLine2(1).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 311
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.GridLine1(0).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.GridLine1(0).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 312
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.GridLine2(0).Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.GridLine2(0).LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 313
                Select Case _ghostLinePart
					Case Is = 0
                        ' Codes 313 to 315 cover Grid75, Grid50 and Grid25 in that order.
                        _boxPlot.Grid75.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Grid75.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 314
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Grid50.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Grid50.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 315
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Grid25.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Grid25.LineAddEnds = _lineAddEnds.Clone
				End Select

			'Legend frame
			Case Is = 319
                ' The legend frame is restored from _lineGroupSettings directly, whatever
                ' _ghostLinePart holds, and there is no LineAddEnds case.
                _boxPlot.Legend.Frame = _lineGroupSettings.Clone
			Case Is = 320
                ' The selected row of GetCheckedList2 plus one picks the entry in _boxPlot.Line.
                ' Selecting the first row writes Line(1).
                _boxPlot.Line(GetCheckedList2().SelectedIndex + 1).Line = _lineGroupSettings.Clone
			'Comments
			Case Is = 321
                ' Comments are indexed the same way, by the selected row of GetCheckedList4 plus
                ' one. They take a text-line snapshot even though the code sits among the line
                ' codes.
                _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1) = _textLineSettings.Clone
			Case Is = 329
                _boxPlot.PlotData.BackgroundFrame = _lineGroupSettings.Clone
			Case Is = 461
                ' Codes 461 and 462 both restore the same DataLabel field.
                _boxPlot.DataLabel = _textLineSettings.Clone
			Case Is = 462
                _boxPlot.DataLabel = _textLineSettings.Clone
			Case Is = 501
                Select Case _ghostLinePart
					Case Is = 0
                        ' Box-part line codes use Side(0) and Side(1) for the two sides. Codes 501
                        ' and 515 cover the border lines, 507 and 509 the whiskers, and 508 and
                        ' 510 the crossbars.
                        _boxPlot.Box.Side(0).BorderLine.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(0).BorderLine.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 502
                _boxPlot.Box.Side(0).BoxFill = _fillGroupSettings.Clone
			Case Is = 503
                _boxPlot.Box.Side(1).BoxFill = _fillGroupSettings.Clone
			Case Is = 504
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.MedianLine.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.MedianLine.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 506
                ' Median symbols come from _symbolGroupSettings, the same snapshot used by the
                ' outlier, dot-plot and error-bar symbol codes.
                _boxPlot.MedianSymbols = _symbolGroupSettings.Clone
			Case Is = 507
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(0).Whisker.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(0).Whisker.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 508
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(0).Crossbar.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(0).Crossbar.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 509
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(1).Whisker.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(1).Whisker.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 510
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(1).Crossbar.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(1).Crossbar.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 511
                ' Codes 511 to 514 cover outlier symbols. Even codes in this range are severe, odd
                ' codes are mild, and the side switches from 0 to 1 after code 512.
                _boxPlot.Box.Side(0).OutlierMildSymbols = _symbolGroupSettings.Clone
			Case Is = 512
                _boxPlot.Box.Side(0).OutlierSevereSymbols = _symbolGroupSettings.Clone
			Case Is = 513
                _boxPlot.Box.Side(1).OutlierMildSymbols = _symbolGroupSettings.Clone
			Case Is = 514
                _boxPlot.Box.Side(1).OutlierSevereSymbols = _symbolGroupSettings.Clone
			Case Is = 515
                Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(1).BorderLine.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(1).BorderLine.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 520
                ' Codes 520 to 525 always restore Line and never read _ghostLinePart, unlike 501, 507
                ' to 510 and 515, which reach the same elements.
                _boxPlot.Box.Side(0).BorderLine.Line = _lineGroupSettings.Clone
			Case Is = 521
                _boxPlot.Box.Side(1).BorderLine.Line = _lineGroupSettings.Clone
			Case Is = 522
                _boxPlot.Box.Side(0).Whisker.Line = _lineGroupSettings.Clone
			Case Is = 523
                _boxPlot.Box.Side(1).Whisker.Line = _lineGroupSettings.Clone
			Case Is = 524
                _boxPlot.Box.Side(0).Crossbar.Line = _lineGroupSettings.Clone
			Case Is = 525
                _boxPlot.Box.Side(1).Crossbar.Line = _lineGroupSettings.Clone
			Case Is = 527
                _boxPlot.DotPlot = _symbolGroupSettings.Clone
			Case Is = 570
				Select Case _ghostLinePart
					Case Is = 0
                        ' Codes 570 to 572 and codes 530 to 532 reach the same three connector
                        ' elements in the same order. Code 573 and code 561 both reach
                        ' ConnectBetweenMeans.
                        _boxPlot.Box.Side(0).ConnectBetween.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(0).ConnectBetween.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 571
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.ConnectBetween50.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.ConnectBetween50.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 572
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(1).ConnectBetween.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(1).ConnectBetween.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 573
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.ConnectBetweenMeans.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.ConnectBetweenMeans.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 530
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(0).ConnectBetween.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(0).ConnectBetween.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 531
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.ConnectBetween50.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.ConnectBetween50.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 532
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(1).ConnectBetween.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(1).ConnectBetween.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 533
				Select Case _ghostLinePart
					Case Is = 0
                        ' Codes 533 to 535 are the within-group counterparts of 530 to 532. They
                        ' cover Side(0), the shared 50 connector and Side(1).
                        _boxPlot.Box.Side(0).ConnectWithin.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(0).ConnectWithin.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 534
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.ConnectWithin50.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.ConnectWithin50.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 535
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.Side(1).ConnectWithin.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.Side(1).ConnectWithin.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 536
                ' Code 536 restores the density fill and code 537 the histogram fill, both as
                ' whole fill groups.
                _boxPlot.Density.Fill = _fillGroupSettings.Clone
			Case Is = 537
                _boxPlot.HP.Histo.FillG = _fillGroupSettings.Clone
			Case Is = 538
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Density.Border.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Density.Border.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 539
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.HP.Histo.Border.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.HP.Histo.Border.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 541, 542, 543, 544, 545, 546, 547, 548, 549, 550, 551, 552, 553, 554, 555
                ' The segment index is the code minus 540, so the fifteen codes 541 to 555 write
                ' Seg(1) through Seg(15). Code 541 writes Seg(1), and code 555 writes Seg(15).
                _boxPlot.PTile.Seg(_ghostAction - 540).FillGroups = _fillGroupSettings.Clone
			Case Is = 556
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.PTile.OutLine.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.PTile.OutLine.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 557
				Select Case _ghostLinePart
					Case Is = 0
                        ' Codes 557 and 558 split the error bar into its Border and its Line. Each
                        ' uses the usual _ghostLinePart choice.
                        _boxPlot.ErrBar.Border.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.ErrBar.Border.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 558
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.ErrBar.Line.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.ErrBar.Line.LineAddEnds = _lineAddEnds.Clone
				End Select

			Case Is = 559
                ' The cases in the Select are not in numeric order (563 sits between 559 and 560).
                ' Each value appears once, so the position of a case does not change which branch
                ' runs.
                _boxPlot.ErrBar.Sym = _symbolGroupSettings.Clone
			Case Is = 563
                _boxPlot.ErrBar.RawSym = _symbolGroupSettings.Clone
			Case Is = 560
                _boxPlot.ErrBar.Fill = _fillGroupSettings.Clone
			Case Is = 561
				Select Case _ghostLinePart
					Case Is = 0
                        _boxPlot.Box.ConnectBetweenMeans.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.ConnectBetweenMeans.LineAddEnds = _lineAddEnds.Clone
				End Select
			Case Is = 562
				Select Case _ghostLinePart
					Case Is = 0
                        ' Code 562 is the only code that reaches ConnectWithinMeans.
                        _boxPlot.Box.ConnectWithinMeans.Line = _lineGroupSettings.Clone
					Case Is = 1
                        _boxPlot.Box.ConnectWithinMeans.LineAddEnds = _lineAddEnds.Clone
				End Select


		End Select
        ' Called once after the Select whatever code matched, including a code that matched
        ' nothing. Any restore therefore takes effect only through this call.
        RunBackgroundUpdate()
	End Sub
End Class
End Namespace
