' Restores one formatting element of the violin plot to a default held in a template field, then
' starts a redraw. The routine reads _ghostAction to pick the target. For most line targets it
' also reads _ghostLinePart to choose between the line style and the line ends. For legend, line
' and comment slots it reads the current selection of several list controls. Each target receives
' CType over a Clone call on one template: TextLineParms, FillParms, FillGroupsParms,
' LineGroupsParms, LineAddEnds, SymbolParms, _symbolGroups, TickmarkParms, _numberFormat,
' AxisParmsX, AxisParmsY or _metaParms. Callers must set these fields and selections before the
' call, because nothing here validates or changes them.
Imports System.Drawing.Drawing2D
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the plot element selected by _ghostAction to its default format and then redraws.
    ''' Each reset copies a template field of the matching type: text, fill, fill groups, line
    ''' groups, line ends, symbols, tick marks, number format, axis or meta.
    ''' </summary>
    Sub GhostReset()
        ' Each code value appears in only one arm, so the order of the arms has no effect on the
        ' result. For example, 563 sits before 560, and 570 to 573 sit before 530. A code that
        ' matches no arm, such as 0, 47 or 216, changes nothing, but the redraw at the end still
        ' runs.
        Select Case _ghostAction
            Case 1
                ' Codes 1 to 8 reach the Title1 and Title2 slots in the order 2, 3, 0, 1, with odd
                ' codes on Title1 and even codes on Title2. For example, 5 goes to Title1(0) and 8
                ' goes to Title2(1).
                _violinPlot.Labs.Title1(2) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 2
                _violinPlot.Labs.Title2(2) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 3
                _violinPlot.Labs.Title1(3) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 4
                _violinPlot.Labs.Title2(3) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 5
                _violinPlot.Labs.Title1(0) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 6
                _violinPlot.Labs.Title2(0) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 7
                _violinPlot.Labs.Title1(1) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 8
                _violinPlot.Labs.Title2(1) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 9
                ' Code 9 resets the legend's main label. The same target is also reachable through
                ' code 117.
                _violinPlot.Legend.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 10
                ' Codes 10 to 13 reset the Label inside each axis's Ref member, and codes 14 to 17
                ' reset the axis's own Label. The axis index is the code minus 10 or minus 14, so
                ' 12 goes to Axis(2).Ref.Label and 16 goes to Axis(2).Label.
                _violinPlot.Axis(0).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 11
                _violinPlot.Axis(1).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 12
                _violinPlot.Axis(2).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 13
                _violinPlot.Axis(3).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 14
                _violinPlot.Axis(0).Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 15
                _violinPlot.Axis(1).Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 16
                _violinPlot.Axis(2).Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 17
                _violinPlot.Axis(3).Label = CType(TextLineParms.Clone(), TextLineStructure)

            Case 18, 19
                ' Codes 18 and 19 both reset slot 0 of GroupLabels, whatever is selected in the
                ' list.
                _violinPlot.Legend.GroupLabels(0).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 20, 21
                ' The slot is found in two steps. The list's zero-based SelectedIndex is shifted
                ' up by one, and Legend.GroupOrder turns that key into a GroupLabels index. For
                ' example, selecting the third item (index 2) looks up GroupOrder(3) and resets
                ' the label it names. If the control reports -1 for no selection, the key becomes
                ' 0.
                _violinPlot.Legend.GroupLabels(_violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 22, 24
                ' Codes 22 and 24 reset TextLabels slot 0, whatever the list selection.
                _violinPlot.Legend.TextLabels(0).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 23, 25
                ' This uses the same one-up shift as the group labels, but the key is mapped
                ' through the form field _tLabIndexMap instead of a Legend member. For example,
                ' selected index 0 resets TextLabels(_tLabIndexMap(1)).
                _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 26, 28
                ' Codes 26 and 28 reset ValueLabels2 slot 0, whatever the list selection.
                _violinPlot.Legend.ValueLabels2(0).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 27, 29
                ' The slot comes from the selection in GetCheckedList01, shifted by one and mapped
                ' through _vLabIndexMap. For example, index 1 resets
                ' ValueLabels2(_vLabIndexMap(2)).
                _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 30, 32
                ' Codes 30 and 32 reset SymbolLabels slot 0, matching the slot-0 pattern of the
                ' other legend label families.
                _violinPlot.Legend.SymbolLabels(0).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 31, 33
                ' This case indexes SLab through _sLabIndexMap, as the Title case for SLab, steps
                ' 41 and 42, does.
                _violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 34
                ' Code 34 resets Legend.Label2, the same target as code 118.
                _violinPlot.Legend.Label2 = CType(TextLineParms.Clone(), TextLineStructure)

            Case 35, 36
                ' Codes 35 to 42 reset the Title of the same selected entries whose TxT is reset
                ' by 20/21, 23/25, 27/29 and 31/33. They use identical lookups, so an entry's text
                ' and title are restored by separate codes and never together.
                _violinPlot.Legend.GroupLabels(_violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)).Title =
                                    CType(TextLineParms.Clone(), TextLineStructure)

            Case 37, 38
                _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).Title = CType(TextLineParms.Clone(), TextLineStructure)

            Case 39, 40
                _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).Title = CType(TextLineParms.Clone(), TextLineStructure)

            Case 41, 42
                _violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).Title = CType(TextLineParms.Clone(), TextLineStructure)

            Case 43
                ' Codes 43 to 45 use the single-fill template FillParms for the legend background
                ' and the two PD fills. This differs from the fill-group template used by 502, 503
                ' and 536 onward.
                _violinPlot.Legend.Fill = CType(FillParms.Clone(), FillStructure)
            Case 44
                _violinPlot.PD.BackgroundFill = CType(FillParms.Clone(), FillStructure)
            Case 45
                _violinPlot.PD.InteriorFill = CType(FillParms.Clone(), FillStructure)

            Case 46
                ' The symbol group slot is whatever _pendingDraws holds at call time. It is filled
                ' from the single-symbol template SymbolParms, not from the group template
                ' _symbolGroups.
                _violinPlot.ExtraSymbols.Group(_pendingDraws) = CType(SymbolParms.Clone(), SymbolStructure)

            Case 48
                ' Codes 48 and 49 replace only the Fill of group 0 inside each side's BoxFill,
                ' leaving the other groups as they are. Codes 502 and 503 instead replace the
                ' whole BoxFill.
                _violinPlot.Box.Side(0).BoxFill.Group(0).Fill = CType(FillParms.Clone(), FillStructure)
            Case 49
                _violinPlot.Box.Side(1).BoxFill.Group(0).Fill = CType(FillParms.Clone(), FillStructure)

            Case 50, 52
                ' Codes 50 and 52 reset label slot 0 of the LegendBP legend.
                _violinPlot.LegendBP.Lab(0).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 51, 53
                ' These read GroupsListBox directly instead of going through a getter. The one-up
                ' shift is mapped through _bpLabIndexMap, so index 0 resets
                ' Lab(_bpLabIndexMap(1)).
                _violinPlot.LegendBP.Lab(_bpLabIndexMap(GroupsListBox.SelectedIndex + 1)).TxT = CType(TextLineParms.Clone(), TextLineStructure)

            Case 54, 55
                ' Codes 54 and 55 reset the Title of the same LegendBP entry whose TxT is reset by
                ' 51 and 53.
                _violinPlot.LegendBP.Lab(_bpLabIndexMap(GroupsListBox.SelectedIndex + 1)).Title = CType(TextLineParms.Clone(), TextLineStructure)

            Case 101
                ' Codes 101 to 118 reach the same text targets as codes 1 to 17 and 34, under a
                ' second numbering. Codes 101 to 108 follow the 1 to 8 slot order exactly.
                _violinPlot.Labs.Title1(2) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 102
                _violinPlot.Labs.Title2(2) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 103
                _violinPlot.Labs.Title1(3) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 104
                _violinPlot.Labs.Title2(3) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 105
                _violinPlot.Labs.Title1(0) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 106
                _violinPlot.Labs.Title2(0) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 107
                _violinPlot.Labs.Title1(1) = CType(TextLineParms.Clone(), TextLineStructure)
            Case 108
                _violinPlot.Labs.Title2(1) = CType(TextLineParms.Clone(), TextLineStructure)

            Case 109
                ' Codes 109 to 112 reset the axis's own Label, the same targets as 14 to 17. For
                ' example, 110 goes to Axis(1).Label.
                _violinPlot.Axis(0).Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 110
                _violinPlot.Axis(1).Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 111
                _violinPlot.Axis(2).Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 112
                _violinPlot.Axis(3).Label = CType(TextLineParms.Clone(), TextLineStructure)

            Case 113
                ' Codes 113 to 116 reset the Ref labels, the same targets as 10 to 13. Codes 117
                ' and 118 then cover Legend.Label and Legend.Label2, matching codes 9 and 34.
                _violinPlot.Axis(0).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 114
                _violinPlot.Axis(1).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 115
                _violinPlot.Axis(2).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 116
                _violinPlot.Axis(3).Ref.Label = CType(TextLineParms.Clone(), TextLineStructure)

            Case 117
                _violinPlot.Legend.Label = CType(TextLineParms.Clone(), TextLineStructure)
            Case 118
                _violinPlot.Legend.Label2 = CType(TextLineParms.Clone(), TextLineStructure)

            Case 201
                ' For codes 201 to 208, odd codes reset TickMajor and even codes reset TickMinor.
                ' The axis index is (code - 201) \ 2, so 206 gives 5 \ 2 = 2 and resets
                ' Axis(2).TickMinor.
                _violinPlot.Axis(0).TickMajor = CType(TickmarkParms.Clone(), TickmarkStructure)
            Case 202
                _violinPlot.Axis(0).TickMinor = CType(TickmarkParms.Clone(), TickmarkStructure)

            Case 203
                _violinPlot.Axis(1).TickMajor = CType(TickmarkParms.Clone(), TickmarkStructure)
            Case 204
                _violinPlot.Axis(1).TickMinor = CType(TickmarkParms.Clone(), TickmarkStructure)

            Case 205
                _violinPlot.Axis(2).TickMajor = CType(TickmarkParms.Clone(), TickmarkStructure)
            Case 206
                _violinPlot.Axis(2).TickMinor = CType(TickmarkParms.Clone(), TickmarkStructure)

            Case 207
                _violinPlot.Axis(3).TickMajor = CType(TickmarkParms.Clone(), TickmarkStructure)
            Case 208
                _violinPlot.Axis(3).TickMinor = CType(TickmarkParms.Clone(), TickmarkStructure)

            Case 209
                ' Only axes 0 and 1 have a Ref number-format reset. Codes 209 and 210 fill it from
                ' _numberFormat.
                _violinPlot.Axis(0).Ref.Format = CType(_numberFormat.Clone(), NumberFormatStructure)
            Case 210
                _violinPlot.Axis(1).Ref.Format = CType(_numberFormat.Clone(), NumberFormatStructure)

            Case 217
                ' Codes 217 and 218 replace whole axis objects rather than single members. Every
                ' setting on those axes therefore returns to template values at once, including
                ' ticks, labels, lines and grids. The even index takes AxisParmsX and the odd
                ' index takes AxisParmsY.
                _violinPlot.Axis(2) = CType(AxisParmsX.Clone(), AxisParmsType)
                _violinPlot.Axis(3) = CType(AxisParmsY.Clone(), AxisParmsType)

            Case 218
                _violinPlot.Axis(0) = CType(AxisParmsX.Clone(), AxisParmsType)
                _violinPlot.Axis(1) = CType(AxisParmsY.Clone(), AxisParmsType)

            Case 219, 220
                ' Codes 219 and 220 both restore the whole Meta object from _metaParms.
                _violinPlot.Meta = CType(_metaParms.Clone(), MetaType)

            Case 301
                ' In every line case, _ghostLinePart picks the part to reset. A value of 0 resets the
                ' line style and 1 resets the line ends. Any other value leaves the element
                ' unchanged, but the plot is still redrawn.
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 301 to 304 address the line of Axis(code - 301). For example, 303
                        ' with _ghostLinePart 1 resets Axis(2).LineAddEnds.
                        _violinPlot.Axis(0).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(0).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 302
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Axis(1).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(1).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 303
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Axis(2).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(2).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 304
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Axis(3).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(3).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 305
                Select Case _ghostLinePart
                    Case 0
                        ' Code 305 resets the major grid of axes 0 and 1 together, and 306 does
                        ' the same for the minor grid. Each axis receives its own Clone call on
                        ' the same template.
                        _violinPlot.Axis(0).GridMajor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                        _violinPlot.Axis(1).GridMajor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(0).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                        _violinPlot.Axis(1).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                End Select

            Case 306
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Axis(0).GridMinor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                        _violinPlot.Axis(1).GridMinor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(0).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                        _violinPlot.Axis(1).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                End Select

            Case 307
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 307 and 308 do the same for axes 3 and 2. Each assignment reads
                        ' only the template, so the order of the two statements makes no
                        ' difference.
                        _violinPlot.Axis(3).GridMajor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                        _violinPlot.Axis(2).GridMajor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(3).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                        _violinPlot.Axis(2).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                End Select

            Case 308
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Axis(3).GridMinor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                        _violinPlot.Axis(2).GridMinor.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Axis(3).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                        _violinPlot.Axis(2).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                 LineAddEndsType)
                End Select

            Case 309
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 309 and 310 address slot 1 of GridLine1 and GridLine2. Codes 311
                        ' and 312 address slot 0 of the same arrays.
                        _violinPlot.GridLine1(1).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.GridLine1(1).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                            LineAddEndsType)
                End Select

            Case 310
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.GridLine2(1).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.GridLine2(1).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                            LineAddEndsType)
                End Select

            Case 311
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.GridLine1(0).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.GridLine1(0).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                            LineAddEndsType)
                End Select

            Case 312
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.GridLine2(0).Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.GridLine2(0).LineAddEnds = CType(LineAddEnds.Clone(),
                                                                            LineAddEndsType)
                End Select

            ' Codes 313, 314 and 315 address Grid75, Grid50 and Grid25 in that order. They make
            ' the same _ghostLinePart choice as the axis lines.
            Case 313
                Select Case _ghostLinePart
                    Case 0
                        ' The legend frame ignores _ghostLinePart and always takes the line style
                        ' only.
                        _violinPlot.Grid75.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Grid75.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 314
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Grid50.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Grid50.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 315
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Grid25.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Grid25.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                      LineAddEndsType)
                End Select

            Case 319
                ' Code 319 replaces the legend frame with LineGroupsParms directly. It has no part
                ' selector, so _ghostLinePart is not read here.
                _violinPlot.Legend.Frame = CType(LineGroupsParms.Clone(), LineGroupsStructure)
            Case 320
                ' The line slot is the list's SelectedIndex plus one. The first list item (index
                ' 0) resets Line(1), so Line(0) is reached only if the control reports -1.
                _violinPlot.Line(GetCheckedList02().SelectedIndex + 1).Line = CType(LineGroupsParms.Clone(),
                                                           LineGroupsStructure)
            Case 321
                ' The comment slot uses the same one-up shift on GetCheckedList04's selection. For
                ' example, index 2 resets Comments(3).
                _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1) = CType(TextLineParms.Clone(),
                                                                TextLineStructure)

            Case 329
                ' Code 329 restores the PD background frame from the line template without
                ' consulting _ghostLinePart.
                _violinPlot.PD.BackgroundFrame = CType(LineGroupsParms.Clone(),
                                                      LineGroupsStructure)
            Case 461
                ' Codes 461 and 462 both restore DataLabel from the text template.
                _violinPlot.DataLabel = CType(TextLineParms.Clone(), TextLineStructure)
            Case 462
                _violinPlot.DataLabel = CType(TextLineParms.Clone(), TextLineStructure)

            Case 501
                Select Case _ghostLinePart
                    Case 0
                        ' Code 501 resets the side 0 box border line or its ends. Code 515 does
                        ' the same for side 1.
                        _violinPlot.Box.Side(0).BorderLine.Line = CType(LineGroupsParms.Clone(),
                                                                                  LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(0).BorderLine.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 502
                ' Codes 502 and 503 replace each side's entire fill-group structure from
                ' FillGroupsParms.
                _violinPlot.Box.Side(0).BoxFill = CType(FillGroupsParms.Clone(),
                                                                       FillGroupsStructure)
            Case 503
                _violinPlot.Box.Side(1).BoxFill = CType(FillGroupsParms.Clone(),
                                                                       FillGroupsStructure)

            Case 504
                Select Case _ghostLinePart
                    Case 0
                        ' Code 504 resets the median line. Code 506 then restores the median
                        ' symbols from the group template _symbolGroups.
                        _violinPlot.MedianLine.Line = CType(LineGroupsParms.Clone(),
                                                                       LineGroupsStructure)
                    Case 1
                        _violinPlot.MedianLine.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 506
                _violinPlot.MedianSymbols = CType(_symbolGroups.Clone(), SymbolGroupsStructure)

            Case 507
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 507 and 508 reset the whisker and crossbar of side 0. Codes 509
                        ' and 510 reset the same pair on side 1.
                        _violinPlot.Box.Side(0).Whisker.Line = CType(LineGroupsParms.Clone(),
                                                                       LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(0).Whisker.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 508
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(0).Crossbar.Line = CType(LineGroupsParms.Clone(),
                                                                       LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(0).Crossbar.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 509
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(1).Whisker.Line = CType(LineGroupsParms.Clone(),
                                                                       LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(1).Whisker.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 510
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(1).Crossbar.Line = CType(LineGroupsParms.Clone(),
                                                                       LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(1).Crossbar.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 511
                ' For codes 511 to 514, odd codes reset mild-outlier symbols and even codes reset
                ' severe-outlier symbols. Side 0 takes 511 and 512, and side 1 takes 513 and 514.
                _violinPlot.Box.Side(0).OutlierMildSymbols = CType(_symbolGroups.Clone(),
                                                                  SymbolGroupsStructure)
            Case 512
                _violinPlot.Box.Side(0).OutlierSevereSymbols = CType(_symbolGroups.Clone(),
                                                                    SymbolGroupsStructure)
            Case 513
                _violinPlot.Box.Side(1).OutlierMildSymbols = CType(_symbolGroups.Clone(),
                                                                  SymbolGroupsStructure)
            Case 514
                _violinPlot.Box.Side(1).OutlierSevereSymbols = CType(_symbolGroups.Clone(),
                                                                    SymbolGroupsStructure)

            Case 515
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(1).BorderLine.Line = CType(LineGroupsParms.Clone(),
                                                                                  LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(1).BorderLine.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                         LineAddEndsType)
                End Select

            Case 520
                ' Steps 520 to 525 reset only the line style and do not look at _ghostLinePart. The
                ' line ends for these parts are only reset through steps 501, 507 to 510 and 515.
                _violinPlot.Box.Side(0).BorderLine.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
            Case 521
                _violinPlot.Box.Side(1).BorderLine.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
            Case 522
                _violinPlot.Box.Side(0).Whisker.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
            Case 523
                _violinPlot.Box.Side(1).Whisker.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
            Case 524
                _violinPlot.Box.Side(0).Crossbar.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
            Case 525
                _violinPlot.Box.Side(1).Crossbar.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)

            Case 527
                ' Code 527 restores the dot plot symbols from the group template.
                _violinPlot.DotPlot = CType(_symbolGroups.Clone(), SymbolGroupsStructure)

            Case 570
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 570, 571 and 572 reach exactly the same targets as 530, 531 and
                        ' 532. Code 573 reaches the same target as 561, so either code resets
                        ' those connecting lines.
                        _violinPlot.Box.Side(0).ConnectBetween.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(0).ConnectBetween.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 571
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.ConnectBetween50.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.ConnectBetween50.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 572
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(1).ConnectBetween.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(1).ConnectBetween.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 573
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.ConnectBetweenMeans.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.ConnectBetweenMeans.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 530
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(0).ConnectBetween.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(0).ConnectBetween.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 531
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.ConnectBetween50.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.ConnectBetween50.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 532
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(1).ConnectBetween.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(1).ConnectBetween.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 533
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 533 and 535 reset the per-side ConnectWithin lines, and 534 resets
                        ' the box-level ConnectWithin50. Code 562 covers ConnectWithinMeans.
                        _violinPlot.Box.Side(0).ConnectWithin.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(0).ConnectWithin.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 534
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.ConnectWithin50.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.ConnectWithin50.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 535
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.Box.Side(1).ConnectWithin.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.Side(1).ConnectWithin.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 536
                ' Codes 536 and 537 restore the fill groups of the density shape and of the
                ' histogram.
                _violinPlot.Density.Fill = CType(FillGroupsParms.Clone(), FillGroupsStructure)
            Case 537
                _violinPlot.HP.Histo.FillG = CType(FillGroupsParms.Clone(), FillGroupsStructure)

            Case 538
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 538 and 539 reset the borders of those same two elements, with the
                        ' usual style-or-ends choice.
                        _violinPlot.Density.Border.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Density.Border.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 539
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.HP.Histo.Border.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.HP.Histo.Border.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 541, 542, 543, 544, 545, 546, 547, 548, 549, 550, 551, 552, 553, 554, 555

                ' The segment index is the code minus 540. So 541 resets Seg(1), 548 resets Seg(8)
                ' and 555 resets Seg(15); Seg(0) is not reached by any code.
                _violinPlot.PTile.Seg(_ghostAction - 540).FillGroups =
                                        CType(FillGroupsParms.Clone(), FillGroupsStructure)

            Case 556
                Select Case _ghostLinePart
                    Case 0
                        ' Code 556 resets the outline drawn around the percentile segments.
                        _violinPlot.PTile.OutLine.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.PTile.OutLine.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 557
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 557 and 558 reset the error-bar border and the error-bar line,
                        ' each with the style-or-ends choice.
                        _violinPlot.ErrBar.Border.Line = CType(LineGroupsParms.Clone(),
                                                                        LineGroupsStructure)
                    Case 1
                        _violinPlot.ErrBar.Border.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                               LineAddEndsType)
                End Select

            Case 558
                Select Case _ghostLinePart
                    Case 0
                        _violinPlot.ErrBar.Line.Line = CType(LineGroupsParms.Clone(),
                                                                       LineGroupsStructure)
                    Case 1
                        _violinPlot.ErrBar.Line.LineAddEnds = CType(LineAddEnds.Clone(),
                                                                                  LineAddEndsType)
                End Select

            Case 559
                ' Codes 559 and 563 restore the error-bar symbol groups, and 560 restores its fill
                ' groups.
                _violinPlot.ErrBar.Sym = CType(_symbolGroups.Clone(), SymbolGroupsStructure)
            Case 563
                _violinPlot.ErrBar.RawSym = CType(_symbolGroups.Clone(), SymbolGroupsStructure)
            Case 560
                _violinPlot.ErrBar.Fill = CType(FillGroupsParms.Clone(), FillGroupsStructure)

            Case 561
                Select Case _ghostLinePart
                    Case 0
                        ' Code 561 resets the line that connects means between groups, the same
                        ' target as 573.
                        _violinPlot.Box.ConnectBetweenMeans.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.ConnectBetweenMeans.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

            Case 562
                Select Case _ghostLinePart
                    Case 0
                        ' Code 562 resets the line that connects means within a group. No other
                        ' code reaches this member.
                        _violinPlot.Box.ConnectWithinMeans.Line = CType(LineGroupsParms.Clone(), LineGroupsStructure)
                    Case 1
                        _violinPlot.Box.ConnectWithinMeans.LineAddEnds = CType(LineAddEnds.Clone(), LineAddEndsType)
                End Select

        End Select

        ' This runs on every path, including unmatched codes and line codes whose _ghostLinePart
        ' is neither 0 nor 1, so the redraw happens even when nothing changed. It sits after the
        ' Select, so the redraw is started only once the target holds the template value.
        RunPlotWorker()

    End Sub

End Class
End Namespace
