' Restores one plot setting from a saved snapshot and then calls CheckFormCode. The integer in
' _ghostAction picks both the plot member to overwrite and the snapshot field to read. The
' snapshot fields (_textLine, _fill, _symbol, _lineGroups, _lineAddEnds, _tickmark, _barData, the
' axis, meta, format and border fields, _fillGroups, _symbolGroups) are form state. Code outside
' this routine sets _ghostAction, and _ghostLinePart where it is used, and fills the matching
' field before GhostReset runs. Every restoring assignment stores the result of that field's Clone
' call, not the field reference itself. Several selected-item branches read list box selections at
' the moment of the call.
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Ghost Routine"
    ''' <summary>
    ''' Puts back the plot element chosen by _ghostAction from the snapshot field saved for it,
    ''' then hides the selection boxes. The snapshot field for that code must hold a value. Calling
    ''' Clone on Nothing throws a NullReferenceException before anything is restored or hidden.
    ''' DirectCast throws an InvalidCastException if Clone returns an object of another type. A code
    ''' with no Case restores nothing. So does a _ghostLinePart other than 0 or 1 in the line branches.
    ''' </summary>
    Public Sub GhostReset()

        ' Codes fall in bands. 1–50 cover titles, labels, legend entries, fills and symbols.
        ' 101–118 cover titles and labels again. 201–233 cover ticks, bars, whole axes, meta and
        ' number formats. 300–329 cover lines and borders. 461–462 cover the data label. 590–633
        ' cover fitted lines and their fills.
        Select Case _ghostAction
            Case 1
                ' Codes 1–8 alternate between Title1 (odd codes) and Title2 (even codes) and visit
                ' indices in the order 2, 3, 0, 1. For example, code 1 gives Title1(2), code 4
                ' gives Title2(3) and code 7 gives Title1(1). Codes 101–108 repeat the same
                ' mapping.
                Plot.Labs.Title1(2) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 2
                Plot.Labs.Title2(2) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 3
                Plot.Labs.Title1(3) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 4
                Plot.Labs.Title2(3) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 5
                Plot.Labs.Title1(0) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 6
                Plot.Labs.Title2(0) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 7
                Plot.Labs.Title1(1) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 8
                Plot.Labs.Title2(1) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 9
                ' Code 9 writes Legend.Label, as code 117 does; code 34 and code 118 both write
                ' Legend.Label2.
                Plot.Legend.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 10
                ' Codes 10–13 restore Ref.Label of Axis(code − 10) and codes 14–17 restore the
                ' axis Label. In the 100 band the order is swapped: 109–112 restore Label and
                ' 113–116 restore Ref.Label. So code 10 and code 113 both write Axis(0).Ref.Label.
                Plot.Axis(0).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 11
                Plot.Axis(1).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 12
                Plot.Axis(2).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 13
                Plot.Axis(3).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 14
                Plot.Axis(0).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 15
                Plot.Axis(1).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 16
                Plot.Axis(2).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 17
                Plot.Axis(3).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 18, 19
                ' Codes 18 and 19 both target legend group slot 0 and ignore any list box
                ' selection.
                Plot.Legend.GroupLabels(0).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 20, 21
                ' The selected row of list box 04, plus one, indexes GroupOrder, and the value
                ' found there is the GroupLabels slot. For example, SelectedIndex 0 reads
                ' GroupOrder(1), and if that holds 3, GroupLabels(3).TxT is restored. A
                ' SelectedIndex of −1 reads GroupOrder(0).
                Dim i As Integer = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
                Plot.Legend.GroupLabels(i).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 22, 24
                ' Codes 22 and 24 restore text-label slot 0 and codes 23 and 25 restore a selected
                ' slot. Value labels (26–29) and symbol labels (30–33) follow the same pattern of
                ' a fixed slot 0 plus a selected slot.
                Plot.Legend.TextLabels(0).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 23, 25
                ' The slot comes from GroupIndexes at list box 01's SelectedIndex + 1. For
                ' example, row 2 reads GroupIndexes(3).
                Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 26, 28
                Plot.Legend.ValueLabels2(0).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 27, 29
                ' Value-label slots are mapped through _indexArrayC using list box 03, offset by
                ' one like the other selected-slot branches.
                Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 30, 32
                Plot.Legend.SymbolLabels(0).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 31, 33
                ' Symbol-label slots are mapped through _indexArrayB using list box 02. A
                ' different list box or lookup array would restore a different legend entry.
                Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).TxT = DirectCast(_textLine.Clone, TextLineStructure)
            Case 34
                Plot.Legend.Label2 = DirectCast(_textLine.Clone, TextLineStructure)
            Case 35, 36
                ' Codes 35–42 restore the Title, not the TxT, of the same selected legend entries.
                ' They use the same list box and lookup pairs as codes 20–33. No title code
                ' targets slot 0.
                Dim i As Integer = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
                Plot.Legend.GroupLabels(i).Title = DirectCast(_textLine.Clone, TextLineStructure)
            Case 37, 38
                Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).Title = DirectCast(_textLine.Clone, TextLineStructure)
            Case 39, 40
                Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).Title = DirectCast(_textLine.Clone, TextLineStructure)
            Case 41, 42
                Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).Title = DirectCast(_textLine.Clone, TextLineStructure)
            Case 43
                ' Codes 43, 44, 45 and 50 read the single-fill snapshot _fill. The fitted-curve
                ' fills in the 590 and 600 bands read _fillGroups instead.
                Plot.Legend.Fill = DirectCast(_fill.Clone, FillStructure)
            Case 44
                Plot.PlotData.BackgroundFill = DirectCast(_fill.Clone, FillStructure)
            Case 45
                Plot.PlotData.InteriorFill = DirectCast(_fill.Clone, FillStructure)
            Case 46
                ' _valueF picks which symbol group is replaced. Code 46 writes ExtraSymbols, while
                ' 47 and 48 both write the same Symbols.Group entry.
                Plot.ExtraSymbols.Group(_valueF) = DirectCast(_symbol.Clone, SymbolStructure)
            Case 47
                Plot.Symbols.Group(_valueF) = DirectCast(_symbol.Clone, SymbolStructure)
            Case 48
                Plot.Symbols.Group(_valueF) = DirectCast(_symbol.Clone, SymbolStructure)
            Case 49
                ' _ghostLinePart decides which part of the line style reverts. 0 restores Line from
                ' _lineGroups and 1 restores LineAddEnds from _lineAddEnds. The part not chosen
                ' keeps its current value.
                Select Case _ghostLinePart
                    Case 0
                        Plot.RegLine.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.RegLine.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 50
                Plot.Line45Fill = DirectCast(_fill.Clone, FillStructure)
            Case 101
                Plot.Labs.Title1(2) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 102
                Plot.Labs.Title2(2) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 103
                Plot.Labs.Title1(3) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 104
                Plot.Labs.Title2(3) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 105
                Plot.Labs.Title1(0) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 106
                Plot.Labs.Title2(0) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 107
                Plot.Labs.Title1(1) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 108
                Plot.Labs.Title2(1) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 109
                Plot.Axis(0).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 110
                Plot.Axis(1).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 111
                Plot.Axis(2).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 112
                Plot.Axis(3).Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 113
                Plot.Axis(0).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 114
                Plot.Axis(1).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 115
                Plot.Axis(2).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 116
                Plot.Axis(3).Ref.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 117
                Plot.Legend.Label = DirectCast(_textLine.Clone, TextLineStructure)
            Case 118
                Plot.Legend.Label2 = DirectCast(_textLine.Clone, TextLineStructure)
            Case 201
                ' Codes 201–208 pair major and minor ticks per axis. The axis is (code − 201) \ 2,
                ' and odd codes restore TickMajor. For example, 206 gives (5 \ 2) = 2 and an even
                ' code, so Axis(2).TickMinor is restored.
                Plot.Axis(0).TickMajor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 202
                Plot.Axis(0).TickMinor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 203
                Plot.Axis(1).TickMajor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 204
                Plot.Axis(1).TickMinor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 205
                Plot.Axis(2).TickMajor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 206
                Plot.Axis(2).TickMinor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 207
                Plot.Axis(3).TickMajor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 208
                Plot.Axis(3).TickMinor = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 209
                ' Codes 209–212 map to DataTick(code − 209) and codes 213–216 map to DataBar(code
                ' − 213), each from one shared snapshot field.
                Plot.DataTick(0) = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 210
                Plot.DataTick(1) = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 211
                Plot.DataTick(2) = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 212
                Plot.DataTick(3) = DirectCast(_tickmark.Clone, TickmarkStructure)
            Case 213
                Plot.DataBar(0) = DirectCast(_barData.Clone, BarType)
            Case 214
                Plot.DataBar(1) = DirectCast(_barData.Clone, BarType)
            Case 215
                Plot.DataBar(2) = DirectCast(_barData.Clone, BarType)
            Case 216
                Plot.DataBar(3) = DirectCast(_barData.Clone, BarType)
            Case 217
                ' Codes 217 and 218 replace whole axis objects, so labels, ticks, lines and grids
                ' of those axes all revert together. Both snapshot fields are needed. If only
                ' _axisParmsY is Nothing, the first axis is already replaced when the second line
                ' throws.
                Plot.Axis(2) = DirectCast(_axisParmsX.Clone, AxisParmsType)
                Plot.Axis(3) = DirectCast(_axisParmsY.Clone, AxisParmsType)
            Case 218
                Plot.Axis(0) = DirectCast(_axisParmsX.Clone, AxisParmsType)
                Plot.Axis(1) = DirectCast(_axisParmsY.Clone, AxisParmsType)
            Case 219, 220
                ' Codes 219 and 220 perform the same Meta restore.
                Plot.Meta = DirectCast(_plotMeta.Clone, MetaType)
            Case 230
                ' Codes 230–233 restore Ref.Format of Axis(code − 230) from _numberFormat.
                Plot.Axis(0).Ref.Format = DirectCast(_numberFormat.Clone, NumberFormatStructure)
            Case 231
                Plot.Axis(1).Ref.Format = DirectCast(_numberFormat.Clone, NumberFormatStructure)
            Case 232
                Plot.Axis(2).Ref.Format = DirectCast(_numberFormat.Clone, NumberFormatStructure)
            Case 233
                Plot.Axis(3).Ref.Format = DirectCast(_numberFormat.Clone, NumberFormatStructure)
            Case 300
                ' Code 300 is a two-part line restore like code 49. It uses _ghostLinePart to
                ' choose between Line45.Line and Line45.LineAddEnds.
                Select Case _ghostLinePart
                    Case 0
                        Plot.Line45.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Line45.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 301
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 301–304 restore the line of Axis(code − 301), split into Line or
                        ' LineAddEnds by _ghostLinePart.
                        Plot.Axis(0).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(0).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case 0
                        Plot.Axis(1).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(1).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0
                        Plot.Axis(2).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(2).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0
                        Plot.Axis(3).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(3).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 305
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 305–308 apply one snapshot to a pair of axes, each through a
                        ' separate Clone call. 305 covers major grids on axes 0 and 1 and 306
                        ' covers minor grids on axes 0 and 1. 307 covers major grids on axes 3 and
                        ' 2, and 308 covers minor grids on axes 3 and 2.
                        Plot.Axis(0).GridMajor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                        Plot.Axis(1).GridMajor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(0).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                        Plot.Axis(1).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case 0
                        Plot.Axis(0).GridMinor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                        Plot.Axis(1).GridMinor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(0).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                        Plot.Axis(1).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 307
                Select Case _ghostLinePart
                    Case 0
                        Plot.Axis(3).GridMajor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                        Plot.Axis(2).GridMajor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(3).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                        Plot.Axis(2).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 308
                Select Case _ghostLinePart
                    Case 0
                        Plot.Axis(3).GridMinor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                        Plot.Axis(2).GridMinor.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.Axis(3).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                        Plot.Axis(2).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 309
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 309 and 310 restore index 1 of GridLine1 and GridLine2, and codes
                        ' 311 and 312 restore index 0, each as a two-part restore.
                        Plot.GridLine1(1).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.GridLine1(1).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0
                        Plot.GridLine2(1).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.GridLine2(1).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case 0
                        Plot.GridLine1(0).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.GridLine1(0).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 312
                Select Case _ghostLinePart
                    Case 0
                        Plot.GridLine2(0).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.GridLine2(0).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 313
                ' Codes 313–316 each restore a border from its own snapshot. Box-plot borders use
                ' _boxPlotBorder and dot-plot borders use _dotPlotBorder. In each pair the odd
                ' code writes the vertical member and the even code the horizontal one.
                Plot.BorderBoxVert = DirectCast(_boxPlotBorder.Clone, BorderBoxPlotType)
            Case 314
                Plot.BorderBoxHort = DirectCast(_boxPlotBorder.Clone, BorderBoxPlotType)
            Case 315
                Plot.BorderDotVert = DirectCast(_dotPlotBorder.Clone, BorderDotPlotType)
            Case 316
                Plot.BorderDotHort = DirectCast(_dotPlotBorder.Clone, BorderDotPlotType)
            Case 317
                Select Case _ghostLinePart
                    Case 0
                        ' Data lines are not numbered contiguously. 317 and 318 map to DataLine(0)
                        ' and DataLine(1), while 322 and 323 map to DataLine(2) and DataLine(3).
                        Plot.DataLine(0).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.DataLine(0).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 318
                Select Case _ghostLinePart
                    Case 0
                        Plot.DataLine(1).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.DataLine(1).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 319
                ' The legend frame is restored from the same _lineGroups snapshot used for plot
                ' lines, with no LineAddEnds part.
                Plot.Legend.Frame = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 320
                ' Codes 320 and 321 take the selected row plus one as a direct index, with no
                ' lookup array. For example, row 0 of list box 05 restores Plot.Line(1).Line.
                Plot.Line(GetCheckedListBox05().SelectedIndex + 1).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 321
                Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1) = DirectCast(_textLine.Clone, TextLineStructure)
            Case 322
                Select Case _ghostLinePart
                    Case 0
                        Plot.DataLine(2).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.DataLine(2).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 323
                Select Case _ghostLinePart
                    Case 0
                        Plot.DataLine(3).Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.DataLine(3).LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 324
                ' Codes 324–327 restore histogram and DTrace borders, vertical on the even code
                ' and horizontal on the odd code.
                Plot.BorderHistoVert = DirectCast(_histogramBorder.Clone, BorderHistoType)
            Case 325
                Plot.BorderHistoHort = DirectCast(_histogramBorder.Clone, BorderHistoType)
            Case 326
                Plot.BorderDTraceVert = DirectCast(_dTraceBorder.Clone, BorderDTraceType)
            Case 327
                Plot.BorderDTraceHort = DirectCast(_dTraceBorder.Clone, BorderDTraceType)
            Case 328
                ' Codes 328 and 329 restore only a LineGroupsStructure. _ghostLinePart and
                ' _lineAddEnds are not read here.
                Plot.SunFlower.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 329
                Plot.PlotData.BackgroundFrame = DirectCast(_lineGroups.Clone, LineGroupsStructure)

            Case 461
                ' Codes 461 and 462 perform the same DataLabel restore.
                Plot.DataLabel = DirectCast(_textLine.Clone, TextLineStructure)
            Case 462
                Plot.DataLabel = DirectCast(_textLine.Clone, TextLineStructure)
            Case 590
                ' Codes 590 and 591 restore Deming line styles as single-part restores, and codes
                ' 592 and 593 restore their fills from _fillGroups.
                Plot.DemingRegLine.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 591
                Plot.DemingCLMeanLine.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 592
                Plot.DemingRegFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 593
                Plot.DemingCLMeanFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 600
                ' Code 600 swaps the entire Symbols object. Codes 47 and 48 replace only the group
                ' chosen by _valueF.
                Plot.Symbols = DirectCast(_symbolGroups.Clone, SymbolGroupsStructure)
            Case 601
                ' Unlike code 49, this branch does not look at _ghostLinePart. RegLine.Line is restored
                ' and RegLine.LineAddEnds is left as it is.
                Plot.RegLine.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 602
                Select Case _ghostLinePart
                    Case 0
                        ' Code 602 is a two-part restore for the Deming residual line, chosen by
                        ' _ghostLinePart.
                        Plot.DemingResidLine.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.DemingResidLine.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 603
                ' Codes 603–609 each restore only the Line member of a fitted or connecting line.
                Plot.Poly.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 604
                Plot.CLInd.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 605
                Plot.CLMean.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 606
                Plot.Loess.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 607
                Plot.MedSmooth.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 608
                Plot.Spline.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 609
                Plot.ConnLine.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 610
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 610 and 611 are two-part restores for the vertical and horizontal
                        ' mean lines.
                        Plot.MeanLineVert.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.MeanLineVert.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 611
                Select Case _ghostLinePart
                    Case 0
                        Plot.MeanLineHort.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        Plot.MeanLineHort.LineAddEnds = DirectCast(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 612
                ' Codes 612–617 and 628–631 restore fill groups from _fillGroups. Codes 618–623
                ' have no Case, so nothing is restored for them.
                Plot.RegFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 613
                Plot.PolyFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 614
                Plot.LoessFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 615
                Plot.SplineFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 616
                Plot.MedSmoothFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 617
                Plot.ConnFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 624
                ' Codes 624–627, 632 and 633 restore only the Line member of the remaining
                ' regression and band styles.
                Plot.LinRegXY.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 625
                Plot.OrthReg.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 626
                Plot.ConBand.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 627
                Plot.ProbEllipse.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 628
                Plot.CLIndFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 629
                Plot.CLMeanFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 630
                Plot.ConBandFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 631
                Plot.ProbEllipseFill = DirectCast(_fillGroups.Clone, FillGroupsStructure)
            Case 632
                Plot.RobRegM.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
            Case 633
                Plot.RobRegQ.Line = DirectCast(_lineGroups.Clone, LineGroupsStructure)
        End Select

        ' CheckFormCode runs after every branch, including codes with no Case. It is skipped only
        ' when a Clone call or cast throws first.
        CheckFormCode()

    End Sub
#End Region
End Class
End Namespace
