' Copies one pending style edit from the form's editing buffers into the chart description held in
' _dendroStructure, then starts the background work that follows every edit. The numeric code in
' _ghostAction selects both the source buffer and the target element. For some codes, a list
' selection or _ghostLinePart narrows the target further. The caller must set the code, fill the
' matching buffer and make any needed list selection before calling GhostReset. Most branches
' store a clone of the buffer. Codes 109 to 112, 115, 116, 119 and 120 instead call CopyArraysFrom
' on objects already in the chart, and also on a Parms.Layout slot chosen by Parms.iLayOut.
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the style being edited into the chart element chosen by _ghostAction, then starts the
    ''' redraw. Stored values are clones, so later edits to the editing buffers do not reach the
    ''' chart until this runs again. The buffer that matches the code (text, fill, symbol, tick
    ''' mark, number format, axis, meta, line, gradient) must already hold the settings to apply.
    ''' </summary>
    Public Sub GhostReset()

        ' Only the group-label branches (codes 20, 21, 35 and 36) use these two; each holds a
        ' GroupLabels index that was looked up through GroupOrder.
        Dim i1 As Integer, i2 As Integer

        ' Codes fall into bands: 1 to 52 for titles, legend text, fills and symbols; 101 to 120
        ' for titles and axis labels; 201 to 220 for tick marks, number formats, whole axes and
        ' meta data; 301 to 332 for lines, grids and other single elements; 557 to 571 for cluster
        ' rows, cluster variables and the heat map frame. A code with no Case leaves the structure
        ' unchanged.
        Select Case _ghostAction
            ' For codes 1 to 8, odd codes write Title1 and even codes write Title2, and each pair
            ' of codes moves to the next slot in the order 2, 3, 0, 1. For example, code 5 is the
            ' third pair and odd, so it writes Title1(0).
            Case 1
                _dendroStructure.Labs.Title1(2) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 2
                _dendroStructure.Labs.Title2(2) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 3
                _dendroStructure.Labs.Title1(3) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 4
                _dendroStructure.Labs.Title2(3) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 5
                _dendroStructure.Labs.Title1(0) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 6
                _dendroStructure.Labs.Title2(0) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 7
                _dendroStructure.Labs.Title1(1) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 8
                _dendroStructure.Labs.Title2(1) = CType(_textLineSettings.Clone, TextLineStructure)
            ' Code 117 writes this same legend label.
            Case 9
                _dendroStructure.Legend.Label = CType(_textLineSettings.Clone, TextLineStructure)
            ' For codes 10 to 13, the reference label of axis number code minus 10 is written, so
            ' code 12 sets Axis(2).Ref.Label.
            Case 10
                _dendroStructure.Axis(0).Ref.Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 11
                _dendroStructure.Axis(1).Ref.Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 12
                _dendroStructure.Axis(2).Ref.Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 13
                _dendroStructure.Axis(3).Ref.Label = CType(_textLineSettings.Clone, TextLineStructure)

            ' Codes 14 to 17 do not follow axis order: 14 and 15 write Axis(1) and Axis(0), and 16
            ' and 17 write Axis(3) and Axis(2).
            Case 14
                _dendroStructure.Axis(1).Label = CType(_textLineSettings.Clone, TextLineStructure)

            Case 15
                _dendroStructure.Axis(0).Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 16
                _dendroStructure.Axis(3).Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 17
                _dendroStructure.Axis(2).Label = CType(_textLineSettings.Clone, TextLineStructure)

            ' Both codes write entry 0 of GroupLabels, which needs no list selection.
            Case 18, 19
                _dendroStructure.Legend.GroupLabels(0).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            ' The list position plus one indexes GroupOrder, and the value found there is the
            ' GroupLabels index. For example, selected index 2 reads GroupOrder(3); if that holds
            ' 5, GroupLabels(5) is written. With nothing selected, SelectedIndex is -1, so
            ' GroupOrder(0) is read.
            Case 20, 21
                i1 = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                _dendroStructure.Legend.GroupLabels(i1).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            ' Both codes write entry 0 of TextLabels.
            Case 22, 24
                _dendroStructure.Legend.TextLabels(0).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            ' Both codes write entry 0 of ValueLabels2.
            Case 26, 28
                _dendroStructure.Legend.ValueLabels2(0).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            ' The list position plus one indexes _vLabIndexMap, and the value found there picks
            ' the ValueLabels2 entry.
            Case 27, 29
                _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            ' Both codes write entry 0 of SymbolLabels.
            Case 30, 32
                _dendroStructure.Legend.SymbolLabels(0).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            Case 31, 33
                ' Symbol label text goes through _rowClusterIds at list position plus one, as the
                ' symbol title further down does.
                _dendroStructure.Legend.SymbolLabels(_rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)).TxT = CType(_textLineSettings.Clone, TextLineStructure)
            ' Code 118 writes this same second legend label.
            Case 34
                _dendroStructure.Legend.Label2 = CType(_textLineSettings.Clone, TextLineStructure)

            ' Uses the same GroupOrder lookup as codes 20 and 21. For one list selection, the
            ' group's text and its title therefore land in the same GroupLabels entry.
            Case 35, 36
                i2 = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                _dendroStructure.Legend.GroupLabels(i2).Title = CType(_textLineSettings.Clone, TextLineStructure)
            ' Uses the same _vLabIndexMap lookup as codes 27 and 29, so the title goes to the same
            ' value label as the text.
            Case 39, 40
                _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).Title = CType(_textLineSettings.Clone, TextLineStructure)
            Case 41, 42
                _dendroStructure.Legend.SymbolLabels(_rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)).Title = CType(_textLineSettings.Clone, TextLineStructure)

            ' Fill codes 43, 44, 45, 324 and 559 all read _fillSettings.
            Case 43
                _dendroStructure.Legend.Fill = CType(_fillSettings.Clone, FillStructure)

            Case 44
                _dendroStructure.PlotData.BackgroundFill = CType(_fillSettings.Clone, FillStructure)
            Case 45
                _dendroStructure.PlotData.InteriorFill = CType(_fillSettings.Clone, FillStructure)
            ' The symbol group written is the one at index _heatmapRowCount, taken at the time of
            ' the call. For example, with a count of 12, Group(12) is set.
            Case 46
                _dendroStructure.ExtraSymbols.Group(_heatmapRowCount) = CType(_symbolSettings.Clone, SymbolStructure)

            ' Both codes write entry 0 of LegendBP.Lab.
            Case 50, 52
                _dendroStructure.LegendBP.Lab(0).TxT = CType(_textLineSettings.Clone, TextLineStructure)

            ' Codes 101 to 108 write the same Title1 and Title2 slots as codes 1 to 8, in the same
            ' order.
            Case 101
                _dendroStructure.Labs.Title1(2) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 102
                _dendroStructure.Labs.Title2(2) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 103
                _dendroStructure.Labs.Title1(3) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 104
                _dendroStructure.Labs.Title2(3) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 105
                _dendroStructure.Labs.Title1(0) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 106
                _dendroStructure.Labs.Title2(0) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 107
                _dendroStructure.Labs.Title1(1) = CType(_textLineSettings.Clone, TextLineStructure)
            Case 108
                _dendroStructure.Labs.Title2(1) = CType(_textLineSettings.Clone, TextLineStructure)

            ' Codes 109 to 112, 115, 116, 119 and 120 call CopyArraysFrom on the label that is
            ' already stored, so that object stays in place. They then call it on one Parms.Layout
            ' slot as well. The first layout index is 0 for axis labels and 1 for reference
            ' labels. The second is 0 for Axis(0) and Axis(1), and 1 for Axis(2) and Axis(3). The
            ' third is 0 for Axis(0) and Axis(3), and 1 for Axis(1) and Axis(2). An iLayOut
            ' outside 0 to 7 updates only the axis label.
            Case 109
                _dendroStructure.Axis(1).Label.CopyArraysFrom(_textLineSettings)
                ' For Axis(1) and Axis(3), iLayOut values are paired to pick the last index: 0 and
                ' 1 give 1, 2 and 3 give 0, 4 and 5 give 3, and 6 and 7 give 2. For example, with
                ' iLayOut 4, code 109 writes Layout(0, 0, 1, 3).
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(0, 0, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(0, 0, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(0, 0, 1, 0).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(0, 0, 1, 0).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(0, 0, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(0, 0, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(0, 0, 1, 2).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(0, 0, 1, 2).CopyArraysFrom(_textLineSettings)
                End Select
            ' For Axis(0) and Axis(2), the last index depends on parity and on the half: 0 and 2
            ' give 3, 1 and 3 give 2, 4 and 6 give 1, and 5 and 7 give 0. For example, with
            ' iLayOut 5, code 110 writes Layout(0, 0, 0, 0).
            Case 110
                _dendroStructure.Axis(0).Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(0, 0, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(0, 0, 0, 2).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(0, 0, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(0, 0, 0, 2).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(0, 0, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(0, 0, 0, 0).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(0, 0, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(0, 0, 0, 0).CopyArraysFrom(_textLineSettings)
                End Select

            ' Same paired mapping as code 109, with second index 1 for Axis(3).
            Case 111
                _dendroStructure.Axis(3).Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(0, 1, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(0, 1, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(0, 1, 0, 0).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(0, 1, 0, 0).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(0, 1, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(0, 1, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(0, 1, 0, 2).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(0, 1, 0, 2).CopyArraysFrom(_textLineSettings)
                End Select
            ' Same parity mapping as code 110, in the Axis(2) slots.
            Case 112
                _dendroStructure.Axis(2).Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(0, 1, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(0, 1, 1, 2).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(0, 1, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(0, 1, 1, 2).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(0, 1, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(0, 1, 1, 0).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(0, 1, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(0, 1, 1, 0).CopyArraysFrom(_textLineSettings)
                End Select
            ' Reference-label codes use first index 1; otherwise each one mirrors the axis-label
            ' code for the same axis. Here Axis(3) follows the same pattern as code 111.
            Case 115
                _dendroStructure.Axis(3).Ref.Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(1, 1, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(1, 1, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(1, 1, 0, 0).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(1, 1, 0, 0).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(1, 1, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(1, 1, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(1, 1, 0, 2).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(1, 1, 0, 2).CopyArraysFrom(_textLineSettings)
                End Select
            ' Axis(2) reference label, following the same pattern as code 112.
            Case 116
                _dendroStructure.Axis(2).Ref.Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(1, 1, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(1, 1, 1, 2).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(1, 1, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(1, 1, 1, 2).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(1, 1, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(1, 1, 1, 0).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(1, 1, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(1, 1, 1, 0).CopyArraysFrom(_textLineSettings)
                End Select
            ' Axis(0) reference label, following the same pattern as code 110.
            Case 119
                _dendroStructure.Axis(0).Ref.Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(1, 0, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(1, 0, 0, 2).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(1, 0, 0, 3).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(1, 0, 0, 2).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(1, 0, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(1, 0, 0, 0).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(1, 0, 0, 1).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(1, 0, 0, 0).CopyArraysFrom(_textLineSettings)
                End Select
            ' Axis(1) reference label, following the same pattern as code 109.
            Case 120
                _dendroStructure.Axis(1).Ref.Label.CopyArraysFrom(_textLineSettings)
                Select Case _dendroStructure.Parms.iLayOut
                    Case 0
                        _dendroStructure.Parms.Layout(1, 0, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 1
                        _dendroStructure.Parms.Layout(1, 0, 1, 1).CopyArraysFrom(_textLineSettings)
                    Case 2
                        _dendroStructure.Parms.Layout(1, 0, 1, 0).CopyArraysFrom(_textLineSettings)
                    Case 3
                        _dendroStructure.Parms.Layout(1, 0, 1, 0).CopyArraysFrom(_textLineSettings)
                    Case 4
                        _dendroStructure.Parms.Layout(1, 0, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 5
                        _dendroStructure.Parms.Layout(1, 0, 1, 3).CopyArraysFrom(_textLineSettings)
                    Case 6
                        _dendroStructure.Parms.Layout(1, 0, 1, 2).CopyArraysFrom(_textLineSettings)
                    Case 7
                        _dendroStructure.Parms.Layout(1, 0, 1, 2).CopyArraysFrom(_textLineSettings)
                End Select

            ' Unlike codes 109 to 120 around them, these two store clones. They target the same
            ' labels as codes 9 and 34.
            Case 117
                _dendroStructure.Legend.Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 118
                _dendroStructure.Legend.Label2 = CType(_textLineSettings.Clone, TextLineStructure)

            ' For codes 201 to 208, the axis is (code − 201) \ 2; odd codes write TickMajor and
            ' even codes write TickMinor. For example, code 206 gives 5 \ 2 = 2, so
            ' Axis(2).TickMinor is written.
            Case 201
                _dendroStructure.Axis(0).TickMajor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 202
                _dendroStructure.Axis(0).TickMinor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 203
                _dendroStructure.Axis(1).TickMajor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 204
                _dendroStructure.Axis(1).TickMinor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 205
                _dendroStructure.Axis(2).TickMajor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 206
                _dendroStructure.Axis(2).TickMinor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 207
                _dendroStructure.Axis(3).TickMajor = CType(_tickmarkSettings.Clone, TickmarkStructure)
            Case 208
                _dendroStructure.Axis(3).TickMinor = CType(_tickmarkSettings.Clone, TickmarkStructure)

            ' Only two number formats are written here: code 209 goes to Axis(3) and code 210 to
            ' Axis(0), both on the reference part.
            Case 209
                _dendroStructure.Axis(3).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 210
                _dendroStructure.Axis(0).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)

            ' These codes replace whole axis objects in pairs: code 217 replaces Axis(2) and
            ' Axis(3), and code 218 replaces Axis(0) and Axis(1). Labels, tick marks, lines and
            ' grids set on those axes by other codes are replaced by whatever the two axis buffers
            ' hold.
            Case 217
                _dendroStructure.Axis(2) = CType(_xAxisParams.Clone, AxisParmsType)
                _dendroStructure.Axis(3) = CType(_yAxisParams.Clone, AxisParmsType)
            Case 218
                _dendroStructure.Axis(0) = CType(_xAxisParams.Clone, AxisParmsType)
                _dendroStructure.Axis(1) = CType(_yAxisParams.Clone, AxisParmsType)

            ' Codes 219 and 220 both store the meta buffer.
            Case 219, 220
                _dendroStructure.Meta = CType(_plotMeta.Clone, MetaType)

            ' For codes 301 to 304, the axis written is code − 301, so code 303 sets the line or
            ' line ends of Axis(2).
            Case 301
                ' _ghostLinePart picks the part to set: 0 for the line style, 1 for the end style. Any
                ' other value leaves the element unchanged.
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Axis(0).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Axis(0).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Axis(1).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Axis(1).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Axis(2).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Axis(2).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Axis(3).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Axis(3).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select

            ' Grid codes write two axes at once: codes 305 and 306 write Axis(0) and Axis(1), and
            ' codes 307 and 308 write Axis(3) and Axis(2), as major and minor respectively. Clone
            ' is called separately for each axis rather than one result being stored in both.
            Case 305
                Select Case _ghostLinePart
                    Case 0
                        _dendroStructure.Axis(0).GridMajor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                        _dendroStructure.Axis(1).GridMajor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1
                        _dendroStructure.Axis(0).GridMajor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                        _dendroStructure.Axis(1).GridMajor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select

            Case 306
                Select Case _ghostLinePart
                    Case 0
                        _dendroStructure.Axis(0).GridMinor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                        _dendroStructure.Axis(1).GridMinor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1
                        _dendroStructure.Axis(0).GridMinor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                        _dendroStructure.Axis(1).GridMinor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select

            Case 307
                Select Case _ghostLinePart
                    Case 0
                        _dendroStructure.Axis(3).GridMajor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                        _dendroStructure.Axis(2).GridMajor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1
                        _dendroStructure.Axis(3).GridMajor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                        _dendroStructure.Axis(2).GridMajor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select

            Case 308
                Select Case _ghostLinePart
                    Case 0
                        _dendroStructure.Axis(3).GridMinor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                        _dendroStructure.Axis(2).GridMinor.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1
                        _dendroStructure.Axis(3).GridMinor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                        _dendroStructure.Axis(2).GridMinor.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select

            ' Codes 309 and 310 write entry 1 of GridLine1 and GridLine2; codes 311 and 312 write
            ' entry 0. Each code honours _ghostLinePart as the axis-line codes do.
            Case 309
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.GridLine1(1).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.GridLine1(1).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.GridLine2(1).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.GridLine2(1).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.GridLine1(0).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.GridLine1(0).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 312
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.GridLine2(0).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.GridLine2(0).LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select

            ' The legend frame takes only a line style; _ghostLinePart is not read here.
            Case 319
                _dendroStructure.Legend.Frame = CType(_lineGroupSettings.Clone, LineGroupsStructure)
            ' The list position plus one picks the Line entry, so the first list item maps to
            ' Line(1). With no selection, SelectedIndex is -1 and Line(0) is written.
            Case 320
                _dendroStructure.Line(GetCheckedListBox23().SelectedIndex + 1).Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)

            ' Comment slots use the same rule: list position plus one, so the first list item maps
            ' to Comments(1).
            Case 321
                _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1) = CType(_textLineSettings.Clone, TextLineStructure)

            ' This is the only code that reads the gradient buffer.
            Case 322
                _dendroStructure.HeatmapFill = CType(_gradientSettings.Clone, GradientStructure)

            ' Codes 323 and 330 to 332 all write parts of GL: its line, title, label and label
            ' number format.
            Case 323
                _dendroStructure.GL.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
            Case 324
                _dendroStructure.MissingValueFill = CType(_fillSettings.Clone, FillStructure)

            ' The plot background frame takes a line style, while codes 44 and 45 set the plot
            ' fills.
            Case 329
                _dendroStructure.PlotData.BackgroundFrame = CType(_lineGroupSettings.Clone, LineGroupsStructure)
            Case 330
                _dendroStructure.GL.Title = CType(_textLineSettings.Clone, TextLineStructure)
            Case 331
                _dendroStructure.GL.Label = CType(_textLineSettings.Clone, TextLineStructure)
            Case 332
                _dendroStructure.GL.LabelFormat = CType(_numberFormat.Clone, NumberFormatStructure)

            ' Codes 557 to 560 style row clusters. Code 557 sets the Line and LineAddEnds members
            ' of ClusterLineRows, picked by _ghostLinePart.
            Case 557
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Parms.ClusterLineRows.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Parms.ClusterLineRows.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            ' For non-cluster rows, the line style and the line ends are stored as two separate
            ' Parms fields rather than as members of one object.
            Case 558
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Parms.NonClusterLineRows = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Parms.NonClusterLineAddEndsRows = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            ' Non-cluster fill reads the single-fill buffer, while cluster fill reads
            ' _fillGroupSettings; the two buffers differ in type.
            Case 559 : _dendroStructure.Parms.NonClusterFillRows = CType(_fillSettings.Clone, FillStructure)
            Case 560 : _dendroStructure.Parms.ClusterFillRows = CType(_fillGroupSettings.Clone, FillGroupsStructure)

            ' Codes 567 to 570 repeat the row branches 557 to 560 for variables, writing the
            ' matching Vars fields.
            Case 567
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Parms.ClusterLineVars.Line = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Parms.ClusterLineVars.LineAddEnds = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 568
                Select Case _ghostLinePart
                    Case 0 : _dendroStructure.Parms.NonClusterLineVars = CType(_lineGroupSettings.Clone, LineGroupsStructure)
                    Case 1 : _dendroStructure.Parms.NonClusterLineAddEndsVars = CType(_lineEndStyle.Clone, LineAddEndsType)
                End Select
            Case 569 : _dendroStructure.Parms.NonClusterFillVars = CType(_fillSettings.Clone, FillStructure)
            Case 570 : _dendroStructure.Parms.ClusterFillVars = CType(_fillGroupSettings.Clone, FillGroupsStructure)

            ' The heat map frame takes only a line style, without end styles.
            Case 571 : _dendroStructure.HeatMapFrame = CType(_lineGroupSettings.Clone, LineGroupsStructure)

        End Select
        ' Runs after every code, including one that matched no Case, so the background work still
        ' starts with the structure unchanged.
        StartBackgroundWork()

    End Sub

End Class
End Namespace
