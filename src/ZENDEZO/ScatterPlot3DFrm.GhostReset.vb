' Puts back one saved chart setting of a 3D scatter plot, choosing both the target element of Plot
' and the saved field to read from the integer in _ghostAction. For lines that have a style and
' end decorations, _ghostLinePart narrows the restore to one of the two parts. Legend entries and
' lines held in lists are found through a list box's current selection and an index map, so that
' selection must still point at the same item as when the value was saved. One redraw at the end
' follows whatever branch ran.
Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts back the saved setting of the chart element chosen by _ghostAction, then redraws. Each
    ''' id reads one saved field: text from _textLineStructure, ticks from _tickmarkStructure, lines
    ''' from _lineGroupsStructure or _lineAddEndsType, fills from _fillGroupsStructure, and colours
    ''' from _intValue5. The matching field must hold a value for the same element before this runs.
    ''' An id with no case changes nothing, but the chart is still redrawn.
    ''' </summary>
    Public Sub GhostReset()
        ' Num and GroupNum both hold a legend group number read from GroupOrder; Num is set only
        ' by ids 20 and 21 and GroupNum only by ids 35 and 36.
        Dim Num As Integer
        Dim GroupNum As Integer

        ' Ids fall into bands: below 100 mostly titles, legend text and colours; 101 to 120 the
        ' same titles and labels under a second numbering; 201 to 234 ticks, bars, whole axes and
        ' number formats; 300 to 355 mostly lines and walls; 461 upward data labels, symbol sets,
        ' fit lines and fills. Case order is not numeric order, for example 60 sits among the
        ' reference labels and 225 after 208, so search by value when adding an id.
        Select Case _ghostAction
            'Text
            Case 1
                ' Title1 and Title2 are filled in the order 3, 2, 0, 1 as the id rises, so id 1
                ' restores Title1(3) and id 5 restores Title1(0); ids 101 to 108 repeat exactly
                ' this mapping.
                Plot.Labs.Title1(3) = _textLineStructure.Clone()
            Case 2
                Plot.Labs.Title2(3) = _textLineStructure.Clone()
            Case 3
                Plot.Labs.Title1(2) = _textLineStructure.Clone()
            Case 4
                Plot.Labs.Title2(2) = _textLineStructure.Clone()
            Case 5
                Plot.Labs.Title1(0) = _textLineStructure.Clone()
            Case 6
                Plot.Labs.Title2(0) = _textLineStructure.Clone()
            Case 7
                Plot.Labs.Title1(1) = _textLineStructure.Clone()
            Case 8
                Plot.Labs.Title2(1) = _textLineStructure.Clone()
            Case 9
                Plot.Legend.Label = _textLineStructure.Clone()
            Case 10
                ' Axis indices run 0, 1, 3, 2 as the id rises, with axis 4 added under id 60; the
                ' same 0, 1, 3, 2 order recurs in the tick, bar, format and line ids below, so
                ' adjacent ids do not mean adjacent axes.
                Plot.Axis(0).Ref.Label = _textLineStructure.Clone()
            Case 11
                Plot.Axis(1).Ref.Label = _textLineStructure.Clone()
            Case 12
                Plot.Axis(3).Ref.Label = _textLineStructure.Clone()
            Case 13
                Plot.Axis(2).Ref.Label = _textLineStructure.Clone()
            Case 60
                Plot.Axis(4).Ref.Label = _textLineStructure.Clone()
            Case 14
                ' Ids 14 to 18 restore Axis(n).Label while ids 10 to 13 and 60 restore
                ' Axis(n).Ref.Label of the same axes; ids 109 to 112 and 119 repeat the first
                ' mapping, 113 to 116 and 120 the second.
                Plot.Axis(0).Label = _textLineStructure.Clone()
            Case 15
                Plot.Axis(1).Label = _textLineStructure.Clone()
            Case 16
                Plot.Axis(3).Label = _textLineStructure.Clone()
            Case 17
                Plot.Axis(2).Label = _textLineStructure.Clone()
            Case 18
                Plot.Axis(4).Label = _textLineStructure.Clone()
            Case 19
                ' Entry 0 of GroupLabels is written directly, with no list lookup, unlike ids 20
                ' and 21.
                Plot.Legend.GroupLabels(0).TxT = _textLineStructure.Clone()
            Case 20, 21
                ' The list box position is zero-based while the lookup adds one, so with the third
                ' row selected SelectedIndex is 2 and GroupOrder(3) gives the group number that
                ' indexes GroupLabels. If SelectedIndex is -1, GroupOrder(0) is read instead.
                Num = Plot.Legend.GroupOrder(GetCheckedListBoxNc4().SelectedIndex + 1)
                Plot.Legend.GroupLabels(Num).TxT = _textLineStructure.Clone()
            Case 22, 24
                ' Ids 22 and 24 share the target TextLabels(0), and 23 and 25 share the selected
                ' entry; the same pairing holds for 26/28 with 27/29 and 30/32 with 31/33, so
                ' either id of a pair gives the same result.
                Plot.Legend.TextLabels(0).TxT = _textLineStructure.Clone()
            Case 23, 25
                ' Each label list has its own map from list position to array index: ItemIndexMap
                ' for TextLabels, _vertLabIndex for ValueLabels2 and _intArray2 for SymbolLabels,
                ' each read through a different list box. Pairing a map with the wrong list box
                ' would restore into an unrelated label.
                Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).TxT = _textLineStructure.Clone()
            Case 26, 28
                Plot.Legend.ValueLabels2(0).TxT = _textLineStructure.Clone()
            Case 27, 29
                Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).TxT = _textLineStructure.Clone()
            Case 30, 32
                Plot.Legend.SymbolLabels(0).TxT = _textLineStructure.Clone()
            Case 31, 33
                Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).TxT = _textLineStructure.Clone()
            Case 34
                ' Legend.Label2 is also restored by id 118, and Legend.Label by ids 9 and 117.
                Plot.Legend.Label2 = _textLineStructure.Clone()
            Case 35, 36
                GroupNum = Plot.Legend.GroupOrder(GetCheckedListBoxNc4().SelectedIndex + 1)
                ' Ids 35 to 42 mirror ids 20 to 33 but write the Title of the selected legend
                ' entry rather than its TxT, using the same list boxes and index maps.
                Plot.Legend.GroupLabels(GroupNum).Title = _textLineStructure.Clone()
            Case 37, 38
                Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).Title = _textLineStructure.Clone()
            Case 39, 40
                Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).Title = _textLineStructure.Clone()
            Case 41, 42
                Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).Title = _textLineStructure.Clone()
            Case 43
                ' Colour ids rebuild a Color from the single Integer in _intValue5, which packs
                ' alpha, red, green and blue together; for example &HFF00FF00 gives opaque green.
                ' Only SolidColor is replaced, so the rest of each fill keeps its current state.
                Plot.Legend.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 44
                Plot.PlotData.BackgroundFill.SolidColor = Color.FromArgb(_intValue5)
            Case 45
                Plot.PlotData.InteriorFill.SolidColor = Color.FromArgb(_intValue5)

            'Symbols
            Case 46
                ' SelectedSymbolIndex picks the symbol group. It must be a valid index into Group for the
                ' collection being restored.
                Plot.ExtraSymbols.Group(SelectedSymbolIndex) = _symbolStructure.Clone()
            Case 47
                ' Ids 47 and 48 restore the same target, Symbols.Group(SelectedSymbolIndex).
                Plot.Symbols.Group(SelectedSymbolIndex) = _symbolStructure.Clone()
            Case 48
                Plot.Symbols.Group(SelectedSymbolIndex) = _symbolStructure.Clone()
            Case 49
                ' _ghostLinePart says which part of the line was saved: 0 for the line style, 1 for
                ' its end decorations. Any other value restores nothing. The same switch is used
                ' for every line below that has two parts.
                Select Case _ghostLinePart
                    Case 0 : Plot.RegLine.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.RegLine.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 50 : Plot.Line45Fill.SolidColor = Color.FromArgb(_intValue5)
            ' Wall ids 70 to 75 map to Wall(id - 70), so 72 sets Wall(2); strip ids 77 to 79
            ' likewise map to FillStrip(id - 77). Id 76 in between sets CustomLightColor, not a
            ' wall.
            Case 70 : Plot.Wall(0).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 71 : Plot.Wall(1).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 72 : Plot.Wall(2).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 73 : Plot.Wall(3).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 74 : Plot.Wall(4).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 75 : Plot.Wall(5).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 76 : Plot.CustomLightColor.SolidColor = Color.FromArgb(_intValue5)
            Case 77 : Plot.FillStrip(0).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 78 : Plot.FillStrip(1).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)
            Case 79 : Plot.FillStrip(2).FillFormat.Fill.SolidColor = Color.FromArgb(_intValue5)

            'Labels
            Case 101
                Plot.Labs.Title1(3) = _textLineStructure.Clone()
            Case 102
                Plot.Labs.Title2(3) = _textLineStructure.Clone()
            Case 103
                Plot.Labs.Title1(2) = _textLineStructure.Clone()
            Case 104
                Plot.Labs.Title2(2) = _textLineStructure.Clone()
            Case 105
                Plot.Labs.Title1(0) = _textLineStructure.Clone()
            Case 106
                Plot.Labs.Title2(0) = _textLineStructure.Clone()
            Case 107
                Plot.Labs.Title1(1) = _textLineStructure.Clone()
            Case 108
                Plot.Labs.Title2(1) = _textLineStructure.Clone()
            Case 109
                Plot.Axis(0).Label = _textLineStructure.Clone()
            Case 110
                Plot.Axis(1).Label = _textLineStructure.Clone()
            Case 111
                Plot.Axis(3).Label = _textLineStructure.Clone()
            Case 112
                Plot.Axis(2).Label = _textLineStructure.Clone()
            Case 113
                Plot.Axis(0).Ref.Label = _textLineStructure.Clone()
            Case 114
                Plot.Axis(1).Ref.Label = _textLineStructure.Clone()
            Case 115
                Plot.Axis(3).Ref.Label = _textLineStructure.Clone()
            Case 116
                Plot.Axis(2).Ref.Label = _textLineStructure.Clone()
            Case 117
                Plot.Legend.Label = _textLineStructure.Clone()
            Case 118
                Plot.Legend.Label2 = _textLineStructure.Clone()
            Case 119
                Plot.Axis(4).Label = _textLineStructure.Clone()
            Case 120
                Plot.Axis(4).Ref.Label = _textLineStructure.Clone()

            ' Tick ids come in major/minor pairs per axis: 201/202 for axis 0, 203/204 for axis 1,
            ' 205/206 for axis 3, 207/208 for axis 2 and 225/226 for axis 4. The same
            ' _tickmarkStructure also serves the DataTick ids 209 to 212.
            Case 201 : Plot.Axis(0).TickMajor = _tickmarkStructure.Clone()
            Case 202 : Plot.Axis(0).TickMinor = _tickmarkStructure.Clone()
            Case 203 : Plot.Axis(1).TickMajor = _tickmarkStructure.Clone()
            Case 204 : Plot.Axis(1).TickMinor = _tickmarkStructure.Clone()
            Case 205 : Plot.Axis(3).TickMajor = _tickmarkStructure.Clone()
            Case 206 : Plot.Axis(3).TickMinor = _tickmarkStructure.Clone()
            Case 207 : Plot.Axis(2).TickMajor = _tickmarkStructure.Clone()
            Case 208 : Plot.Axis(2).TickMinor = _tickmarkStructure.Clone()
            Case 225 : Plot.Axis(4).TickMajor = _tickmarkStructure.Clone()
            Case 226 : Plot.Axis(4).TickMinor = _tickmarkStructure.Clone()
            Case 209 : Plot.DataTick(0) = _tickmarkStructure.Clone()
            Case 210 : Plot.DataTick(1) = _tickmarkStructure.Clone()
            Case 211 : Plot.DataTick(3) = _tickmarkStructure.Clone()
            Case 212 : Plot.DataTick(2) = _tickmarkStructure.Clone()
            ' Bars read _barType; ids 213 to 216 cover bars 0, 1, 3 and 2, and 219 and 220 add
            ' bars 4 and 5, so 217 and 218 in between are not bar ids.
            Case 213 : Plot.DataBar(0) = _barType.Clone()
            Case 214 : Plot.DataBar(1) = _barType.Clone()
            Case 215 : Plot.DataBar(3) = _barType.Clone()
            Case 216 : Plot.DataBar(2) = _barType.Clone()
            Case 219 : Plot.DataBar(4) = _barType.Clone()
            Case 220 : Plot.DataBar(5) = _barType.Clone()
            Case 217
                ' Replaces whole axis objects from two separate saved fields, whatever AxisParmsX
                ' holds going to Axis(3) and whatever _axisParms2 holds going to Axis(2). Because
                ' the whole object is swapped, its ticks, labels, lines, grids and Ref all change
                ' together, overriding any narrower restore made on that axis.
                Plot.Axis(3) = AxisParmsX.Clone()
                Plot.Axis(2) = _axisParms2.Clone()
            Case 218
                ' Same pattern for axes 0 and 1, reusing the same two fields, so one saved pair
                ' can serve only one of ids 217 and 218 at a time.
                Plot.Axis(0) = AxisParmsX.Clone()
                Plot.Axis(1) = _axisParms2.Clone()
            Case 221
                ' Only AxisParmsX is read for axis 4; _axisParms2 is not used here.
                Plot.Axis(4) = AxisParmsX.Clone()
            ' Number formats of the reference labels come from _numberFormatStructure, in the
            ' usual 0, 1, 3, 2, 4 axis order.
            Case 230 : Plot.Axis(0).Ref.Format = _numberFormatStructure.Clone()
            Case 231 : Plot.Axis(1).Ref.Format = _numberFormatStructure.Clone()
            Case 232 : Plot.Axis(3).Ref.Format = _numberFormatStructure.Clone()
            Case 233 : Plot.Axis(2).Ref.Format = _numberFormatStructure.Clone()
            Case 234 : Plot.Axis(4).Ref.Format = _numberFormatStructure.Clone()

            'Lines
            Case 300
                Select Case _ghostLinePart
                    Case 0 : Plot.Line45.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Line45.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 301
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(0).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(0).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(1).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(1).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(3).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(3).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(2).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(2).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 305
                Select Case _ghostLinePart
                    ' Grid ids write the same saved value into a pair of axes: 305 and 306 into
                    ' axes 0 and 1, 307 and 308 into axes 2 and 3, with Clone() called once per
                    ' axis rather than one result shared between them.
                    Case 0 : Plot.Axis(0).GridMajor.Line = _lineGroupsStructure.Clone() : Plot.Axis(1).GridMajor.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(0).GridMajor.LineAddEnds = _lineAddEndsType.Clone() : Plot.Axis(1).GridMajor.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(0).GridMinor.Line = _lineGroupsStructure.Clone() : Plot.Axis(1).GridMinor.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(0).GridMinor.LineAddEnds = _lineAddEndsType.Clone() : Plot.Axis(1).GridMinor.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 307
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(2).GridMajor.Line = _lineGroupsStructure.Clone() : Plot.Axis(3).GridMajor.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(2).GridMajor.LineAddEnds = _lineAddEndsType.Clone() : Plot.Axis(3).GridMajor.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 308
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(2).GridMinor.Line = _lineGroupsStructure.Clone() : Plot.Axis(3).GridMinor.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(2).GridMinor.LineAddEnds = _lineAddEndsType.Clone() : Plot.Axis(3).GridMinor.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 309
                Select Case _ghostLinePart
                    ' Axis 4 has no partner, so its line and grid ids 309 to 311 write to that
                    ' axis alone.
                    Case 0 : Plot.Axis(4).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(4).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(4).GridMajor.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(4).GridMajor.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case 0 : Plot.Axis(4).GridMinor.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.Axis(4).GridMinor.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 317
                Select Case _ghostLinePart
                    ' Data line ids map 317, 318, 322, 323, 324 and 325 to DataLine 0, 1, 3, 2, 4
                    ' and 5; ids 319 to 321 in between belong to other elements.
                    Case 0 : Plot.DataLine(0).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.DataLine(0).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 318
                Select Case _ghostLinePart
                    Case 0 : Plot.DataLine(1).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.DataLine(1).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            ' Frames take _lineGroupsStructure whole, with no _ghostLinePart switch, as does id
            ' 329 for the plot background frame.
            Case 319 : Plot.Legend.Frame = _lineGroupsStructure.Clone()
            ' Plot.Line is indexed by the list position plus one with no map in between: the
            ' second row, SelectedIndex 1, restores Line(2).
            Case 320 : Plot.Line(GetCheckedListBoxNc5().SelectedIndex + 1).Line = _lineGroupsStructure.Clone()
            ' Comments are text, so this id reads _textLineStructure, found through its own list
            ' box with the same plus-one offset.
            Case 321 : Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1) = _textLineStructure.Clone()
            Case 322
                Select Case _ghostLinePart
                    Case 0 : Plot.DataLine(3).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.DataLine(3).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 323
                Select Case _ghostLinePart
                    Case 0 : Plot.DataLine(2).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.DataLine(2).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 324
                Select Case _ghostLinePart
                    Case 0 : Plot.DataLine(4).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.DataLine(4).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 325
                Select Case _ghostLinePart
                    Case 0 : Plot.DataLine(5).Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.DataLine(5).LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 329 : Plot.PlotData.BackgroundFrame = _lineGroupsStructure.Clone()

            ' Wall outline ids map to Wall(id - 350), so 353 restores Wall(3).LineGroups, matching
            ' the wall colour ids 70 to 75.
            Case 350 : Plot.Wall(0).LineGroups = _lineGroupsStructure.Clone()
            Case 351 : Plot.Wall(1).LineGroups = _lineGroupsStructure.Clone()
            Case 352 : Plot.Wall(2).LineGroups = _lineGroupsStructure.Clone()
            Case 353 : Plot.Wall(3).LineGroups = _lineGroupsStructure.Clone()
            Case 354 : Plot.Wall(4).LineGroups = _lineGroupsStructure.Clone()
            Case 355 : Plot.Wall(5).LineGroups = _lineGroupsStructure.Clone()
            Case 461 : Plot.DataLabel = _textLineStructure.Clone()
            Case 462 : Plot.DataLabel = _textLineStructure.Clone()
            ' Unlike ids 47 and 48, which restore one group, this replaces the whole Symbols set
            ' from _symbolGroupsStructure, so every group changes at once.
            Case 600 : Plot.Symbols = _symbolGroupsStructure.Clone()
            ' Unlike id 49, this restores only RegLine.Line and ignores _ghostLinePart, so a saved
            ' LineAddEnds is not used here.
            Case 601 : Plot.RegLine.Line = _lineGroupsStructure.Clone()
            Case 602
                Select Case _ghostLinePart
                    Case 0 : Plot.ResidLine.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.ResidLine.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            ' Ids 603 to 609 restore only the Line member and ignore _ghostLinePart, as id 601
            ' does.
            Case 603 : Plot.Poly.Line = _lineGroupsStructure.Clone()
            Case 604 : Plot.CLInd.Line = _lineGroupsStructure.Clone()
            Case 605 : Plot.CLMean.Line = _lineGroupsStructure.Clone()
            Case 606 : Plot.Loess.Line = _lineGroupsStructure.Clone()
            Case 607 : Plot.MedSmooth.Line = _lineGroupsStructure.Clone()
            Case 608 : Plot.Spline.Line = _lineGroupsStructure.Clone()
            Case 609 : Plot.ConnLine.Line = _lineGroupsStructure.Clone()
            Case 610
                Select Case _ghostLinePart
                    ' Mean-plane lines use ids 610, 611 and 618 for X, Y and Z, and their fills
                    ' 619 to 621, so the numbering per plane is not contiguous.
                    Case 0 : Plot.MeanPlaneXLine.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.MeanPlaneXLine.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 611
                Select Case _ghostLinePart
                    Case 0 : Plot.MeanPlaneYLine.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.MeanPlaneYLine.LineAddEnds = _lineAddEndsType.Clone()
                End Select
            Case 618
                Select Case _ghostLinePart
                    Case 0 : Plot.MeanPlaneZLine.Line = _lineGroupsStructure.Clone()
                    Case 1 : Plot.MeanPlaneZLine.LineAddEnds = _lineAddEndsType.Clone()
                End Select

            Case 619 : Plot.MeanPlaneXFill = _fillGroupsStructure.Clone()
            Case 620 : Plot.MeanPlaneYFill = _fillGroupsStructure.Clone()
            Case 621 : Plot.MeanPlaneZFill = _fillGroupsStructure.Clone()
            ' Fill ids replace the whole fill object from _fillGroupsStructure, not just a colour
            ' as the _intValue5 ids do.
            Case 612 : Plot.RegFill = _fillGroupsStructure.Clone()
            Case 613 : Plot.PolyFill = _fillGroupsStructure.Clone()
            Case 614 : Plot.LoessFill = _fillGroupsStructure.Clone()
            Case 615 : Plot.SplineFill = _fillGroupsStructure.Clone()
            Case 616 : Plot.MedSmoothFill = _fillGroupsStructure.Clone()
            Case 617 : Plot.ConnFill = _fillGroupsStructure.Clone()

            ' These line ids, and 632 and 633 below, restore only Line and ignore _ghostLinePart.
            Case 624 : Plot.LinRegXY.Line = _lineGroupsStructure.Clone()
            Case 625 : Plot.OrthReg.Line = _lineGroupsStructure.Clone()
            Case 626 : Plot.ConBand.Line = _lineGroupsStructure.Clone()
            Case 627 : Plot.ProbEllipse.Line = _lineGroupsStructure.Clone()

            Case 628 : Plot.CLIndFill = _fillGroupsStructure.Clone()
            Case 629 : Plot.CLMeanFill = _fillGroupsStructure.Clone()
            Case 630 : Plot.ConBandFill = _fillGroupsStructure.Clone()
            Case 631 : Plot.ProbEllipseFill = _fillGroupsStructure.Clone()

            Case 632 : Plot.RobRegM.Line = _lineGroupsStructure.Clone()
            Case 633 : Plot.RobRegQ.Line = _lineGroupsStructure.Clone()
        End Select
        ' Sits after End Select so a single redraw covers every branch, including those that write
        ' two axes or a whole symbol set at once.
        RedrawChart(False)

    End Sub

End Class
End Namespace
