' Resets one element of a pie chart's settings to a stored template, then starts a redraw. The
' integer _ghostAction chooses the target, and each branch assigns the Clone of a template field
' to one member of _pieChart, cast to that member's type. The templates are _textLineData,
' _textPieLineData, _fillData, _symbolData, _tickmarkData, _axisParmsX, _axisParmsY, _metaType,
' _lineGroupsData, _lineAddEnds, _numberFormatData, _fillGroupsData and _valueGroupsData. Some
' branches take their index from the current row of a list control, or from ResolveLegendLabel, so
' the selection must be set before the call. StartBackgroundRender always runs last.
#Region "Imports"

Imports Reporting.LegendStructures

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits Form

#Region "All 12 Buttons"

    ''' <summary>
    ''' Restores the chart element picked by _ghostAction to a fresh copy of its stored default,
    ''' then redraws. A code with no matching case changes nothing but still triggers the redraw.
    ''' </summary>
    Public Sub GhostReset()

        ' The codes fall into bands: 1 to 46 cover titles, labels, fills and symbols; 101 to 118
        ' cover titles and labels again; 201 to 208 tickmarks; 217 to 220 whole axes and meta
        ' data; 301 to 329 lines and frames; 801 to 836 slices, pie labels and connecting lines.
        ' Several codes reach the same target: for example, 1 and 101 both reset Title1(2), 10 and
        ' 113 both reset Axis(0).Ref.Label, and 34 and 118 both reset Legend.Label2.
        Select Case _ghostAction

            ' For codes 1 to 8, odd codes reset Title1 and even codes reset Title2 at the same
            ' index, in the index order 2, 3, 0, 1. For example, code 5 gives Title1(0) and code 8
            ' gives Title2(1).
            Case 1
                _pieChart.Labs.Title1(2) = CType(_textLineData.Clone, TextLineStructure)

            Case 2
                _pieChart.Labs.Title2(2) = CType(_textLineData.Clone, TextLineStructure)

            Case 3
                _pieChart.Labs.Title1(3) = CType(_textLineData.Clone, TextLineStructure)

            Case 4
                _pieChart.Labs.Title2(3) = CType(_textLineData.Clone, TextLineStructure)

            Case 5
                _pieChart.Labs.Title1(0) = CType(_textLineData.Clone, TextLineStructure)

            Case 6
                _pieChart.Labs.Title2(0) = CType(_textLineData.Clone, TextLineStructure)

            Case 7
                _pieChart.Labs.Title1(1) = CType(_textLineData.Clone, TextLineStructure)

            Case 8
                _pieChart.Labs.Title2(1) = CType(_textLineData.Clone, TextLineStructure)

            Case 9
                _pieChart.Legend.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 10
                _pieChart.Axis(0).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 11
                _pieChart.Axis(1).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 12
                _pieChart.Axis(2).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 13
                _pieChart.Axis(3).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 14
                _pieChart.Axis(0).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 15
                _pieChart.Axis(1).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 16
                _pieChart.Axis(2).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 17
                _pieChart.Axis(3).Label = CType(_textLineData.Clone, TextLineStructure)

            ' Each pair of codes here resets the same target, always slot 0 of the legend
            ' collection named in the branch. The same holds for the pairs 22/24, 26/28 and 30/32
            ' further down.
            Case 18, 19
                _pieChart.Legend.GroupLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)

            ' Codes 818 to 820 differ from the text codes above in two ways: they use the pie
            ' template _textPieLineData with TextPieLineStructure, and they reset group 0 of the
            ' outside, value or percent label set.
            Case 818
                _pieChart.LegendLabelsOut.GLab(0).TxT = CType(_textPieLineData.Clone, TextPieLineStructure)

            Case 819
                _pieChart.LegendLabelsValues.GLab(0).TxT = CType(_textPieLineData.Clone, TextPieLineStructure)

            Case 820
                _pieChart.LegendLabelsPercents.GLab(0).TxT = CType(_textPieLineData.Clone, TextPieLineStructure)

            Case 20, 21
                Dim groupIndex As Integer
                ' The list row is zero-based, and adding 1 reads GroupOrder from position 1 on, so
                ' the first row looks up GroupOrder(1). The group actually reset is whatever index
                ' GroupOrder holds there, not the row number itself. If SelectedIndex is -1 (no
                ' row selected, as for a standard ListBox), the lookup reads GroupOrder(0).
                groupIndex = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                _pieChart.Legend.GroupLabels(groupIndex).TxT = CType(_textLineData.Clone, TextLineStructure)

            Case 821
                Dim labelIndex As Integer
                Dim labelType As Enums._CustomLabelType
                Dim labelGroup As Integer
                ' The list row plus 1 gives the one-based label position that ResolveLegendLabel
                ' expects. For example, selecting row 2 passes 3.
                labelIndex = GetCheckedList18().SelectedIndex + 1
                ' labelType and labelGroup are read only after this call, so the call must set
                ' them. Left unset, both keep their zero defaults.
                ResolveLegendLabel(labelIndex, labelType, labelGroup)
                ' A labelType outside these three kinds leaves every label set unchanged, but the
                ' redraw still follows.
                Select Case labelType
                    Case Enums._CustomLabelType.Label
                        _pieChart.LegendLabelsOut.GLab(labelGroup).TxT = CType(_textPieLineData.Clone, TextPieLineStructure)
                    Case Enums._CustomLabelType.Value
                        _pieChart.LegendLabelsValues.GLab(labelGroup).TxT = CType(_textPieLineData.Clone, TextPieLineStructure)
                    Case Enums._CustomLabelType.Percent
                        _pieChart.LegendLabelsPercents.GLab(labelGroup).TxT = CType(_textPieLineData.Clone, TextPieLineStructure)
                End Select

            Case 22, 24
                _pieChart.Legend.TextLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)

            Case 26, 28
                _pieChart.Legend.ValueLabels2(0).TxT = CType(_textLineData.Clone, TextLineStructure)

            Case 30, 32
                _pieChart.Legend.SymbolLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)

            Case 34
                _pieChart.Legend.Label2 = CType(_textLineData.Clone, TextLineStructure)

            ' Codes 35 and 36 use the same GroupOrder lookup as 20 and 21, but they reset the
            ' group's Title instead of its TxT.
            Case 35, 36
                Dim groupIndex As Integer
                groupIndex = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                _pieChart.Legend.GroupLabels(groupIndex).Title = CType(_textLineData.Clone, TextLineStructure)

            ' Code 836 mirrors 821 through ResolveLegendLabel, but it resets the Title of the
            ' chosen group. That reset uses the plain _textLineData template, whereas 821 resets
            ' TxT from the pie template.
            Case 836
                Dim labelIndex As Integer
                Dim labelType As Enums._CustomLabelType
                Dim labelGroup As Integer
                labelIndex = GetCheckedList18().SelectedIndex + 1
                ResolveLegendLabel(labelIndex, labelType, labelGroup)
                Select Case labelType
                    Case Enums._CustomLabelType.Label
                        _pieChart.LegendLabelsOut.GLab(labelGroup).Title = CType(_textLineData.Clone, TextLineStructure)
                    Case Enums._CustomLabelType.Value
                        _pieChart.LegendLabelsValues.GLab(labelGroup).Title = CType(_textLineData.Clone, TextLineStructure)
                    Case Enums._CustomLabelType.Percent
                        _pieChart.LegendLabelsPercents.GLab(labelGroup).Title = CType(_textLineData.Clone, TextLineStructure)
                End Select

            Case 43
                _pieChart.Legend.Fill = CType(_fillData.Clone, FillStructure)

            Case 44
                _pieChart.PlotData.BackgroundFill = CType(_fillData.Clone, FillStructure)

            Case 45
                _pieChart.PlotData.InteriorFill = CType(_fillData.Clone, FillStructure)

            Case 46
                ' The symbol group index comes from _pieFieldA as the form holds it at call time,
                ' so that field must point at a valid group before this code is used.
                _pieChart.ExtraSymbols.Group(_pieFieldA) = CType(_symbolData.Clone, SymbolStructure)

            Case 101
                _pieChart.Labs.Title1(2) = CType(_textLineData.Clone, TextLineStructure)

            Case 102
                _pieChart.Labs.Title2(2) = CType(_textLineData.Clone, TextLineStructure)

            Case 103
                _pieChart.Labs.Title1(3) = CType(_textLineData.Clone, TextLineStructure)

            Case 104
                _pieChart.Labs.Title2(3) = CType(_textLineData.Clone, TextLineStructure)

            Case 105
                _pieChart.Labs.Title1(0) = CType(_textLineData.Clone, TextLineStructure)

            Case 106
                _pieChart.Labs.Title2(0) = CType(_textLineData.Clone, TextLineStructure)

            Case 107
                _pieChart.Labs.Title1(1) = CType(_textLineData.Clone, TextLineStructure)

            Case 108
                _pieChart.Labs.Title2(1) = CType(_textLineData.Clone, TextLineStructure)

            Case 109
                _pieChart.Axis(0).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 110
                _pieChart.Axis(1).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 111
                _pieChart.Axis(2).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 112
                _pieChart.Axis(3).Label = CType(_textLineData.Clone, TextLineStructure)

            Case 113
                _pieChart.Axis(0).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 114
                _pieChart.Axis(1).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 115
                _pieChart.Axis(2).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 116
                _pieChart.Axis(3).Ref.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 117
                _pieChart.Legend.Label = CType(_textLineData.Clone, TextLineStructure)

            Case 118
                _pieChart.Legend.Label2 = CType(_textLineData.Clone, TextLineStructure)

            ' For codes 201 to 208, the axis index is (code - 201) \ 2, odd codes reset TickMajor
            ' and even codes reset TickMinor. For example, 205 gives 4 \ 2 = 2, so
            ' Axis(2).TickMajor, and 208 gives Axis(3).TickMinor.
            Case 201
                _pieChart.Axis(0).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 202
                _pieChart.Axis(0).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 203
                _pieChart.Axis(1).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 204
                _pieChart.Axis(1).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 205
                _pieChart.Axis(2).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 206
                _pieChart.Axis(2).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 207
                _pieChart.Axis(3).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 208
                _pieChart.Axis(3).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)

            Case 217
                ' This code replaces the whole axis objects, so any label, tick, line or grid
                ' setting already on Axis(2) and Axis(3) is discarded together. Code 218 does the
                ' same for Axis(0) and Axis(1).
                _pieChart.Axis(2) = CType(_axisParmsX.Clone, AxisParmsType)
                _pieChart.Axis(3) = CType(_axisParmsY.Clone, AxisParmsType)

            Case 218
                _pieChart.Axis(0) = CType(_axisParmsX.Clone, AxisParmsType)
                _pieChart.Axis(1) = CType(_axisParmsY.Clone, AxisParmsType)

            Case 219, 220
                ' Both codes replace the entire Meta object with the _metaType template.
                _pieChart.Meta = CType(_metaType.Clone, MetaType)

            Case 301
                ' _ghostLinePart picks the part to reset: 0 is the line style and 1 is the added line
                ' ends. Any other value leaves the axis unchanged.
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(0).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 302
                ' Codes 302 to 304 follow the same pattern as 301, for Axis(1), Axis(2) and
                ' Axis(3).
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 303
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(2).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(2).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 304
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(3).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(3).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 305
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 305 to 308 reset a grid on two axes at once. 305 and 306 reset the
                        ' major and minor grid of Axis(0) and Axis(1); 307 and 308 do the same for
                        ' Axis(3) and Axis(2). Clone is called once per axis, so the two axes
                        ' never receive the same returned object.
                        _pieChart.Axis(0).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        _pieChart.Axis(1).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(0).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _pieChart.Axis(1).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 306
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(0).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        _pieChart.Axis(1).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(0).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _pieChart.Axis(1).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 307
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(3).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        _pieChart.Axis(2).GridMajor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(3).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _pieChart.Axis(2).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 308
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.Axis(3).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                        _pieChart.Axis(2).GridMinor.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.Axis(3).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _pieChart.Axis(2).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 309
                ' For codes 309 to 312, 309 and 310 reset slot 1 of GridLine1 and GridLine2, and
                ' 311 and 312 reset slot 0. Each still uses _ghostLinePart to choose between the
                ' line style and the line ends.
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.GridLine1(1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.GridLine1(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 310
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.GridLine2(1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.GridLine2(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 311
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.GridLine1(0).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.GridLine1(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 312
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.GridLine2(0).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.GridLine2(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 319
                ' The legend frame is a single LineGroupsStructure, so this code ignores
                ' _ghostLinePart and has no line-ends case.
                _pieChart.Legend.Frame = CType(_lineGroupsData.Clone, LineGroupsStructure)

            Case 320
                ' The list row plus 1 picks the line, so the first row resets Line(1). The same
                ' row-to-index rule applies to Comments in code 321 and to GLine in code 830.
                _pieChart.Line(GetCheckedListBox16().SelectedIndex + 1).Line = CType(_lineGroupsData.Clone, LineGroupsStructure)

            Case 321
                _pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1) = CType(_textLineData.Clone, TextLineStructure)

            Case 322
                ' Codes 322 and 323 restore only the number format of the value labels and the
                ' percent labels, not their text styling.
                _pieChart.LegendLabelsValues.LabelFormat = CType(_numberFormatData.Clone, NumberFormatStructure)

            Case 323
                _pieChart.LegendLabelsPercents.LabelFormat = CType(_numberFormatData.Clone, NumberFormatStructure)

            Case 329
                _pieChart.PlotData.BackgroundFrame = CType(_lineGroupsData.Clone, LineGroupsStructure)

            Case 801
                ' Codes 801 to 804 act on slice-wide settings. 803 and 804 both use the
                ' _valueGroupsData template, so it must suit both offset and size.
                _pieChart.SliceFill = CType(_fillGroupsData.Clone, FillGroupsStructure)

            Case 802
                ' Code 802 reads _ghostLinePart in the same way as 301: 0 resets the slice border
                ' style and 1 resets its line ends.
                Select Case _ghostLinePart
                    Case 0
                        _pieChart.SliceBorder.Line = CType(_lineGroupsData.Clone, LineGroupsStructure)
                    Case 1
                        _pieChart.SliceBorder.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select

            Case 803
                _pieChart.SliceOffset = CType(_valueGroupsData.Clone, ValueGroupsStructure)

            Case 804
                _pieChart.SliceSize = CType(_valueGroupsData.Clone, ValueGroupsStructure)

            Case 829
                ' Code 829 always resets GLine(0). Code 830 maps list row 0 to GLine(1), so with a
                ' row selected, slot 0 is reached only through 829.
                _pieChart.ConnectingLines.GLine(0).LineFormat = CType(_lineGroupsData.Clone, LineGroupsStructure)

            Case 830
                _pieChart.ConnectingLines.GLine(GetCheckedList96().SelectedIndex + 1).LineFormat = CType(_lineGroupsData.Clone, LineGroupsStructure)

        End Select

        ' The redraw runs after every path, including unmatched codes and inner selections that
        ' matched nothing. It comes after the assignment so the render picks up the reset value.
        StartBackgroundRender()
    End Sub
#End Region

End Class
End Namespace
