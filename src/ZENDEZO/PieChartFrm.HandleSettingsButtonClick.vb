' Handles clicks from the pie chart settings form's buttons, picking the action by comparing the
' clicked button's Name against each Case in turn, so the first Case that matches wins. Most
' branches store a numeric code in _ghostAction and open an editor dialog from AxisHelper,
' PlotRenderer3 or PlotFormFactory on a part of _pieChart, passing the shared _dialogMode. Other
' branches add, remove or reorder entries in _pieChart's 1-based arrays, turning a list box's
' 0-based SelectedIndex into an array index by adding one. After the Select, a background render
' starts unless a branch has cleared Redraw.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
    Partial Class PieChartFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Does nothing until _isLoaded is set. Otherwise it runs the one matching branch and then
        ''' calls StartBackgroundRender. The add, remove and reorder branches also call the
        ''' Fill*Items helpers to refresh their lists.
        ''' </summary>
        Private Sub HandleSettingsButtonClick(sender As Object, e As EventArgs)
            Dim TPos As Integer
            ' TPos and LabelType start at 0 and the enum default. Only the pie-label branch hands
            ' them to ResolveLegendLabel and then reads them; no other branch uses them.
            Dim LabelType As Enums._CustomLabelType
            ' Stays True unless a reorder branch has nothing to move, or ShiftSelectedItems is
            ' handed Redraw and changes it. Unmatched buttons and the flag-only branch leave it
            ' True, so they still render.
            Dim Redraw As Boolean = True

            ' Clicks that arrive while the form is not yet loaded are ignored, and no render is
            ' started for them.
            If _isLoaded Then
                Dim Btn As Button
                ' The sender is cast to Button to read its Name. A sender that is not a Button
                ' throws InvalidCastException, and Nothing leads to a NullReferenceException on
                ' .Name.
                Dim ctrlName As String = CType(sender, Button).Name
                ' Cases are tested top to bottom and only the first one whose Name equals ctrlName
                ' runs. The Case expressions that call ResetButton(), GetButton6() and the like
                ' are evaluated while that test runs.
                Select Case ctrlName
                    Case ResetButton().Name
                        ' Each editor branch records a code for the clicked button in _ghostAction
                        ' before opening its dialog. The add, remove and reorder buttons leave the
                        ' previous code in place.
                        _ghostAction = 801
                        ' Opens the fill dialog for the slice fill, passing _pieChart.SliceFill
                        ' both as the value being edited and as the fill source argument.
                        AxisHelper.ShowFillDialog(StringTable.ReadString(313676), _pieChart.SliceFill, False, "", Enums._SourceType.Fills, _pieChart.SliceFill, _dialogMode, False)
                    Case SaveButton().Name
                        _ghostAction = 802
                        Dim Title As String = StringTable.ReadString(313727)
                        Dim Msg As String = ""
                        ' Edits the slice border's line and its line ends, with the slice fill
                        ' passed as the fills source.
                        AxisHelper.ShowLineFormDialog(StringTable.ReadString(313727), _pieChart.SliceBorder.Line, _pieChart.SliceBorder.LineAddEnds, False, "", Enums._SourceType.Fills, _pieChart.SliceFill, _dialogMode, False, 0)
                    Case BackButton().Name
                        _ghostAction = 803
                        Dim Title As String = StringTable.ReadString(313782)
                        Dim Msg As String = ""
                        ' Slice offsets and slice sizes go through the same EditValueGroups call,
                        ' told apart only by the last argument, 1 here and 2 in the next branch.
                        PlotRenderer3.EditValueGroups(Title, Msg, _pieChart.SliceOffset, _dialogMode, 1)
                    Case NextButton().Name
                        _ghostAction = 804
                        Dim Title As String = StringTable.ReadString(313837)
                        Dim Msg As String = ""
                        PlotRenderer3.EditValueGroups(Title, Msg, _pieChart.SliceSize, _dialogMode, 2)
                    Case Button042.Name
                        _ghostAction = 101
                        ' The EditTextLine branches mark themselves with codes 101 to 118. Each
                        ' edits one text item: Title1 or Title2 at index 0 to 3, an axis Label or
                        ' Ref.Label for axes 0 to 3, or the legend's Label or Label2. The two
                        ' leading integers change from item to item.
                        AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), _pieChart.Labs.Title1(2), _dialogMode)
                    Case Button06.Name
                        _ghostAction = 102
                        AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), _pieChart.Labs.Title2(2), _dialogMode)
                    Case Button052.Name
                        _ghostAction = 103
                        AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), _pieChart.Labs.Title1(3), _dialogMode)
                    Case Button03.Name
                        _ghostAction = 104
                        AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), _pieChart.Labs.Title2(3), _dialogMode)
                    Case Button143.Name
                        _ghostAction = 105
                        AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), _pieChart.Labs.Title1(0), _dialogMode)
                    Case Button123.Name
                        _ghostAction = 106
                        AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), _pieChart.Labs.Title2(0), _dialogMode)
                    Case Button103.Name
                        _ghostAction = 107
                        AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), _pieChart.Labs.Title1(1), _dialogMode)
                    Case Button8.Name
                        _ghostAction = 108
                        AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), _pieChart.Labs.Title2(1), _dialogMode)
                    Case Button02.Name
                        _ghostAction = 109
                        AxisHelper.EditTextLine(0, 2, StringTable.ReadString(47793), _pieChart.Axis(0).Label, _dialogMode)
                    Case Button122.Name
                        _ghostAction = 110
                        AxisHelper.EditTextLine(1, 2, StringTable.ReadString(47838), _pieChart.Axis(1).Label, _dialogMode)
                    Case Button012.Name
                        _ghostAction = 111
                        AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47885), _pieChart.Axis(2).Label, _dialogMode)
                    Case Button102.Name
                        _ghostAction = 112
                        AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47928), _pieChart.Axis(3).Label, _dialogMode)
                    Case Button07.Name
                        _ghostAction = 113
                        AxisHelper.EditTextLine(0, 13, StringTable.ReadString(47977), _pieChart.Axis(0).Ref.Label, _dialogMode)
                    Case Button14.Name
                        _ghostAction = 114
                        AxisHelper.EditTextLine(1, 13, StringTable.ReadString(48032), _pieChart.Axis(1).Ref.Label, _dialogMode)
                    Case Button22.Name
                        _ghostAction = 115
                        AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48089), _pieChart.Axis(2).Ref.Label, _dialogMode)
                    Case Button083.Name
                        _ghostAction = 116
                        AxisHelper.EditTextLine(3, 3, StringTable.ReadString(48142), _pieChart.Axis(3).Ref.Label, _dialogMode)
                    Case Button09.Name
                        _ghostAction = 117
                        AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), _pieChart.Legend.Label, _dialogMode)
                    Case Button1.Name
                        _ghostAction = 118
                        AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), _pieChart.Legend.Label2, _dialogMode)
                    ' The EditTextFormat branches use codes 1 to 18 and 34. Each edits the format
                    ' of the same kinds of text items as the EditTextLine branches.
                    Case Button032.Name
                        _ghostAction = 1
                        ' The button travels through the local Btn, which is typed as Button.
                        ' Whatever Btn holds after the call is cast back to ButtonNC and stored in
                        ' a button field. If Btn no longer holds a ButtonNC, DirectCast throws
                        ' InvalidCastException.
                        Btn = Button032
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title1(2), StringTable.ReadString(48287), _dialogMode)
                        Button032 = DirectCast(Btn, ButtonNC)
                    Case Button05.Name
                        _ghostAction = 2
                        Btn = Button05
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title2(2), StringTable.ReadString(48354), _dialogMode)
                        Button052 = DirectCast(Btn, ButtonNC)
                    Case Button062.Name
                        _ghostAction = 3
                        Btn = Button062
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title1(3), StringTable.ReadString(48421), _dialogMode)
                        Button062 = DirectCast(Btn, ButtonNC)
                    Case Button04.Name
                        _ghostAction = 4
                        Btn = Button04
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title2(3), StringTable.ReadString(48494), _dialogMode)
                        Button042 = DirectCast(Btn, ButtonNC)
                    Case Button152.Name
                        _ghostAction = 5
                        Btn = Button152
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title1(0), StringTable.ReadString(48567), _dialogMode)
                        Button152 = DirectCast(Btn, ButtonNC)
                    Case Button133.Name
                        _ghostAction = 6
                        Btn = Button133
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title2(0), StringTable.ReadString(48636), _dialogMode)
                        Button132 = DirectCast(Btn, ButtonNC)
                    Case Button11.Name
                        _ghostAction = 7
                        Btn = Button11
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title1(1), StringTable.ReadString(48705), _dialogMode)
                        Button113 = DirectCast(Btn, ButtonNC)
                    Case Button9.Name
                        _ghostAction = 8
                        Btn = Button9
                        AxisHelper.EditTextFormat(Btn, _pieChart.Labs.Title2(1), StringTable.ReadString(48776), _dialogMode)
                        Button9 = DirectCast(Btn, ButtonNC)
                    Case Button022.Name
                        _ghostAction = 9
                        Btn = Button022
                        AxisHelper.EditTextFormat(Btn, _pieChart.Legend.Label, StringTable.ReadString(48847), _dialogMode)
                        Button022 = DirectCast(Btn, ButtonNC)
                    Case Button2.Name
                        _ghostAction = 34
                        Btn = Button2
                        AxisHelper.EditTextFormat(Btn, _pieChart.Legend.Label2, StringTable.ReadString(48910), _dialogMode)
                        Button2 = DirectCast(Btn, ButtonNC)
                    Case Button13.Name
                        _ghostAction = 10
                        Btn = Button13
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(0).Ref.Label, StringTable.ReadString(48973), _dialogMode)
                        Button133 = DirectCast(Btn, ButtonNC)
                    Case Button15.Name
                        _ghostAction = 11
                        Btn = Button15
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(1).Ref.Label, StringTable.ReadString(49048), _dialogMode)
                        Button1 = DirectCast(Btn, ButtonNC)
                    Case Button3.Name
                        _ghostAction = 12
                        Btn = Button3
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(2).Ref.Label, StringTable.ReadString(49125), _dialogMode)
                        Button3 = DirectCast(Btn, ButtonNC)
                    Case Button142.Name
                        _ghostAction = 13
                        Btn = Button142
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(3).Ref.Label, StringTable.ReadString(49198), _dialogMode)
                        Button143 = DirectCast(Btn, ButtonNC)
                    Case Button072.Name
                        _ghostAction = 14
                        Btn = Button072
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(0).Label, StringTable.ReadString(49277), _dialogMode)
                        Button07 = DirectCast(Btn, ButtonNC)
                    Case Button132.Name
                        _ghostAction = 15
                        Btn = Button132
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(1).Label, StringTable.ReadString(49352), _dialogMode)
                        Button13 = DirectCast(Btn, ButtonNC)
                    Case Button08.Name
                        _ghostAction = 16
                        Btn = Button08
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(2).Label, StringTable.ReadString(49429), _dialogMode)
                        Button082 = DirectCast(Btn, ButtonNC)
                    Case Button112.Name
                        _ghostAction = 17
                        Btn = Button112
                        AxisHelper.EditTextFormat(Btn, _pieChart.Axis(3).Label, StringTable.ReadString(49502), _dialogMode)
                        Button11 = DirectCast(Btn, ButtonNC)
                    Case ButtonFive.Name
                        _ghostAction = 18
                        ' Unlike the branches around it, this one passes the ButtonFive field
                        ' itself rather than going through Btn, so nothing is written back
                        ' afterwards.
                        AxisHelper.EditTextFormat(ButtonFive, _pieChart.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), _dialogMode)
                    Case ButtonSlot52.Name
                        _ghostAction = 818
                        Btn = ButtonSlot52
                        ' These three branches edit slot 0 of the three pie label sets (Out,
                        ' Values, Percents) with codes 818 to 820. The branch for the selected
                        ' label further down edits the other slots.
                        AxisHelper.EditPieLabel(Btn, _pieChart.LegendLabelsOut.GLab(0).TxT, StringTable.ReadString(313888), _dialogMode)
                        ButtonSlot52 = DirectCast(Btn, ButtonNC)
                    Case Button48.Name
                        _ghostAction = 819
                        Btn = Button48
                        AxisHelper.EditPieLabel(Btn, _pieChart.LegendLabelsValues.GLab(0).TxT, StringTable.ReadString(313955), _dialogMode)
                        Button49 = DirectCast(Btn, ButtonNC)
                    Case Button72.Name
                        _ghostAction = 820
                        Btn = Button72
                        AxisHelper.EditPieLabel(Btn, _pieChart.LegendLabelsPercents.GLab(0).TxT, StringTable.ReadString(298149), _dialogMode)
                        Button73 = DirectCast(Btn, ButtonNC)
                    Case ButtonSeven.Name
                        _ghostAction = 19
                        ' Edits the text of group label slot 0 directly. ButtonSix below works on
                        ' whichever group is selected in the list.
                        AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), _pieChart.Legend.GroupLabels(0).TxT, _dialogMode)
                    Case ButtonSix.Name
                        _ghostAction = 20
                        ' GroupOrder maps a list position to a group number. For example,
                        ' SelectedIndex 2 reads GroupOrder(3); if that holds 5, the code edits
                        ' GroupLabels(5) and puts 5 into the dialog caption. With no selection
                        ' (-1) it reads GroupOrder(0).
                        Dim GroupPos As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & GroupPos.ToString() & StringTable.ReadString(49740), _pieChart.Legend.GroupLabels(GroupPos).TxT, _dialogMode)
                    Case ButtonMain.Name
                        _ghostAction = 21
                        Dim GroupPos As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        Btn = ButtonMain
                        AxisHelper.EditTextFormat(Btn, _pieChart.Legend.GroupLabels(GroupPos).TxT, StringTable.ReadString(49713) & GroupPos.ToString() & StringTable.ReadString(49767), _dialogMode)
                        ButtonMain = DirectCast(Btn, ButtonNC)
                    Case GetButton6().Name
                        _ghostAction = 821
                        ' The selected row, made 1-based, is resolved into a label set (LabelType)
                        ' and a slot inside it (TPos). The Select below then edits GLab(TPos) of
                        ' the Out, Values or Percents set.
                        Dim LabelIndex As Integer = GetCheckedList18().SelectedIndex + 1
                        ResolveLegendLabel(LabelIndex, LabelType, TPos)
                        Select Case LabelType
                            Case Enums._CustomLabelType.Label
                                Btn = GetButton6()
                                AxisHelper.EditPieLabel(Btn, _pieChart.LegendLabelsOut.GLab(TPos).TxT, StringTable.ReadString(314022) & TPos.ToString() & StringTable.ReadString(49767), _dialogMode)
                                Button72 = DirectCast(Btn, ButtonNC)
                            Case Enums._CustomLabelType.Value
                                Btn = GetButton6()
                                AxisHelper.EditPieLabel(Btn, _pieChart.LegendLabelsValues.GLab(TPos).TxT, StringTable.ReadString(314022) & TPos.ToString() & StringTable.ReadString(314035), _dialogMode)
                                Button72 = DirectCast(Btn, ButtonNC)
                            Case Enums._CustomLabelType.Percent
                                Btn = GetButton6()
                                AxisHelper.EditPieLabel(Btn, _pieChart.LegendLabelsPercents.GLab(TPos).TxT, StringTable.ReadString(314022) & TPos.ToString() & StringTable.ReadString(314092), _dialogMode)
                                Button72 = DirectCast(Btn, ButtonNC)
                            ' A LabelType outside the three known kinds opens nothing, but the
                            ' chart is still redrawn because Redraw stays True.
                            Case Else
                        End Select
                    Case ButtonNC32.Name
                        _ghostAction = 35
                        ' ButtonNC32 and ButtonNC30 edit the Title of the selected group, not its
                        ' TxT, using the same GroupOrder lookup as ButtonSix.
                        Dim GroupPos As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        Btn = ButtonNC32
                        AxisHelper.EditTextFormat(Btn, _pieChart.Legend.GroupLabels(GroupPos).Title, StringTable.ReadString(50322), _dialogMode)
                        ButtonNC33 = DirectCast(Btn, ButtonNC)
                    Case ButtonNC30.Name
                        _ghostAction = 36
                        Dim GroupPos As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & GroupPos.ToString() & StringTable.ReadString(50403), _pieChart.Legend.GroupLabels(GroupPos).Title, _dialogMode)
                    Case Button113.Name
                        _ghostAction = 201
                        Btn = Button113
                        ' The tickmark branches use codes 201 to 208, with one branch each for the
                        ' major and minor ticks of axes 0 to 3. The integer after the caption is 0
                        ' for axes 0 and 1 and 1 for axes 2 and 3.
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(0).Line, _pieChart.Axis(0).TickMajor, StringTable.ReadString(50646), 0, _dialogMode)
                        Button112 = DirectCast(Btn, ButtonNC)
                    Case Button12.Name
                        _ghostAction = 202
                        Btn = Button12
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(0).Line, _pieChart.Axis(0).TickMinor, StringTable.ReadString(50695), 0, _dialogMode)
                        Button122 = DirectCast(Btn, ButtonNC)
                    Case Button5.Name
                        _ghostAction = 203
                        Btn = Button5
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(1).Line, _pieChart.Axis(1).TickMajor, StringTable.ReadString(50744), 0, _dialogMode)
                        Button5 = DirectCast(Btn, ButtonNC)
                    Case Button4.Name
                        _ghostAction = 204
                        Btn = Button4
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(1).Line, _pieChart.Axis(1).TickMinor, StringTable.ReadString(50795), 0, _dialogMode)
                        Button4 = DirectCast(Btn, ButtonNC)
                    Case Button10.Name
                        _ghostAction = 205
                        Btn = Button10
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(2).Line, _pieChart.Axis(2).TickMajor, StringTable.ReadString(50846), 1, _dialogMode)
                        Button10 = DirectCast(Btn, ButtonNC)
                    Case Button093.Name
                        _ghostAction = 206
                        Btn = Button093
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(2).Line, _pieChart.Axis(2).TickMinor, StringTable.ReadString(50893), 1, _dialogMode)
                        Button09 = DirectCast(Btn, ButtonNC)
                    Case Button7.Name
                        _ghostAction = 207
                        Btn = Button7
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(3).Line, _pieChart.Axis(3).TickMajor, StringTable.ReadString(50940), 1, _dialogMode)
                        Button7 = DirectCast(Btn, ButtonNC)
                    Case Button62.Name
                        _ghostAction = 208
                        Btn = Button62
                        AxisHelper.EditTickmarks(0, Btn, _pieChart.Axis(3).Line, _pieChart.Axis(3).TickMinor, StringTable.ReadString(50993), 1, _dialogMode)
                        Button6 = DirectCast(Btn, ButtonNC)
                    ' Two button names share each grid branch. This one edits axes 2 and 3 with
                    ' their paired major and minor flags, and the next one edits axes 0 and 1.
                    Case ButtonNC82.Name, Button01.Name
                        'Horizontal and Vertical Axis Value Position
                        _ghostAction = 217
                        AxisHelper.EditAxisGrids(_pieChart.Axis(2), _pieChart.Axis(3), _majorAxis23Flag, _minorAxis23Flag, StringTable.ReadString(51398), _dialogMode, False)
                    Case ButtonNC84.Name, Button02.Name
                        _ghostAction = 218
                        AxisHelper.EditAxisGrids(_pieChart.Axis(0), _pieChart.Axis(1), _majorAxis01Flag, _minorAxis01Flag, StringTable.ReadString(51463), _dialogMode, False)
                    Case ButtonNC90.Name
                        _ghostAction = 219
                        ' ButtonNC90 and ButtonNC88 open the same dialog on _pieChart.Meta with
                        ' the same caption; only their _ghostAction codes (219 and 220) differ.
                        PlotFormFactory.ShowAxisExtendDialog(_pieChart.Meta, StringTable.ReadString(51528), _dialogMode)
                    Case ButtonNC88.Name
                        _ghostAction = 220
                        PlotFormFactory.ShowAxisExtendDialog(_pieChart.Meta, StringTable.ReadString(51528), _dialogMode)
                    Case ButtonThree.Name
                        _ghostAction = 321
                        ' Edits the comment selected in its list. With no selection, SelectedIndex
                        ' + 1 is 0 and Comments(0) is the one edited.
                        AxisHelper.EditTextFormat(ButtonThree, _pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1), StringTable.ReadString(51897), _dialogMode)
                    Case BtnValueFormat.Name
                        _ghostAction = 322
                        ' The value and percent label sets each keep their own LabelFormat, edited
                        ' through the same number format dialog.
                        AxisHelper.EditNumberFormat(StringTable.ReadString(314153), _pieChart.LegendLabelsValues.LabelFormat, _dialogMode)
                    Case BtnPercentFormat.Name
                        _ghostAction = 323
                        AxisHelper.EditNumberFormat(StringTable.ReadString(314190), _pieChart.LegendLabelsPercents.LabelFormat, _dialogMode)
                    Case ButtonOne.Name
                        ' Appends a line. ReDim Preserve takes an upper bound, so when NumLines
                        ' goes from 2 to 3 the array keeps indexes 0 to 2 and gains Line(3).
                        _pieChart.NumLines = _pieChart.NumLines + 1
                        ReDim Preserve _pieChart.Line(_pieChart.NumLines)
                        With _pieChart.Line(_pieChart.NumLines)
                            .Active = 1
                            ' The new line starts out spanning axis 2's reference range in X and
                            ' axis 0's reference range in Y, with each end stored as a string.
                            .X12 = CStr(_pieChart.Axis(2).Ref.Minimum)
                            .X22 = CStr(_pieChart.Axis(2).Ref.Maximum)
                            .Y12 = CStr(_pieChart.Axis(0).Ref.Minimum)
                            .Y22 = CStr(_pieChart.Axis(0).Ref.Maximum)
                            ' Its style is a clone of the line before it (for example Line(2) when
                            ' Line(3) is added), so an earlier line must exist to copy from.
                            .Line = CType(_pieChart.Line(_pieChart.NumLines - 1).Line.Clone(), LegendStructures.LineGroupsStructure)
                        End With
                        ' The legend value labels are cloned first, because the ReDim below has no
                        ' Preserve and clears ValueLabels2.
                        Dim OldNumVLab As Integer = _pieChart.Legend.NumVLab
                        Dim OldVLab(OldNumVLab) As LegendStructures.LegendGroupType
                        For I As Integer = 0 To _pieChart.Legend.NumVLab
                            OldVLab(I) = CType(_pieChart.Legend.ValueLabels2(I).Clone(), LegendStructures.LegendGroupType)
                        Next
                        ' ValueLabels2 holds the labels for the lines first and then those for the
                        ' extra lines, so its upper bound becomes NumLines + NumExtraLines.
                        _pieChart.Legend.NumVLab = _pieChart.NumLines + _pieChart.NumExtraLines
                        ReDim _pieChart.Legend.ValueLabels2(_pieChart.Legend.NumVLab)
                        Dim Nloop As Integer = 0
                        ' Old labels below NumLines are copied across, and slot NumLines gets a
                        ' fresh label from ConfigureLegendGroup. Example: NumLines goes from 2 to
                        ' 3 with 2 extra lines, so old labels 0–2 are kept and label 3 is new.
                        For I As Integer = 0 To _pieChart.NumLines
                            If I < _pieChart.NumLines Then
                                _pieChart.Legend.ValueLabels2(I) = CType(OldVLab(I).Clone(), LegendStructures.LegendGroupType)
                            Else
                                PlotRenderer3.ConfigureLegendGroup(3, _pieChart.NumLines, _pieChart.Legend.ValueLabels2(I))
                            End If
                            Nloop = Nloop + 1
                        Next
                        ' Each extra-line label moves up by one to make room. In the same example,
                        ' new 4 takes old 3 and new 5 takes old 4.
                        For I As Integer = 1 To _pieChart.NumExtraLines
                            _pieChart.Legend.ValueLabels2(I + _pieChart.NumLines) = CType(OldVLab(I + _pieChart.NumLines - 1).Clone(), LegendStructures.LegendGroupType)
                        Next
                        ' NumLines - 1 is the 0-based list position of the new line, which has
                        ' 1-based index NumLines.
                        FillLineItems(_pieChart.NumLines - 1)
                    Case Button07.Name
                        Dim LineIndex As Integer = GetCheckedListBox16().SelectedIndex + 1
                        ' The selected line is removed from both Line and ValueLabels2 so the two
                        ' stay aligned. The check needs more than one line and a selection, since
                        ' no selection gives LineIndex 0.
                        If _pieChart.NumLines > 1 And LineIndex >= 1 Then
                            PlotFormFactory.RemoveArrayItem(_pieChart.NumLines, LineIndex, _pieChart.Line)
                            PlotFormFactory.RemoveArrayItem(_pieChart.Legend.NumVLab, LineIndex, _pieChart.Legend.ValueLabels2)
                            FillLineItems(_pieChart.NumLines - 1)
                        End If
                    Case ButtonTwo.Name
                        ' Appends a comment by cloning the last one. For example, going from 3 to
                        ' 4 comments, Comments(4) copies Comments(3) and its text ends with 4.
                        _pieChart.Labs.NumComments = _pieChart.Labs.NumComments + 1
                        ReDim Preserve _pieChart.Labs.Comments(_pieChart.Labs.NumComments)
                        _pieChart.Labs.Comments(_pieChart.Labs.NumComments) = CType(_pieChart.Labs.Comments(_pieChart.Labs.NumComments - 1).Clone(), LegendStructures.TextLineStructure)
                        With _pieChart.Labs.Comments(_pieChart.Labs.NumComments)
                            .Active = 1
                            ' Shift, rotation and location are reset only at the entry for the
                            ' comment's own LayType. Entries for other layout types keep the
                            ' cloned values.
                            .ShiftV(.LayType) = 0
                            .ShiftH(.LayType) = 0
                            .Rotation(.LayType) = 0
                            .LocationV(.LayType) = ""
                            .LocationH(.LayType) = ""
                            .Text = StringTable.ReadString(54920) & _pieChart.Labs.NumComments.ToString()
                        End With
                        FillCommentItems(_pieChart.Labs.NumComments - 1)
                    Case Button09.Name
                        Dim CommentIndex As Integer = GetCheckedListBox20().SelectedIndex + 1
                        ' At least one comment always remains. Without a selection, CommentIndex
                        ' is 0 and nothing is removed.
                        If _pieChart.Labs.NumComments > 1 And CommentIndex >= 1 Then
                            PlotFormFactory.RemoveArrayItem(_pieChart.Labs.NumComments, CommentIndex, _pieChart.Labs.Comments)
                            FillCommentItems(CommentIndex - 1)
                        End If
                    Case ButtonFour.Name
                        ' Adding a symbol raises NumGroups and NumRefs together and grows Group,
                        ' Value and Ref to match. The new Value slot is left at its default, and
                        ' the new Group is a clone of the one before it.
                        Dim SymbolIndex As Integer = GetCheckedListBox18().SelectedIndex + 1
                        _pieChart.ExtraSymbols.NumGroups = _pieChart.ExtraSymbols.NumGroups + 1
                        _pieChart.ExtraSymbols.NumRefs = _pieChart.ExtraSymbols.NumRefs + 1
                        ReDim Preserve _pieChart.ExtraSymbols.Group(_pieChart.ExtraSymbols.NumGroups)
                        ReDim Preserve _pieChart.ExtraSymbols.Value(_pieChart.ExtraSymbols.NumGroups)
                        ReDim Preserve _pieChart.ExtraSymbols.Ref(_pieChart.ExtraSymbols.NumRefs)
                        _pieChart.ExtraSymbols.Group(_pieChart.ExtraSymbols.NumGroups) = CType(_pieChart.ExtraSymbols.Group(_pieChart.ExtraSymbols.NumGroups - 1).Clone(), LegendStructures.SymbolStructure)
                        With _pieChart.ExtraSymbols.Ref(_pieChart.ExtraSymbols.NumRefs)
                            .Active = 1
                            .LocationX = ""
                            .LocationY = ""
                        End With
                        ' The legend's symbol label count is kept equal to NumRefs, and the new
                        ' legend label is built by ConfigureLegendGroup with kind 4.
                        _pieChart.Legend.NumSLab = _pieChart.ExtraSymbols.NumRefs
                        ReDim Preserve _pieChart.Legend.SymbolLabels(_pieChart.ExtraSymbols.NumRefs)
                        PlotRenderer3.ConfigureLegendGroup(4, _pieChart.ExtraSymbols.NumRefs, _pieChart.Legend.SymbolLabels(_pieChart.ExtraSymbols.NumRefs))
                        FillExtraSymbolItems(SymbolIndex)
                    Case Button08.Name
                        Dim SymbolIndex As Integer = GetCheckedListBox18().SelectedIndex + 1
                        Dim NumGroups As Integer = _pieChart.ExtraSymbols.NumGroups
                        Dim NewIndex As Integer = SymbolIndex
                        ' Clamps the list position to reselect so it stays in range after removal.
                        ' For example, with 4 groups and the 4th selected, NewIndex becomes 3.
                        If NewIndex > NumGroups - 1 Then NewIndex = NumGroups - 1
                        If NumGroups > 1 And SymbolIndex >= 1 Then
                            ' NumSLab is synced to NumRefs before removal, so Ref and SymbolLabels
                            ' are trimmed from equal counts.
                            _pieChart.Legend.NumSLab = _pieChart.ExtraSymbols.NumRefs
                            PlotFormFactory.RemoveArrayItem(_pieChart.ExtraSymbols.NumGroups, SymbolIndex, _pieChart.ExtraSymbols.Group)
                            PlotFormFactory.RemoveArrayItem(_pieChart.ExtraSymbols.NumRefs, SymbolIndex, _pieChart.ExtraSymbols.Ref)
                            ' Value is trimmed using the local NumGroups, which was read before
                            ' the first RemoveArrayItem call.
                            PlotFormFactory.RemoveArrayItem(NumGroups, SymbolIndex, _pieChart.ExtraSymbols.Value)
                            PlotFormFactory.RemoveArrayItem(_pieChart.Legend.NumSLab, SymbolIndex, _pieChart.Legend.SymbolLabels)
                            FillExtraSymbolItems(NewIndex)
                        End If
                    Case Button04.Name
                        Dim GroupIndex As Integer = GetCheckedListBox12().SelectedIndex + 1
                        ' Moves the selected group up. GroupIndex 0 means no selection and 1 means
                        ' the group is already first; in both cases nothing changes and nothing is
                        ' redrawn.
                        Select Case GroupIndex
                            Case 0, 1
                                Redraw = False
                            Case Else
                                ' For example, SelectedIndex 2 gives GroupIndex 3, which swaps
                                ' GroupOrder(3) with GroupOrder(2). The list is then refilled at
                                ' position 1, the 0-based spot the group moved to.
                                SpecialFunctions.SwapValues(_pieChart.Legend.GroupOrder(GroupIndex), _pieChart.Legend.GroupOrder(GroupIndex - 1))
                                FillGroupLabelItems(GroupIndex - 2)
                        End Select
                    Case Button03.Name
                        Dim NumSyms As Integer = _pieChart.NumSyms
                        Dim GroupIndex As Integer = GetCheckedListBox12().SelectedIndex + 1
                        ' Moves the selected group down. At NumSyms it is already the last and
                        ' 0 means no selection; neither changes the order or redraws.
                        Select Case GroupIndex
                            Case 0, NumSyms
                                Redraw = False
                            Case Else
                                ' For example, GroupIndex 2 swaps with 3, and the list is refilled
                                ' at 2, the 0-based spot for position 3.
                                SpecialFunctions.SwapValues(_pieChart.Legend.GroupOrder(GroupIndex), _pieChart.Legend.GroupOrder(GroupIndex + 1))
                                FillGroupLabelItems(GroupIndex)
                        End Select
                    Case Button06.Name
                        ' These branches hand the list, the order array, its count and Redraw to
                        ' ShiftSelectedItems. The leading number selects the kind of move: 0 or 1
                        ' for the legend entry order, and 0 to 3 for the chart's Order.
                        PlotRenderer3.ShiftSelectedItems(0, _pieChart.Legend.NumEntryOrder, _pieChart.Legend.EntryOrder, ListBox01, Redraw)
                    Case Button05.Name
                        PlotRenderer3.ShiftSelectedItems(1, _pieChart.Legend.NumEntryOrder, _pieChart.Legend.EntryOrder, ListBox01, Redraw)
                    Case Button11.Name
                        PlotRenderer3.ShiftSelectedItems(0, _pieChart.NumOrder, _pieChart.Order, ListBox02, Redraw)
                    Case Button10.Name
                        PlotRenderer3.ShiftSelectedItems(1, _pieChart.NumOrder, _pieChart.Order, ListBox02, Redraw)
                    Case Button13.Name
                        PlotRenderer3.ShiftSelectedItems(2, _pieChart.NumOrder, _pieChart.Order, ListBox02, Redraw)
                    Case Button12.Name
                        PlotRenderer3.ShiftSelectedItems(3, _pieChart.NumOrder, _pieChart.Order, ListBox02, Redraw)
                    Case ButtonFirst.Name
                        ' Only raises the flag; no dialog opens and _ghostAction keeps its last
                        ' value, but the chart still redraws.
                        _exYRangeChanged = 1
                    Case Else
                        ' An unmatched button clears _ghostAction but still causes a redraw,
                        ' because Redraw is still True.
                        _ghostAction = 0
                End Select
                ' The render starts only after the chosen branch has finished, so it always works
                ' from the updated _pieChart.
                If Redraw Then StartBackgroundRender()
            End If
        End Sub

    End Class
End Namespace
