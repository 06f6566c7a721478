' Lets the user edit and restructure the dendrogram plot held in _dendro, routing each click by
' the clicked control's Name. Edit cases store a numeric code in _ghostAction and hand one part of
' _dendro to an AxisHelper or PlotFormFactory dialog: a title, axis label, legend label, tickmark,
' number format, or line or fill style. Structural cases add, remove or swap entries in _dendro's
' arrays and keep each count and its parallel legend array in step. They then rebuild the matching
' checked list through a Populate method. Checked-list selections become 1-based array indexes by
' adding one to SelectedIndex. After the dispatch, RunAnalysis runs unless a case cleared DoIt.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class DendroFrm
        Inherits System.Windows.Forms.Form

#Region "Button Click"

        ''' <summary>
        ''' Shared click handler for the option buttons. It dispatches on the sender's Name, records
        ''' a _ghostAction code, opens the matching editor and then refreshes through
        ''' PopCondition_Start. Clicks are ignored until _isInitialized is set.
        ''' </summary>
        Private Sub OnOptionButtonClick(ByVal d As Object, ByVal e As System.EventArgs)
            ' DoIt starts True, so every case refreshes unless it clears DoIt: the reorder buttons
            ' at the ends of their range, or possibly the ShiftSelectedItems calls, which are
            ' handed DoIt.
            Dim DoIt As Boolean = True
            If _isInitialized Then
                ' Ax holds either an editor code passed to EditTextLine or a 1-based array index,
                ' depending on the case; i and j are scratch counts and indexes for the add,
                ' remove and shift cases.
                Dim Ax As Integer
                Dim i As Integer
                Dim j As Integer

                ' The sender is cast to Button before its Name is read, so a sender of another
                ' type throws here. Select Case takes the first matching Case, so if two controls
                ' shared a Name, only the earlier Case would ever run.
                Select Case CType(d, System.Windows.Forms.Button).Name
                    ' In the title cases, EditTextLine's first argument equals the Title1/Title2
                    ' index it edits (2, 3, 0, 1), and its second argument is 0 for indexes 2 and
                    ' 3 and 1 for indexes 0 and 1.
                    Case Button04.Name
                        _ghostAction = 101
                        AxisHelper.EditTextLine(2, 0, "", _dendro.Labs.Title1(2), FormType)
                    Case Button06.Name
                        _ghostAction = 102
                        AxisHelper.EditTextLine(2, 0, "", _dendro.Labs.Title2(2), FormType)
                    Case Button05.Name
                        _ghostAction = 103
                        AxisHelper.EditTextLine(3, 0, "", _dendro.Labs.Title1(3), FormType)
                    Case Button03.Name
                        _ghostAction = 104
                        AxisHelper.EditTextLine(3, 0, "", _dendro.Labs.Title2(3), FormType)
                    Case NcButton10.Name
                        _ghostAction = 105
                        AxisHelper.EditTextLine(0, 1, "", _dendro.Labs.Title1(0), FormType)
                    Case NcButton08.Name
                        _ghostAction = 106
                        AxisHelper.EditTextLine(0, 1, "", _dendro.Labs.Title2(0), FormType)
                    Case NcButton06.Name
                        _ghostAction = 107
                        AxisHelper.EditTextLine(1, 1, "", _dendro.Labs.Title1(1), FormType)
                    Case NcButton04.Name
                        _ghostAction = 108
                        AxisHelper.EditTextLine(1, 1, "", _dendro.Labs.Title2(1), FormType)
                    Case Button02.Name
                        _ghostAction = 109
                        ' The editor code depends on plot orientation: axes 0 and 1 get 12 when
                        ' Orientation is 0 and 10 otherwise, while axes 2 and 3 get the reverse
                        ' (10 or 12). Flipping orientation therefore swaps the codes between the
                        ' two axis pairs.
                        If _dendro.PlotData.Orientation = 0 Then Ax = 12 Else Ax = 10
                        AxisHelper.EditTextLine(0, Ax, "", _dendro.Axis(0).Label, FormType)
                    Case Button12.Name
                        _ghostAction = 110
                        If _dendro.PlotData.Orientation = 0 Then Ax = 12 Else Ax = 10
                        AxisHelper.EditTextLine(1, Ax, "", _dendro.Axis(1).Label, FormType)
                    Case Button01.Name
                        _ghostAction = 111
                        If _dendro.PlotData.Orientation = 0 Then Ax = 10 Else Ax = 12
                        AxisHelper.EditTextLine(2, Ax, "", _dendro.Axis(2).Label, FormType)
                    Case Button10.Name
                        _ghostAction = 112
                        If _dendro.PlotData.Orientation = 0 Then Ax = 10 Else Ax = 12
                        AxisHelper.EditTextLine(3, Ax, "", _dendro.Axis(3).Label, FormType)
                    Case Button07.Name
                        _ghostAction = 113
                        ' Reference labels of axes 0 and 1 always use code 13; axes 2 and 3 use 13
                        ' only when Orientation is 0 and 3 otherwise.
                        Ax = 13
                        AxisHelper.EditTextLine(0, Ax, "", _dendro.Axis(0).Ref.Label, FormType)
                    Case Button14.Name
                        _ghostAction = 114
                        Ax = 13
                        AxisHelper.EditTextLine(1, Ax, "", _dendro.Axis(1).Ref.Label, FormType)
                    Case Button16.Name
                        If _dendro.PlotData.Orientation = 0 Then Ax = 13 Else Ax = 3
                        _ghostAction = 115
                        AxisHelper.EditTextLine(2, Ax, "", _dendro.Axis(2).Ref.Label, FormType)
                    Case Button08.Name
                        _ghostAction = 116
                        If _dendro.PlotData.Orientation = 0 Then Ax = 13 Else Ax = 3
                        AxisHelper.EditTextLine(3, Ax, "", _dendro.Axis(3).Ref.Label, FormType)
                    Case Button09.Name
                        _ghostAction = 117
                        AxisHelper.EditTextLine(2, 3, "", _dendro.Legend.Label, FormType)
                    Case ButtonControl1.Name
                        _ghostAction = 118
                        AxisHelper.EditTextLine(2, 3, "", _dendro.Legend.Label2, FormType)

                    ' From here, format edits pass the clicked button itself to EditTextFormat
                    ' together with the same label object that a matching EditTextLine case edits.
                    ' Button04, for example, edits Title1(2)'s text, and ButtonNc4 edits its
                    ' format.
                    Case ButtonNc4.Name
                        _ghostAction = 1
                        AxisHelper.EditTextFormat(ButtonNc4, _dendro.Labs.Title1(2), "", FormType)
                    Case ButtonNc6.Name
                        _ghostAction = 2
                        AxisHelper.EditTextFormat(ButtonNc6, _dendro.Labs.Title2(2), "", FormType)
                    Case ButtonNc7.Name
                        _ghostAction = 3
                        AxisHelper.EditTextFormat(ButtonNc7, _dendro.Labs.Title1(3), "", FormType)
                    Case ButtonNc5.Name
                        _ghostAction = 4
                        AxisHelper.EditTextFormat(ButtonNc5, _dendro.Labs.Title2(3), "", FormType)
                    Case NcButton11.Name
                        _ghostAction = 5
                        AxisHelper.EditTextFormat(NcButton11, _dendro.Labs.Title1(0), "", FormType)
                    Case NcButton09.Name
                        _ghostAction = 6
                        AxisHelper.EditTextFormat(NcButton09, _dendro.Labs.Title2(0), "", FormType)
                    Case NcButton07.Name
                        _ghostAction = 7
                        AxisHelper.EditTextFormat(NcButton07, _dendro.Labs.Title1(1), "", FormType)
                    Case NcButton05.Name
                        _ghostAction = 8
                        AxisHelper.EditTextFormat(NcButton05, _dendro.Labs.Title2(1), "", FormType)
                    Case ButtonNc3.Name
                        _ghostAction = 9
                        AxisHelper.EditTextFormat(ButtonNc3, _dendro.Legend.Label, "", FormType)
                    Case ButtonFirst.Name
                        _ghostAction = 34
                        AxisHelper.EditTextFormat(ButtonFirst, _dendro.Legend.Label2, "", FormType)

                    Case ButtonNc13.Name
                        _ghostAction = 10
                        AxisHelper.EditTextFormat(ButtonNc13, _dendro.Axis(0).Ref.Label, "", FormType)
                    Case Button15.Name
                        _ghostAction = 11
                        AxisHelper.EditTextFormat(Button15, _dendro.Axis(1).Ref.Label, "", FormType)
                    Case Button17.Name
                        _ghostAction = 12
                        AxisHelper.EditTextFormat(Button17, _dendro.Axis(2).Ref.Label, "", FormType)
                    Case ButtonNc14.Name
                        _ghostAction = 13
                        AxisHelper.EditTextFormat(ButtonNc14, _dendro.Axis(3).Ref.Label, "", FormType)
                    Case ButtonNc8.Name
                        _ghostAction = 14
                        AxisHelper.EditTextFormat(ButtonNc8, _dendro.Axis(0).Label, "", FormType)
                    Case Button13.Name
                        _ghostAction = 15
                        AxisHelper.EditTextFormat(Button13, _dendro.Axis(1).Label, "", FormType)
                    Case ButtonNc9.Name
                        _ghostAction = 16
                        AxisHelper.EditTextFormat(ButtonNc9, _dendro.Axis(2).Label, "", FormType)
                    Case Button11.Name
                        _ghostAction = 17
                        AxisHelper.EditTextFormat(Button11, _dendro.Axis(3).Label, "", FormType)
                    ' Index 0 of GroupLabels, ValueLabels2 and SymbolLabels is edited without a
                    ' prompt string; the selected-entry cases build a prompt from the mapped
                    ' index.
                    Case Button4.Name
                        _ghostAction = 18
                        AxisHelper.EditTextFormat(Button4, _dendro.Legend.GroupLabels(0).TxT, "", FormType)
                    Case Button6.Name
                        _ghostAction = 19
                        AxisHelper.EditTextLine(2, 3, "", _dendro.Legend.GroupLabels(0).TxT, FormType)
                    Case Button5.Name
                        _ghostAction = 20
                        ' The edited group is found through GroupOrder rather than directly from
                        ' the list position. For example, with SelectedIndex 1 and GroupOrder(2) =
                        ' 4, Ax is 4 and the prompt reads "Group4 Symbol ". With no selection
                        ' (SelectedIndex -1), the lookup reads GroupOrder(0).
                        Ax = _dendro.Legend.GroupOrder(CheckedListThird.SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, "Group" + Ax.ToString + " Symbol ", _dendro.Legend.GroupLabels(Ax).TxT, FormType)
                    Case ButtonA.Name
                        _ghostAction = 21
                        Ax = _dendro.Legend.GroupOrder(CheckedListThird.SelectedIndex + 1)
                        AxisHelper.EditTextFormat(ButtonA, _dendro.Legend.GroupLabels(Ax).TxT, "Group" + Ax.ToString + " Symbol-Title ", FormType)
                    Case Button8.Name
                        _ghostAction = 26
                        AxisHelper.EditTextFormat(Button8, _dendro.Legend.ValueLabels2(0).TxT, "", FormType)
                    Case ButtonFour.Name
                        _ghostAction = 27
                        ' Value-label entries are located through _vLabIndexes, again indexed by
                        ' the 1-based selection of CheckedListSecond.
                        Ax = _vLabIndexes(CheckedListSecond.SelectedIndex + 1)
                        AxisHelper.EditTextFormat(ButtonFour, _dendro.Legend.ValueLabels2(Ax).TxT, "Group" + Ax.ToString + " Symbol-Title ", FormType)
                    Case Button7.Name
                        _ghostAction = 28
                        AxisHelper.EditTextLine(2, 3, "", _dendro.Legend.ValueLabels2(0).TxT, FormType)
                    Case ButtonThree.Name
                        _ghostAction = 29
                        Ax = _vLabIndexes(CheckedListSecond.SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, "Group" + Ax.ToString + " Symbol ", _dendro.Legend.ValueLabels2(Ax).TxT, FormType)
                    Case ButtonTwo.Name
                        _ghostAction = 30
                        AxisHelper.EditTextFormat(ButtonTwo, _dendro.Legend.SymbolLabels(0).TxT, "", FormType)
                    Case ButtonSix.Name
                        _ghostAction = 31
                        ' Symbol-label entries are located through _dendroOrderC, indexed by the
                        ' 1-based selection of CheckedListFirst.
                        Ax = _dendroOrderC(CheckedListFirst.SelectedIndex + 1)
                        AxisHelper.EditTextFormat(ButtonSix, _dendro.Legend.SymbolLabels(Ax).TxT, "Group" + Ax.ToString + " Symbol-Title ", FormType)
                    Case ButtonOne.Name
                        _ghostAction = 32
                        AxisHelper.EditTextLine(2, 3, "", _dendro.Legend.SymbolLabels(0).TxT, FormType)
                    Case ButtonFive.Name
                        _ghostAction = 33
                        Ax = _dendroOrderC(CheckedListFirst.SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, "Group" + Ax.ToString + " Symbol ", _dendro.Legend.SymbolLabels(Ax).TxT, FormType)

                    ' These cases edit the Title of the same mapped group entry, where the cases
                    ' above edit its TxT.
                    Case ButtonThird.Name
                        _ghostAction = 35
                        Ax = _dendro.Legend.GroupOrder(CheckedListThird.SelectedIndex + 1)
                        AxisHelper.EditTextFormat(ButtonThird, _dendro.Legend.GroupLabels(Ax).Title, "", FormType)
                    Case ButtonSecond.Name
                        _ghostAction = 36
                        Ax = _dendro.Legend.GroupOrder(CheckedListThird.SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, "Group" + Ax.ToString + " Title   ", _dendro.Legend.GroupLabels(Ax).Title, FormType)

                    Case ButtonFifth.Name
                        _ghostAction = 39
                        Ax = _vLabIndexes(CheckedListSecond.SelectedIndex + 1)
                        AxisHelper.EditTextFormat(ButtonFifth, _dendro.Legend.ValueLabels2(Ax).Title, "", FormType)
                    Case ButtonFourth.Name
                        _ghostAction = 40
                        Ax = _vLabIndexes(CheckedListSecond.SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, "Group" + Ax.ToString + " Title   ", _dendro.Legend.ValueLabels2(Ax).Title, FormType)
                    Case ButtonSeventh.Name
                        _ghostAction = 41
                        Ax = _dendroOrderC(CheckedListFirst.SelectedIndex + 1)
                        AxisHelper.EditTextFormat(ButtonFifth, _dendro.Legend.SymbolLabels(Ax).Title, "", FormType)
                    Case ButtonSixth.Name
                        _ghostAction = 42
                        Ax = _dendroOrderC(CheckedListFirst.SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, "Group" + Ax.ToString + " Title   ", _dendro.Legend.SymbolLabels(Ax).Title, FormType)

                    ' In EditTickmarks, the second-to-last argument is 0 for axes 0 and 1 and 1
                    ' for axes 2 and 3. Each call passes the axis Line together with either its
                    ' TickMajor or its TickMinor.
                    Case ButtonNc11.Name
                        _ghostAction = 201
                        AxisHelper.EditTickmarks(0, ButtonNc11, _dendro.Axis(0).Line, _dendro.Axis(0).TickMajor, "", 0, FormType)
                    Case ButtonNc12.Name
                        _ghostAction = 202
                        AxisHelper.EditTickmarks(0, ButtonNc12, _dendro.Axis(0).Line, _dendro.Axis(0).TickMinor, "", 0, FormType)
                    Case NcButton02.Name
                        _ghostAction = 203
                        AxisHelper.EditTickmarks(0, NcButton02, _dendro.Axis(1).Line, _dendro.Axis(1).TickMajor, "", 0, FormType)
                    Case Button18.Name
                        _ghostAction = 204
                        AxisHelper.EditTickmarks(0, Button18, _dendro.Axis(1).Line, _dendro.Axis(1).TickMinor, "", 0, FormType)
                    Case ButtonNc10.Name
                        _ghostAction = 205
                        AxisHelper.EditTickmarks(0, ButtonNc10, _dendro.Axis(2).Line, _dendro.Axis(2).TickMajor, "", 1, FormType)
                    Case NcButton03.Name
                        _ghostAction = 207
                        AxisHelper.EditTickmarks(0, NcButton03, _dendro.Axis(3).Line, _dendro.Axis(3).TickMajor, "", 1, FormType)

                    ' CancelButton and OkButton are used here as option buttons. They open the
                    ' number-format editor on the Ref.Format of axis 0 and axis 1 respectively.
                    Case CancelButton.Name
                        _ghostAction = 209
                        AxisHelper.EditNumberFormat("", _dendro.Axis(0).Ref.Format, FormType)
                    Case OkButton.Name
                        _ghostAction = 210
                        AxisHelper.EditNumberFormat("", _dendro.Axis(1).Ref.Format, FormType)

                    Case ButtonSlot01.Name, ButtonSlot04.Name  'reset the axis (and reference) limits
                        _ghostAction = 218
                        ' Both slot buttons record 218 and open the grid editor on axes 0 and 1
                        ' together with _dendroCount3 and _dendroCount5.
                        AxisHelper.EditAxisGrids(_dendro.Axis(0), _dendro.Axis(1), _dendroCount3, _dendroCount5, "", FormType, False)
                    Case ButtonSlot03.Name
                        _ghostAction = 219
                        ' This and ButtonSlot02 open the same dialog on _dendro.Meta; only the
                        ' recorded _ghostAction differs.
                        PlotFormFactory.ShowAxisExtendDialog(_dendro.Meta, "", FormType)
                    Case ButtonSlot02.Name
                        _ghostAction = 220
                        PlotFormFactory.ShowAxisExtendDialog(_dendro.Meta, "", FormType)
                    Case Button2.Name
                        _ghostAction = 321
                        ' The comment edited is the one at the 1-based selection of
                        ' CheckedListSixth. Comment 0 cannot be reached from this list.
                        AxisHelper.EditTextFormat(Button2, _dendro.Labs.Comments(CheckedListSixth.SelectedIndex + 1), "", FormType)
                    Case ExitButton.Name
                        _ghostAction = 557
                        ' The cluster line's style and its LineAddEnds setting are edited together
                        ' in one dialog.
                        AxisHelper.ShowLineFormDialog("", _dendro.Dendro.ClusterLine.Line, _dendro.Dendro.ClusterLine.LineAddEnds, FormType)
                    Case BrowseButton.Name
                        _ghostAction = 560
                        ' The fill dialog gets fill groups derived from the cluster line's current
                        ' Line. For that reason, the cluster line style determines what the fill
                        ' editor offers.
                        AxisHelper.ShowFillDialog("", _dendro.Dendro.ClusterFill, True, "", Enums._SourceType.Lines, AxisHelper.ConvertToFillGroups(_dendro.Dendro.ClusterLine.Line), FormType, False)

                    ' Adds a line after the last one. The new line spans the reference range of
                    ' axis 2 on X and of axis 0 on Y, and it copies the style of the previous last
                    ' line. Because of that copy, at least one line must already exist.
                    Case ButtonB.Name
                        _dendro.NumLines += 1
                        ReDim Preserve _dendro.Line(_dendro.NumLines)
                        With _dendro.Line(_dendro.NumLines)
                            .Active = 1
                            .X12 = _dendro.Axis(2).Ref.Minimum
                            .X22 = _dendro.Axis(2).Ref.Maximum
                            .Y12 = _dendro.Axis(0).Ref.Minimum
                            .Y22 = _dendro.Axis(0).Ref.Maximum
                            .Line = CType(_dendro.Line(_dendro.NumLines - 1).Line.Clone, LegendStructures.LineGroupsStructure)
                        End With
                        ' ValueLabels2 is snapshotted into lgSymbol because the ReDim below is not
                        ' Preserve and discards its contents.
                        Dim cnt As Integer = _dendro.Legend.NumVLab
                        Dim lgSymbol(cnt) As LegendStructures.LegendGroupType
                        For i = 0 To _dendro.Legend.NumVLab
                            lgSymbol(i) = CType(_dendro.Legend.ValueLabels2(i).Clone, LegendStructures.LegendGroupType)
                        Next

                        ' ValueLabels2 is laid out as line entries 0..NumLines followed by
                        ' NumExtraLines extra entries. The copy loops below read lgSymbol up to
                        ' index old NumLines + NumExtraLines, so the old NumVLab must be at least
                        ' that.
                        _dendro.Legend.NumVLab = _dendro.NumLines + _dendro.NumExtraLines
                        ReDim _dendro.Legend.ValueLabels2(_dendro.Legend.NumVLab)

                        Dim added As Integer = 0
                        ' Line entries keep their old positions, and only the new slot at NumLines
                        ' is freshly configured. For example, with old NumLines 2 and
                        ' NumExtraLines 1, slots 0 to 2 are copied and slot 3 is configured.
                        For i = 0 To _dendro.NumLines
                            If i < _dendro.NumLines Then
                                _dendro.Legend.ValueLabels2(i) = CType(lgSymbol(i).Clone, LegendStructures.LegendGroupType)
                            Else
                                PlotRenderer3.ConfigureLegendGroup(3, _dendro.NumLines, _dendro.Legend.ValueLabels2(i))
                            End If
                            added += 1
                        Next
                        ' The extra entries each move up one slot to make room for the new line
                        ' entry. In the same example, the extra at old slot 3 moves to slot 4.
                        For i = 1 To _dendro.NumExtraLines
                            _dendro.Legend.ValueLabels2(i + _dendro.NumLines) = CType(lgSymbol(i + _dendro.NumLines - 1).Clone, LegendStructures.LegendGroupType)
                        Next
                        PopulateLineList(_dendro.NumLines - 1)
                        PopulateVerticalLabelList(_dendro.NumLines - 1)

                    Case ButtonSlot09.Name
                        ' A line is removed only when more than one exists and an entry is
                        ' selected; SelectedIndex -1 gives i = 0, which blocks removal. The line
                        ' and its value label are removed at the same index so the two arrays stay
                        ' aligned.
                        i = CheckedListFourth.SelectedIndex + 1
                        If _dendro.NumLines > 1 And i >= 1 Then
                            PlotFormFactory.RemoveArrayItem(_dendro.NumLines, i, _dendro.Line)
                            PlotFormFactory.RemoveArrayItem(_dendro.Legend.NumVLab, i, _dendro.Legend.ValueLabels2)

                            PopulateLineList(_dendro.NumLines - 1)
                            PopulateVerticalLabelList(_dendro.NumLines - 1)
                        End If

                    Case ButtonC.Name
                        ' A new comment copies the previous last comment. Its shift, rotation and
                        ' location are then cleared only for that comment's current LayType, so
                        ' placements stored for other layout types carry over from the copy.
                        _dendro.Labs.NumComments += 1
                        ReDim Preserve _dendro.Labs.Comments(_dendro.Labs.NumComments)
                        _dendro.Labs.Comments(_dendro.Labs.NumComments) = CType(_dendro.Labs.Comments(_dendro.Labs.NumComments - 1).Clone, LegendStructures.TextLineStructure)
                        With _dendro.Labs.Comments(_dendro.Labs.NumComments)
                            .Active = 1
                            .ShiftV(.LayType) = 0
                            .ShiftH(.LayType) = 0
                            .Rotation(.LayType) = 0
                            .LocationV(.LayType) = ""
                            .LocationH(.LayType) = ""
                            ' The default text uses the new count. Growing from 2 to 3 comments
                            ' gives "Comment 3".
                            .Text = "Comment " + _dendro.Labs.NumComments.ToString
                        End With
                        PopulateCommentList(_dendro.Labs.NumComments - 1)

                    Case ButtonSlot11.Name
                        i = CheckedListSixth.SelectedIndex + 1

                        ' At least one comment must remain after removal, and a selection is
                        ' required. Afterwards the list is rebuilt around i - 1, the 0-based
                        ' position of the removed entry.
                        If _dendro.Labs.NumComments > 1 And i >= 1 Then
                            PlotFormFactory.RemoveArrayItem(_dendro.Labs.NumComments, i, _dendro.Labs.Comments)
                            PopulateCommentList(i - 1)
                        End If

                    Case Button3.Name
                        ' The current selection is captured before the arrays grow. It is used
                        ' only to rebuild the reference list afterwards.
                        Ax = CheckedListFifth.SelectedIndex + 1
                        _dendro.ExtraSymbols.NumGroups += 1
                        _dendro.ExtraSymbols.NumRefs += 1
                        ' Group and Value are sized by NumGroups, while Ref is sized by NumRefs.
                        ' The new Value slot keeps its default value, because only Group is copied
                        ' from the previous entry.
                        ReDim Preserve _dendro.ExtraSymbols.Group(_dendro.ExtraSymbols.NumGroups), _
                            _dendro.ExtraSymbols.Value(_dendro.ExtraSymbols.NumGroups), _dendro.ExtraSymbols.Ref(_dendro.ExtraSymbols.NumRefs)
                        _dendro.ExtraSymbols.Group(_dendro.ExtraSymbols.NumGroups) = CType(_dendro.ExtraSymbols.Group(_dendro.ExtraSymbols.NumGroups - 1).Clone, LegendStructures.SymbolStructure)

                        With _dendro.ExtraSymbols.Ref(_dendro.ExtraSymbols.NumRefs)
                            .Active = 1
                            .LocationX = ""
                            .LocationY = ""
                        End With

                        ' NumSLab and SymbolLabels are kept at the same count as ExtraSymbols.Ref,
                        ' and the new label is set up for index NumRefs.
                        _dendro.Legend.NumSLab = _dendro.ExtraSymbols.NumRefs
                        ReDim Preserve _dendro.Legend.SymbolLabels(_dendro.ExtraSymbols.NumRefs)
                        PlotRenderer3.ConfigureLegendGroup(4, _dendro.ExtraSymbols.NumRefs, _dendro.Legend.SymbolLabels(_dendro.ExtraSymbols.NumRefs))
                        PopulateRefList(Ax)
                        PopulateSymbolList(_dendro.ExtraSymbols.NumRefs)

                    Case ButtonSlot10.Name
                        Ax = CheckedListFifth.SelectedIndex + 1
                        ' i is NumGroups before removal. j clamps the item to reselect so it stays
                        ' in range: with 4 groups and the 4th selected, j becomes 3.
                        i = _dendro.ExtraSymbols.NumGroups
                        j = Ax
                        If j > i - 1 Then j = i - 1
                        If i > 1 And Ax >= 1 Then
                            ' NumSLab is synced to NumRefs before removal so that SymbolLabels
                            ' loses its entry at the same index Ax as Group, Ref and Value. Value
                            ' is removed using the local copy i as its count.
                            _dendro.Legend.NumSLab = _dendro.ExtraSymbols.NumRefs
                            PlotFormFactory.RemoveArrayItem(_dendro.ExtraSymbols.NumGroups, Ax, _dendro.ExtraSymbols.Group)
                            PlotFormFactory.RemoveArrayItem(_dendro.ExtraSymbols.NumRefs, Ax, _dendro.ExtraSymbols.Ref)
                            PlotFormFactory.RemoveArrayItem(i, Ax, _dendro.ExtraSymbols.Value)
                            PlotFormFactory.RemoveArrayItem(_dendro.Legend.NumSLab, Ax, _dendro.Legend.SymbolLabels)
                            PopulateRefList(j)
                            PopulateSymbolList(j)
                        End If

                    Case ButtonSlot06.Name
                        Ax = CheckedListThird.SelectedIndex + 1

                        ' Moves the selected group up one place. Nothing is swapped and no refresh
                        ' follows when there is no selection (0) or the first entry is selected
                        ' (1). Otherwise the list is rebuilt at Ax - 2, the moved entry's new
                        ' 0-based position. For example, SelectedIndex 2 gives Ax 3, which swaps
                        ' GroupOrder(3) with GroupOrder(2) and reselects position 1.
                        Select Case Ax
                            Case 0, 1
                                DoIt = False
                            Case Else
                                SpecialFunctions.Swap(_dendro.Legend.GroupOrder(Ax), _dendro.Legend.GroupOrder(Ax - 1))
                                PopulateGroupList(Ax - 2)
                        End Select

                    Case ButtonSlot05.Name
                        ' Moves the selected group down one place. NumSyms serves as the group
                        ' count, so the last entry (Ax = NumSyms) cannot move down. After the
                        ' swap, Ax is also the new 0-based position, so SelectedIndex 0 swaps
                        ' entries 1 and 2 and reselects 1.
                        i = _dendro.NumSyms
                        Ax = CheckedListThird.SelectedIndex + 1
                        If Ax = 0 Or Ax = i Then
                            DoIt = False
                        Else
                            SpecialFunctions.Swap(_dendro.Legend.GroupOrder(Ax), _dendro.Legend.GroupOrder(Ax + 1))
                            PopulateGroupList(Ax)
                        End If
                    Case ButtonSlot08.Name
                        ' The legend entry-order buttons differ only in the mode code i (0 or 1).
                        ' They pass EntryOrder, its count and ListSlot01 to the same
                        ' ShiftSelectedItems call.
                        i = 0
                        j = _dendro.Legend.NumEntryOrder
                        PlotRenderer3.ShiftSelectedItems(i, j, _dendro.Legend.EntryOrder, ListSlot01, DoIt)
                    Case ButtonSlot07.Name
                        i = 1
                        j = _dendro.Legend.NumEntryOrder
                        PlotRenderer3.ShiftSelectedItems(i, j, _dendro.Legend.EntryOrder, ListSlot01, DoIt)
                    Case ButtonSlot13.Name
                        ' The four plot-order buttons use mode codes 0 to 3 with Order, NumOrder
                        ' and ListSlot02.
                        i = 0
                        j = _dendro.NumOrder
                        PlotRenderer3.ShiftSelectedItems(i, j, _dendro.Order, ListSlot02, DoIt)
                    Case ButtonSlot12.Name
                        i = 1
                        j = _dendro.NumOrder
                        PlotRenderer3.ShiftSelectedItems(i, j, _dendro.Order, ListSlot02, DoIt)
                    Case ButtonSlot15.Name
                        i = 2
                        j = _dendro.NumOrder
                        PlotRenderer3.ShiftSelectedItems(i, j, _dendro.Order, ListSlot02, DoIt)
                    Case ButtonSlot14.Name
                        i = 3
                        j = _dendro.NumOrder
                        PlotRenderer3.ShiftSelectedItems(i, j, _dendro.Order, ListSlot02, DoIt)
                    Case LevelButton.Name
                        ' Sets only _dendroLevel. _ghostAction is left unchanged, but the chart is
                        ' still refreshed.
                        _dendroLevel = 1
                    Case Else
                        Dim clickedButton As ButtonNC = CType(d, ButtonNC)
                        ' Unlisted buttons reset _ghostAction to 0.
                        _ghostAction = 0
                End Select

                ' This runs for every handled click, including unlisted buttons, unless DoIt was
                ' cleared. When _isInitialized is False, neither the dispatch nor this refresh
                ' runs.
                If DoIt Then Call RunAnalysis()
            End If
        End Sub
#End Region

    End Class
End Namespace
