' Takes one setting that the dialog has been editing and writes it into the matching part of
' _rosePlot, then calls StartPlotWorker. The integer _ghostAction picks the target field, and the
' code groups its values in bands: 1–47, 101–118, 201–220, 301–329 and 600–634. Several edit
' buffers are shared across many cases, among them TextLineData, FillData, SymbolData,
' TickmarkData, LineGroups, LineAddEnds, NumberFormat, SymbolGroups, FillGroups, AxisParms1/2 and
' MetaData. Before calling, a caller must fill the right buffer and set _ghostAction. Some cases
' also need _ghostLinePart, _counterA or a list selection set first.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the dialog's edit buffer for the element picked by _ghostAction into
    ''' _rosePlot, then redraws. Each branch stores what Clone returns, not the buffer object. CType
    ''' raises InvalidCastException at run time if that result is not the target structure type. An
    ''' index that matches no case changes nothing, but the plot is still redrawn.
    ''' </summary>
    Sub GhostReset()
        ' Numbers that fall between the bands, such as 50 or 150, match no case and reach
        ' StartPlotWorker with nothing assigned. Different codes can write the same field: 1 and
        ' 101 both store into Labs.Title1(2), and 9 and 117 both store into Legend.Label.
        Select Case _ghostAction

            '1 Titles 0:1
            Case 1
                ' Cases 1–8 take the title slots in the order 2, 2, 3, 3, 0, 0, 1, 1. Odd codes
                ' write Title1 and even codes write Title2. For example, 5 writes Title1(0) and 8
                ' writes Title2(1). Cases 101–108 repeat this mapping exactly.
                _rosePlot.Labs.Title1(2) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 2
                _rosePlot.Labs.Title2(2) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                '2 Titles 0:1
            Case 3
                _rosePlot.Labs.Title1(3) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 4
                _rosePlot.Labs.Title2(3) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                '1 Titles 1:2
            Case 5
                _rosePlot.Labs.Title1(0) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 6
                _rosePlot.Labs.Title2(0) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                '2 Titles 1:2
            Case 7
                _rosePlot.Labs.Title1(1) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 8
                _rosePlot.Labs.Title2(1) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Legend Title 0:3
            Case 9
                ' The legend's main label comes from TextLineData. Case 117 writes the same field.
                _rosePlot.Legend.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Individual Angle Labels
            Case 10
                ' Cases 10–13 write Axis(n).Ref.Label, where n = _ghostAction − 10. For example,
                ' 12 writes Axis(2).Ref.Label. Cases 113–116 write these same four fields in the
                ' same order.
                _rosePlot.Axis(0).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 11
                _rosePlot.Axis(1).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 12
                _rosePlot.Axis(2).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 13
                _rosePlot.Axis(3).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'All axes
            Case 14
                ' Cases 14–17 set each axis's own Label instead of its Ref.Label, with n =
                ' _ghostAction − 14. For example, 17 writes Axis(3).Label. Cases 109–112 repeat
                ' this mapping.
                _rosePlot.Axis(0).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 15
                _rosePlot.Axis(1).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 16
                _rosePlot.Axis(2).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 17
                _rosePlot.Axis(3).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'LegendLabels
            Case 18, 19
                ' Between 18 and 33, each label array has one pair of codes that writes its
                ' element 0 and another pair that writes the element found from a list selection.
                ' For GroupLabels, 18/19 write element 0 and 20/21 use the selection. For
                ' TextLabels it is 22/24 and 23/25, for ValueLabels2 26/28 and 27/29, and for
                ' SymbolLabels 30/32 and 31/33.
                _rosePlot.Legend.GroupLabels(0).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 20, 21
                ' The selected position is shifted by one and then translated through GroupOrder.
                ' The GroupLabels index is the value held in GroupOrder, not the list position.
                ' For example, picking the first row (SelectedIndex 0) reads GroupOrder(1). If
                ' that holds 4, GroupLabels(4).TxT is written.
                Dim Tdummy As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                _rosePlot.Legend.GroupLabels(Tdummy).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 22, 24
                _rosePlot.Legend.TextLabels(0).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 23, 25
                ' Here the selection comes from GetCheckedListBox1, not GetCheckedList1, and it is
                ' translated through _groupIds. For example, SelectedIndex 2 writes
                ' TextLabels(_groupIds(3)).
                _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 26, 28
                _rosePlot.Legend.ValueLabels2(0).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 27, 29
                ' ValueLabels2 takes its index from CheckedListBox2's selection plus one,
                ' translated through _indexesC.
                _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 30, 32
                _rosePlot.Legend.SymbolLabels(0).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 31, 33
                ' SymbolLabels takes its index from CheckedListBox1's selection plus one,
                ' translated through _indexesB.
                _rosePlot.Legend.SymbolLabels(_indexesB(CheckedListBox1().SelectedIndex + 1)).TxT = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
                'Title of Legend Labels
            Case 34
                ' The second legend label. Case 118 writes the same field.
                _rosePlot.Legend.Label2 = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 35, 36
                ' Cases 35–42 set the Title of the same elements whose TxT is set by 20/21, 23/25,
                ' 27/29 and 31/33. They use the same list and lookup array, so one selection
                ' reaches the same element for both its text and its title.
                Dim Tdummy As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                _rosePlot.Legend.GroupLabels(Tdummy).Title = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 37, 38
                _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).Title = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 39, 40
                _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).Title = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 41, 42
                _rosePlot.Legend.SymbolLabels(_indexesB(CheckedListBox1().SelectedIndex + 1)).Title = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
                'Legend Fill
            Case 43
                ' FillData is the single fill buffer for this case and for 44, 45, 629 and 630.
                ' Whichever case runs decides which fill field receives it.
                _rosePlot.Legend.Fill = CType(FillData.Clone(), LegendStructures.FillStructure)
                'Background Plot fill
            Case 44
                _rosePlot.PlotData.BackgroundFill = CType(FillData.Clone(), LegendStructures.FillStructure)
                'Interior Color
            Case 45
                _rosePlot.PlotData.InteriorFill = CType(FillData.Clone(), LegendStructures.FillStructure)
                'Symbols
            Case 46
                ' Unlike the legend labels, the group index here is _counterA, not a list
                ' selection, so _counterA must already point at the intended group. Case 46 writes
                ' ExtraSymbols and case 47 writes Symbols. Case 600 later replaces all of Symbols,
                ' Group entries included.
                _rosePlot.ExtraSymbols.Group(_counterA) = CType(SymbolData.Clone(), LegendStructures.SymbolStructure)
            Case 47
                _rosePlot.Symbols.Group(_counterA) = CType(SymbolData.Clone(), LegendStructures.SymbolStructure)
                '************************************************************************************************
                'RedoGraphs Below 
                '************************************************************************************************
                'gsTitle(1) Options
            Case 101
                ' Cases 101–118 only reach targets that 1–17, 9 and 34 also reach. From 109 on
                ' they follow a different order: 109–112 match 14–17, 113–116 match 10–13, 117
                ' matches 9 and 118 matches 34.
                _rosePlot.Labs.Title1(2) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 102
                _rosePlot.Labs.Title2(2) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 103
                _rosePlot.Labs.Title1(3) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 104
                _rosePlot.Labs.Title2(3) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 105
                _rosePlot.Labs.Title1(0) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 106
                _rosePlot.Labs.Title2(0) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 107
                _rosePlot.Labs.Title1(1) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 108
                _rosePlot.Labs.Title2(1) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'gsTitle(2) Options
            Case 109
                _rosePlot.Axis(0).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 110
                _rosePlot.Axis(1).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 111
                _rosePlot.Axis(2).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 112
                _rosePlot.Axis(3).Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Legend Options
            Case 113
                _rosePlot.Axis(0).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 114
                _rosePlot.Axis(1).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 115
                _rosePlot.Axis(2).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 116
                _rosePlot.Axis(3).Ref.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
                'Legend Title Options
            Case 117
                _rosePlot.Legend.Label = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)
            Case 118
                _rosePlot.Legend.Label2 = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Tickmarks Options
            Case 201
                ' Cases 201–208 use axis n = (_ghostAction − 201) \ 2. Odd codes set TickMajor and
                ' even codes set TickMinor. For example, 206 gives (5) \ 2 = 2 and is even, so it
                ' writes Axis(2).TickMinor.
                _rosePlot.Axis(0).TickMajor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 202
                _rosePlot.Axis(0).TickMinor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 203
                _rosePlot.Axis(1).TickMajor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 204
                _rosePlot.Axis(1).TickMinor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 205
                _rosePlot.Axis(2).TickMajor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 206
                _rosePlot.Axis(2).TickMinor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 207
                _rosePlot.Axis(3).TickMajor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)
            Case 208
                _rosePlot.Axis(3).TickMinor = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)

                'Both major and minor for each side
            Case 217
                ' Whole axis structures are replaced here. Any label, tick or line value already
                ' set on those two axes is overwritten by what AxisParms1 and AxisParms2 hold.
                ' Case 217 writes axes 2 and 3 and case 218 writes axes 0 and 1. In both,
                ' AxisParms1 goes to the lower index.
                _rosePlot.Axis(2) = CType(AxisParms1.Clone(), LegendStructures.AxisParmsType)
                _rosePlot.Axis(3) = CType(AxisParms2.Clone(), LegendStructures.AxisParmsType)
            Case 218
                _rosePlot.Axis(0) = CType(AxisParms1.Clone(), LegendStructures.AxisParmsType)
                _rosePlot.Axis(1) = CType(AxisParms2.Clone(), LegendStructures.AxisParmsType)


                'Axes Options
            Case 219, 220 ' Meta
                ' Both codes replace the entire Meta structure with the MetaData result.
                _rosePlot.Meta = CType(MetaData.Clone(), LegendStructures.MetaType)

                '************************************************************************************************
                'RedoGraphs Below 
                '************************************************************************************************

                'Grid Line Options
            Case 301
                ' _ghostLinePart decides which buffer applies: 0 takes LineGroups and 1 takes
                ' LineAddEnds. Any other value leaves the axis unchanged, but the plot is still
                ' redrawn.
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        ' For cases 301–304, the axis index is _ghostAction − 301. For example,
                        ' 303 writes Axis(2).Line or Axis(2).LineAddEnds.
                        _rosePlot.Axis(0).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(0).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.Axis(1).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(1).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.Axis(2).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(2).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.Axis(3).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(3).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 305
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        ' Cases 305–308 write one buffer into two axes at once. 305 and 306 write
                        ' the major and minor grids of axes 0 and 1. 307 and 308 write those of
                        ' axes 3 and 2. Clone is called once for each axis, so the two axes do not
                        ' share a single returned object.
                        _rosePlot.Axis(0).GridMajor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _rosePlot.Axis(1).GridMajor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(0).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _rosePlot.Axis(1).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.Axis(0).GridMinor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _rosePlot.Axis(1).GridMinor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(0).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _rosePlot.Axis(1).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 307
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.Axis(3).GridMajor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _rosePlot.Axis(2).GridMajor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(3).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _rosePlot.Axis(2).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 308
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.Axis(3).GridMinor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                        _rosePlot.Axis(2).GridMinor.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.Axis(3).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                        _rosePlot.Axis(2).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 309
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        ' Cases 309–312 target the separate GridLine1 and GridLine2 arrays. 309
                        ' writes GridLine1(1), 310 writes GridLine2(1), 311 writes GridLine1(0)
                        ' and 312 writes GridLine2(0).
                        _rosePlot.GridLine1(1).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.GridLine1(1).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.GridLine2(1).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.GridLine2(1).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.GridLine1(0).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.GridLine1(0).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
            Case 312
                Select Case _ghostLinePart
                    Case 0 'Grid Lines
                        _rosePlot.GridLine2(0).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                    Case 1 'Line Ends
                        _rosePlot.GridLine2(0).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
                End Select
                'Legend Frame
            Case 319
                ' Unlike cases 301 to 312, _ghostLinePart is not checked, so LineGroups is always
                ' applied.
                _rosePlot.Legend.Frame = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)
                ' Frames and Lines
            Case 320
                ' The line index is GetCheckedList2's selection plus one, with no lookup array.
                ' For example, SelectedIndex 0 writes Line(1). Like 319, this case ignores
                ' _ghostLinePart and takes only LineGroups.
                _rosePlot.Line(GetCheckedList2().SelectedIndex + 1).Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'Annotation Options
            Case 321
                ' The annotation slot is GetCheckedList4's selection plus one. For example, the
                ' third row (index 2) writes Comments(3).
                _rosePlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1) = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Magnitude Label Format
            Case 322
                ' NumberFormat is shared by 322 and 323. 322 writes the reference-circle label
                ' format and 323 writes the magnitude label format.
                _rosePlot.ReferenceCircleLabelFormat = CType(NumberFormat.Clone(), LegendStructures.NumberFormatStructure)
            Case 323
                _rosePlot.MagnitudeLabelFormat = CType(NumberFormat.Clone(), LegendStructures.NumberFormatStructure)

                'Plot frame configuration fo intensity plots.
            Case 329
                ' The background frame also takes LineGroups without checking _ghostLinePart.
                _rosePlot.PlotData.BackgroundFrame = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)


                ' For Rose Plot

                'Symbols
            Case 600
                ' The whole Symbols structure is replaced, including the Group entries that case
                ' 47 sets one at a time with _counterA.
                _rosePlot.Symbols = CType(SymbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)

                'Mean Symbols
            Case 621
                ' Mean symbols use the SymbolGroups buffer, the same one as case 600.
                _rosePlot.MeanSymbols = CType(SymbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)


                'Mean Lines
            Case 622
                ' Cases 622 and 624 set only the .Line member of their targets. Cases 623 and
                ' 626–628 replace the whole target field with the LineGroups result.
                _rosePlot.MeanLines.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'Magnitude Circle
            Case 623
                _rosePlot.ReferenceCircle = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'Interior objects border color
            Case 624
                _rosePlot.InteriorObjectsBorders.Line = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'InteriorObjectsFills
            Case 625
                ' FillGroups is used only by this case, for the interior object fills.
                _rosePlot.InteriorObjectsFills = CType(FillGroups.Clone(), LegendStructures.FillGroupsStructure)

                'MagnitudeCircles
            Case 626
                _rosePlot.MagnitudeCircles = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'MagnitudeLine
            Case 627
                _rosePlot.MagnitudeLine = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'RadialAxesLine
            Case 628
                _rosePlot.RadialAxesLine = CType(LineGroups.Clone(), LegendStructures.LineGroupsStructure)

                'AlternateBinFill1
            Case 629
                ' 629 and 630 share FillData with 43–45, so each alternate bin fill holds whatever
                ' FillData held when its code ran.
                _rosePlot.AlternateBinFill1 = CType(FillData.Clone(), LegendStructures.FillStructure)

                'AlternateBinFill2
            Case 630
                _rosePlot.AlternateBinFill2 = CType(FillData.Clone(), LegendStructures.FillStructure)

                'Magnitude Label Font
            Case 631
                ' Font settings for the magnitude and reference-circle labels come from
                ' TextLineData, the same buffer as the titles and legend labels.
                _rosePlot.MagnitudeLabelFont = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Reference Circle Label Font
            Case 632
                _rosePlot.ReferenceCircleLabelFont = CType(TextLineData.Clone(), LegendStructures.TextLineStructure)

                'Reference Circle Major Tickmark Format
            Case 633
                ' 633 and 634 share TickmarkData with 201–208, writing the reference circle's
                ' major and minor tick formats.
                _rosePlot.ReferenceCircleMajorTickmarkFormat = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)

                'Reference Circle Minor Tickmark Format
            Case 634
                _rosePlot.ReferenceCircleMinorTickmarkFormat = CType(TickmarkData.Clone(), LegendStructures.TickmarkStructure)



        End Select
        ' StartPlotWorker is called once, after the Select. Every branch shares this one call,
        ' including codes that assigned nothing, so no branch needs its own call.
        StartPlotWorker()

    End Sub

End Class
End Namespace
