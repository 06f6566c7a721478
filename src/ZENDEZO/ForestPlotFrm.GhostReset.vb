' Copies one of the form's editing buffers back into the plot element chosen by the integer code
' in _ghostAction, then asks for a redraw. The buffers are text lines, fills, symbols, tick marks,
' number formats, axis parameters, meta data, line settings, line ends, and symbol or fill groups.
' For line elements a second field, _ghostLinePart, picks whether the line itself or its ends are
' written. Some targets depend on the current row of one of several checked list boxes, turned
' into an element index through an order or index map. Before calling, a caller has to set the
' code, fill the matching buffer and, where needed, the part, row or list selection.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
    Partial Public NotInheritable Class ForestPlotFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Writes the settings being edited back into the one plot element selected by
        ''' _ghostAction, then redraws. Each target receives the result of Clone rather than the
        ''' editing buffer itself. A code with no matching case changes nothing, but the plot is
        ''' still redrawn.
        ''' </summary>
        Sub GhostReset()

            ' Used only by codes 20, 21, 35 and 36, where it holds the group number read from
            ' GroupOrder rather than the list row itself.
            Dim theGroup As Integer

            ' Codes fall into bands: 1 to 62 for text, fill and symbol targets, 101 to 118 for a
            ' second numbering of text targets, 201 to 220 for ticks, number formats, axes and
            ' meta data, and 300 and above for line, frame and bar settings. Band order in the
            ' source does not matter, because no value appears in two cases.
            Select Case _ghostAction

                ' Odd codes 1 to 7 write Title1 and even codes 2 to 8 write Title2; the pairs map
                ' to slots 2, 3, 0, 1 in turn, so code 6 writes Title2(0).
                Case 1
                    PlotStructure.Labs.Title1(2) = _textLineSettings.Clone
                Case 2
                    PlotStructure.Labs.Title2(2) = _textLineSettings.Clone
                Case 3
                    PlotStructure.Labs.Title1(3) = _textLineSettings.Clone
                Case 4
                    PlotStructure.Labs.Title2(3) = _textLineSettings.Clone

                Case 5
                    PlotStructure.Labs.Title1(0) = _textLineSettings.Clone

                Case 6
                    PlotStructure.Labs.Title2(0) = _textLineSettings.Clone

                Case 7
                    PlotStructure.Labs.Title1(1) = _textLineSettings.Clone

                Case 8
                    PlotStructure.Labs.Title2(1) = _textLineSettings.Clone

                Case 9
                    PlotStructure.Legend.Label = _textLineSettings.Clone

                ' Codes 10 to 13 write the reference label of Axis(code - 10), and codes 14 to 17
                ' write the axis's own label at Axis(code - 14); code 12, for example, writes
                ' Axis(2).Ref.Label.
                Case 10
                    PlotStructure.Axis(0).Ref.Label = _textLineSettings.Clone

                Case 11
                    PlotStructure.Axis(1).Ref.Label = _textLineSettings.Clone

                Case 12
                    PlotStructure.Axis(2).Ref.Label = _textLineSettings.Clone

                Case 13
                    PlotStructure.Axis(3).Ref.Label = _textLineSettings.Clone

                Case 14
                    PlotStructure.Axis(0).Label = _textLineSettings.Clone

                Case 15
                    PlotStructure.Axis(1).Label = _textLineSettings.Clone

                Case 16
                    PlotStructure.Axis(2).Label = _textLineSettings.Clone

                Case 17
                    PlotStructure.Axis(3).Label = _textLineSettings.Clone

                ' Both codes of a pair reach the same target; slot 0 of GroupLabels is written
                ' here, while the next pair writes the group of the selected row.
                Case 18, 19
                    PlotStructure.Legend.GroupLabels(0).TxT = _textLineSettings.Clone

                Case 20, 21
                    ' SelectedIndex is zero based, so adding 1 gives the one-based position looked
                    ' up in GroupOrder; the group stored there, not the row number, picks the
                    ' label. With no selection, SelectedIndex is -1 and position 0 is read.
                    theGroup = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                    PlotStructure.Legend.GroupLabels(theGroup).TxT = _textLineSettings.Clone

                ' Codes 22 and 24 write slot 0 of TextLabels, and codes 23 and 25 write the label
                ' found through the selected row of CheckedListBox1.
                Case 22, 24
                    PlotStructure.Legend.TextLabels(0).TxT = _textLineSettings.Clone

                Case 23, 25
                    ' _legendIndexMap turns the list row into a TextLabels index, so selecting the
                    ' second row (SelectedIndex 1) writes TextLabels(_legendIndexMap(2)).
                    PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)).TxT = _textLineSettings.Clone

                ' Same layout as the TextLabels pairs: codes 26 and 28 write slot 0, and codes 27
                ' and 29 look up the selected row of CheckedListBox17 through _vLabOrder.
                Case 26, 28
                    PlotStructure.Legend.ValueLabels2(0).TxT = _textLineSettings.Clone

                Case 27, 29
                    PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1)).TxT = _textLineSettings.Clone

                ' Codes 30 and 32 write slot 0 of SymbolLabels, and codes 31 and 33 look up the
                ' selected row of CheckedListBox16 through _sLabOrder.
                Case 30, 32
                    PlotStructure.Legend.SymbolLabels(0).TxT = _textLineSettings.Clone

                Case 31, 33
                    PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1)).TxT = _textLineSettings.Clone

                Case 34
                    PlotStructure.Legend.Label2 = _textLineSettings.Clone

                ' Codes 35 to 42 use the same list and map lookups as the per-item text cases, but
                ' write the Title member in place of TxT, and none of them offers a slot 0 form.
                Case 35, 36
                    theGroup = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                    PlotStructure.Legend.GroupLabels(theGroup).Title = _textLineSettings.Clone

                Case 37, 38
                    PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Title = _textLineSettings.Clone

                Case 39, 40
                    PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1)).Title = _textLineSettings.Clone

                Case 41, 42
                    PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1)).Title = _textLineSettings.Clone

                ' Codes 43 to 45 take their value from _fillSettings instead of the text buffer.
                Case 43
                    PlotStructure.Legend.Fill = _fillSettings.Clone

                Case 44
                    PlotStructure.PlotData.BackgroundFill = _fillSettings.Clone

                Case 45
                    PlotStructure.PlotData.InteriorFill = _fillSettings.Clone

                Case 46
                    ' _startRow must already hold the index of the extra symbol group being
                    ' edited, since nothing here checks or changes it.
                    PlotStructure.ExtraSymbols.Group(_startRow) = _symbolSettings.Clone

                ' Codes 61 and 62 write the same DataLabel target with the same buffer.
                Case 61
                    PlotStructure.DataLabel = _textLineSettings.Clone
                Case 62
                    PlotStructure.DataLabel = _textLineSettings.Clone

                ' Codes 101 to 118 repeat targets of the first band under other numbers: 101 to
                ' 108 match 1 to 8, 109 to 112 match 14 to 17, 113 to 116 match 10 to 13, 117
                ' matches 9 and 118 matches 34.
                Case 101
                    PlotStructure.Labs.Title1(2) = _textLineSettings.Clone
                Case 102
                    PlotStructure.Labs.Title2(2) = _textLineSettings.Clone
                Case 103
                    PlotStructure.Labs.Title1(3) = _textLineSettings.Clone
                Case 104
                    PlotStructure.Labs.Title2(3) = _textLineSettings.Clone

                Case 105
                    PlotStructure.Labs.Title1(0) = _textLineSettings.Clone

                Case 106
                    PlotStructure.Labs.Title2(0) = _textLineSettings.Clone

                Case 107
                    PlotStructure.Labs.Title1(1) = _textLineSettings.Clone

                Case 108
                    PlotStructure.Labs.Title2(1) = _textLineSettings.Clone

                Case 109
                    PlotStructure.Axis(0).Label = _textLineSettings.Clone

                Case 110
                    PlotStructure.Axis(1).Label = _textLineSettings.Clone

                Case 111
                    PlotStructure.Axis(2).Label = _textLineSettings.Clone

                Case 112
                    PlotStructure.Axis(3).Label = _textLineSettings.Clone

                Case 113
                    PlotStructure.Axis(0).Ref.Label = _textLineSettings.Clone

                Case 114
                    PlotStructure.Axis(1).Ref.Label = _textLineSettings.Clone

                Case 115
                    PlotStructure.Axis(2).Ref.Label = _textLineSettings.Clone

                Case 116
                    PlotStructure.Axis(3).Ref.Label = _textLineSettings.Clone

                Case 117
                    PlotStructure.Legend.Label = _textLineSettings.Clone

                Case 118
                    PlotStructure.Legend.Label2 = _textLineSettings.Clone

                ' For codes 201 to 208, odd codes write TickMajor, even codes write TickMinor, and
                ' the axis index is (code - 201) \ 2; code 206 gives 5 \ 2 = 2, so
                ' Axis(2).TickMinor.
                Case 201
                    PlotStructure.Axis(0).TickMajor = _tickmarkSettings.Clone
                Case 202
                    PlotStructure.Axis(0).TickMinor = _tickmarkSettings.Clone
                Case 203
                    PlotStructure.Axis(1).TickMajor = _tickmarkSettings.Clone
                Case 204
                    PlotStructure.Axis(1).TickMinor = _tickmarkSettings.Clone
                Case 205
                    PlotStructure.Axis(2).TickMajor = _tickmarkSettings.Clone
                Case 206
                    PlotStructure.Axis(2).TickMinor = _tickmarkSettings.Clone
                Case 207
                    PlotStructure.Axis(3).TickMajor = _tickmarkSettings.Clone
                Case 208
                    PlotStructure.Axis(3).TickMinor = _tickmarkSettings.Clone

                Case 209
                    ' Codes 209 and 210 set the reference number format of Axis(0) and Axis(1),
                    ' and code 211 sets the data label format, all from _numberFormatSettings.
                    PlotStructure.Axis(0).Ref.Format = _numberFormatSettings.Clone
                Case 210
                    PlotStructure.Axis(1).Ref.Format = _numberFormatSettings.Clone
                Case 211
                    PlotStructure.DataLabelFormat = _numberFormatSettings.Clone

                Case 217
                    ' Codes 217 and 218 replace whole axis objects, so any line, label, tick or
                    ' format written earlier into those axes by other codes is replaced as well.
                    ' In each pair the X buffer goes to the lower index and the Y buffer to the
                    ' higher one.
                    PlotStructure.Axis(2) = _axisParmsX.Clone
                    PlotStructure.Axis(3) = _axisParmsY.Clone

                Case 218
                    PlotStructure.Axis(0) = _axisParmsX.Clone
                    PlotStructure.Axis(1) = _axisParmsY.Clone

                Case 219, 220
                    ' Codes 219 and 220 both replace the whole Meta object.
                    PlotStructure.Meta = _metaType.Clone

                ' For line elements, _ghostLinePart chooses the part written. Part 0 copies the line
                ' settings and part 1 copies the line ends. Any other part leaves the element
                ' unchanged.
                Case 301
                    ' Codes 301 to 304 target Axis(code - 301); code 303, for example, writes the
                    ' line or the line ends of Axis(2).
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(0).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(0).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 302
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(1).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(1).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 303
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(2).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(2).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 304
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(3).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(3).LineAddEnds = _lineEnds.Clone
                    End Select
                ' Codes 305 to 308 write grid lines to two axes at once, calling Clone once for
                ' each axis. Codes 305 and 306 pair Axis(0) with Axis(1) for major and minor
                ' grids, and codes 307 and 308 pair Axis(3) with Axis(2).
                Case 305
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(0).GridMajor.Line = _lineGroupSettings.Clone
                            PlotStructure.Axis(1).GridMajor.Line = _lineGroupSettings.Clone

                        Case 1
                            PlotStructure.Axis(0).GridMajor.LineAddEnds = _lineEnds.Clone
                            PlotStructure.Axis(1).GridMajor.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 306
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(0).GridMinor.Line = _lineGroupSettings.Clone
                            PlotStructure.Axis(1).GridMinor.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(0).GridMinor.LineAddEnds = _lineEnds.Clone
                            PlotStructure.Axis(1).GridMinor.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 307
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(3).GridMajor.Line = _lineGroupSettings.Clone
                            PlotStructure.Axis(2).GridMajor.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(3).GridMajor.LineAddEnds = _lineEnds.Clone
                            PlotStructure.Axis(2).GridMajor.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 308
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.Axis(3).GridMinor.Line = _lineGroupSettings.Clone
                            PlotStructure.Axis(2).GridMinor.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.Axis(3).GridMinor.LineAddEnds = _lineEnds.Clone
                            PlotStructure.Axis(2).GridMinor.LineAddEnds = _lineEnds.Clone
                    End Select
                ' GridLine1 and GridLine2 are indexed by slot: codes 309 and 310 write slot 1, and
                ' codes 311 and 312 write slot 0.
                Case 309
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.GridLine1(1).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.GridLine1(1).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 310
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.GridLine2(1).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.GridLine2(1).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 311
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.GridLine1(0).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.GridLine1(0).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 312
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.GridLine2(0).Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.GridLine2(0).LineAddEnds = _lineEnds.Clone
                    End Select
                Case 319
                    ' Code 319 writes the legend frame from the line buffer without looking at
                    ' _ghostLinePart, so line ends are never copied for it.
                    PlotStructure.Legend.Frame = _lineGroupSettings.Clone
                Case 320
                    ' The selected row of CheckedListBox20 plus 1 picks the Line entry, with the
                    ' same zero-based to one-based shift used for the legend lists.
                    PlotStructure.Line(GetCheckedListBox20().SelectedIndex + 1).Line = _lineGroupSettings.Clone
                Case 321
                    ' Though it sits among the line codes, code 321 writes a comment entry from
                    ' the text buffer, indexed by the selected row of CheckedListBox22 plus 1.
                    PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1) = _textLineSettings.Clone
                Case 329
                    ' Code 329 writes the plot background frame from the line buffer, without
                    ' looking at _ghostLinePart.
                    PlotStructure.PlotData.BackgroundFrame = _lineGroupSettings.Clone
                Case 333
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.BarExtendLine.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.BarExtendLine.LineAddEnds = _lineEnds.Clone
                    End Select
                ' Codes 573 and 561 write the same ConnectBetweenMeans target in the same way.
                Case 573
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.BarS.ConnectBetweenMeans.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.BarS.ConnectBetweenMeans.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 557
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.BarS.Border.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.BarS.Border.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 558
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.BarS.Line.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.BarS.Line.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 559
                    ' Codes 559 and 560 replace the whole bar symbol or fill group settings from
                    ' their own group buffers.
                    PlotStructure.BarS.SymGroups = _symbolGroupSettings.Clone
                Case 560
                    PlotStructure.BarS.FillGroups = _fillGroupSettings.Clone
                Case 561
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.BarS.ConnectBetweenMeans.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.BarS.ConnectBetweenMeans.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 562
                    Select Case _ghostLinePart
                        Case 0
                            PlotStructure.BarS.ConnectWithinMeans.Line = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.BarS.ConnectWithinMeans.LineAddEnds = _lineEnds.Clone
                    End Select
                Case 322
                    Select Case _ghostLinePart
                        Case 0
                            ' Code 322 writes the average line or its ends through _ghostLinePart,
                            ' while code 323 writes the average symbol from _symbolSettings.
                            PlotStructure.AverageLine = _lineGroupSettings.Clone
                        Case 1
                            PlotStructure.AverageLineAddEnds = _lineEnds.Clone
                    End Select
                Case 323
                    PlotStructure.AverageSymbol = _symbolSettings.Clone

            End Select

            ' Reached on every path, including a line code whose _ghostLinePart is neither 0 nor
            ' 1, so a redraw happens even when nothing was written.
            StartRedraw()

        End Sub
    End Class
End Namespace
