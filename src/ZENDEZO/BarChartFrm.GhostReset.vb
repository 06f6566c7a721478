' Restores one chart element from a held value and then redraws the chart. The integer
' _ghostAction chooses both the target inside Chart and the held field it is filled from:
' _textLineData, _fillData, _symbolData, _tickmarkData, _numberFormatData, the axis parameter
' fields, _metaData, _lineGroupsData, _lineAddEnds, _symbolGroupsData or _fillGroupsData. For line
' targets, _ghostLinePart also decides which part is written. Some codes read the current
' selection of a list control and pass it through a lookup table (GroupOrder, _vLabIndexes,
' _indexMapC) to find the legend entry. The chosen held field must be set before this runs,
' because Clone is called on it and would throw if it were Nothing.
#Region "Imports statements"

Imports Reporting.LegendStructures

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits Form

    ''' <summary>
    ''' Writes the held copy of the element picked by _ghostAction back into Chart, then
    ''' redraws. A value with no Case writes nothing, but the chart is still redrawn.
    ''' </summary>
    Public Sub GhostReset()

        ' Codes fall into bands. Codes 1 to 46 cover titles, legend text, axis text and fills.
        ' Codes 61 and 62 cover the data label, and 101 to 118 repeat the title, axis and legend
        ' text targets. Codes 201 to 220 cover ticks, number formats, whole axes and Meta, 301 to
        ' 333 cover lines and frames, and 557 to 573 cover bar series parts.
        Select Case _ghostAction

            ' Odd codes from 1 to 8 write Title1 and even codes write Title2. Each pair maps to
            ' one slot: 1 and 2 to slot 2, 3 and 4 to slot 3, 5 and 6 to slot 0, and 7 and 8 to
            ' slot 1. For example, code 5 writes Title1(0) and code 8 writes Title2(1).
            Case 1
                Chart.Labs.Title1(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 2
                Chart.Labs.Title2(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 3
                Chart.Labs.Title1(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 4
                Chart.Labs.Title2(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 5
                Chart.Labs.Title1(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 6
                Chart.Labs.Title2(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 7
                Chart.Labs.Title1(1) = CType(_textLineData.Clone, TextLineStructure)
            Case 8
                Chart.Labs.Title2(1) = CType(_textLineData.Clone, TextLineStructure)
            Case 9
                Chart.Legend.Label = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 10 to 13 write Ref.Label on axes 0 to 3, and codes 14 to 17 write the plain
            ' Label on the same axes. Codes 109 to 116 list these two groups in the opposite
            ' order.
            Case 10
                Chart.Axis(0).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 11
                Chart.Axis(1).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 12
                Chart.Axis(2).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 13
                Chart.Axis(3).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 14
                Chart.Axis(0).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 15
                Chart.Axis(1).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 16
                Chart.Axis(2).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 17
                Chart.Axis(3).Label = CType(_textLineData.Clone, TextLineStructure)
            ' Both codes always write group label slot 0, whatever the list selection is.
            Case 18, 19
                Chart.Legend.GroupLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' The list position is offset by one and then passed through GroupOrder to get the
            ' group slot. For example, SelectedIndex 2 reads GroupOrder(3). If nothing is selected
            ' and SelectedIndex is -1, GroupOrder(0) is used.
            Case 20, 21
                Chart.Legend.GroupLabels(Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' Both codes write text label slot 0, and no code in this method writes any other
            ' TextLabels slot.
            Case 22, 24
                Chart.Legend.TextLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' Both codes write value label slot 0 directly, with no lookup through _vLabIndexes.
            Case 26, 28
                Chart.Legend.ValueLabels2(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' The list position plus one indexes _vLabIndexes, and that stored value picks the
            ' ValueLabels2 slot. For example, SelectedIndex 0 reads _vLabIndexes(1).
            Case 27, 29
                Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' Both codes write symbol label slot 0 directly, without _indexMapC.
            Case 30, 32
                Chart.Legend.SymbolLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 31, 33
                ' TxT, like Title in codes 41 and 42, maps the list position through _indexMapC.
                Chart.Legend.SymbolLabels(_indexMapC(GetCheckedListControl28().SelectedIndex + 1)).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' Code 118 writes the same Legend.Label2 target.
            Case 34
                Chart.Legend.Label2 = CType(_textLineData.Clone, TextLineStructure)
            ' The slot is found through GroupOrder in the same way as codes 20 and 21, but these
            ' codes write Title instead of TxT.
            Case 35, 36
                Chart.Legend.GroupLabels(Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)).Title = CType(_textLineData.Clone, TextLineStructure)
            ' The slot is found through _vLabIndexes in the same way as codes 27 and 29, but these
            ' codes write Title instead of TxT.
            Case 39, 40
                Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).Title = CType(_textLineData.Clone, TextLineStructure)
            Case 41, 42
                Chart.Legend.SymbolLabels(_indexMapC(GetCheckedListControl28().SelectedIndex + 1)).Title = CType(_textLineData.Clone, TextLineStructure)

            ' Codes 43 to 45 all read the single _fillData field, so only one fill can be held at
            ' a time. Whichever of these codes is active decides where that fill is written.
            Case 43
                Chart.Legend.Fill = CType(_fillData.Clone, FillStructure)
            Case 44
                Chart.PlotData.BackgroundFill = CType(_fillData.Clone, FillStructure)
            Case 45
                Chart.PlotData.InteriorFill = CType(_fillData.Clone, FillStructure)
            Case 46
                ' _rowIndexA picks the symbol group to overwrite. It is not checked here, so it
                ' must be a valid index into ExtraSymbols.Group.
                Chart.ExtraSymbols.Group(_rowIndexA) = CType(_symbolData.Clone, SymbolStructure)

            ' Codes 61 and 62 write the same DataLabel target.
            Case 61
                Chart.DataLabel = CType(_textLineData.Clone, TextLineStructure)
            Case 62
                Chart.DataLabel = CType(_textLineData.Clone, TextLineStructure)

            ' Codes 101 to 108 repeat the slot mapping of codes 1 to 8. For example, code 105
            ' writes Title1(0), the same target as code 5.
            Case 101
                Chart.Labs.Title1(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 102
                Chart.Labs.Title2(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 103
                Chart.Labs.Title1(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 104
                Chart.Labs.Title2(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 105
                Chart.Labs.Title1(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 106
                Chart.Labs.Title2(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 107
                Chart.Labs.Title1(1) = CType(_textLineData.Clone, TextLineStructure)
            Case 108
                Chart.Labs.Title2(1) = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 109 to 112 write the plain Label on axes 0 to 3. Codes 113 to 116 write
            ' Ref.Label, which is the reverse of the order used by codes 10 to 17.
            Case 109
                Chart.Axis(0).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 110
                Chart.Axis(1).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 111
                Chart.Axis(2).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 112
                Chart.Axis(3).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 113
                Chart.Axis(0).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 114
                Chart.Axis(1).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 115
                Chart.Axis(2).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 116
                Chart.Axis(3).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            ' These two codes reach the same legend labels as codes 9 and 34.
            Case 117
                Chart.Legend.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 118
                Chart.Legend.Label2 = CType(_textLineData.Clone, TextLineStructure)

            ' Odd codes restore TickMajor and even codes restore TickMinor. The axis index is
            ' (code - 201) \ 2. For example, code 206 gives 5 \ 2 = 2, so it writes
            ' Axis(2).TickMinor.
            Case 201
                Chart.Axis(0).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 202
                Chart.Axis(0).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 203
                Chart.Axis(1).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 204
                Chart.Axis(1).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 205
                Chart.Axis(2).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 206
                Chart.Axis(2).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 207
                Chart.Axis(3).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 208
                Chart.Axis(3).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)

            ' Codes 209 and 210 write the Ref format for axes 0 and 1 only. Code 211 writes the
            ' data label format from the same _numberFormatData field.
            Case 209
                Chart.Axis(0).Ref.Format = CType(_numberFormatData.Clone, NumberFormatStructure)
            Case 210
                Chart.Axis(1).Ref.Format = CType(_numberFormatData.Clone, NumberFormatStructure)
            Case 211
                Chart.DataLabelFormat = CType(_numberFormatData.Clone, NumberFormatStructure)

            ' These codes replace whole axis objects, not single parts. Any label, tick or line
            ' restored separately on axes 2 and 3 is replaced by whatever the held axis parameters
            ' contain. The x parameters go to index 2 and the y parameters go to index 3.
            Case 217
                Chart.Axis(2) = CType(_xAxisParms.Clone, AxisParmsType)
                Chart.Axis(3) = CType(_yAxisParms.Clone, AxisParmsType)

            ' Code 218 does the same for axes 0 and 1: _xAxisParms goes to Axis(0) and _yAxisParms
            ' goes to Axis(1).
            Case 218
                Chart.Axis(0) = CType(_xAxisParms.Clone, AxisParmsType)
                Chart.Axis(1) = CType(_yAxisParms.Clone, AxisParmsType)

            ' Both codes write the same Meta target from _metaData.
            Case 219, 220
                Chart.Meta = CType(_metaData.Clone, MetaType)

            ' In each line code, _ghostLinePart picks which held copy is written. 0 restores Line
            ' from _lineGroupsData, and 1 restores LineAddEnds from _lineAddEnds. Any other value
            ' leaves both untouched.
            Case 301
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(0).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 302
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 303
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(2).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(2).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 304
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(3).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(3).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            ' Codes 305 to 308 each write a grid on two axes. Each axis gets the result of its own
            ' Clone call. Codes 305 and 306 cover axes 0 and 1, and codes 307 and 308 cover axes 3
            ' and 2.
            Case 305
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(0).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        Chart.Axis(1).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(0).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        Chart.Axis(1).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 306
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(0).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        Chart.Axis(1).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(0).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        Chart.Axis(1).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 307
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(3).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        Chart.Axis(2).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(3).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        Chart.Axis(2).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 308
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(3).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        Chart.Axis(2).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.Axis(3).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        Chart.Axis(2).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            ' For codes 309 to 312, odd codes write GridLine1 and even codes write GridLine2.
            ' Codes 309 and 310 use index 1, and codes 311 and 312 use index 0.
            Case 309
                Select Case _ghostLinePart
                    Case 0
                        Chart.GridLine1(1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.GridLine1(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 310
                Select Case _ghostLinePart
                    Case 0
                        Chart.GridLine2(1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.GridLine2(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 311
                Select Case _ghostLinePart
                    Case 0
                        Chart.GridLine1(0).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.GridLine1(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 312
                Select Case _ghostLinePart
                    Case 0
                        Chart.GridLine2(0).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.GridLine2(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            ' This code, like 320 and 329, skips _ghostLinePart. It only ever writes the
            ' LineGroupsStructure, and _lineAddEnds is not used.
            Case 319
                Chart.Legend.Frame = CType(_lineGroupsData.Clone, LineGroupsStructure)
            Case 320
                ' The list position plus one is used directly as the Chart.Line index. If
                ' SelectedIndex is -1, index 0 is used.
                Chart.Line(GetCheckedListBox098().SelectedIndex + 1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
            Case 321
                ' This code sits among the line codes but restores a comment text line from
                ' _textLineData, at the list position plus one.
                Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1) = CType(_textLineData.Clone, TextLineStructure)

                ' Plot Data region line

            Case 329
                Chart.PlotData.BackgroundFrame = CType(_lineGroupsData.Clone, LineGroupsStructure)

            ' The bar extension line follows the same _ghostLinePart rule as the axis lines.
            Case 333
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarExtendLine.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.BarExtendLine.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            ' Code 561 writes the same ConnectBetweenMeans target, so these two codes behave the
            ' same.
            Case 573
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.ConnectBetweenMeans.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.BarS.ConnectBetweenMeans.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 557
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.Border.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.BarS.Border.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select


            Case 558
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.Line.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.BarS.Line.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select


            ' Codes 559 and 560 replace the whole symbol group set and the whole fill group set,
            ' not a single group.
            Case 559
                Chart.BarS.SymGroups = CType(_symbolGroupsData.Clone, SymbolGroupsStructure)

            Case 560
                Chart.BarS.FillGroups = CType(_fillGroupsData.Clone, FillGroupsStructure)


            Case 561
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.ConnectBetweenMeans.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.BarS.ConnectBetweenMeans.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            ' Only this code reaches ConnectWithinMeans, using the same _ghostLinePart rule as the
            ' other line codes.
            Case 562
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.ConnectWithinMeans.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        Chart.BarS.ConnectWithinMeans.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
        End Select

        ' This runs on every path, including codes with no match and line codes whose
        ' _ghostLinePart matched nothing. It comes after the writes, so the redraw uses the
        ' restored values.
        StartRedraw()

    End Sub

End Class
End Namespace
