' Restores one element of the plot settings held in _probPlot, chosen by the numeric code in
' _ghostAction. Most branches clone a source field of the form, cast the clone to the target's
' structure type and store it. The source fields are _textLines, _fills, _symbolSettings,
' _tickmarks, the axis parms, _metaSettings, _numberFormat, _lineGroups, _lineAddEnds, the border
' fields and _symbolGroups. Codes 619 and 620 copy counter values instead. Callers set
' _ghostAction, _ghostLinePart for line codes, the counters, and the source field first; some
' codes also read a list box selection, and StartBackgroundRedraw always runs at the end.
Imports Reporting

Namespace ZENDEZO
    Partial Public Class ProbPlotFrm
        Inherits System.Windows.Forms.Form

        '---------------------------------------------------------------------
        '  Description: defaults are given when resetting.  This is used to know
        '               what the default data is for each item on the proc.
        '---------------------------------------------------------------------
        Public Sub GhostReset()

            ' Codes fall into bands: 1–47 are text, fill and symbol elements, 101–118 are title,
            ' axis and legend labels under a second numbering, 201–233 are ticks, whole axes, meta
            ' and number formats, 301–329 are lines and borders, 461–462 are the data label, and
            ' 600–620 are symbols and lines. A code that matches no Case changes nothing but still
            ' reaches the redraw.
            Select Case _ghostAction
                Case 1 'title 1 Lines
                    ' Odd codes 1–7 write Title1 and even codes 2–8 write Title2, with the slot
                    ' running 2, 3, 0, 1 as the code rises; for example code 5 writes Title1(0)
                    ' and code 4 writes Title2(3), though the trailing comments name both kinds as
                    ' title lines.
                    _probPlot.Labs.Title1(2) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 2 'title 2 Lines
                    _probPlot.Labs.Title2(2) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 3 'title 1 Lines
                    _probPlot.Labs.Title1(3) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 4 'title 2 Lines
                    _probPlot.Labs.Title2(3) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 5 'title 1 Lines
                    _probPlot.Labs.Title1(0) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 6 'title 2 Lines
                    _probPlot.Labs.Title2(0) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 7 'title 1 Lines
                    _probPlot.Labs.Title1(1) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 8 'title 2 Lines
                    _probPlot.Labs.Title2(1) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 9 'legend lines
                    ' Codes 9 and 117 both restore Legend.Label, and codes 34 and 118 both restore
                    ' Legend.Label2.
                    _probPlot.Legend.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 10
                    ' Codes 10–13 restore the Ref.Label of axes 0–3 and codes 14–17 the axis
                    ' Label; in the 100 band the order is swapped, with 109–112 for Label and
                    ' 113–116 for Ref.Label.
                    _probPlot.Axis(0).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 11
                    _probPlot.Axis(1).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 12
                    _probPlot.Axis(2).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 13
                    _probPlot.Axis(3).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 14
                    _probPlot.Axis(0).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 15
                    _probPlot.Axis(1).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 16
                    _probPlot.Axis(2).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 17
                    _probPlot.Axis(3).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)

                Case 18, 19
                    ' Each pair of codes reaches the same target: 18 and 19 both restore TxT in
                    ' slot 0 of GroupLabels, while 20 and 21 restore the slot for the selected
                    ' row.
                    _probPlot.Legend.GroupLabels(0).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 20, 21
                    ' The slot is found through GroupOrder using the selected index plus one, so
                    ' the map is read from entry 1 onwards: selecting the third row (SelectedIndex
                    ' 2) reads GroupOrder(3) and restores TxT of the GroupLabels entry it names,
                    ' while a SelectedIndex of -1 reads entry 0.
                    _probPlot.Legend.GroupLabels(_probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 22, 24
                    ' The pairs interleave here: 22 and 24 restore slot 0, and 23 and 25 restore
                    ' the selected slot; ValueLabels2 and SymbolLabels follow the same pattern
                    ' with codes 26–29 and 30–33.
                    _probPlot.Legend.TextLabels(0).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 23, 25
                    ' _groupIndexMap turns the selected row of list box 1 into a TextLabels slot,
                    ' offset by one as with GroupOrder; codes 37 and 38 use the same map to reach
                    ' the Title part of that slot.
                    _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 26, 28
                    _probPlot.Legend.ValueLabels2(0).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 27, 29
                    ' _vLabIndexes maps the selected row of list box 3 to a ValueLabels2 slot with
                    ' the same plus-one offset, and codes 39 and 40 reuse it for the Title part.
                    _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 30, 32
                    _probPlot.Legend.SymbolLabels(0).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 31, 33
                    ' The SymbolLabels slot comes from _sLabIndexes, the same map that codes 41 and 42
                    ' use, so the same selection reaches the same slot.
                    _probPlot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).TxT = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 34
                    _probPlot.Legend.Label2 = CType(_textLines.Clone, LegendStructures.TextLineStructure) 'Legend line one
                ' Codes 35–42 restore the Title of the selected label rather than its TxT, using
                ' the same index maps as codes 20–33, so the TxT and the Title of one row are
                ' reset by different codes.
                Case 35, 36 'group lines
                    _probPlot.Legend.GroupLabels(_probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).Title = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 37, 38 'title1 group lines
                    _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Title = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 39, 40 'vertical group lines
                    _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)).Title = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 41, 42 'single group lines
                    _probPlot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).Title = CType(_textLines.Clone, LegendStructures.TextLineStructure)

                Case 43 'LEGEND FILL
                    ' Codes 43–45 all take _fills, so the caller loads the fill meant for the
                    ' legend, the plot data background or the plot data interior before calling.
                    _probPlot.Legend.Fill = CType(_fills.Clone, LegendStructures.FillStructure)

                Case 44 'PD FILL
                    _probPlot.PlotData.BackgroundFill = CType(_fills.Clone, LegendStructures.FillStructure)
                Case 45 'PD int. FILL
                    _probPlot.PlotData.InteriorFill = CType(_fills.Clone, LegendStructures.FillStructure)

                Case 46 'symbol for extra
                    ' _counter6 picks the group slot, so it must hold the group being reset; code
                    ' 46 writes ExtraSymbols and code 47 writes Symbols, both from the one
                    ' _symbolSettings source.
                    _probPlot.ExtraSymbols.Group(_counter6) = CType(_symbolSettings.Clone, LegendStructures.SymbolStructure)
                Case 47 'symbol for other selection
                    _probPlot.Symbols.Group(_counter6) = CType(_symbolSettings.Clone, LegendStructures.SymbolStructure)

                Case 101 'title 1 Lines
                    ' Codes 101–108 restore the same title slots as codes 1–8, in the same order.
                    _probPlot.Labs.Title1(2) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 102 'title 2 Lines
                    _probPlot.Labs.Title2(2) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 103 'title 1 Lines
                    _probPlot.Labs.Title1(3) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 104 'title 2 Lines
                    _probPlot.Labs.Title2(3) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 105 'title 1 Lines
                    _probPlot.Labs.Title1(0) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 106 'title 2 Lines
                    _probPlot.Labs.Title2(0) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 107 'title 1 Lines
                    _probPlot.Labs.Title1(1) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 108 'title 2 Lines
                    _probPlot.Labs.Title2(1) = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 109
                    _probPlot.Axis(0).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 110
                    _probPlot.Axis(1).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 111
                    _probPlot.Axis(2).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 112
                    _probPlot.Axis(3).Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 113
                    _probPlot.Axis(0).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 114
                    _probPlot.Axis(1).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 115
                    _probPlot.Axis(2).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 116
                    _probPlot.Axis(3).Ref.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 117 'legend lines
                    _probPlot.Legend.Label = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 118 'legend line one
                    _probPlot.Legend.Label2 = CType(_textLines.Clone, LegendStructures.TextLineStructure)
                Case 201
                    ' Codes 201–208 step through axes 0–3, with odd codes restoring TickMajor and
                    ' even codes TickMinor, all from the one _tickmarks field; for example code
                    ' 206 restores Axis(2).TickMinor.
                    _probPlot.Axis(0).TickMajor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 202
                    _probPlot.Axis(0).TickMinor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 203
                    _probPlot.Axis(1).TickMajor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 204
                    _probPlot.Axis(1).TickMinor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 205
                    _probPlot.Axis(2).TickMajor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 206
                    _probPlot.Axis(2).TickMinor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 207
                    _probPlot.Axis(3).TickMajor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 208
                    _probPlot.Axis(3).TickMinor = CType(_tickmarks.Clone, LegendStructures.TickmarkStructure)
                Case 217
                    ' Replacing the whole axis structure also replaces the labels, tick marks,
                    ' lines and formats that the narrower codes restore on those axes. Code 217
                    ' covers axes 2 and 3 and code 218 covers axes 0 and 1, with the x parameters
                    ' going to the lower index and the y parameters to the higher.
                    _probPlot.Axis(2) = CType(_xAxisParms.Clone, LegendStructures.AxisParmsType)
                    _probPlot.Axis(3) = CType(_yAxisParms.Clone, LegendStructures.AxisParmsType)
                Case 218
                    _probPlot.Axis(0) = CType(_xAxisParms.Clone, LegendStructures.AxisParmsType)
                    _probPlot.Axis(1) = CType(_yAxisParms.Clone, LegendStructures.AxisParmsType)

                Case 219, 220
                    ' Both 219 and 220 replace the whole Meta structure, so either code resets
                    ' both meta lines together.
                    _probPlot.Meta = CType(_metaSettings.Clone, LegendStructures.MetaType) 'both meta lines
                Case 230
                    ' Codes 230–233 restore Ref.Format on axes 0–3 in order, all from
                    ' _numberFormat.
                    _probPlot.Axis(0).Ref.Format = CType(_numberFormat.Clone, LegendStructures.NumberFormatStructure)
                Case 231
                    _probPlot.Axis(1).Ref.Format = CType(_numberFormat.Clone, LegendStructures.NumberFormatStructure)
                Case 232
                    _probPlot.Axis(2).Ref.Format = CType(_numberFormat.Clone, LegendStructures.NumberFormatStructure)
                Case 233
                    _probPlot.Axis(3).Ref.Format = CType(_numberFormat.Clone, LegendStructures.NumberFormatStructure)

                ' For the line codes, _ghostLinePart selects the part to restore: 0 restores Line and 1
                ' restores LineAddEnds. Any other value leaves the element unchanged.
                Case 301
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(0).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(0).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 302
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(1).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(1).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select
                Case 303
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(2).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(2).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 304
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(3).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(3).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 305
                    Select Case _ghostLinePart
                        Case 0
                            ' Grid codes set a pair of axes together: 305 and 306 write axes 0 and
                            ' 1, and 307 and 308 write axes 3 and 2, with major grids on the odd
                            ' codes and minor grids on the even ones.
                            _probPlot.Axis(0).GridMajor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                            _probPlot.Axis(1).GridMajor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(0).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                            _probPlot.Axis(1).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 306
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(0).GridMinor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                            _probPlot.Axis(1).GridMinor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(0).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                            _probPlot.Axis(1).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 307
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(3).GridMajor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                            _probPlot.Axis(2).GridMajor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(3).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                            _probPlot.Axis(2).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 308
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.Axis(3).GridMinor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                            _probPlot.Axis(2).GridMinor.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.Axis(3).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                            _probPlot.Axis(2).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 309 'QQ 1 line
                    Select Case _ghostLinePart
                        Case 0
                            ' Codes 309 and 310 restore slot 1 of GridLine1 and GridLine2, and
                            ' codes 311 and 312 restore slot 0, so the GridLine index does not
                            ' follow the code order.
                            _probPlot.GridLine1(1).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.GridLine1(1).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select
                Case 310 'QQ 2line
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.GridLine2(1).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.GridLine2(1).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 311 'x QQ 1 line
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.GridLine1(0).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.GridLine1(0).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select
                Case 312 'x QQ 2line
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.GridLine2(0).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.GridLine2(0).LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select

                Case 313 'box verticle
                    ' Border codes come in vertical and horizontal pairs that share one source
                    ' field: 313–314 box, 315–316 dot, 324–325 histogram and 326–327 trace.
                    _probPlot.BorderBoxVert = CType(_borderBoxPlot.Clone, LegendStructures.BorderBoxPlotType)
                Case 314 'box horz
                    _probPlot.BorderBoxHort = CType(_borderBoxPlot.Clone, LegendStructures.BorderBoxPlotType)

                Case 315 'dot plot verticle
                    _probPlot.BorderDotVert = CType(_borderDotPlot.Clone, LegendStructures.BorderDotPlotType)
                Case 316 'dot plot horz
                    _probPlot.BorderDotHort = CType(_borderDotPlot.Clone, LegendStructures.BorderDotPlotType)

                Case 319 'Legend frame
                    ' Frames and lines that have no add-ends part take only _lineGroups and ignore
                    ' _ghostLinePart: the legend frame here, and codes 320, 329, 601, 604 and 609.
                    _probPlot.Legend.Frame = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)

                Case 320 ' Active lines
                    ' The Line array is indexed by the selected row of list box 5 plus one, so the
                    ' first row (SelectedIndex 0) restores Line(1).
                    _probPlot.Line(GetCheckedListBox5().SelectedIndex + 1).Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)

                Case 321 'Comment Group labels
                    ' Comments are indexed the same way from list box 7, with the first row
                    ' restoring Comments(1) from _textLines.
                    _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1) = CType(_textLines.Clone, LegendStructures.TextLineStructure)

                Case 324 'histogram verticle
                    _probPlot.BorderHistoVert = CType(_borderHisto.Clone, LegendStructures.BorderHistoType)
                Case 325 'histogram horz
                    _probPlot.BorderHistoHort = CType(_borderHisto.Clone, LegendStructures.BorderHistoType)

                Case 326 'trace verticle
                    _probPlot.BorderDTraceVert = CType(_borderDTrace.Clone, LegendStructures.BorderDTraceType)
                Case 327 'trace horz
                    _probPlot.BorderDTraceHort = CType(_borderDTrace.Clone, LegendStructures.BorderDTraceType)

                Case 329 'Plot data background line
                    ' Code 329 restores the background frame line, which pairs with the background
                    ' fill restored by code 44.
                    _probPlot.PlotData.BackgroundFrame = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)

                Case 461
                    ' Codes 461 and 462 have the same effect, both replacing DataLabel from
                    ' _textLines.
                    _probPlot.DataLabel = CType(_textLines.Clone, LegendStructures.TextLineStructure) ' Data label font
                Case 462
                    _probPlot.DataLabel = CType(_textLines.Clone, LegendStructures.TextLineStructure) ' Data label font

                Case 600 'symbols for everything
                    ' Replacing the whole Symbols structure overwrites any single-group restore
                    ' made by code 47 and the per-group sizes set by code 620.
                    _probPlot.Symbols = CType(_symbolGroups.Clone, LegendStructures.SymbolGroupsStructure)

                Case 601 ' Regression Line frame
                    _probPlot.RegLine.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)

                ' For ResidLine, _ghostLinePart chooses between Line and LineAddEnds as for the axis
                ' lines.
                Case 602
                    Select Case _ghostLinePart
                        Case 0
                            _probPlot.ResidLine.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)
                        Case 1
                            _probPlot.ResidLine.LineAddEnds = CType(_lineAddEnds.Clone, LegendStructures.LineAddEndsType)
                    End Select
                Case 604 ' Confidence line indicator frame
                    _probPlot.ConfLineIndicator.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)

                Case 609 ' ConnLine on scatter frame
                    _probPlot.ConnLine.Line = CType(_lineGroups.Clone, LegendStructures.LineGroupsStructure)

                Case 619
                    ' Unlike the other branches, 619 stores the plain value of _counter1 rather
                    ' than a clone of a settings field.
                    _probPlot.ConnLine.Option1 = _counter1

                Case 620 'all size items
                    ' The three counters are copied to _counter7, _counter8 and _counter9 before
                    ' _counter4 is checked, so those copies change even when _counter4 is outside
                    ' 1–3 and no group is touched.
                    _counter7 = _counter1
                    _counter8 = _counter2
                    _counter9 = _counter3
                    ' _counter4 picks which size item is applied to every symbol group: 1 sets
                    ' PcntSize from _counter1, 2 sets BorderWidth from _counter2, and 3 sets both
                    ' transparencies from _counter3. For example, _counter4 = 2 with _counter2 = 3
                    ' gives each group a BorderWidth of 3.0.
                    Select Case _counter4
                        Case 1
                            ' Groups are numbered from 1 to NumGroups; when NumGroups is zero or
                            ' less, the loop body never runs.
                            For symbolIndex As Integer = 1 To _probPlot.Symbols.NumGroups
                                _probPlot.Symbols.Group(symbolIndex).PcntSize = CSng(_counter1)
                            Next symbolIndex
                        Case 2
                            For symbolIndex As Integer = 1 To _probPlot.Symbols.NumGroups
                                _probPlot.Symbols.Group(symbolIndex).BorderWidth = CSng(_counter2)
                            Next symbolIndex
                        Case 3
                            For symbolIndex As Integer = 1 To _probPlot.Symbols.NumGroups
                                ' Fill and border colour transparency receive the same value, so
                                ' after this reset they are equal in every group.
                                _probPlot.Symbols.Group(symbolIndex).FillTransparency = _counter3
                                _probPlot.Symbols.Group(symbolIndex).BorderColorTransparency = _counter3
                            Next symbolIndex
                    End Select
            End Select

            ' The redraw runs after every call, including calls whose code matched no branch.
            StartBackgroundRedraw()

        End Sub
    End Class
End Namespace
