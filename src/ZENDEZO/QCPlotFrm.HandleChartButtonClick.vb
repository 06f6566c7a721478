' Routes every button click on the QC plot form to the right editor or list operation, using the
' clicked button's Name. Most branches set HelpContextId and open a text-line, text-format,
' tick-mark, grid or number-format editor on one part of Plot, with a caption read from
' StringTable. Legend-entry branches first turn the checked-list selection into an array slot
' through an order or index map. Other branches grow or shrink the Plot arrays of lines, comments
' and extra symbols, keeping the legend label arrays in step, or reorder legend entries and
' sub-orders. After any click handled while the form is initialized, RunPlotWorker runs while
' OKClick is still True.
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits Form

    ''' <summary>
    ''' Shared Click handler for many buttons. The sender is cast to Button before dispatch, so
    ''' wiring a control of any other type here raises InvalidCastException once the form is
    ''' initialized.
    ''' </summary>
    Private Sub HandleChartButtonClick(sender As Object, e As EventArgs)
        ' Scratch values for the add and remove branches: R1 and Q1 hold one-based list
        ' selections, R holds the group count and C holds the selection clamped for refilling the
        ' lists after a removal.
        Dim R1, Q1, R, C As Integer
        Dim GroupIdx, TextIdx, ValueIdx, SymbolIdx As Integer
        Dim i, k, OldNumVLab As Integer
        ' Holds clones of the legend value labels, taken before ValueLabels2 is reallocated
        ' without Preserve when a line is added.
        Dim SavedVLab() As LegendGroupType
        ' Starts True and is passed only to the reorder helpers. The plot is re-rendered at the
        ' end only while it is still True, so every other branch always redraws.
        Dim OKClick As Boolean = True

        ' Clicks that arrive before the form is initialized are ignored entirely, so nothing is
        ' edited or re-rendered during setup.
        If _initialized Then

            ' Dispatch compares names, not control references, so each Case matches against a
            ' designer control's Name, and Select Case takes the first Case that matches.
            Dim ControlName As String = CType(sender, Button).Name

            Select Case ControlName
                Case OptTitle1.Name
                    ' Title text lines: the first argument to EditTextLine matches the title index
                    ' (2, 3, 0 or 1). The second argument is 0 for indexes 2 and 3 and 1 for
                    ' indexes 0 and 1. Each branch sets its own help context before opening the
                    ' editor.
                    HelpContextId = 101
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), Plot.Labs.Title1(2), LineVariant)
                Case OptTitle2.Name
                    HelpContextId = 102
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), Plot.Labs.Title2(2), LineVariant)
                Case OptTitle3.Name
                    HelpContextId = 103
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), Plot.Labs.Title1(3), LineVariant)
                Case OptTitle4.Name
                    HelpContextId = 104
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), Plot.Labs.Title2(3), LineVariant)
                Case NcButton17.Name
                    HelpContextId = 105
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), Plot.Labs.Title1(0), LineVariant)
                Case NcButton14.Name
                    HelpContextId = 106
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), Plot.Labs.Title2(0), LineVariant)
                Case NcButton09.Name
                    HelpContextId = 107
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), Plot.Labs.Title1(1), LineVariant)
                Case NcButton06.Name
                    HelpContextId = 108
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), Plot.Labs.Title2(1), LineVariant)
                ' Axis labels for Plot.Axis indexes 0 to 3. The leading pairs are (0,2), (1,2),
                ' (2,0) and (3,0).
                Case OptXVal1.Name
                    HelpContextId = 109
                    AxisHelper.EditTextLine(0, 2, StringTable.ReadString(47793), Plot.Axis(0).Label, LineVariant)
                Case OptYVal1.Name
                    HelpContextId = 110
                    AxisHelper.EditTextLine(1, 2, StringTable.ReadString(47838), Plot.Axis(1).Label, LineVariant)
                Case OptZVal1.Name
                    HelpContextId = 111
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47885), Plot.Axis(2).Label, LineVariant)
                Case OptWVal1.Name
                    HelpContextId = 112
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47928), Plot.Axis(3).Label, LineVariant)
                Case OptXValR.Name
                    HelpContextId = 113
                    ' These branches edit each axis's Ref.Label, not the axis label itself. The
                    ' second argument is 13 for axes 0 and 1 and 3 for axes 2 and 3.
                    AxisHelper.EditTextLine(0, 13, StringTable.ReadString(47977), Plot.Axis(0).Ref.Label, LineVariant)
                Case OptYValR.Name
                    HelpContextId = 114
                    AxisHelper.EditTextLine(1, 13, StringTable.ReadString(48032), Plot.Axis(1).Ref.Label, LineVariant)
                Case OptZValR.Name
                    HelpContextId = 115
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48089), Plot.Axis(2).Ref.Label, LineVariant)
                Case OptWValR.Name
                    HelpContextId = 116
                    AxisHelper.EditTextLine(3, 3, StringTable.ReadString(48142), Plot.Axis(3).Ref.Label, LineVariant)
                Case OptLab1.Name
                    HelpContextId = 117
                    ' The two legend labels use the same leading pair (2,3) that every legend
                    ' entry editor below also uses.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), Plot.Legend.Label, LineVariant)
                Case ButtonNC1.Name
                    HelpContextId = 118
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), Plot.Legend.Label2, LineVariant)
                Case Button06.Name
                    ' Help context ids restart at 1 here. These branches open the format editor,
                    ' passing the clicked button first and the same text objects that the
                    ' text-line branches above edit.
                    HelpContextId = 1
                    AxisHelper.EditTextFormat(Button06, Plot.Labs.Title1(2), StringTable.ReadString(48287), LineVariant)
                Case Button10.Name
                    HelpContextId = 2
                    AxisHelper.EditTextFormat(Button10, Plot.Labs.Title2(2), StringTable.ReadString(48354), LineVariant)
                Case Button18.Name
                    HelpContextId = 3
                    AxisHelper.EditTextFormat(Button18, Plot.Labs.Title1(3), StringTable.ReadString(48421), LineVariant)
                Case Button09.Name
                    HelpContextId = 4
                    AxisHelper.EditTextFormat(Button09, Plot.Labs.Title2(3), StringTable.ReadString(48494), LineVariant)
                Case NcButton19.Name
                    HelpContextId = 5
                    AxisHelper.EditTextFormat(NcButton19, Plot.Labs.Title1(0), StringTable.ReadString(48567), LineVariant)
                Case NcButton16.Name
                    HelpContextId = 6
                    AxisHelper.EditTextFormat(NcButton16, Plot.Labs.Title2(0), StringTable.ReadString(48636), LineVariant)
                Case NcButton11.Name
                    HelpContextId = 7
                    AxisHelper.EditTextFormat(NcButton11, Plot.Labs.Title1(1), StringTable.ReadString(48705), LineVariant)
                Case NcButton08.Name
                    HelpContextId = 8
                    AxisHelper.EditTextFormat(NcButton08, Plot.Labs.Title2(1), StringTable.ReadString(48776), LineVariant)
                Case Button05.Name
                    HelpContextId = 9
                    AxisHelper.EditTextFormat(Button05, Plot.Legend.Label, StringTable.ReadString(48847), LineVariant)
                Case ButtonNC2.Name
                    HelpContextId = 34
                    AxisHelper.EditTextFormat(ButtonNC2, Plot.Legend.Label2, StringTable.ReadString(48910), LineVariant)
                Case Button44.Name
                    HelpContextId = 10
                    AxisHelper.EditTextFormat(Button44, Plot.Axis(0).Ref.Label, StringTable.ReadString(48973), LineVariant)
                Case OptY31.Name
                    HelpContextId = 11
                    AxisHelper.EditTextFormat(OptY31, Plot.Axis(1).Ref.Label, StringTable.ReadString(49048), LineVariant)
                Case NcButton01.Name
                    HelpContextId = 12
                    AxisHelper.EditTextFormat(NcButton01, Plot.Axis(2).Ref.Label, StringTable.ReadString(49125), LineVariant)
                Case Button45.Name
                    HelpContextId = 13
                    AxisHelper.EditTextFormat(Button45, Plot.Axis(3).Ref.Label, StringTable.ReadString(49198), LineVariant)
                Case Button30.Name
                    HelpContextId = 14
                    AxisHelper.EditTextFormat(Button30, Plot.Axis(0).Label, StringTable.ReadString(49277), LineVariant)
                Case OptGL33.Name
                    HelpContextId = 15
                    AxisHelper.EditTextFormat(OptGL33, Plot.Axis(1).Label, StringTable.ReadString(49352), LineVariant)
                Case Button32.Name
                    HelpContextId = 16
                    AxisHelper.EditTextFormat(Button32, Plot.Axis(2).Label, StringTable.ReadString(49429), LineVariant)
                Case OptGL43.Name
                    HelpContextId = 17
                    AxisHelper.EditTextFormat(OptGL43, Plot.Axis(3).Label, StringTable.ReadString(49502), LineVariant)
                Case Button64.Name
                    HelpContextId = 18
                    ' Slot 0 of GroupLabels is edited directly. The per-group branches below look
                    ' up the slot through the legend order instead.
                    AxisHelper.EditTextFormat(Button64, Plot.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), LineVariant)
                Case ButtonNcText1.Name
                    HelpContextId = 19
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), Plot.Legend.GroupLabels(0).TxT, LineVariant)
                Case Button7.Name
                    HelpContextId = 20
                    ' SelectedIndex is zero-based and GroupOrder is read at SelectedIndex + 1.
                    ' Selecting the third item reads GroupOrder(3); if that holds 5,
                    ' GroupLabels(5) is edited and 5 appears in the caption. With nothing
                    ' selected, SelectedIndex is -1 and GroupOrder(0) is read.
                    GroupIdx = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
                    ' The caption joins two table strings around the group number so the dialog
                    ' shows which group is being edited.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & GroupIdx.ToString & StringTable.ReadString(49740), Plot.Legend.GroupLabels(GroupIdx).TxT, LineVariant)
                Case Button15.Name
                    HelpContextId = 21
                    GroupIdx = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
                    ' Same lookup as the text-line branch. The caption suffix 49767 is shared with
                    ' the per-entry format branches for value and symbol labels.
                    AxisHelper.EditTextFormat(Button15, Plot.Legend.GroupLabels(GroupIdx).TxT, StringTable.ReadString(49713) & GroupIdx.ToString & StringTable.ReadString(49767), LineVariant)
                Case ButtonNc3.Name
                    HelpContextId = 22
                    ' Slot 0 of TextLabels is edited without any index map.
                    AxisHelper.EditTextFormat(ButtonNc3, Plot.Legend.TextLabels(0).TxT, StringTable.ReadString(111643), LineVariant)
                Case ButtonNc5.Name
                    HelpContextId = 23
                    ' _labelIndexMap turns the one-based position in CheckedListBox1 into a
                    ' TextLabels slot, the same pattern GroupOrder follows for groups.
                    TextIdx = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonNc5, Plot.Legend.TextLabels(TextIdx).TxT, StringTable.ReadString(111712), LineVariant)
                Case ButtonNcText2.Name
                    HelpContextId = 24
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(324753), Plot.Legend.TextLabels(0).TxT, LineVariant)
                Case ButtonNcText4.Name
                    HelpContextId = 25
                    TextIdx = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(111834), Plot.Legend.TextLabels(TextIdx).TxT, LineVariant)
                Case ButtonNc7.Name
                    HelpContextId = 26
                    AxisHelper.EditTextFormat(ButtonNc7, Plot.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), LineVariant)
                Case ButtonNC6.Name
                    HelpContextId = 27
                    ' _vLabIndexes turns the one-based position in CheckedListOne into a
                    ' ValueLabels2 slot, and that slot number is shown in the caption.
                    ValueIdx = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonNC6, Plot.Legend.ValueLabels2(ValueIdx).TxT, StringTable.ReadString(50023) & ValueIdx.ToString & StringTable.ReadString(49767), LineVariant)
                Case ButtonNcText6.Name
                    HelpContextId = 28
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), Plot.Legend.ValueLabels2(0).TxT, LineVariant)
                Case ButtonNC4.Name
                    HelpContextId = 29
                    ValueIdx = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & ValueIdx.ToString & StringTable.ReadString(49740), Plot.Legend.ValueLabels2(ValueIdx).TxT, LineVariant)
                Case ButtonNC22.Name
                    HelpContextId = 30
                    AxisHelper.EditTextFormat(ButtonNC22, Plot.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), LineVariant)
                Case ButtonNC10.Name
                    HelpContextId = 31
                    ' _sLabIndexes turns the one-based position in CheckedListBox2 into a
                    ' SymbolLabels slot.
                    SymbolIdx = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(ButtonNC10, Plot.Legend.SymbolLabels(SymbolIdx).TxT, StringTable.ReadString(50216) & SymbolIdx.ToString & StringTable.ReadString(49767), LineVariant)
                Case ButtonNcText8.Name
                    HelpContextId = 32
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), Plot.Legend.SymbolLabels(0).TxT, LineVariant)
                Case ButtonNC8.Name
                    HelpContextId = 33
                    SymbolIdx = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & SymbolIdx.ToString & StringTable.ReadString(49740), Plot.Legend.SymbolLabels(SymbolIdx).TxT, LineVariant)
                Case Button22.Name
                    HelpContextId = 35
                    GroupIdx = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
                    ' From here each legend entry kind edits its Title rather than its TxT,
                    ' resolving the slot the same way as the TxT branches above.
                    AxisHelper.EditTextFormat(Button22, Plot.Legend.GroupLabels(GroupIdx).Title, StringTable.ReadString(50322), LineVariant)
                Case Button13.Name
                    HelpContextId = 36
                    GroupIdx = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & GroupIdx.ToString & StringTable.ReadString(50403), Plot.Legend.GroupLabels(GroupIdx).Title, LineVariant)
                Case Button46.Name
                    HelpContextId = 37
                    TextIdx = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(Button46, Plot.Legend.TextLabels(TextIdx).Title, StringTable.ReadString(50430), LineVariant)
                Case Button34.Name
                    HelpContextId = 38
                    TextIdx = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(218818) & TextIdx.ToString & StringTable.ReadString(50403), Plot.Legend.TextLabels(TextIdx).Title, LineVariant)
                Case Button62.Name
                    HelpContextId = 39
                    ValueIdx = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(Button62, Plot.Legend.ValueLabels2(ValueIdx).Title, StringTable.ReadString(50526), LineVariant)
                Case Button5.Name
                    HelpContextId = 40
                    ValueIdx = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & ValueIdx.ToString & StringTable.ReadString(50403), Plot.Legend.ValueLabels2(ValueIdx).Title, LineVariant)
                Case Button82.Name
                    HelpContextId = 41
                    SymbolIdx = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(Button82, Plot.Legend.SymbolLabels(SymbolIdx).Title, StringTable.ReadString(50526), LineVariant)
                Case Button73.Name
                    HelpContextId = 42
                    SymbolIdx = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & SymbolIdx.ToString & StringTable.ReadString(50403), Plot.Legend.SymbolLabels(SymbolIdx).Title, LineVariant)
                Case Button422.Name
                    HelpContextId = 201
                    ' Tick-mark editors: each axis has a major and a minor button, and the axis
                    ' Line is passed with the tick set. The fifth argument is 0 for axes 0 and 1
                    ' and 1 for axes 2 and 3.
                    AxisHelper.EditTickmarks(0, Button422, Plot.Axis(0).Line, Plot.Axis(0).TickMajor, StringTable.ReadString(50646), 0, LineVariant)
                Case Button43.Name
                    HelpContextId = 202
                    AxisHelper.EditTickmarks(0, Button43, Plot.Axis(0).Line, Plot.Axis(0).TickMinor, StringTable.ReadString(50695), 0, LineVariant)
                Case NcButton03.Name
                    HelpContextId = 203
                    AxisHelper.EditTickmarks(0, NcButton03, Plot.Axis(1).Line, Plot.Axis(1).TickMajor, StringTable.ReadString(50744), 0, LineVariant)
                Case NcButton02.Name
                    HelpContextId = 204
                    AxisHelper.EditTickmarks(0, NcButton02, Plot.Axis(1).Line, Plot.Axis(1).TickMinor, StringTable.ReadString(50795), 0, LineVariant)
                Case Button41.Name
                    HelpContextId = 205
                    AxisHelper.EditTickmarks(0, Button41, Plot.Axis(2).Line, Plot.Axis(2).TickMajor, StringTable.ReadString(50846), 1, LineVariant)
                Case Button40.Name
                    HelpContextId = 206
                    AxisHelper.EditTickmarks(0, Button40, Plot.Axis(2).Line, Plot.Axis(2).TickMinor, StringTable.ReadString(50893), 1, LineVariant)
                Case NcButton05.Name
                    HelpContextId = 207
                    AxisHelper.EditTickmarks(0, NcButton05, Plot.Axis(3).Line, Plot.Axis(3).TickMajor, StringTable.ReadString(50940), 1, LineVariant)
                Case NcButton04.Name
                    HelpContextId = 208
                    AxisHelper.EditTickmarks(0, NcButton04, Plot.Axis(3).Line, Plot.Axis(3).TickMinor, StringTable.ReadString(50993), 1, LineVariant)
                Case Button92.Name, Button12.Name
                    HelpContextId = 217
                    ' Two buttons share each grid editor. Axes 2 and 3 are edited together here,
                    ' with the two form fields passed alongside them.
                    AxisHelper.EditAxisGrids(Plot.Axis(2), Plot.Axis(3), _hasMajorXTicks, _hasMinorXTicks, StringTable.ReadString(51398), LineVariant, False)
                Case Button103.Name, Button25.Name
                    HelpContextId = 218
                    ' Axes 0 and 1 are edited as a pair, with the last argument False as in the
                    ' other grid call.
                    AxisHelper.EditAxisGrids(Plot.Axis(0), Plot.Axis(1), _columnWidth, _hasMinorYTicks, StringTable.ReadString(51463), LineVariant, False)
                Case Button122.Name
                    HelpContextId = 219
                    ' Button122 and Button112 open the same dialog on Plot.Meta with the same
                    ' caption.
                    PlotFormFactory.ShowAxisExtendDialog(Plot.Meta, StringTable.ReadString(51528), LineVariant)
                Case Button112.Name
                    HelpContextId = 220
                    PlotFormFactory.ShowAxisExtendDialog(Plot.Meta, StringTable.ReadString(51528), LineVariant)
                Case ResetButton.Name
                    HelpContextId = 230
                    ' Number-format editors for each axis's Ref.Format, one button per axis index
                    ' 0 to 3, matched on these buttons' names.
                    AxisHelper.EditNumberFormat(StringTable.ReadString(51553), Plot.Axis(0).Ref.Format, LineVariant)
                Case ApplyButton.Name
                    HelpContextId = 231
                    AxisHelper.EditNumberFormat(StringTable.ReadString(51586), Plot.Axis(1).Ref.Format, LineVariant)
                Case CancelButton.Name
                    HelpContextId = 232
                    AxisHelper.EditNumberFormat(StringTable.ReadString(51621), Plot.Axis(2).Ref.Format, LineVariant)
                Case OkButton.Name
                    HelpContextId = 233
                    AxisHelper.EditNumberFormat(StringTable.ReadString(51652), Plot.Axis(3).Ref.Format, LineVariant)
                Case Button4.Name
                    HelpContextId = 321
                    ' Edits the comment selected in CheckedListFive; the list position maps
                    ' straight to Comments(SelectedIndex + 1).
                    AxisHelper.EditTextFormat(Button4, Plot.Labs.Comments(CheckedListFive.SelectedIndex + 1), StringTable.ReadString(51897), LineVariant)
                Case Button23.Name
                    ' Adds a line: the count is raised first and ReDim Preserve sets the upper
                    ' bound to the new count while keeping existing entries. For example, NumLines
                    ' 2 becomes 3, the array spans 0 to 3, and slot 3 is the new line.
                    Plot.NumLines += 1 : ReDim Preserve Plot.Line(Plot.NumLines)
                    With Plot.Line(Plot.NumLines)
                        ' The new line is active and spans the reference minimum to maximum of
                        ' axis 2 for X and of axis 0 for Y.
                        .Active = 1
                        .X12 = Plot.Axis(2).Ref.Minimum : .X22 = Plot.Axis(2).Ref.Maximum
                        .Y12 = Plot.Axis(0).Ref.Minimum : .Y22 = Plot.Axis(0).Ref.Maximum
                        ' The style starts as a clone of the previous line's Line group. The cast
                        ' is required because Clone returns Object.
                        .Line = CType(Plot.Line(Plot.NumLines - 1).Line.Clone, LineGroupsStructure)
                    End With
                    ' ValueLabels2 holds the line labels first and the extra-line labels after
                    ' them, so adding a line means moving the extras up one slot. Every old label
                    ' is cloned aside before the array is reallocated without Preserve.
                    OldNumVLab = Plot.Legend.NumVLab
                    ReDim SavedVLab(OldNumVLab)
                    For i = 0 To Plot.Legend.NumVLab
                        SavedVLab(i) = CType(Plot.Legend.ValueLabels2(i).Clone, LegendGroupType)
                    Next
                    ' Example: old NumLines 2 with NumExtraLines 2 gives OldNumVLab 4. After the
                    ' add, NumLines is 3 and NumVLab is 5, so ValueLabels2 spans 0 to 5.
                    Plot.Legend.NumVLab = Plot.NumLines + Plot.NumExtraLines

                    ReDim Plot.Legend.ValueLabels2(Plot.Legend.NumVLab)
                    k = 0
                    ' Slots 0 to NumLines - 1 get their saved labels back. Slot NumLines, the new
                    ' line, is set up by ConfigureLegendGroup with 3 and the new line number.
                    For i = 0 To Plot.NumLines
                        If i < Plot.NumLines Then
                            Plot.Legend.ValueLabels2(i) = CType(SavedVLab(i).Clone, LegendGroupType)
                        Else
                            PlotRenderer3.ConfigureLegendGroup(3, Plot.NumLines, Plot.Legend.ValueLabels2(i))
                        End If
                        k += 1
                    Next
                    'Move Extra Labels  to accommodate new line
                    For i = 1 To Plot.NumExtraLines
                        ' With NumLines 3 and NumExtraLines 2, new slots 4 and 5 receive saved
                        ' slots 3 and 4, so each extra label keeps its content one position
                        ' higher.
                        Plot.Legend.ValueLabels2(i + Plot.NumLines) = CType(SavedVLab(i + Plot.NumLines - 1).Clone, LegendGroupType)
                    Next

                    ' Both lists are rebuilt after the arrays change, passing NumLines - 1 so the
                    ' new line and its moved labels show up.
                    FillLinesList((Plot.NumLines - 1))
                    FillLegendList((Plot.NumLines - 1))
                Case Button54.Name
                    ' Removal needs a selection (Q1 of at least 1) and more than one line. The
                    ' same position is removed from Plot.Line and from ValueLabels2, which keeps
                    ' line and label slots aligned.
                    Q1 = CheckedListThree.SelectedIndex + 1
                    If (Plot.NumLines > 1 And Q1 >= 1) Then
                        PlotFormFactory.RemoveArrayItem(Plot.NumLines, Q1, Plot.Line)
                        PlotFormFactory.RemoveArrayItem(Plot.Legend.NumVLab, Q1, Plot.Legend.ValueLabels2)
                        FillLinesList((Plot.NumLines - 1))
                        FillLegendList((Plot.NumLines - 1))
                    End If
                Case Button3.Name
                    ' Adds a comment by growing Comments and cloning the last comment, so the new
                    ' one inherits its formatting.
                    Plot.Labs.NumComments += 1 : ReDim Preserve Plot.Labs.Comments(Plot.Labs.NumComments)
                    Plot.Labs.Comments(Plot.Labs.NumComments) = CType(Plot.Labs.Comments(Plot.Labs.NumComments - 1).Clone, TextLineStructure)
                    With Plot.Labs.Comments(Plot.Labs.NumComments)
                        .Active = 1
                        ' Only the shift, rotation and location entries for the comment's current
                        ' LayType are cleared. Entries for other layout types keep the cloned
                        ' values.
                        .ShiftV(.LayType) = 0
                        .ShiftH(.LayType) = 0
                        .Rotation(.LayType) = 0
                        .LocationV(.LayType) = "" : .LocationH(.LayType) = ""
                        ' The default text is a table string followed by the new count, so a
                        ' fourth comment ends in 4.
                        .Text = StringTable.ReadString(54920) & Plot.Labs.NumComments.ToString
                        FillCommentsList(Plot.Labs.NumComments - 1)
                    End With
                Case Button72.Name
                    ' Same guard as line removal: removal is attempted only with a selection and
                    ' more than one comment. The list is then refilled at the position just before
                    ' the removed one.
                    Q1 = CheckedListFive.SelectedIndex + 1
                    If (Plot.Labs.NumComments > 1 And Q1 >= 1) Then
                        PlotFormFactory.RemoveArrayItem(Plot.Labs.NumComments, Q1, Plot.Labs.Comments)
                        FillCommentsList(Q1 - 1)
                    End If
                Case Button52.Name
                    ' Adds an extra symbol: the group and ref counts each rise by one. Group and
                    ' Value grow to the group count and Ref grows to the ref count, all with
                    ' Preserve.
                    R1 = CheckedListFour.SelectedIndex + 1
                    Plot.ExtraSymbols.NumGroups += 1
                    Plot.ExtraSymbols.NumRefs += 1
                    ReDim Preserve Plot.ExtraSymbols.Group(Plot.ExtraSymbols.NumGroups)
                    ReDim Preserve Plot.ExtraSymbols.Value(Plot.ExtraSymbols.NumGroups)
                    ReDim Preserve Plot.ExtraSymbols.Ref(Plot.ExtraSymbols.NumRefs)
                    ' The new group clones the previous group's symbol settings. The new Ref
                    ' starts active with empty X and Y locations.
                    Plot.ExtraSymbols.Group(Plot.ExtraSymbols.NumGroups) = CType(Plot.ExtraSymbols.Group(Plot.ExtraSymbols.NumGroups - 1).Clone, SymbolStructure)
                    With Plot.ExtraSymbols.Ref(Plot.ExtraSymbols.NumRefs)
                        .Active = 1 : .LocationX = "" : .LocationY = ""
                        ' Symbol legend labels follow the ref count, so SymbolLabels grows to
                        ' match and its new slot is set up by ConfigureLegendGroup with 4 and the
                        ' new ref number.
                        Plot.Legend.NumSLab = Plot.ExtraSymbols.NumRefs
                        ReDim Preserve Plot.Legend.SymbolLabels(Plot.ExtraSymbols.NumRefs)
                        ' The symbols list is refilled at the earlier selection and the refs list
                        ' at the new ref.
                        PlotRenderer3.ConfigureLegendGroup(4, Plot.ExtraSymbols.NumRefs, Plot.Legend.SymbolLabels(Plot.ExtraSymbols.NumRefs)) : FillSymbolsList(R1)
                        FillRefsList(Plot.ExtraSymbols.NumRefs)
                    End With
                Case Button63.Name
                    Q1 = CheckedListFour.SelectedIndex + 1
                    ' C is the selection clamped to R - 1 for refilling the lists after removal.
                    ' With 3 groups and the third selected, Q1 is 3 and C becomes 2.
                    R = Plot.ExtraSymbols.NumGroups
                    C = Q1
                    If C > R - 1 Then
                        C = R - 1
                    End If
                    ' Removal needs a selection and more than one group. NumSLab is set to the ref
                    ' count first, so the symbol labels are trimmed with the same count as Ref.
                    If (R > 1 And Q1 >= 1) Then
                        Plot.Legend.NumSLab = Plot.ExtraSymbols.NumRefs
                        PlotFormFactory.RemoveArrayItem(Plot.ExtraSymbols.NumGroups, Q1, Plot.ExtraSymbols.Group)
                        PlotFormFactory.RemoveArrayItem(Plot.ExtraSymbols.NumRefs, Q1, Plot.ExtraSymbols.Ref)
                        PlotFormFactory.RemoveArrayItem(R, Q1, Plot.ExtraSymbols.Value)
                        PlotFormFactory.RemoveArrayItem(Plot.Legend.NumSLab, Q1, Plot.Legend.SymbolLabels)
                        FillSymbolsList(C)
                        FillRefsList(C)
                    End If
                Case Button42.Name
                    ' Reorder branches set no help context. They pass a leading code (0 or 1 here,
                    ' 0 to 3 for SubOrder), the order array with its count, the list box showing
                    ' it, and OKClick.
                    PlotRenderer3.ShiftSelectedItems(0, Plot.Legend.NumEntryOrder, Plot.Legend.EntryOrder, ListBox1, OKClick)
                Case Button33.Name
                    PlotRenderer3.ShiftSelectedItems(1, Plot.Legend.NumEntryOrder, Plot.Legend.EntryOrder, ListBox1, OKClick)
                Case Button9.Name
                    ' SubOrder reordering also passes NumOrderDisplayed alongside the full
                    ' NumOrder count.
                    PlotRenderer3.ShiftSelectedIndexed(0, Plot.NumOrder, Plot.NumOrderDisplayed, Plot.SubOrder, ListBox2, OKClick)
                Case Button8.Name
                    PlotRenderer3.ShiftSelectedIndexed(1, Plot.NumOrder, Plot.NumOrderDisplayed, Plot.SubOrder, ListBox2, OKClick)
                Case Button11.Name
                    PlotRenderer3.ShiftSelectedIndexed(2, Plot.NumOrder, Plot.NumOrderDisplayed, Plot.SubOrder, ListBox2, OKClick)
                Case Button102.Name
                    PlotRenderer3.ShiftSelectedIndexed(3, Plot.NumOrder, Plot.NumOrderDisplayed, Plot.SubOrder, ListBox2, OKClick)
                Case Button24.Name
                    HelpContextId = 630
                    ' Data label and data point label each have a format editor and a text-line
                    ' editor. Call is optional syntax and does not change behavior.
                    Call AxisHelper.EditTextFormat(Button24, Plot.DataLabel, StringTable.ReadString(52164), LineVariant)
                Case Button14.Name
                    HelpContextId = 632
                    Call AxisHelper.EditTextLine(0, 15, StringTable.ReadString(324802), Plot.DataLabel, LineVariant)
                Case Button1.Name
                    HelpContextId = 633
                    ' Only RefVals(0) of the line value labels is edited, both here and in the
                    ' text-line branch below.
                    Call AxisHelper.EditTextFormat(Button1, Plot.LineValLabs.RefVals(0).RefValTxt, StringTable.ReadString(324837), LineVariant)
                Case Button35.Name
                    HelpContextId = 634
                    Call AxisHelper.EditTextLine(1, 16, StringTable.ReadString(324914), Plot.LineValLabs.RefVals(0).RefValTxt, LineVariant)
                Case Button2.Name
                    HelpContextId = 635
                    ' Edits the number format used by the line value labels.
                    Call AxisHelper.EditNumberFormat(StringTable.ReadString(324963), Plot.LineValLabs.Format, LineVariant)
                Case Button6.Name
                    HelpContextId = 636
                    Call AxisHelper.EditTextFormat(Button6, Plot.DataPointLabel, StringTable.ReadString(324998), LineVariant)
                Case Button53.Name
                    HelpContextId = 637
                    Call AxisHelper.EditTextLine(0, 15, StringTable.ReadString(325075), Plot.DataPointLabel, LineVariant)
                ' Unrecognized names clear the help context but still reach the redraw below.
                Case Else
                    HelpContextId = 0
            End Select

            ' Redraws after every handled click, including edits made in a dialog, unless OKClick
            ' is False.
            If OKClick = True Then RunPlotWorker()
        End If

    End Sub

End Class
End Namespace
