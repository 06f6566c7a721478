' Routes every button click on the rose plot form to one editing action, identified by comparing
' the sender's Name with each button's Name. Text, number, symbol, line, fill and tickmark edits
' go through AxisHelper and change parts of _rosePlot in place. Add, delete and reorder branches
' resize or rearrange the plot's line, comment, extra-symbol and legend arrays, then refill the
' matching lists. Each editor branch records a numeric code in _ghostAction before opening its
' editor. Unless ok has been cleared, StartPlotWorker runs last, after the branch's own calls have
' returned.
Imports Reporting

Namespace ZENDEZO
  Partial Public NotInheritable Class RosePlotFrm
    Inherits Form

    ''' <summary>
    ''' Handles clicks from every button on the form. The button is matched by its Name, a code is
    ''' stored in _ghostAction, and the matching editor is opened. The plot is redrawn at the
    ''' end unless a branch clears ok.
    ''' </summary>
    Private Sub HandleRoseButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ' Starts True so that any branch, including an unmatched name, ends in a redraw. Only the
      ' move-up and move-down group branches clear it directly, and it is also handed to
      ' ShiftSelectedItems in the four order branches.
      Dim ok As Boolean = True

      ' While _handlersActive is False the click changes nothing: no _ghostAction code, no edit
      ' and no redraw.
      If Not _handlersActive Then Exit Sub
      Dim editButton As Button
      ' DirectCast throws InvalidCastException if the sender is not a Button. Select Case takes
      ' the first Case whose Name equals this string, so a name matched by two Cases always goes
      ' to the earlier one.
      Dim Btn As String = DirectCast(sender, Button).Name

      Select Case Btn

        ' Each branch stores its own _ghostAction value; no two shown branches share one,
        ' and only Case Else stores 0. Codes 101-108 and 117-118 go with the plain text editor for
        ' the same titles and labels that codes 1-9 and 34 edit through a button.
        Case ButtonSlot080.Name : _ghostAction = 101 : AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), _rosePlot.Labs.Title1(2), _drawOrderCount)
        ' The first two EditTextLine arguments follow the target: Title index 2 passes 2,0, index
        ' 3 passes 3,0, index 0 passes 0,1, index 1 passes 1,1, and legend text passes 2,3.
        Case ButtonSlot084.Name : _ghostAction = 102 : AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), _rosePlot.Labs.Title2(2), _drawOrderCount)
        Case ButtonSlot082.Name : _ghostAction = 103 : AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), _rosePlot.Labs.Title1(3), _drawOrderCount)
        Case ButtonSlot078.Name : _ghostAction = 104 : AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), _rosePlot.Labs.Title2(3), _drawOrderCount)
        Case ButtonNC4.Name : _ghostAction = 105 : AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), _rosePlot.Labs.Title1(0), _drawOrderCount)
        Case ButtonNC2.Name : _ghostAction = 106 : AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), _rosePlot.Labs.Title2(0), _drawOrderCount)
        Case ButtonSlot104.Name : _ghostAction = 107 : AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), _rosePlot.Labs.Title1(1), _drawOrderCount)
        Case ButtonSlot098.Name : _ghostAction = 108 : AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), _rosePlot.Labs.Title2(1), _drawOrderCount)
        Case ButtonSlot086.Name : _ghostAction = 117 : AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), _rosePlot.Legend.Label, _drawOrderCount)
        Case Button92.Name : _ghostAction = 118 : AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), _rosePlot.Legend.Label2, _drawOrderCount)
        ' Format branches pass the local editButton to EditTextFormat, then cast it to
        ' RenlevoControls.ButtonNC and store it in the form field named at the end of the line
        ' (ButtonSlot027 here). The cast throws if editButton does not hold a ButtonNC.
        Case ButtonSlot026.Name : _ghostAction = 1 : editButton = ButtonSlot026 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title1(2), StringTable.ReadString(48287), _drawOrderCount) : ButtonSlot027 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot034.Name : _ghostAction = 2 : editButton = ButtonSlot034 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title2(2), StringTable.ReadString(48354), _drawOrderCount) : ButtonSlot035 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot050.Name : _ghostAction = 3 : editButton = ButtonSlot050 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title1(3), StringTable.ReadString(48421), _drawOrderCount) : ButtonSlot051 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot032.Name : _ghostAction = 4 : editButton = ButtonSlot032 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title2(3), StringTable.ReadString(48494), _drawOrderCount) : ButtonSlot033 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonNC5.Name : _ghostAction = 5 : editButton = ButtonNC5 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title1(0), StringTable.ReadString(48567), _drawOrderCount) : ButtonNC5 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonNC3.Name : _ghostAction = 6 : editButton = ButtonNC3 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title2(0), StringTable.ReadString(48636), _drawOrderCount) : ButtonNC3 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot108.Name : _ghostAction = 7 : editButton = ButtonSlot108 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title1(1), StringTable.ReadString(48705), _drawOrderCount) : ButtonNC1 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot102.Name : _ghostAction = 8 : editButton = ButtonSlot102 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Title2(1), StringTable.ReadString(48776), _drawOrderCount) : ButtonSlot103 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot024.Name : _ghostAction = 9 : editButton = ButtonSlot024 : AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.Label, StringTable.ReadString(48847), _drawOrderCount) : ButtonSlot025 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case Button96.Name : _ghostAction = 34 : editButton = Button96 : AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.Label2, StringTable.ReadString(48910), _drawOrderCount) : Button97 = DirectCast(editButton, RenlevoControls.ButtonNC)
        ' Index 0 of GroupLabels, TextLabels, ValueLabels2 and SymbolLabels is edited by its own
        ' buttons, while the selected-item branches below read an index from a list.
        Case Button05.Name : _ghostAction = 18 : editButton = Button05 : AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), _drawOrderCount) : Button05 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case Button07.Name : _ghostAction = 19 : AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), _rosePlot.Legend.GroupLabels(0).TxT, _drawOrderCount)
        Case Button06.Name
          _ghostAction = 20
          ' List rows are zero-based, but GroupOrder is read from SelectedIndex + 1. Row 2
          ' therefore reads GroupOrder(3), and that value, not the row, chooses the GroupLabels
          ' entry and the number shown in the prompt.
          Dim groupIndex As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
          ' The prompt joins two string-table pieces around the group number.
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & groupIndex.ToString & StringTable.ReadString(49740), _rosePlot.Legend.GroupLabels(groupIndex).TxT, _drawOrderCount)
        Case FirstButton.Name
          _ghostAction = 21
          Dim groupIndex As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
          editButton = FirstButton
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.GroupLabels(groupIndex).TxT, StringTable.ReadString(49713) & groupIndex.ToString & StringTable.ReadString(49767), _drawOrderCount)
          FirstButton = DirectCast(editButton, RenlevoControls.ButtonNC)
        ' _statusText is placed inside the prompt, so the same string-table pieces produce
        ' different titles as it changes.
        Case ButtonSlot28.Name : _ghostAction = 22 : editButton = ButtonSlot28 : AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.TextLabels(0).TxT, StringTable.ReadString(49824) & _statusText & StringTable.ReadString(49767), _drawOrderCount) : ButtonSlot28 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot07.Name
          _ghostAction = 23
          ' _groupIds maps a CheckedListBox1 row to a TextLabels index with the same +1 offset.
          ' _textItems(textIndex) then supplies the item's display text for the prompt.
          Dim textIndex As Integer = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
          editButton = ButtonSlot07
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.TextLabels(textIndex).TxT, StringTable.ReadString(49824) & _statusText & StringTable.ReadString(49839) & _textItems(textIndex) & StringTable.ReadString(49844), _drawOrderCount)
          ButtonSlot07 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot27.Name : _ghostAction = 24 : AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49824) & _statusText & StringTable.ReadString(49740), _rosePlot.Legend.TextLabels(0).TxT, _drawOrderCount)
        Case ButtonSlot05.Name
          _ghostAction = 25
          Dim textIndex As Integer = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49824) & _statusText & StringTable.ReadString(49839) & _textItems(textIndex) & StringTable.ReadString(49903), _rosePlot.Legend.TextLabels(textIndex).TxT, _drawOrderCount)
        Case PrintButton2.Name : _ghostAction = 26 : editButton = PrintButton2 : AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), _drawOrderCount) : PrintButton = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonNC6().Name
          _ghostAction = 27
          ' _indexesC maps a CheckedListBox2 row to the ValueLabels2 index. The same index is
          ' shown as a number in the prompt.
          Dim lineIndex As Integer = _indexesC(CheckedListBox2().SelectedIndex + 1)
          editButton = ButtonNC6()
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.ValueLabels2(lineIndex).TxT, StringTable.ReadString(50023) & lineIndex.ToString & StringTable.ReadString(49767), _drawOrderCount)
          ButtonNC6 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case SaveButton.Name : _ghostAction = 28 : AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), _rosePlot.Legend.ValueLabels2(0).TxT, _drawOrderCount)
        Case ButtonNC5().Name
          _ghostAction = 29
          Dim lineIndex As Integer = _indexesC(CheckedListBox2().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & lineIndex.ToString & StringTable.ReadString(49740), _rosePlot.Legend.ValueLabels2(lineIndex).TxT, _drawOrderCount)
        Case ButtonNC2().Name : _ghostAction = 30 : editButton = ButtonNC2() : AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), _drawOrderCount) : ButtonNC2 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot52.Name
          _ghostAction = 31
          ' _indexesB maps a CheckedListBox1 row to the SymbolLabels index, as _indexesC does for
          ' value labels.
          Dim symbolIndex As Integer = _indexesB(CheckedListBox1().SelectedIndex + 1)
          editButton = ButtonSlot52
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.SymbolLabels(symbolIndex).TxT, StringTable.ReadString(50216) & symbolIndex.ToString & StringTable.ReadString(49767), _drawOrderCount)
          ButtonSlot52 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonNC1().Name : _ghostAction = 32 : AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), _rosePlot.Legend.SymbolLabels(0).TxT, _drawOrderCount)
        Case ButtonSlot50.Name
          _ghostAction = 33
          Dim symbolIndex As Integer = _indexesB(CheckedListBox1().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & symbolIndex.ToString & StringTable.ReadString(49740), _rosePlot.Legend.SymbolLabels(symbolIndex).TxT, _drawOrderCount)
        Case Button2.Name
          _ghostAction = 35
          Dim groupIndex As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
          editButton = Button2
          ' Codes 35 to 42 edit the Title of the selected group, text, value or symbol label,
          ' while 18 to 33 edit its TxT.
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.GroupLabels(groupIndex).Title, StringTable.ReadString(50322), _drawOrderCount)
          Button2 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case Button12.Name
          _ghostAction = 36
          Dim groupIndex As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & groupIndex.ToString & StringTable.ReadString(50403), _rosePlot.Legend.GroupLabels(groupIndex).Title, _drawOrderCount)
        Case Button5.Name
          _ghostAction = 37
          Dim textIndex As Integer = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
          editButton = Button5
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.TextLabels(textIndex).Title, StringTable.ReadString(50430), _drawOrderCount)
          Button52 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case Button4.Name
          _ghostAction = 38
          Dim textIndex As Integer = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49824) & _statusText & StringTable.ReadString(50523) & textIndex.ToString & StringTable.ReadString(50403), _rosePlot.Legend.TextLabels(textIndex).Title, _drawOrderCount)
        Case ButtonNC4().Name
          _ghostAction = 39
          Dim lineIndex As Integer = _indexesC(CheckedListBox2().SelectedIndex + 1)
          editButton = ButtonNC4()
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.ValueLabels2(lineIndex).Title, StringTable.ReadString(50526), _drawOrderCount)
          ButtonNC4 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonNC3().Name
          _ghostAction = 40
          Dim lineIndex As Integer = _indexesC(CheckedListBox2().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & lineIndex.ToString & StringTable.ReadString(50403), _rosePlot.Legend.ValueLabels2(lineIndex).Title, _drawOrderCount)
        Case ButtonSlot37.Name
          _ghostAction = 41
          Dim symbolIndex As Integer = _indexesB(CheckedListBox1().SelectedIndex + 1)
          editButton = ButtonNC4()
          AxisHelper.EditTextFormat(editButton, _rosePlot.Legend.SymbolLabels(symbolIndex).Title, StringTable.ReadString(50526), _drawOrderCount)
          ButtonNC4 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case ButtonSlot36.Name
          _ghostAction = 42
          Dim symbolIndex As Integer = _indexesB(CheckedListBox1().SelectedIndex + 1)
          AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & symbolIndex.ToString & StringTable.ReadString(50403), _rosePlot.Legend.SymbolLabels(symbolIndex).Title, _drawOrderCount)
        Case Button03.Name : _ghostAction = 321 : editButton = Button03 : AxisHelper.EditTextFormat(editButton, _rosePlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1), StringTable.ReadString(51897), _drawOrderCount) : Button03 = DirectCast(editButton, RenlevoControls.ButtonNC)
        ' Codes 322 and 323 edit number formats rather than text: the reference-circle labels and
        ' the magnitude labels.
        Case NextButton.Name : _ghostAction = 322 : AxisHelper.EditNumberFormat(StringTable.ReadString(336204), _rosePlot.ReferenceCircleLabelFormat, _drawOrderCount)
        Case BackButton.Name : _ghostAction = 323 : AxisHelper.EditNumberFormat(StringTable.ReadString(336263), _rosePlot.MagnitudeLabelFormat, _drawOrderCount)

        ' Symbol-format codes are in the 600 range, and 621 to 634 cover mean symbols and lines,
        ' interior borders and fills, label fonts and tickmarks.
        Case Button32.Name : _ghostAction = 600 : AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(52278), _rosePlot.Symbols, _drawOrderCount)
        ' Adds a line. None of the structural branches from here to RunButton set _ghostAction, so
        ' it keeps whatever code the last editor branch stored.
        Case SecondButton.Name
          _rosePlot.NumLines += 1
          ' Arrays are sized by upper bound, so Line runs 0..NumLines and Preserve keeps the
          ' existing lines while adding one slot.
          ReDim Preserve _rosePlot.Line(_rosePlot.NumLines)
          With _rosePlot.Line(_rosePlot.NumLines)
            .Active = 1
            ' The new line spans axis 2 from Minimum to Maximum for X and axis 0 from Minimum to
            ' Maximum for Y, stored as strings.
            .X12 = CStr(_rosePlot.Axis(2).Ref.Minimum)
            .X22 = CStr(_rosePlot.Axis(2).Ref.Maximum)
            .Y12 = CStr(_rosePlot.Axis(0).Ref.Minimum)
            .Y22 = CStr(_rosePlot.Axis(0).Ref.Maximum)
            ' The style comes from a Clone of the previous line's Line, not from a shared
            ' reference to it.
            .Line = CType(_rosePlot.Line(_rosePlot.NumLines - 1).Line.Clone, LegendStructures.LineGroupsStructure)
          End With
          ' ValueLabels2 holds line labels at 0..NumLines followed by the extra-line labels, so
          ' the new line's label must go in the middle. The whole array is saved first, because
          ' the ReDim below has no Preserve and empties it.
          Dim oldVLabCount As Integer = _rosePlot.Legend.NumVLab
          Dim savedVLab(oldVLabCount) As LegendStructures.LegendGroupType
          For k As Integer = 0 To _rosePlot.Legend.NumVLab
            savedVLab(k) = CType(_rosePlot.Legend.ValueLabels2(k).Clone, LegendStructures.LegendGroupType)
          Next
          ' Example: before the click, NumLines 2, NumExtraLines 1 and NumVLab 3 give saved
          ' entries 0..3. After the click NumLines is 3 and NumVLab becomes 4.
          _rosePlot.Legend.NumVLab = _rosePlot.NumLines + _rosePlot.NumExtraLines
          ReDim _rosePlot.Legend.ValueLabels2(_rosePlot.Legend.NumVLab)
          ' In that example, entries 0 to 2 are copied back from the saved array, and entry 3, the
          ' new line, is built fresh by ConfigureLegendGroup with code 3 and the line number.
          For k As Integer = 0 To _rosePlot.NumLines
            If k < _rosePlot.NumLines Then
              _rosePlot.Legend.ValueLabels2(k) = CType(savedVLab(k).Clone, LegendStructures.LegendGroupType)
            Else
              PlotRenderer3.ConfigureLegendGroup(3, _rosePlot.NumLines, _rosePlot.Legend.ValueLabels2(k))
            End If
          Next
          ' Extra-line labels move up one slot: saved entry k + NumLines - 1 goes to k + NumLines,
          ' so saved 3 becomes 4 in the example. The old NumVLab must reach NumLines - 1 +
          ' NumExtraLines, or the saved array is indexed past its end.
          For k As Integer = 1 To _rosePlot.NumExtraLines
            _rosePlot.Legend.ValueLabels2(k + _rosePlot.NumLines) = CType(savedVLab(k + _rosePlot.NumLines - 1).Clone, LegendStructures.LegendGroupType)
          Next
          ' NumLines - 1 is the new line's number less one, matching the +1 offset used when rows
          ' are read back.
          PopulateLineList(_rosePlot.NumLines - 1)
          PopulateLegendList(_rosePlot.NumLines - 1)
        Case Button52.Name
          Dim lineToDelete As Integer = GetCheckedList2().SelectedIndex + 1
          ' At least one line must remain and a row must be selected. Lines start at 1, so a
          ' position below 1 is ignored.
          If _rosePlot.NumLines > 1 And lineToDelete >= 1 Then
            PlotFormFactory.RemoveArrayItem(_rosePlot.NumLines, lineToDelete, _rosePlot.Line)
            ' Line k's label sits at ValueLabels2(k), so the same position is removed from both
            ' arrays to keep them aligned.
            PlotFormFactory.RemoveArrayItem(_rosePlot.Legend.NumVLab, lineToDelete, _rosePlot.Legend.ValueLabels2)
            PopulateLineList(_rosePlot.NumLines - 1)
            PopulateLegendList(_rosePlot.NumLines - 1)
          End If
        Case Button02.Name
          ' Adds a comment. It is a Clone of the last comment, so it inherits that comment's
          ' formatting.
          _rosePlot.Labs.NumComments += 1
          ReDim Preserve _rosePlot.Labs.Comments(_rosePlot.Labs.NumComments)
          _rosePlot.Labs.Comments(_rosePlot.Labs.NumComments) = CType(_rosePlot.Labs.Comments(_rosePlot.Labs.NumComments - 1).Clone, LegendStructures.TextLineStructure)
          With _rosePlot.Labs.Comments(_rosePlot.Labs.NumComments)
            .Active = 1
            ' Shift, rotation and location are reset only at the slot for the comment's current
            ' LayType. Other layout slots keep the cloned values.
            .ShiftV(.LayType) = 0
            .ShiftH(.LayType) = 0
            .Rotation(.LayType) = 0
            .LocationV(.LayType) = ""
            .LocationH(.LayType) = ""
            ' The default text is a string-table prefix plus the new count, so going from 3 to 4
            ' comments gives the prefix followed by "4".
            .Text = StringTable.ReadString(54920) & _rosePlot.Labs.NumComments.ToString
          End With
          FillCommentList(_rosePlot.Labs.NumComments - 1)
        Case Button7.Name
          Dim commentToDelete As Integer = GetCheckedList4().SelectedIndex + 1
          ' The last remaining comment cannot be deleted. FillCommentList gets the deleted
          ' position less one, the same row number, which now holds the following comment.
          If _rosePlot.Labs.NumComments > 1 And commentToDelete >= 1 Then
            PlotFormFactory.RemoveArrayItem(_rosePlot.Labs.NumComments, commentToDelete, _rosePlot.Labs.Comments)
            FillCommentList(commentToDelete - 1)
          End If
        Case Button04.Name
          ' The selection is read before the arrays change, so the group list keeps the row that
          ' was selected.
          Dim selectedGroup As Integer = GetCheckedList3().SelectedIndex + 1
          ' Group and Value are sized by NumGroups and Ref by NumRefs, and each count grows by
          ' one. Only Group copies its neighbour. Ref gets an active entry with empty locations,
          ' and the new Value slot keeps its default.
          _rosePlot.ExtraSymbols.NumGroups += 1
          _rosePlot.ExtraSymbols.NumRefs += 1
          ReDim Preserve _rosePlot.ExtraSymbols.Group(_rosePlot.ExtraSymbols.NumGroups)
          ReDim Preserve _rosePlot.ExtraSymbols.Value(_rosePlot.ExtraSymbols.NumGroups)
          ReDim Preserve _rosePlot.ExtraSymbols.Ref(_rosePlot.ExtraSymbols.NumRefs)
          _rosePlot.ExtraSymbols.Group(_rosePlot.ExtraSymbols.NumGroups) = CType(_rosePlot.ExtraSymbols.Group(_rosePlot.ExtraSymbols.NumGroups - 1).Clone, LegendStructures.SymbolStructure)
          With _rosePlot.ExtraSymbols.Ref(_rosePlot.ExtraSymbols.NumRefs)
            .Active = 1
            .LocationX = ""
            .LocationY = ""
          End With
          ' NumSLab and SymbolLabels follow NumRefs, one symbol label per reference. The new label
          ' is set up by ConfigureLegendGroup with code 4.
          _rosePlot.Legend.NumSLab = _rosePlot.ExtraSymbols.NumRefs
          ReDim Preserve _rosePlot.Legend.SymbolLabels(_rosePlot.ExtraSymbols.NumRefs)
          PlotRenderer3.ConfigureLegendGroup(4, _rosePlot.ExtraSymbols.NumRefs, _rosePlot.Legend.SymbolLabels(_rosePlot.ExtraSymbols.NumRefs))
          FillExtraGroupList(selectedGroup)
          FillSymbolList(_rosePlot.ExtraSymbols.NumRefs)
        Case Button6.Name
          Dim groupToDelete As Integer = GetCheckedList3().SelectedIndex + 1
          Dim extraCount As Integer = _rosePlot.ExtraSymbols.NumGroups
          ' The row to select afterwards is capped at extraCount - 1. Deleting group 3 of 3
          ' selects 2, and deleting group 1 of 3 selects 1.
          Dim newSelection As Integer = groupToDelete
          If newSelection > extraCount - 1 Then newSelection = extraCount - 1
          If extraCount > 1 And groupToDelete >= 1 Then
            ' NumSLab is set to NumRefs before anything is removed. Value is trimmed with
            ' extraCount, a count captured before the removals start.
            _rosePlot.Legend.NumSLab = _rosePlot.ExtraSymbols.NumRefs
            PlotFormFactory.RemoveArrayItem(_rosePlot.ExtraSymbols.NumGroups, groupToDelete, _rosePlot.ExtraSymbols.Group)
            PlotFormFactory.RemoveArrayItem(_rosePlot.ExtraSymbols.NumRefs, groupToDelete, _rosePlot.ExtraSymbols.Ref)
            PlotFormFactory.RemoveArrayItem(extraCount, groupToDelete, _rosePlot.ExtraSymbols.Value)
            PlotFormFactory.RemoveArrayItem(_rosePlot.Legend.NumSLab, groupToDelete, _rosePlot.Legend.SymbolLabels)
            FillExtraGroupList(newSelection)
            FillSymbolList(newSelection)
          End If
        Case Button42.Name
          Dim position As Integer = GetCheckedList1().SelectedIndex + 1
          Select Case position
            ' Position 0 means no selection, and position 1 is already at the top. Neither swaps
            ' anything, and clearing ok skips the redraw.
            Case 0, 1 : ok = False
            ' Moving up swaps GroupOrder(position) with the entry above it. Example: row 2 gives
            ' position 3, GroupOrder(3) and (2) are swapped, and FillGroupList(1) selects row 1,
            ' where the item now sits.
            Case Else : SpecialFunctions.Swap(_rosePlot.Legend.GroupOrder(position), _rosePlot.Legend.GroupOrder(position - 1)) : FillGroupList(position - 2)
          End Select
        Case Button3.Name
          Dim symbolCount As Integer = _rosePlot.NumSyms
          Dim position As Integer = GetCheckedList1().SelectedIndex + 1
          Select Case position
            ' NumSyms is used as the last valid position, so the bottom entry and an empty
            ' selection both leave the order unchanged and skip the redraw.
            Case 0, symbolCount : ok = False
            ' Moving down swaps with the entry below. FillGroupList(position) is the item's new
            ' zero-based row, one below its old one.
            Case Else : SpecialFunctions.Swap(_rosePlot.Legend.GroupOrder(position), _rosePlot.Legend.GroupOrder(position + 1)) : FillGroupList(position)
          End Select
        Case Button9.Name
          Dim orderList As RenlevoControls.ListBoxNC = GetListBox1()
          ' The four order branches differ only in the first argument, 0 to 3. The list is
          ' fetched, passed with Order and ok, and then written back with SetListBox1.
          PlotRenderer3.ShiftSelectedItems(0, _rosePlot.NumOrder, _rosePlot.Order, orderList, ok)
          SetListBox1(orderList)
        Case Button8.Name
          Dim orderList As RenlevoControls.ListBoxNC = GetListBox1()
          PlotRenderer3.ShiftSelectedItems(1, _rosePlot.NumOrder, _rosePlot.Order, orderList, ok)
          SetListBox1(orderList)
        Case Button11.Name
          Dim orderList As RenlevoControls.ListBoxNC = GetListBox1()
          PlotRenderer3.ShiftSelectedItems(2, _rosePlot.NumOrder, _rosePlot.Order, orderList, ok)
          SetListBox1(orderList)
        Case Button10.Name
          Dim orderList As RenlevoControls.ListBoxNC = GetListBox1()
          PlotRenderer3.ShiftSelectedItems(3, _rosePlot.NumOrder, _rosePlot.Order, orderList, ok)
          SetListBox1(orderList)
        ' Only sets the _axisRangeChanged flag. The redraw below then runs with that flag set.
        Case RunButton.Name : _axisRangeChanged = 1
        Case Button22.Name : _ghostAction = 621 : AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(336308), _rosePlot.MeanSymbols, _drawOrderCount)
        ' Mean lines and interior borders both use the same line dialog, with MeanSymbols
        ' converted by ToFillGroups as the fill source.
        Case Button1.Name : _ghostAction = 622 : AxisHelper.ShowLineFormDialog(StringTable.ReadString(336347), _rosePlot.MeanLines.Line, _rosePlot.MeanLines.LineAddEnds, True, StringTable.ReadString(9382), Enums._SourceType.Symbols, AxisHelper.ToFillGroups(_rosePlot.MeanSymbols), _drawOrderCount, False, 0)
        Case CloseButton3.Name : _ghostAction = 624 : AxisHelper.ShowLineFormDialog(StringTable.ReadString(336382), _rosePlot.InteriorObjectsBorders.Line, _rosePlot.InteriorObjectsBorders.LineAddEnds, True, StringTable.ReadString(9382), Enums._SourceType.Symbols, AxisHelper.ToFillGroups(_rosePlot.MeanSymbols), _drawOrderCount, False, 0)
        Case ApplyButton.Name : _ghostAction = 625 : AxisHelper.ShowFillDialog(StringTable.ReadString(336409), _rosePlot.InteriorObjectsFills, False, "", Enums._SourceType.Fills, _rosePlot.InteriorObjectsFills, _drawOrderCount, False)
        Case Button49.Name : _ghostAction = 631 : editButton = Button49 : AxisHelper.EditTextFormat(editButton, _rosePlot.MagnitudeLabelFont, StringTable.ReadString(336448), _drawOrderCount) : Button49 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case Button21.Name : _ghostAction = 632 : editButton = Button21 : AxisHelper.EditTextFormat(editButton, _rosePlot.ReferenceCircleLabelFont, StringTable.ReadString(336523), _drawOrderCount) : Button21 = DirectCast(editButton, RenlevoControls.ButtonNC)
        ' Major and minor tickmarks share every argument except the format structure and the
        ' prompt.
        Case Button19.Name : _ghostAction = 633 : editButton = Button19 : AxisHelper.EditTickmarks(0, editButton, _rosePlot.ReferenceCircle, _rosePlot.ReferenceCircleMajorTickmarkFormat, StringTable.ReadString(336612), 1, _drawOrderCount) : Button19 = DirectCast(editButton, RenlevoControls.ButtonNC)
        Case Button16.Name : _ghostAction = 634 : editButton = Button16 : AxisHelper.EditTickmarks(0, editButton, _rosePlot.ReferenceCircle, _rosePlot.ReferenceCircleMinorTickmarkFormat, StringTable.ReadString(336677), 1, _drawOrderCount) : Button16 = DirectCast(editButton, RenlevoControls.ButtonNC)
        ' An unmatched name stores 0 but still leaves ok True, so it causes a redraw.
        Case Else : _ghostAction = 0

      End Select

      ' Runs after the selected branch, and after any editor it opened has returned, so the plot
      ' is drawn from the updated _rosePlot.
      If ok Then StartPlotWorker()

    End Sub

  End Class
End Namespace
