' Puts one part of the Pareto chart held in _barChart back from a copy kept in a form field, then
' starts a background redraw. The number in _ghostAction picks both the target inside _barChart
' and the field to read from: _textLine, _fill, _tickmark, _numberFormat, _lineGroups, _lineEnds,
' _symbolSettings, _symbolGroups, _fillGroups, _axisParmsX with _axisParmsY, or _meta. Some
' targets are array elements chosen at restore time, from the current SelectedIndex of a
' ParetoCheckedList control or from _intValue7. So those selections and _intValue7 must still
' match the element the copy was taken from when this runs. Every branch assigns the result of
' Clone, not the held object itself.
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This puts the held copy back into the chart part chosen by _ghostAction, then redraws. The
    ''' held field (_textLine, _fill, _tickmark and so on) must be the one that was taken for that
    ''' same step. Each branch only picks where the copy goes. A _ghostAction with no matching case
    ''' changes nothing but still redraws.
    ''' </summary>
    Public Sub GhostReset()



        ' The numbers fall into bands. 1–45 cover titles, labels and fills; 46 covers extra
        ' symbols; 51–62 cover data labels; 101–118 cover the same text targets as 1–17 but in a
        ' different order; 201–220 cover ticks, formats, whole axes and Meta; 301–573 cover lines,
        ' frames, bar groups and comments. Gaps such as 22–25, 37, 38 and 47–50 have no branch.
        Select Case _ghostAction
            Case 1
                ' In cases 1–8, odd numbers write Title1 and even numbers write Title2. The index
                ' runs 2, 3, 0, 1 across the pairs (1,2), (3,4), (5,6), (7,8). For example, case 6
                ' is the third pair, so it writes Title2(0).
                _barChart.Labs.Title1(2) = CType(_textLine.Clone, TextLineStructure)
            Case 2
                _barChart.Labs.Title2(2) = CType(_textLine.Clone, TextLineStructure)
            Case 3
                _barChart.Labs.Title1(3) = CType(_textLine.Clone, TextLineStructure)
            Case 4
                _barChart.Labs.Title2(3) = CType(_textLine.Clone, TextLineStructure)
            Case 5
                _barChart.Labs.Title1(0) = CType(_textLine.Clone, TextLineStructure)
            Case 6
                _barChart.Labs.Title2(0) = CType(_textLine.Clone, TextLineStructure)
            Case 7
                _barChart.Labs.Title1(1) = CType(_textLine.Clone, TextLineStructure)
            Case 8
                _barChart.Labs.Title2(1) = CType(_textLine.Clone, TextLineStructure)
            Case 9
                ' Case 9 restores Legend.Label, while case 34 (and 118) restores Legend.Label2.
                ' Both read from the same _textLine field.
                _barChart.Legend.Label = CType(_textLine.Clone, TextLineStructure)
            Case 10
                ' Cases 10–13 write Axis(n).Ref.Label with n = case − 10, and cases 14–17 write
                ' Axis(n).Label with n = case − 14. For example, case 12 gives Axis(2).Ref.Label
                ' and case 17 gives Axis(3).Label.
                _barChart.Axis(0).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 11
                _barChart.Axis(1).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 12
                _barChart.Axis(2).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 13
                _barChart.Axis(3).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 14
                _barChart.Axis(0).Label = CType(_textLine.Clone, TextLineStructure)
            Case 15
                _barChart.Axis(1).Label = CType(_textLine.Clone, TextLineStructure)
            Case 16
                _barChart.Axis(2).Label = CType(_textLine.Clone, TextLineStructure)
            Case 17
                _barChart.Axis(3).Label = CType(_textLine.Clone, TextLineStructure)

            Case 18, 19
                ' Slot 0 of GroupLabels is written directly, without any list selection. The other
                ' slots go through GroupOrder in cases 20 and 21.
                _barChart.Legend.GroupLabels(0).TxT = CType(_textLine.Clone, TextLineStructure)
            Case 20, 21
                ' The list position is shifted by one before GroupOrder maps it to a GroupLabels
                ' index. For example, SelectedIndex 2 reads GroupOrder(3). With no selection,
                ' SelectedIndex is −1, so GroupOrder(0) is read.
                _barChart.Legend.GroupLabels(_barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)).TxT = CType(_textLine.Clone, TextLineStructure)
            Case 26, 28
                ' Value labels follow the same pattern as group labels: slot 0 is written
                ' directly, and other slots go through _intArray4 with the ParetoCheckedList02
                ' position plus one.
                _barChart.Legend.ValueLabels2(0).TxT = CType(_textLine.Clone, TextLineStructure)
            Case 27, 29
                _barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).TxT = CType(_textLine.Clone, TextLineStructure)
            Case 30, 32
                _barChart.Legend.SymbolLabels(0).TxT = CType(_textLine.Clone, TextLineStructure)
            Case 31, 33
                ' _intArray3 maps the selected position to the SymbolLabels index, as in the edit
                ' (_ghostAction 31, 33) and in cases 41 and 42. Slot 0 is restored by cases 30 and 32.
                _barChart.Legend.SymbolLabels(_intArray3(ParetoCheckedList01.SelectedIndex + 1)).TxT = CType(_textLine.Clone, TextLineStructure)

            Case 34
                _barChart.Legend.Label2 = CType(_textLine.Clone, TextLineStructure)
            Case 35, 36
                ' Cases 35 and 36 choose the same GroupLabels element as cases 20 and 21, but
                ' restore its Title instead of TxT. Cases 39–42 below do the same for value and
                ' symbol labels.
                _barChart.Legend.GroupLabels(_barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)).Title = CType(_textLine.Clone, TextLineStructure)
            Case 39, 40
                _barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).Title = CType(_textLine.Clone, TextLineStructure)
            Case 41, 42
                _barChart.Legend.SymbolLabels(_intArray3(ParetoCheckedList01.SelectedIndex + 1)).Title = CType(_textLine.Clone, TextLineStructure)
            Case 43
                ' Cases 43–45 share the single _fill copy, so only the part named by the case
                ' number gets it back. The targets are the legend fill, the plot background fill
                ' and the plot interior fill.
                _barChart.Legend.Fill = CType(_fill.Clone, FillStructure)
            Case 44
                _barChart.PlotData.BackgroundFill = CType(_fill.Clone, FillStructure)
            Case 45
                _barChart.PlotData.InteriorFill = CType(_fill.Clone, FillStructure)


            Case 46
                ' _intValue7 picks the ExtraSymbols group here. It must still hold the group index
                ' that was in use when _symbolSettings was taken, or the copy lands on another
                ' group.
                _barChart.ExtraSymbols.Group(_intValue7) = CType(_symbolSettings.Clone, SymbolStructure)

            Case 51
                ' Both numbers of each pair write the same target: 51 and 52 write DataLabelPct,
                ' and 61 and 62 write DataLabel.
                _barChart.DataLabelPct = CType(_textLine.Clone, TextLineStructure)
            Case 52
                _barChart.DataLabelPct = CType(_textLine.Clone, TextLineStructure)

            Case 61
                _barChart.DataLabel = CType(_textLine.Clone, TextLineStructure)
            Case 62
                _barChart.DataLabel = CType(_textLine.Clone, TextLineStructure)

            Case 101
                ' Cases 101–108 repeat the title mapping of cases 1–8. Cases 109–112 write
                ' Axis(n).Label, like 14–17, and cases 113–116 write Axis(n).Ref.Label, like
                ' 10–13. In both runs n = (case − 101) Mod 4, so case 114 gives Axis(1).Ref.Label.
                _barChart.Labs.Title1(2) = CType(_textLine.Clone, TextLineStructure)
            Case 102
                _barChart.Labs.Title2(2) = CType(_textLine.Clone, TextLineStructure)
            Case 103
                _barChart.Labs.Title1(3) = CType(_textLine.Clone, TextLineStructure)
            Case 104
                _barChart.Labs.Title2(3) = CType(_textLine.Clone, TextLineStructure)
            Case 105
                _barChart.Labs.Title1(0) = CType(_textLine.Clone, TextLineStructure)
            Case 106
                _barChart.Labs.Title2(0) = CType(_textLine.Clone, TextLineStructure)
            Case 107
                _barChart.Labs.Title1(1) = CType(_textLine.Clone, TextLineStructure)
            Case 108
                _barChart.Labs.Title2(1) = CType(_textLine.Clone, TextLineStructure)

            Case 109
                _barChart.Axis(0).Label = CType(_textLine.Clone, TextLineStructure)
            Case 110
                _barChart.Axis(1).Label = CType(_textLine.Clone, TextLineStructure)
            Case 111
                _barChart.Axis(2).Label = CType(_textLine.Clone, TextLineStructure)
            Case 112
                _barChart.Axis(3).Label = CType(_textLine.Clone, TextLineStructure)

            Case 113
                _barChart.Axis(0).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 114
                _barChart.Axis(1).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 115
                _barChart.Axis(2).Ref.Label = CType(_textLine.Clone, TextLineStructure)
            Case 116
                _barChart.Axis(3).Ref.Label = CType(_textLine.Clone, TextLineStructure)

            Case 117
                _barChart.Legend.Label = CType(_textLine.Clone, TextLineStructure)
            Case 118
                _barChart.Legend.Label2 = CType(_textLine.Clone, TextLineStructure)

            Case 201
                ' For 201–208, odd numbers restore TickMajor and even numbers restore TickMinor,
                ' on Axis((case − 201) \ 2). For example, case 206 gives (5 \ 2) = 2, so it
                ' restores Axis(2).TickMinor.
                _barChart.Axis(0).TickMajor = CType(_tickmark.Clone, TickmarkStructure)
            Case 202
                _barChart.Axis(0).TickMinor = CType(_tickmark.Clone, TickmarkStructure)
            Case 203
                _barChart.Axis(1).TickMajor = CType(_tickmark.Clone, TickmarkStructure)
            Case 204
                _barChart.Axis(1).TickMinor = CType(_tickmark.Clone, TickmarkStructure)
            Case 205
                _barChart.Axis(2).TickMajor = CType(_tickmark.Clone, TickmarkStructure)
            Case 206
                _barChart.Axis(2).TickMinor = CType(_tickmark.Clone, TickmarkStructure)
            Case 207
                _barChart.Axis(3).TickMajor = CType(_tickmark.Clone, TickmarkStructure)
            Case 208
                _barChart.Axis(3).TickMinor = CType(_tickmark.Clone, TickmarkStructure)

            Case 209
                ' Only axes 0 and 1 have a Ref.Format restore, through cases 209 and 210. Cases
                ' 211 and 212 restore the plain and percent data label formats from the same
                ' _numberFormat field.
                _barChart.Axis(0).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 210
                _barChart.Axis(1).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)

            Case 211
                _barChart.DataLabelFormat = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 212
                _barChart.DataLabelFormatPct = CType(_numberFormat.Clone, NumberFormatStructure)

            Case 217
                ' Cases 217 and 218 replace whole axis entries in pairs: 217 replaces axes 2 and
                ' 3, and 218 replaces axes 0 and 1. _axisParmsX goes to the lower index of the
                ' pair and _axisParmsY to the higher. Because the whole entry is replaced, its
                ' labels, ticks, lines and grids all come from the held copies together.
                _barChart.Axis(2) = CType(_axisParmsX.Clone, AxisParmsType)
                _barChart.Axis(3) = CType(_axisParmsY.Clone, AxisParmsType)
            Case 218
                _barChart.Axis(0) = CType(_axisParmsX.Clone, AxisParmsType)
                _barChart.Axis(1) = CType(_axisParmsY.Clone, AxisParmsType)
            Case 219, 220
                ' Cases 219 and 220 both put back the whole Meta block from _meta.
                _barChart.Meta = CType(_meta.Clone, MetaType)

            Case 301
                ' For every line case, _ghostLinePart chooses the part to restore: 0 is the line
                ' style, 1 is the end additions. Any other value restores nothing, but the redraw
                ' still runs.
                Select Case _ghostLinePart
                    Case 0
                        ' Cases 301–304 restore the main line of Axis(case − 301). For example,
                        ' case 303 writes Axis(2).Line or Axis(2).LineAddEnds, depending on
                        ' _ghostLinePart.
                        _barChart.Axis(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(0).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case 0
                        _barChart.Axis(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(1).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0
                        _barChart.Axis(2).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(2).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0
                        _barChart.Axis(3).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(3).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 305
                Select Case _ghostLinePart 'horizontal (0) grids
                    Case 0
                        ' Grid cases write the one held copy into two axes at once. Clone is
                        ' called separately for each assignment, so each axis is given its own
                        ' Clone result. Cases 305 and 306 pair axes 0 and 1, for the major and
                        ' minor grids.
                        _barChart.Axis(0).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _barChart.Axis(1).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(0).GridMajor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                        _barChart.Axis(1).GridMajor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case 0
                        _barChart.Axis(0).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _barChart.Axis(1).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(0).GridMinor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                        _barChart.Axis(1).GridMinor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 307 'Vertical (2) grids
                Select Case _ghostLinePart
                    Case 0
                        ' Cases 307 and 308 pair axes 3 and 2 for the major and minor grids. They
                        ' use the same _lineGroups or _lineEnds copy for both.
                        _barChart.Axis(3).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _barChart.Axis(2).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(3).GridMajor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                        _barChart.Axis(2).GridMajor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 308
                Select Case _ghostLinePart
                    Case 0
                        _barChart.Axis(3).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _barChart.Axis(2).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.Axis(3).GridMinor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                        _barChart.Axis(2).GridMinor.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 309
                Select Case _ghostLinePart
                    Case 0
                        ' Cases 309 and 310 restore element 1 of GridLine1 and GridLine2. Cases
                        ' 311 and 312 restore element 0.
                        _barChart.GridLine1(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.GridLine1(1).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0
                        _barChart.GridLine2(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.GridLine2(1).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case 0
                        _barChart.GridLine1(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.GridLine1(0).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 312
                Select Case _ghostLinePart
                    Case 0
                        _barChart.GridLine2(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.GridLine2(0).LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 319
                'Legend Frame
                _barChart.Legend.Frame = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 320
                ' The Line element is the ParetoCheckedList04 position plus one. For example,
                ' SelectedIndex 0 restores Line(1).
                _barChart.Line(ParetoCheckedList04.SelectedIndex + 1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 321
                'Comment box
                _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1) = CType(_textLine.Clone, TextLineStructure)
            Case 329
                'background frame
                _barChart.PlotData.BackgroundFrame = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 333
                'Pareto ogive line CumLine (line and LineAddEnds)
                Select Case _ghostLinePart
                    Case 0
                        ' The cumulative line follows the same _ghostLinePart rule as the axis
                        ' lines: 0 restores its line style and 1 restores its end additions.
                        _barChart.CumLine.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.CumLine.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 573
                'Pareto Line Connect between Groups
                Select Case _ghostLinePart
                    Case 0
                        ' Cases 573 and 561 write the same ConnectBetweenMeans targets. Either
                        ' number restores the line between group means.
                        _barChart.BarS.ConnectBetweenMeans.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.BarS.ConnectBetweenMeans.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 557
                'Pareto Line Border
                Select Case _ghostLinePart
                    Case 0
                        _barChart.BarS.Border.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.BarS.Border.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 559
                'Bar symbol group
                _barChart.BarS.SymGroups = CType(_symbolGroups.Clone, SymbolGroupsStructure)
            Case 560
                'Bar fill group
                _barChart.BarS.FillGroups = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 561
                'Line: Connect between groups
                Select Case _ghostLinePart
                    Case 0
                        _barChart.BarS.ConnectBetweenMeans.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.BarS.ConnectBetweenMeans.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select
            Case 562 'BarS.ConnectWithinMeans
                Select Case _ghostLinePart
                    Case 0
                        ' The line within means follows the same _ghostLinePart split as the line
                        ' between means in case 561.
                        _barChart.BarS.ConnectWithinMeans.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        _barChart.BarS.ConnectWithinMeans.LineAddEnds = CType(_lineEnds.Clone, LineAddEndsType)
                End Select

        End Select
        ' The redraw is started only after the Select block has finished writing into _barChart.
        ' This way the background redraw reads the restored values rather than the ones they
        ' replace.
        StartBackgroundRedraw()

    End Sub


End Class
End Namespace
