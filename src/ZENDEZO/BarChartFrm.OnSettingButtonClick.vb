' Dispatches clicks from many buttons on the bar chart form by the clicked button's Name. Each
' branch either opens an editor on one part of Chart (text, format, tick marks, number format,
' grids, lines, symbols or fills) or adds, removes or reorders chart lines, comments, extra
' symbols and legend entries. Editing branches record a code in _ghostAction before the editor
' opens. List branches refill the form's lists through the Fill…List methods, passing the row to
' select. The chart arrays used here run from 0 up to a count field, so each count is also the
' upper bound, and list row r stands for element r + 1. After the dispatch, StartRedraw runs
' unless a branch has cleared redraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits Form

    ''' <summary>
    ''' Called with the clicked button as sender, which must be a Button or the CType below throws.
    ''' Nothing at all happens, not even a redraw, until _isLoaded is True.
    ''' </summary>
    Private Sub OnSettingButtonClick(sender As Object, e As EventArgs)
        ' Starts True so that every branch redraws by default. Only the move-up and move-down
        ' group branches set it False, when no move is possible. It is also passed to
        ' ShiftSelectedItems in the order branches.
        Dim redraw As Boolean = True
        If _isLoaded Then
            ' Each of these locals is used only inside its own Case branch. None carries a value
            ' from one click to the next.
            Dim pos0, pos1, pos2, pos3, refPos0, refPos1, refPos2, refPos3, dataLabelPos As Integer
            Dim glabIndex1, glabIndex2, vlabIndex1, vlabIndex2, slabIndex1, slabIndex2, glabIndex3, glabIndex4, vlabIndex3, vlabIndex4, slabIndex3, slabIndex4 As Integer
            Dim fillCaption As String
            Dim lineCount, oldNumVLab As Integer
            Dim oldVLab As LegendStructures.LegendGroupType()
            Dim k, k2, k3, lineIndex, commentIndex, symbolIndex, removeIndex, numGroups, newSelection, groupIndex, numSyms, groupIndex2 As Integer
            ' Branches are matched by Name string rather than by object identity. If two buttons
            ' shared a Name, only the first matching Case would ever run.
            Dim buttonName As String = CType(sender, Button).Name

            ' If no Case matches, nothing is edited, but redraw is still True and StartRedraw
            ' runs.
            Select Case buttonName
                Case Button9.Name
                    ' Each editing branch stores its own code in _ghostAction before its
                    ' editor opens. The codes are not in button order, so look up the case rather
                    ' than inferring one. The add, remove and reorder branches leave the value
                    ' unchanged.
                    _ghostAction = 101
                    ' Title1 and Title2 at index 2 and 3 are passed with the same index as the
                    ' first argument and 0 as the second. The Slot buttons below pass indexes 0
                    ' and 1 with 1 as the second argument.
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), Chart.Labs.Title1(2), FormType)
                Case Button11.Name
                    _ghostAction = 102
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), Chart.Labs.Title2(2), FormType)
                Case Button10.Name
                    _ghostAction = 103
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), Chart.Labs.Title1(3), FormType)
                Case Button8.Name
                    _ghostAction = 104
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), Chart.Labs.Title2(3), FormType)
                Case ButtonSlot6.Name
                    _ghostAction = 105
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), Chart.Labs.Title1(0), FormType)
                Case ButtonSlot4.Name
                    _ghostAction = 106
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), Chart.Labs.Title2(0), FormType)
                Case ButtonSlot2.Name
                    _ghostAction = 107
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), Chart.Labs.Title1(1), FormType)
                Case Button17.Name
                    _ghostAction = 108
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), Chart.Labs.Title2(1), FormType)
                Case Button7.Name
                    _ghostAction = 109
                    ' The position argument depends on orientation. Axes 0 and 1 get 12 when
                    ' Orientation is 0 and 10 otherwise, while axes 2 and 3 take the reverse. For
                    ' example, with Orientation 1, axis 0 gets 10 and axis 2 gets 12.
                    If Chart.PlotData.Orientation = 0 Then
                        pos0 = 12
                    Else
                        pos0 = 10
                    End If
                    AxisHelper.EditTextLine(0, pos0, StringTable.ReadString(86689), Chart.Axis(0).Label, FormType)
                Case Button152.Name
                    _ghostAction = 110
                    If Chart.PlotData.Orientation = 0 Then
                        pos1 = 12
                    Else
                        pos1 = 10
                    End If
                    AxisHelper.EditTextLine(1, pos1, StringTable.ReadString(86768), Chart.Axis(1).Label, FormType)
                Case Button62.Name
                    _ghostAction = 111
                    If Chart.PlotData.Orientation = 0 Then
                        pos2 = 10
                    Else
                        pos2 = 12
                    End If
                    AxisHelper.EditTextLine(2, pos2, StringTable.ReadString(86847), Chart.Axis(2).Label, FormType)
                Case Button13.Name
                    _ghostAction = 112
                    If Chart.PlotData.Orientation = 0 Then
                        pos3 = 10
                    Else
                        pos3 = 12
                    End If
                    AxisHelper.EditTextLine(3, pos3, StringTable.ReadString(86922), Chart.Axis(3).Label, FormType)
                Case ButtonControl58.Name
                    _ghostAction = 113
                    ' Reference labels for axes 0 and 1 always use 13. For axes 2 and 3, 13
                    ' applies only when Orientation is 0; any other orientation gives 3.
                    refPos0 = 13
                    AxisHelper.EditTextLine(0, refPos0, StringTable.ReadString(86997), Chart.Axis(0).Ref.Label, FormType)
                Case ButtonControl70.Name
                    _ghostAction = 114
                    refPos1 = 13
                    AxisHelper.EditTextLine(1, refPos1, StringTable.ReadString(87096), Chart.Axis(1).Ref.Label, FormType)
                Case ButtonControl94.Name
                    If Chart.PlotData.Orientation = 0 Then
                        refPos2 = 13
                    Else
                        refPos2 = 3
                    End If
                    ' Here _ghostAction is set after the position is chosen. Nothing in between
                    ' reads it, so the order makes no difference to the result.
                    _ghostAction = 115
                    AxisHelper.EditTextLine(2, refPos2, StringTable.ReadString(87195), Chart.Axis(2).Ref.Label, FormType)
                Case ButtonControl102.Name
                    _ghostAction = 116
                    If Chart.PlotData.Orientation = 0 Then
                        refPos3 = 13
                    Else
                        refPos3 = 3
                    End If
                    AxisHelper.EditTextLine(3, refPos3, StringTable.ReadString(87288), Chart.Axis(3).Ref.Label, FormType)
                Case Button12.Name
                    _ghostAction = 117
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), Chart.Legend.Label, FormType)
                Case Button076.Name
                    _ghostAction = 118
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), Chart.Legend.Label2, FormType)
                Case OkButton.Name
                    _ghostAction = 1
                    ' The EditTextFormat branches pass the clicked button itself, together with
                    ' the same text object that a matching EditTextLine branch edits. For example,
                    ' OkButton formats Title1(2), the object Button9 edits as a line.
                    AxisHelper.EditTextFormat(OkButton, Chart.Labs.Title1(2), StringTable.ReadString(48287), FormType)
                Case Button2.Name
                    _ghostAction = 2
                    AxisHelper.EditTextFormat(Button2, Chart.Labs.Title2(2), StringTable.ReadString(48354), FormType)
                Case Button32.Name
                    _ghostAction = 3
                    AxisHelper.EditTextFormat(Button32, Chart.Labs.Title1(3), StringTable.ReadString(48421), FormType)
                Case Button1.Name
                    _ghostAction = 4
                    AxisHelper.EditTextFormat(Button1, Chart.Labs.Title2(3), StringTable.ReadString(48494), FormType)
                Case ButtonSlot7.Name
                    _ghostAction = 5
                    AxisHelper.EditTextFormat(ButtonSlot7, Chart.Labs.Title1(0), StringTable.ReadString(48567), FormType)
                Case ButtonSlot5.Name
                    _ghostAction = 6
                    AxisHelper.EditTextFormat(ButtonSlot5, Chart.Labs.Title2(0), StringTable.ReadString(48636), FormType)
                Case ButtonSlot3.Name
                    _ghostAction = 7
                    AxisHelper.EditTextFormat(ButtonSlot3, Chart.Labs.Title1(1), StringTable.ReadString(48705), FormType)
                Case ButtonSlot1.Name
                    _ghostAction = 8
                    AxisHelper.EditTextFormat(ButtonSlot1, Chart.Labs.Title2(1), StringTable.ReadString(48776), FormType)
                Case CancelButton.Name
                    _ghostAction = 9
                    AxisHelper.EditTextFormat(CancelButton, Chart.Legend.Label, StringTable.ReadString(48847), FormType)
                Case Button0802.Name
                    _ghostAction = 34
                    AxisHelper.EditTextFormat(Button0802, Chart.Legend.Label2, StringTable.ReadString(48910), FormType)
                Case ButtonControl60.Name
                    _ghostAction = 10
                    AxisHelper.EditTextFormat(ButtonControl60, Chart.Axis(0).Ref.Label, StringTable.ReadString(48973), FormType)
                Case ButtonNC4.Name
                    _ghostAction = 61
                    ' The data label has two editors: this one for format, and ButtonNC3 for the
                    ' line. The line editor's position follows the same orientation rule as the
                    ' axis 0 label.
                    AxisHelper.EditTextFormat(ButtonNC4, Chart.DataLabel, StringTable.ReadString(52164), FormType)
                Case ButtonNC3.Name
                    _ghostAction = 62
                    If Chart.PlotData.Orientation = 0 Then
                        dataLabelPos = 12
                    Else
                        dataLabelPos = 10
                    End If
                    AxisHelper.EditTextLine(0, dataLabelPos, StringTable.ReadString(52229), Chart.DataLabel, FormType)
                Case ButtonControl72.Name
                    _ghostAction = 11
                    AxisHelper.EditTextFormat(ButtonControl72, Chart.Axis(1).Ref.Label, StringTable.ReadString(49048), FormType)
                Case ButtonControl96.Name
                    _ghostAction = 12
                    AxisHelper.EditTextFormat(ButtonControl96, Chart.Axis(2).Ref.Label, StringTable.ReadString(49125), FormType)
                Case ButtonControl104.Name
                    _ghostAction = 13
                    AxisHelper.EditTextFormat(ButtonControl104, Chart.Axis(3).Ref.Label, StringTable.ReadString(49198), FormType)
                Case Button4.Name
                    _ghostAction = 14
                    AxisHelper.EditTextFormat(Button4, Chart.Axis(0).Label, StringTable.ReadString(87381), FormType)
                Case Button162.Name
                    _ghostAction = 15
                    AxisHelper.EditTextFormat(Button162, Chart.Axis(1).Label, StringTable.ReadString(87488), FormType)
                Case Button5.Name
                    _ghostAction = 16
                    AxisHelper.EditTextFormat(Button5, Chart.Axis(2).Label, StringTable.ReadString(87595), FormType)
                Case Button14.Name
                    _ghostAction = 17
                    AxisHelper.EditTextFormat(Button14, Chart.Axis(3).Label, StringTable.ReadString(87698), FormType)
                Case Button52.Name
                    _ghostAction = 18
                    ' Element 0 of GroupLabels, ValueLabels2 and SymbolLabels is edited by
                    ' dedicated buttons with no list lookup. Elements from 1 upward are reached
                    ' through the selected list row.
                    AxisHelper.EditTextFormat(Button52, Chart.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), FormType)
                Case Button72.Name
                    _ghostAction = 19
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), Chart.Legend.GroupLabels(0).TxT, FormType)
                Case Button6.Name
                    _ghostAction = 20
                    ' The selected row is mapped through GroupOrder, so the list shows groups in
                    ' display order while GroupLabels is indexed by group number. For example, if
                    ' row 0 is selected and GroupOrder(1) is 3, GroupLabels(3) is edited and the
                    ' caption includes "3". With no selection, SelectedIndex is -1, so
                    ' GroupOrder(0) is read.
                    glabIndex1 = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & glabIndex1.ToString() & StringTable.ReadString(49740), Chart.Legend.GroupLabels(glabIndex1).TxT, FormType)
                Case Button15.Name
                    _ghostAction = 21
                    glabIndex2 = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(Button15, Chart.Legend.GroupLabels(glabIndex2).TxT, StringTable.ReadString(49713) & glabIndex2.ToString() & StringTable.ReadString(49767), FormType)
                Case Button172.Name
                    _ghostAction = 26
                    AxisHelper.EditTextFormat(Button172, Chart.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), FormType)
                Case ButtonNC11.Name
                    _ghostAction = 27
                    ' Value labels are mapped through _vLabIndexes from the row of
                    ' CheckedListBox092. Symbol labels use _indexMapC with CheckedListControl28 in
                    ' the same way.
                    vlabIndex1 = _vLabIndexes(CheckedListBox092.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonNC11, Chart.Legend.ValueLabels2(vlabIndex1).TxT, StringTable.ReadString(50023) & vlabIndex1.ToString() & StringTable.ReadString(49767), FormType)
                Case Button16.Name
                    _ghostAction = 28
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), Chart.Legend.ValueLabels2(0).TxT, FormType)
                Case ButtonNC10.Name
                    _ghostAction = 29
                    vlabIndex2 = _vLabIndexes(CheckedListBox092.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & vlabIndex2.ToString() & StringTable.ReadString(49740), Chart.Legend.ValueLabels2(vlabIndex2).TxT, FormType)
                Case Button23.Name
                    _ghostAction = 30
                    AxisHelper.EditTextFormat(Button23, Chart.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), FormType)
                Case ButtonNC15.Name
                    _ghostAction = 31
                    slabIndex1 = _indexMapC(CheckedListControl28.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonNC15, Chart.Legend.SymbolLabels(slabIndex1).TxT, StringTable.ReadString(50216) & slabIndex1.ToString() & StringTable.ReadString(49767), FormType)
                Case Button222.Name
                    _ghostAction = 32
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), Chart.Legend.SymbolLabels(0).TxT, FormType)
                Case ButtonNC14.Name
                    _ghostAction = 33
                    slabIndex2 = _indexMapC(CheckedListControl28.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & slabIndex2.ToString() & StringTable.ReadString(49740), Chart.Legend.SymbolLabels(slabIndex2).TxT, FormType)
                Case ButtonNc6b.Name
                    _ghostAction = 35
                    glabIndex3 = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1)
                    ' These branches use the same group, value and symbol lookups as the TxT
                    ' branches above, but they edit each entry's Title text instead.
                    AxisHelper.EditTextFormat(ButtonNc6b, Chart.Legend.GroupLabels(glabIndex3).Title, StringTable.ReadString(50322), FormType)
                Case ButtonNc4b.Name
                    _ghostAction = 36
                    glabIndex4 = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & glabIndex4.ToString() & StringTable.ReadString(50403), Chart.Legend.GroupLabels(glabIndex4).Title, FormType)
                Case ButtonNC13.Name
                    _ghostAction = 39
                    vlabIndex3 = _vLabIndexes(CheckedListBox092.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonNC13, Chart.Legend.ValueLabels2(vlabIndex3).Title, StringTable.ReadString(50526), FormType)
                Case ButtonNC12.Name
                    _ghostAction = 40
                    vlabIndex4 = _vLabIndexes(CheckedListBox092.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & vlabIndex4.ToString() & StringTable.ReadString(50403), Chart.Legend.ValueLabels2(vlabIndex4).Title, FormType)
                Case ButtonControl2.Name
                    _ghostAction = 41
                    slabIndex3 = _indexMapC(CheckedListControl28.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonControl2, Chart.Legend.SymbolLabels(slabIndex3).Title, StringTable.ReadString(50526), FormType)
                Case ButtonNC16.Name
                    _ghostAction = 42
                    slabIndex4 = _indexMapC(CheckedListControl28.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & slabIndex4.ToString() & StringTable.ReadString(50403), Chart.Legend.SymbolLabels(slabIndex4).Title, FormType)
                Case ButtonControl48.Name
                    _ghostAction = 201
                    ' Each tick-mark editor receives an axis's Line together with one of its tick
                    ' sets. Axes 0 and 1 pass 0 as the sixth argument, and axes 2 and 3 pass 1.
                    ' Axes 2 and 3 have only major-tick buttons here.
                    AxisHelper.EditTickmarks(0, ButtonControl48, Chart.Axis(0).Line, Chart.Axis(0).TickMajor, StringTable.ReadString(87801), 0, FormType)
                Case ButtonControl34.Name
                    _ghostAction = 202
                    AxisHelper.EditTickmarks(0, ButtonControl34, Chart.Axis(0).Line, Chart.Axis(0).TickMinor, StringTable.ReadString(87872), 0, FormType)
                Case ButtonControl50.Name
                    _ghostAction = 203
                    AxisHelper.EditTickmarks(0, ButtonControl50, Chart.Axis(1).Line, Chart.Axis(1).TickMajor, StringTable.ReadString(87943), 0, FormType)
                Case ButtonControl36.Name
                    _ghostAction = 204
                    AxisHelper.EditTickmarks(0, ButtonControl36, Chart.Axis(1).Line, Chart.Axis(1).TickMinor, StringTable.ReadString(88014), 0, FormType)
                Case ButtonControl84.Name
                    _ghostAction = 205
                    AxisHelper.EditTickmarks(0, ButtonControl84, Chart.Axis(2).Line, Chart.Axis(2).TickMajor, StringTable.ReadString(88085), 1, FormType)
                Case ButtonControl82.Name
                    _ghostAction = 207
                    AxisHelper.EditTickmarks(0, ButtonControl82, Chart.Axis(3).Line, Chart.Axis(3).TickMajor, StringTable.ReadString(88140), 1, FormType)
                Case ButtonControl56.Name
                    _ghostAction = 209
                    AxisHelper.EditNumberFormat(StringTable.ReadString(88195), Chart.Axis(0).Ref.Format, FormType)
                Case ButtonControl68.Name
                    _ghostAction = 210
                    AxisHelper.EditNumberFormat(StringTable.ReadString(88240), Chart.Axis(1).Ref.Format, FormType)
                Case ButtonNC5.Name
                    _ghostAction = 211
                    AxisHelper.EditNumberFormat(StringTable.ReadString(88285), Chart.DataLabelFormat, FormType)
                ' Both buttons open one grid editor that covers axes 0 and 1 together. It is
                ' handed the form's _majorFlagsAxis0And1 and _minorFlagsAxis0And1 fields.
                Case ButtonControl52.Name, ButtonControl38.Name
                    _ghostAction = 218
                    AxisHelper.EditAxisGrids(Chart.Axis(0), Chart.Axis(1), _majorFlagsAxis0And1, _minorFlagsAxis0And1, StringTable.ReadString(88320), FormType, False)
                ' ButtonNc56 and ButtonNc54 open the same dialog with identical arguments. They
                ' differ only in the _ghostAction code they record, 219 or 220.
                Case ButtonNc56.Name
                    _ghostAction = 219
                    PlotFormFactory.ShowAxisExtendDialog(Chart.Meta, StringTable.ReadString(51528), FormType)
                Case ButtonNc54.Name
                    _ghostAction = 220
                    PlotFormFactory.ShowAxisExtendDialog(Chart.Meta, StringTable.ReadString(51528), FormType)
                Case Button3.Name
                    _ghostAction = 321
                    ' List row r of CheckedListBox102 is Comments(r + 1), so element 0 is never
                    ' reached from this list.
                    AxisHelper.EditTextFormat(Button3, Chart.Labs.Comments(CheckedListBox102.SelectedIndex + 1), StringTable.ReadString(51897), FormType)
                Case ButtonNC2.Name
                    _ghostAction = 561
                    ' The fill caption passed to the line dialog depends on whether bars or dots
                    ' are drawn. FifthButton always passes the bar caption.
                    If Chart.BarS.BarOrDot = Enums._BarOrDot.Bar Then
                        fillCaption = StringTable.ReadString(78172)
                    Else
                        fillCaption = StringTable.ReadString(78124)
                    End If
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(88397), Chart.BarS.ConnectBetweenMeans.Line, Chart.BarS.ConnectBetweenMeans.LineAddEnds, True, fillCaption, Enums._SourceType.Fills, Chart.BarS.FillGroups, FormType, False, 0)
                Case FifthButton.Name
                    _ghostAction = 562
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(88460), Chart.BarS.ConnectWithinMeans.Line, Chart.BarS.ConnectWithinMeans.LineAddEnds, False, StringTable.ReadString(78172), Enums._SourceType.Fills, Chart.BarS.FillGroups, FormType, False, 0)
                Case ThirdButton.Name
                    _ghostAction = 557
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(78149), Chart.BarS.Border.Line, Chart.BarS.Border.LineAddEnds, FormType)
                Case FirstButton.Name
                    _ghostAction = 558
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(88521), Chart.BarS.Line.Line, Chart.BarS.Line.LineAddEnds, True, StringTable.ReadString(88554), Enums._SourceType.Fills, Chart.BarS.FillGroups, FormType, False, 0)
                Case FourthButton.Name
                    _ghostAction = 559
                    AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(9382), Chart.BarS.SymGroups, FormType)
                Case SecondButton.Name
                    _ghostAction = 560
                    AxisHelper.ShowFillDialog3(StringTable.ReadString(78172), Chart.BarS.FillGroups, FormType)
                Case Button18.Name
                    ' Adds a chart line. After the increment, NumLines is both the count and the
                    ' new upper bound. The new line spans the Axis(2) reference range in X and the
                    ' Axis(0) reference range in Y, stored as strings. It copies its line format
                    ' from the previous last line; for example, going from 2 to 3 lines, Line(3)
                    ' clones Line(2).Line.
                    Chart.NumLines += 1
                    ReDim Preserve Chart.Line(Chart.NumLines)
                    With Chart.Line(Chart.NumLines)
                        .Active = 1
                        .X12 = CStr(Chart.Axis(2).Ref.Minimum)
                        .X22 = CStr(Chart.Axis(2).Ref.Maximum)
                        .Y12 = CStr(Chart.Axis(0).Ref.Minimum)
                        .Y22 = CStr(Chart.Axis(0).Ref.Maximum)
                        .Line = CType(Chart.Line(Chart.NumLines - 1).Line.Clone(), LegendStructures.LineGroupsStructure)
                    End With
                    ' The value labels are deep-cloned first because the ReDim without Preserve
                    ' below clears ValueLabels2. The copy reads indexes up to NumLines - 1 +
                    ' NumExtraLines, so the old array must already be that large.
                    oldNumVLab = Chart.Legend.NumVLab
                    ReDim oldVLab(oldNumVLab)
                    For k = 0 To Chart.Legend.NumVLab
                        oldVLab(k) = CType(Chart.Legend.ValueLabels2(k).Clone(), LegendStructures.LegendGroupType)
                    Next
                    ' Rebuilds the labels so that the new line's label sits right after the other
                    ' line labels, and each extra-line label moves up one slot. Example: with 3
                    ' lines after the increment and 1 extra line, slots 0 to 2 are copied back,
                    ' slot 3 is set up fresh by ConfigureLegendGroup, and old slot 3 moves to slot
                    ' 4.
                    Chart.Legend.NumVLab = Chart.NumLines + Chart.NumExtraLines
                    ReDim Chart.Legend.ValueLabels2(Chart.Legend.NumVLab)
                    lineCount = 0
                    For k2 = 0 To Chart.NumLines
                        If k2 < Chart.NumLines Then
                            Chart.Legend.ValueLabels2(k2) = CType(oldVLab(k2).Clone(), LegendStructures.LegendGroupType)
                        Else
                            PlotRenderer3.ConfigureLegendGroup(3, Chart.NumLines, Chart.Legend.ValueLabels2(k2))
                        End If
                        lineCount += 1
                    Next
                    For k3 = 1 To Chart.NumExtraLines
                        Chart.Legend.ValueLabels2(k3 + Chart.NumLines) = CType(oldVLab(k3 + Chart.NumLines - 1).Clone(), LegendStructures.LegendGroupType)
                    Next
                    ' Row NumLines - 1 is the new line, which was added at index NumLines.
                    FillLineList(Chart.NumLines - 1)
                    FillVLabelList(Chart.NumLines - 1)
                Case ButtonNc98.Name
                    ' A line is removed only when more than one exists and a row is selected. No
                    ' selection gives a lineIndex of 0. The same index is removed from Line and
                    ' from ValueLabels2, so each line keeps its own label. The lists are refilled
                    ' using Chart.NumLines as it stands after the two removal calls.
                    lineIndex = CheckedListBox098.SelectedIndex + 1
                    If Chart.NumLines > 1 And lineIndex >= 1 Then
                        PlotFormFactory.RemoveArrayItem(Chart.NumLines, lineIndex, Chart.Line)
                        PlotFormFactory.RemoveArrayItem(Chart.Legend.NumVLab, lineIndex, Chart.Legend.ValueLabels2)
                        FillLineList(Chart.NumLines - 1)
                        FillVLabelList(Chart.NumLines - 1)
                    End If
                Case Button22.Name
                    ' The new comment copies the last one. Its vertical and horizontal shifts,
                    ' rotation and locations are cleared only for its current LayType. Its text is
                    ' a fixed string followed by the new count, so the third comment ends in "3".
                    Chart.Labs.NumComments += 1
                    ReDim Preserve Chart.Labs.Comments(Chart.Labs.NumComments)
                    Chart.Labs.Comments(Chart.Labs.NumComments) = CType(Chart.Labs.Comments(Chart.Labs.NumComments - 1).Clone(), LegendStructures.TextLineStructure)
                    With Chart.Labs.Comments(Chart.Labs.NumComments)
                        .Active = 1
                        .ShiftV(.LayType) = 0
                        .ShiftH(.LayType) = 0
                        .Rotation(.LayType) = 0
                        .LocationV(.LayType) = ""
                        .LocationH(.LayType) = ""
                        .Text = StringTable.ReadString(54920) & Chart.Labs.NumComments.ToString()
                    End With
                    FillCommentList(Chart.Labs.NumComments - 1)
                Case ButtonNc102.Name
                    ' The same guard applies: at least two comments and a selected row. The list
                    ' is refilled with the removed row still selected.
                    commentIndex = CheckedListBox102.SelectedIndex + 1
                    If Chart.Labs.NumComments > 1 And commentIndex >= 1 Then
                        PlotFormFactory.RemoveArrayItem(Chart.Labs.NumComments, commentIndex, Chart.Labs.Comments)
                        FillCommentList(commentIndex - 1)
                    End If
                Case Button42.Name
                    ' NumGroups and NumRefs grow together. Group and Value are sized by NumGroups,
                    ' and Ref by NumRefs. The new group clones the previous group, while the new
                    ' Ref entry starts active with empty locations.
                    symbolIndex = CheckedListBox100.SelectedIndex + 1
                    Chart.ExtraSymbols.NumGroups += 1
                    Chart.ExtraSymbols.NumRefs += 1
                    ReDim Preserve Chart.ExtraSymbols.Group(Chart.ExtraSymbols.NumGroups)
                    ReDim Preserve Chart.ExtraSymbols.Value(Chart.ExtraSymbols.NumGroups)
                    ReDim Preserve Chart.ExtraSymbols.Ref(Chart.ExtraSymbols.NumRefs)
                    Chart.ExtraSymbols.Group(Chart.ExtraSymbols.NumGroups) = CType(Chart.ExtraSymbols.Group(Chart.ExtraSymbols.NumGroups - 1).Clone(), LegendStructures.SymbolStructure)
                    With Chart.ExtraSymbols.Ref(Chart.ExtraSymbols.NumRefs)
                        .Active = 1
                        .LocationX = ""
                        .LocationY = ""
                    End With
                    ' The symbol legend is kept at the same count as the Refs, and the new label
                    ' is set up with ConfigureLegendGroup code 4; added lines use code 3. The
                    ' extra-symbol list receives the old selected row plus one, and the symbol
                    ' list receives NumRefs.
                    Chart.Legend.NumSLab = Chart.ExtraSymbols.NumRefs
                    ReDim Preserve Chart.Legend.SymbolLabels(Chart.ExtraSymbols.NumRefs)
                    PlotRenderer3.ConfigureLegendGroup(4, Chart.ExtraSymbols.NumRefs, Chart.Legend.SymbolLabels(Chart.ExtraSymbols.NumRefs))
                    FillExtraSymbolList(symbolIndex)
                    FillSymbolList(Chart.ExtraSymbols.NumRefs)
                Case ButtonNc100.Name
                    removeIndex = CheckedListBox100.SelectedIndex + 1
                    numGroups = Chart.ExtraSymbols.NumGroups
                    ' The row to select afterwards is clamped to the count as it was before
                    ' removal. For example, with 4 groups and removeIndex 4, newSelection becomes
                    ' 3.
                    newSelection = removeIndex
                    If newSelection > numGroups - 1 Then
                        newSelection = numGroups - 1
                    End If
                    If numGroups > 1 And removeIndex >= 1 Then
                        ' NumSLab is set to NumRefs before removal, so SymbolLabels is cut with
                        ' the same count as Ref. Value is cut using the local copy of the group
                        ' count.
                        Chart.Legend.NumSLab = Chart.ExtraSymbols.NumRefs
                        PlotFormFactory.RemoveArrayItem(Chart.ExtraSymbols.NumGroups, removeIndex, Chart.ExtraSymbols.Group)
                        PlotFormFactory.RemoveArrayItem(Chart.ExtraSymbols.NumRefs, removeIndex, Chart.ExtraSymbols.Ref)
                        PlotFormFactory.RemoveArrayItem(numGroups, removeIndex, Chart.ExtraSymbols.Value)
                        PlotFormFactory.RemoveArrayItem(Chart.Legend.NumSLab, removeIndex, Chart.Legend.SymbolLabels)
                        FillExtraSymbolList(newSelection)
                        FillSymbolList(newSelection)
                    End If
                Case ButtonNC9.Name
                    ' Moves the selected group up one place. No selection (0) or the top row (1)
                    ' cannot move and suppresses the redraw. Example: with row 2 selected,
                    ' groupIndex is 3, GroupOrder(3) and GroupOrder(2) are swapped, and row 1,
                    ' where the group now sits, is selected.
                    groupIndex = CheckedListBox094.SelectedIndex + 1
                    Select Case groupIndex
                        Case 0, 1
                            redraw = False
                        Case Else
                            SpecialFunctions.Swap(Chart.Legend.GroupOrder(groupIndex), Chart.Legend.GroupOrder(groupIndex - 1))
                            FillGroupList(groupIndex - 2)
                    End Select
                Case ButtonNC8.Name
                    numSyms = Chart.NumSyms
                    ' Moves the selected group down one place, with Chart.NumSyms as the last
                    ' valid group index. No selection, or a selection already at NumSyms,
                    ' suppresses the redraw. Otherwise the entry is swapped with the next one, and
                    ' row groupIndex2, the row the group moved into, is selected.
                    groupIndex2 = CheckedListBox094.SelectedIndex + 1
                    Select Case groupIndex2
                        Case 0, numSyms
                            redraw = False
                        Case Else
                            SpecialFunctions.Swap(Chart.Legend.GroupOrder(groupIndex2), Chart.Legend.GroupOrder(groupIndex2 + 1))
                            FillGroupList(groupIndex2)
                    End Select
                Case ButtonNC7.Name
                    ' These branches reorder EntryOrder as shown in ListBoxNc96, using first
                    ' arguments 0 and 1. The Order branches below reorder Order as shown in
                    ' ListBoxNc106, using 0 to 3.
                    PlotRenderer3.ShiftSelectedItems(0, Chart.Legend.NumEntryOrder, Chart.Legend.EntryOrder, ListBoxNc96, redraw)
                Case ButtonNC6.Name
                    PlotRenderer3.ShiftSelectedItems(1, Chart.Legend.NumEntryOrder, Chart.Legend.EntryOrder, ListBoxNc96, redraw)
                Case Button080.Name
                    PlotRenderer3.ShiftSelectedItems(0, Chart.NumOrder, Chart.Order, ListBoxNc106, redraw)
                Case Button078.Name
                    PlotRenderer3.ShiftSelectedItems(1, Chart.NumOrder, Chart.Order, ListBoxNc106, redraw)
                Case Button0762.Name
                    PlotRenderer3.ShiftSelectedItems(2, Chart.NumOrder, Chart.Order, ListBoxNc106, redraw)
                Case Button074.Name
                    PlotRenderer3.ShiftSelectedItems(3, Chart.NumOrder, Chart.Order, ListBoxNc106, redraw)
            End Select

            ' The redraw runs once after any branch that leaves redraw True, including a click
            ' whose Name matched no Case.
            If redraw Then
                StartRedraw()
            End If
        End If
    End Sub

End Class
End Namespace
