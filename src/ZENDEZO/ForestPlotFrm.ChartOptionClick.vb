' Routes clicks from the forest plot form's option buttons through one handler that compares the
' sender's Name with each control's Name and runs the first case that matches. Editing cases first
' set the numeric _ghostAction code and then pass a PlotStructure member, a caption from
' StringTable and FormKind to an AxisHelper or PlotFormFactory editor. Structural cases grow or
' shrink the arrays for lines, comments and extra symbols and then rebuild the matching lists
' through the Fill methods. Ordering cases swap or shift entries in the order arrays. A local OK
' flag then decides whether StartRedraw runs.
Imports Reporting

Namespace ZENDEZO
Partial Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Button Click"
    ''' <summary>
    ''' This is the shared click handler for every option button on the form. It finds the button by
    ''' Name, records _ghostAction for the item being edited, opens the matching editor or
    ''' changes the plot structure, and then redraws the preview.
    ''' </summary>
    Private Sub ChartOptionClick(ByVal d As System.Object, ByVal e As System.EventArgs)

        ' Holds the sender's Name. Each Case compares it with a control's Name, so a button is
        ' matched by name rather than by object reference.
        Dim ButtonName As String
        ' These scratch integers are shared by all cases. x and y hold either a layout code or an
        ' item index, depending on the case; r is a 1-based list row, m is a row to reselect, p is
        ' a loop counter and z is an old count.
        Dim i, m, p, r, x, y, z As Integer
        ' Starts true so that every click redraws, including clicks that match no case. Only the
        ' two group-order cases below clear it, when the move is out of range. It is also passed
        ' to ShiftSelectedItems.
        Dim OK As Boolean = True
        Dim button As System.Windows.Forms.Button
        Dim listBox As RenlevoControls.ListBoxNC

        ' Until _isInitialized2 is true, clicks do nothing at all, and that includes the redraw at
        ' the end.
        If _isInitialized2 Then
            ' The cast assumes every control wired to this handler is a Button. Any other sender
            ' makes CType throw before a case is chosen.
            ButtonName = CType(d, System.Windows.Forms.Button).Name

            ' Select Case True evaluates the Case expressions from top to bottom and runs only the
            ' first one that is True. If two cases could match the same name, the later one never
            ' runs, so the order of the cases matters.
            Select Case True

                Case (ButtonName = ButtonControl04.Name)
                    ' The code is stored before the editor is called. The text-line title and axis
                    ' cases use codes 101 to 118, while the format cases further down use low
                    ' codes that are not in case order.
                    _ghostAction = 101
                    ' The first argument equals the Title index being edited, here 2. The second
                    ' argument is 0 for the index 2 and 3 titles and 1 for the index 0 and 1
                    ' titles that follow.
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), PlotStructure.Labs.Title1(2), FormKind)

                Case (ButtonName = ButtonControl06.Name)
                    _ghostAction = 102
                    AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), PlotStructure.Labs.Title2(2), FormKind)

                Case (ButtonName = ButtonControl05.Name)
                    _ghostAction = 103
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), PlotStructure.Labs.Title1(3), FormKind)

                Case (ButtonName = ButtonControl03.Name)
                    _ghostAction = 104
                    AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), PlotStructure.Labs.Title2(3), FormKind)

                Case (ButtonName = Button112.Name)
                    _ghostAction = 105
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), PlotStructure.Labs.Title1(0), FormKind)

                Case (ButtonName = Button09.Name)
                    _ghostAction = 106
                    AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), PlotStructure.Labs.Title2(0), FormKind)

                Case (ButtonName = Button073.Name)
                    _ghostAction = 107
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), PlotStructure.Labs.Title1(1), FormKind)

                Case (ButtonName = Button05.Name)
                    _ghostAction = 108
                    AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), PlotStructure.Labs.Title2(1), FormKind)

                Case (ButtonName = ButtonControl02.Name)
                    _ghostAction = 109
                    ' For the Axis(0) and Axis(1) labels, the second code is 12 when Orientation
                    ' is 0 and 10 otherwise. The Axis(2) and Axis(3) cases use the reverse; for
                    ' example, Orientation 1 gives 10 here but 12 for Axis(2).
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 12
                    Else
                        x = 10
                    End If
                    AxisHelper.EditTextLine(0, x, StringTable.ReadString(86689), PlotStructure.Axis(0).Label, FormKind)

                Case (ButtonName = ButtonControl12.Name)
                    _ghostAction = 110
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 12
                    Else
                        x = 10
                    End If
                    AxisHelper.EditTextLine(1, x, StringTable.ReadString(86768), PlotStructure.Axis(1).Label, FormKind)

                Case (ButtonName = ButtonControl01.Name)
                    _ghostAction = 111
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 10
                    Else
                        x = 12
                    End If
                    AxisHelper.EditTextLine(2, x, StringTable.ReadString(86847), PlotStructure.Axis(2).Label, FormKind)

                Case (ButtonName = ButtonControl10.Name)
                    _ghostAction = 112
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 10
                    Else
                        x = 12
                    End If
                    AxisHelper.EditTextLine(3, x, StringTable.ReadString(86922), PlotStructure.Axis(3).Label, FormKind)

                Case (ButtonName = ButtonControl07.Name)
                    _ghostAction = 113
                    ' Reference labels on Axis(0) and Axis(1) always use code 13. On Axis(2) and
                    ' Axis(3) the code is 13 only when Orientation is 0, and 3 otherwise.
                    x = 13
                    AxisHelper.EditTextLine(0, x, StringTable.ReadString(86997), PlotStructure.Axis(0).Ref.Label, FormKind)

                Case (ButtonName = ButtonControl14.Name)
                    _ghostAction = 114
                    x = 13
                    AxisHelper.EditTextLine(1, x, StringTable.ReadString(87096), PlotStructure.Axis(1).Ref.Label, FormKind)

                Case (ButtonName = ButtonControl16.Name)
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 13
                    Else
                        x = 3
                    End If
                    _ghostAction = 115
                    AxisHelper.EditTextLine(2, x, StringTable.ReadString(87195), PlotStructure.Axis(2).Ref.Label, FormKind)

                Case (ButtonName = ButtonControl08.Name)
                    _ghostAction = 116
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 13
                    Else
                        x = 3
                    End If
                    AxisHelper.EditTextLine(3, x, StringTable.ReadString(87288), PlotStructure.Axis(3).Ref.Label, FormKind)

                Case (ButtonName = ButtonControl09.Name)
                    _ghostAction = 117
                    ' Each legend text-line case from here on passes the fixed codes 2 and 3,
                    ' whatever the orientation.
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), PlotStructure.Legend.Label, FormKind)

                Case (ButtonName = Button54.Name)
                    _ghostAction = 118
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), PlotStructure.Legend.Label2, FormKind)

                Case (ButtonName = Button4.Name)
                    _ghostAction = 1
                    ' The form field is copied into the local Button, passed to EditTextFormat,
                    ' and then cast back and stored in the field. Whatever the call leaves in the
                    ' local therefore ends up in the field. Each EditTextFormat and EditTickmarks
                    ' case repeats these three steps.
                    button = Button4
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title1(2), StringTable.ReadString(48287), FormKind)
                    Button4 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button6.Name)
                    _ghostAction = 2
                    button = Button6
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title2(2), StringTable.ReadString(48354), FormKind)
                    Button6 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button7.Name)
                    _ghostAction = 3
                    button = Button7
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title1(3), StringTable.ReadString(48421), FormKind)
                    Button7 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button5.Name)
                    _ghostAction = 4
                    button = Button5
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title2(3), StringTable.ReadString(48494), FormKind)
                    Button5 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button122.Name)
                    _ghostAction = 5
                    button = Button122
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title1(0), StringTable.ReadString(48567), FormKind)
                    Button122 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button102.Name)
                    _ghostAction = 6
                    button = Button102
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title2(0), StringTable.ReadString(48636), FormKind)
                    Button102 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button08.Name)
                    _ghostAction = 7
                    button = Button08
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title1(1), StringTable.ReadString(48705), FormKind)
                    Button08 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button06.Name)
                    _ghostAction = 8
                    button = Button06
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Title2(1), StringTable.ReadString(48776), FormKind)
                    Button06 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button32.Name)
                    _ghostAction = 9
                    button = Button32
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.Label, StringTable.ReadString(48847), FormKind)
                    Button32 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button3.Name)
                    ' Code 34 appears out of sequence between 9 and 10. Codes are assigned per
                    ' item rather than by case position, so they should be looked up by value.
                    _ghostAction = 34
                    button = Button3
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.Label2, StringTable.ReadString(48910), FormKind)
                    Button3 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button13.Name)
                    _ghostAction = 10
                    button = Button13
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(0).Ref.Label, StringTable.ReadString(48973), FormKind)
                    Button13 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = ResetButton2.Name)
                    _ghostAction = 61
                    button = ResetButton2
                    ' PlotStructure.DataLabel has two editors: this format case stores code 61,
                    ' and the text-line case that follows stores code 62.
                    AxisHelper.EditTextFormat(button, PlotStructure.DataLabel, StringTable.ReadString(52164), FormKind)
                    ResetButton2 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = ApplyButton.Name)
                    _ghostAction = 62
                    If PlotStructure.PlotData.Orientation = 0 Then
                        x = 12
                    Else
                        x = 10
                    End If
                    AxisHelper.EditTextLine(0, x, StringTable.ReadString(52229), PlotStructure.DataLabel, FormKind)

                Case (ButtonName = ButtonControl15.Name)
                    _ghostAction = 11
                    button = ButtonControl15
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(1).Ref.Label, StringTable.ReadString(49048), FormKind)
                    ButtonControl15 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = ButtonControl17.Name)
                    _ghostAction = 12
                    button = ButtonControl17
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(2).Ref.Label, StringTable.ReadString(49125), FormKind)
                    ButtonControl17 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button14.Name)
                    _ghostAction = 13
                    button = Button14
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(3).Ref.Label, StringTable.ReadString(49198), FormKind)
                    Button14 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button8.Name)
                    _ghostAction = 14
                    button = Button8
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(0).Label, StringTable.ReadString(87381), FormKind)
                    Button8 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = ButtonControl13.Name)
                    _ghostAction = 15
                    button = ButtonControl13
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(1).Label, StringTable.ReadString(87488), FormKind)
                    ButtonControl13 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button9.Name)
                    _ghostAction = 16
                    button = Button9
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(2).Label, StringTable.ReadString(87595), FormKind)
                    Button9 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = ButtonControl11.Name)
                    _ghostAction = 17
                    button = ButtonControl11
                    AxisHelper.EditTextFormat(button, PlotStructure.Axis(3).Label, StringTable.ReadString(87698), FormKind)
                    ButtonControl11 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button043.Name)
                    _ghostAction = 18
                    button = Button043
                    ' Index 0 of GroupLabels is edited directly, with no list selection. The
                    ' per-group cases below choose an index through GroupOrder.
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), FormKind)
                    Button043 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button063.Name)
                    _ghostAction = 19
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), PlotStructure.Legend.GroupLabels(0).TxT, FormKind)

                Case (ButtonName = Button052.Name)
                    _ghostAction = 20
                    ' List rows are 0-based while GroupOrder is read from index 1. Selecting the
                    ' third row (SelectedIndex 2) reads GroupOrder(3), and that value selects the
                    ' GroupLabels entry and is written into the caption. With no selection,
                    ' SelectedIndex is -1, so GroupOrder(0) is read.
                    x = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) + x.ToString + StringTable.ReadString(49740), PlotStructure.Legend.GroupLabels(x).TxT, FormKind)

                Case (ButtonName = ForestButton.Name)
                    _ghostAction = 21
                    x = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                    button = ForestButton
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.GroupLabels(x).TxT, StringTable.ReadString(49713) + x.ToString + StringTable.ReadString(49767), FormKind)
                    ForestButton = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = LayoutFontButton.Name)
                    _ghostAction = 22
                    button = LayoutFontButton
                    ' The caption combines _pendingText with fixed strings. The label edited is
                    ' TextLabels(0), which does not depend on any list selection.
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.TextLabels(0).TxT, StringTable.ReadString(49824) + _pendingText + StringTable.ReadString(49767), FormKind)
                    LayoutFontButton = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = LabelFontButton.Name)
                    _ghostAction = 23
                    ' _legendIndexMap turns the 1-based row of list 1 into a TextLabels index. The
                    ' same index also picks the name from _legendNames that is shown in the
                    ' caption.
                    x = _legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    button = LabelFontButton
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.TextLabels(x).TxT, StringTable.ReadString(49824) + _pendingText + StringTable.ReadString(49839) + _legendNames(x) + StringTable.ReadString(49844), FormKind)
                    LabelFontButton = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = LayoutShiftButton.Name)
                    _ghostAction = 24
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49824) + _pendingText + StringTable.ReadString(49740), PlotStructure.Legend.TextLabels(0).TxT, FormKind)

                Case (ButtonName = LabelShiftButton.Name)
                    _ghostAction = 25
                    y = _legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49824) + _pendingText + StringTable.ReadString(49839) + _legendNames(y) + StringTable.ReadString(49903), PlotStructure.Legend.TextLabels(y).TxT, FormKind)

                Case (ButtonName = Button012.Name)
                    _ghostAction = 26
                    button = Button012
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), FormKind)
                    Button012 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button053.Name)
                    _ghostAction = 27
                    ' _vLabOrder maps the 1-based row of list 17 to a ValueLabels2 index. The
                    ' index 0 entry is edited by separate cases that ignore the selection.
                    x = _vLabOrder(GetCheckedListBox17().SelectedIndex + 1)
                    button = Button053
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.ValueLabels2(x).TxT, StringTable.ReadString(50023) + x.ToString + StringTable.ReadString(49767), FormKind)
                    Button053 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button07.Name)
                    _ghostAction = 28
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), PlotStructure.Legend.ValueLabels2(0).TxT, FormKind)

                Case (ButtonName = Button04.Name)
                    _ghostAction = 29
                    y = _vLabOrder(GetCheckedListBox17().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) + y.ToString + StringTable.ReadString(49740), PlotStructure.Legend.ValueLabels2(y).TxT, FormKind)

                Case (ButtonName = Button033.Name)
                    _ghostAction = 30
                    button = Button033
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), FormKind)
                    Button033 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button072.Name)
                    _ghostAction = 31
                    ' _sLabOrder does the same mapping for list 16 and SymbolLabels.
                    x = _sLabOrder(GetCheckedListBox16().SelectedIndex + 1)
                    button = Button072
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.SymbolLabels(x).TxT, StringTable.ReadString(50216) + x.ToString + StringTable.ReadString(49767), FormKind)
                    Button072 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button022.Name)
                    _ghostAction = 32
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), PlotStructure.Legend.SymbolLabels(0).TxT, FormKind)

                Case (ButtonName = Button062.Name)
                    _ghostAction = 33
                    y = _sLabOrder(GetCheckedListBox16().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) + y.ToString + StringTable.ReadString(49740), PlotStructure.Legend.SymbolLabels(y).TxT, FormKind)

                Case (ButtonName = Button28.Name)
                    _ghostAction = 35
                    x = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                    button = Button28
                    ' This case and the next edit the Title member of the group label chosen
                    ' through GroupOrder, rather than its TxT text.
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.GroupLabels(x).Title, StringTable.ReadString(50322), FormKind)
                    Button28 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button27.Name)
                    _ghostAction = 36
                    x = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) + x.ToString + StringTable.ReadString(50403), PlotStructure.Legend.GroupLabels(x).Title, FormKind)

                Case (ButtonName = Button22.Name)
                    _ghostAction = 37
                    y = _legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    button = Button22
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.TextLabels(y).Title, StringTable.ReadString(50430), FormKind)
                    Button22 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = button1.Name)
                    _ghostAction = 38
                    y = _legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49824) + _pendingText + StringTable.ReadString(50523) + y.ToString + StringTable.ReadString(50403), PlotStructure.Legend.TextLabels(y).Title, FormKind)

                ' The button is obtained through GetButton31 for both the name test and the editor
                ' call. The result is stored in the Button31 field.
                Case (ButtonName = GetButton31().Name)
                    _ghostAction = 39
                    y = _vLabOrder(GetCheckedListBox17().SelectedIndex + 1)
                    button = GetButton31()
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.ValueLabels2(y).Title, StringTable.ReadString(50526), FormKind)
                    Button31 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button30.Name)
                    _ghostAction = 40
                    y = _vLabOrder(GetCheckedListBox17().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) + y.ToString + StringTable.ReadString(50403), PlotStructure.Legend.ValueLabels2(y).Title, FormKind)

                Case (ButtonName = Button36.Name)
                    _ghostAction = 41
                    y = _sLabOrder(GetCheckedListBox16().SelectedIndex + 1)
                    button = GetButton31()
                    AxisHelper.EditTextFormat(button, PlotStructure.Legend.SymbolLabels(y).Title, StringTable.ReadString(50526), FormKind)
                    Button31 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button35.Name)
                    _ghostAction = 42
                    y = _sLabOrder(GetCheckedListBox16().SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) + y.ToString + StringTable.ReadString(50403), PlotStructure.Legend.SymbolLabels(y).Title, FormKind)

                Case (ButtonName = Button11.Name)
                    _ghostAction = 201
                    button = Button11
                    ' The first argument is always 0. The axis Line and either TickMajor or
                    ' TickMinor are passed together, and the next-to-last argument is 0 for
                    ' Axis(0) and Axis(1) and 1 for Axis(2) and Axis(3).
                    AxisHelper.EditTickmarks(0, button, PlotStructure.Axis(0).Line, PlotStructure.Axis(0).TickMajor, StringTable.ReadString(87801), 0, FormKind)
                    Button11 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button12.Name)
                    _ghostAction = 202
                    button = Button12
                    AxisHelper.EditTickmarks(0, button, PlotStructure.Axis(0).Line, PlotStructure.Axis(0).TickMinor, StringTable.ReadString(87872), 0, FormKind)
                    Button12 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button03.Name)
                    _ghostAction = 203
                    button = Button03
                    AxisHelper.EditTickmarks(0, button, PlotStructure.Axis(1).Line, PlotStructure.Axis(1).TickMajor, StringTable.ReadString(87943), 0, FormKind)
                    Button03 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button023.Name)
                    _ghostAction = 204
                    button = Button023
                    AxisHelper.EditTickmarks(0, button, PlotStructure.Axis(1).Line, PlotStructure.Axis(1).TickMinor, StringTable.ReadString(88014), 0, FormKind)
                    Button023 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = button10.Name)
                    _ghostAction = 205
                    button = button10
                    AxisHelper.EditTickmarks(0, button, PlotStructure.Axis(2).Line, PlotStructure.Axis(2).TickMajor, StringTable.ReadString(88085), 1, FormKind)
                    button10 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = Button042.Name)
                    _ghostAction = 207
                    button = Button042
                    AxisHelper.EditTickmarks(0, button, PlotStructure.Axis(3).Line, PlotStructure.Axis(3).TickMajor, StringTable.ReadString(88140), 1, FormKind)
                    Button042 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = GetCopyButton().Name)
                    _ghostAction = 209
                    ' The number-format cases pass only a caption, the target format and FormKind,
                    ' with no button round-trip. They edit the Ref.Format of Axis(0) and Axis(1)
                    ' and the DataLabelFormat.
                    AxisHelper.EditNumberFormat(StringTable.ReadString(88195), PlotStructure.Axis(0).Ref.Format, FormKind)

                Case (ButtonName = GetHelpButton().Name)
                    _ghostAction = 210
                    AxisHelper.EditNumberFormat(StringTable.ReadString(88240), PlotStructure.Axis(1).Ref.Format, FormKind)

                Case (ButtonName = SaveButton.Name)
                    _ghostAction = 211
                    AxisHelper.EditNumberFormat(StringTable.ReadString(88285), PlotStructure.DataLabelFormat, FormKind)

                ' Two buttons share this case through OrElse. Both pass Axis(0), Axis(1),
                ' _majorTicksOn01 and _dataOffset, with False as the last argument.
                Case (ButtonName = GetButtonSlot1().Name OrElse ButtonName = ButtonSlot4.Name)
                    _ghostAction = 218
                    AxisHelper.EditAxisGrids(PlotStructure.Axis(0), PlotStructure.Axis(1), _majorTicksOn01, _dataOffset, StringTable.ReadString(88320), FormKind, False)

                ' This and the next case open the same dialog with the same arguments. Only
                ' _ghostAction differs.
                Case (ButtonName = ButtonSlot3.Name)
                    _ghostAction = 219
                    PlotFormFactory.ShowAxisExtendDialog(PlotStructure.Meta, StringTable.ReadString(51528), FormKind)

                Case (ButtonName = ButtonSlot2.Name)
                    _ghostAction = 220
                    PlotFormFactory.ShowAxisExtendDialog(PlotStructure.Meta, StringTable.ReadString(51528), FormKind)

                    'Comments
                Case (ButtonName = Button02.Name)
                    _ghostAction = 321
                    button = Button02
                    ' The comment edited is the row selected in list 22 plus 1. With no selection
                    ' this reads Comments(0).
                    AxisHelper.EditTextFormat(button, PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1), StringTable.ReadString(51897), FormKind)
                    Button02 = CType(button, RenlevoControls.ButtonNC)

                Case (ButtonName = CloseButton.Name)
                    _ghostAction = 561
                    ' The connect-between and connect-within cases differ in their caption and in
                    ' the fourth argument, True here and False there. Both pass the bar fill
                    ' groups with the Fills source type.
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(88397), PlotStructure.BarS.ConnectBetweenMeans.Line, PlotStructure.BarS.ConnectBetweenMeans.LineAddEnds, True, StringTable.ReadString(78172), Enums._SourceType.Fills, PlotStructure.BarS.FillGroups, FormKind, False, 0)

                Case (ButtonName = RunButton.Name)
                    _ghostAction = 562
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(88460), PlotStructure.BarS.ConnectWithinMeans.Line, PlotStructure.BarS.ConnectWithinMeans.LineAddEnds, False, StringTable.ReadString(78172), Enums._SourceType.Fills, PlotStructure.BarS.FillGroups, FormKind, False, 0)

                Case (ButtonName = RefreshButton.Name)
                    _ghostAction = 557
                    ' The border case uses the short overload, which takes only a caption, the
                    ' line, its end settings and FormKind.
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(78149), PlotStructure.BarS.Border.Line, PlotStructure.BarS.Border.LineAddEnds, FormKind)

                Case (ButtonName = ExportButton.Name)
                    _ghostAction = 558
                    AxisHelper.ShowLineFormDialog(StringTable.ReadString(88521), PlotStructure.BarS.Line.Line, PlotStructure.BarS.Line.LineAddEnds, True, StringTable.ReadString(88554), Enums._SourceType.Fills, PlotStructure.BarS.FillGroups, FormKind, False, 0)

                Case (ButtonName = CancelButton.Name)
                    _ghostAction = 559
                    AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(181957), PlotStructure.BarS.SymGroups, FormKind)

                Case (ButtonName = ExitButton.Name)
                    _ghostAction = 560
                    AxisHelper.ShowFillDialog3(StringTable.ReadString(78172), PlotStructure.BarS.FillGroups, FormKind)

                Case (ButtonName = ForestButtonTwo.Name)
                    ' Adds a line. NumLines doubles as the array's upper bound, so ReDim Preserve
                    ' keeps the existing entries and opens one slot at the new count. For example,
                    ' going from 2 to 3 keeps Line(0) to Line(2) and adds Line(3).
                    PlotStructure.NumLines = PlotStructure.NumLines + 1
                    ReDim Preserve PlotStructure.Line(PlotStructure.NumLines)
                    With PlotStructure.Line(PlotStructure.NumLines)
                        .Active = 1
                        ' The new line spans the Axis(2) reference range in X and the Axis(0)
                        ' reference range in Y, with the values stored as strings. Its style is
                        ' cloned from the entry just before it, which must therefore exist.
                        .X12 = CStr(PlotStructure.Axis(2).Ref.Minimum)
                        .X22 = CStr(PlotStructure.Axis(2).Ref.Maximum)
                        .Y12 = CStr(PlotStructure.Axis(0).Ref.Minimum)
                        .Y22 = CStr(PlotStructure.Axis(0).Ref.Maximum)
                        .Line = CType(PlotStructure.Line(PlotStructure.NumLines - 1).Line.Clone, LegendStructures.LineGroupsStructure)
                    End With
                    ' ValueLabels2 is copied into VLab first, because the ReDim without Preserve
                    ' below discards its contents.
                    z = PlotStructure.Legend.NumVLab
                    Dim VLab(z) As LegendStructures.LegendGroupType
                    For i = 0 To PlotStructure.Legend.NumVLab
                        VLab(i) = CType(PlotStructure.Legend.ValueLabels2(i).Clone, LegendStructures.LegendGroupType)
                    Next i
                    ' The value labels hold the line entries followed by the extra lines. Setting
                    ' the count to NumLines plus NumExtraLines makes room for one more line entry.
                    PlotStructure.Legend.NumVLab = PlotStructure.NumLines + PlotStructure.NumExtraLines

                    ReDim PlotStructure.Legend.ValueLabels2(PlotStructure.Legend.NumVLab)
                    ' Traced example, with NumLines going from 2 to 3, two extra lines and an old
                    ' count of 4. Entries 0 to 2 are copied back, entry 3 is built new, and
                    ' VLab(3) and VLab(4) move up to 4 and 5.
                    For i = 0 To PlotStructure.NumLines
                        If i < PlotStructure.NumLines Then
                            PlotStructure.Legend.ValueLabels2(i) = CType(VLab(i).Clone, LegendStructures.LegendGroupType)
                        Else
                            ' Only the slot at index NumLines, the new line, is built fresh.
                            ' ConfigureLegendGroup receives 3 and the new line number.
                            PlotRenderer3.ConfigureLegendGroup(3, PlotStructure.NumLines, PlotStructure.Legend.ValueLabels2(i))
                        End If
                    Next i
                    ' Each extra-line label moves up one index: its old position was the old
                    ' NumLines plus p, which is NumLines - 1 + p after the increment.
                    For p = 1 To PlotStructure.NumExtraLines
                        PlotStructure.Legend.ValueLabels2(p + PlotStructure.NumLines) = CType(VLab(p + PlotStructure.NumLines - 1).Clone, LegendStructures.LegendGroupType)
                    Next p
                    ' Passes NumLines - 1, which is the 0-based row for Line(NumLines) under the
                    ' row + 1 mapping used by the remove case.
                    FillLineList(PlotStructure.NumLines - 1)
                    FillLegendLabelList(PlotStructure.NumLines - 1)

                Case (ButtonName = ButtonSlot9.Name)
                    ' The row is made 1-based to match the arrays. With no selection r is 0, and
                    ' the removal is skipped.
                    r = GetCheckedListBox20().SelectedIndex + 1
                    ' Removal also requires that more than one line exists.
                    If PlotStructure.NumLines > 1 And r >= 1 Then
                        ' Both arrays are cut at the same index r, so line r and value label r are
                        ' removed together.
                        PlotFormFactory.RemoveArrayItem(PlotStructure.NumLines, r, PlotStructure.Line)
                        PlotFormFactory.RemoveArrayItem(PlotStructure.Legend.NumVLab, r, PlotStructure.Legend.ValueLabels2)
                        FillLineList(PlotStructure.NumLines - 1)
                        FillLegendLabelList(PlotStructure.NumLines - 1)
                    End If

                Case (ButtonName = Button01.Name)
                    'Comments
                    PlotStructure.Labs.NumComments = PlotStructure.Labs.NumComments + 1
                    ReDim Preserve PlotStructure.Labs.Comments(PlotStructure.Labs.NumComments)
                    PlotStructure.Labs.Comments(PlotStructure.Labs.NumComments) = CType(PlotStructure.Labs.Comments(PlotStructure.Labs.NumComments - 1).Clone, LegendStructures.TextLineStructure)
                    With PlotStructure.Labs.Comments(PlotStructure.Labs.NumComments)
                        .Active = 1
                        ' Only the layout entries at the clone's own LayType are reset. The shift,
                        ' rotation and location values for other layout types are kept from the
                        ' clone.
                        .ShiftV(.LayType) = 0
                        .ShiftH(.LayType) = 0
                        .Rotation(.LayType) = 0
                        .LocationV(.LayType) = ""
                        .LocationH(.LayType) = ""
                        ' The default text ends with the new count, for example 2 for the second
                        ' comment.
                        .Text = StringTable.ReadString(54920) + PlotStructure.Labs.NumComments.ToString
                    End With
                    ' Passes NumComments - 1, which is the 0-based row for Comments(NumComments)
                    ' under the row + 1 mapping the comment cases use.
                    FillCommentList(PlotStructure.Labs.NumComments - 1)

                Case (ButtonName = ButtonSlot11.Name)
                    r = GetCheckedListBox22().SelectedIndex + 1
                    ' Removal needs a selected row and more than one comment. FillCommentList(r -
                    ' 1) then passes the removed item's own row number.
                    If PlotStructure.Labs.NumComments > 1 And r >= 1 Then
                        PlotFormFactory.RemoveArrayItem(PlotStructure.Labs.NumComments, r, PlotStructure.Labs.Comments)
                        FillCommentList(r - 1)
                    End If

                Case (ButtonName = Button032.Name)
                    ' The selected group row is read before the arrays change and is passed to
                    ' FillExtraGroupList after the add.
                    r = GetCheckedListBox21().SelectedIndex + 1
                    PlotStructure.ExtraSymbols.NumGroups = PlotStructure.ExtraSymbols.NumGroups + 1
                    PlotStructure.ExtraSymbols.NumRefs = PlotStructure.ExtraSymbols.NumRefs + 1
                    ' Group, Value and Ref are all grown in one ReDim Preserve. Value gets no
                    ' explicit value for its new slot.
                    ReDim Preserve PlotStructure.ExtraSymbols.Group(PlotStructure.ExtraSymbols.NumGroups), PlotStructure.ExtraSymbols.Value(PlotStructure.ExtraSymbols.NumGroups), PlotStructure.ExtraSymbols.Ref(PlotStructure.ExtraSymbols.NumRefs)
                    ' The new group is cloned from the previous last group. The new Ref starts
                    ' active with empty locations.
                    PlotStructure.ExtraSymbols.Group(PlotStructure.ExtraSymbols.NumGroups) = CType(PlotStructure.ExtraSymbols.Group(PlotStructure.ExtraSymbols.NumGroups - 1).Clone, LegendStructures.SymbolStructure)
                    With PlotStructure.ExtraSymbols.Ref(PlotStructure.ExtraSymbols.NumRefs)
                        .Active = 1
                        .LocationX = ""
                        .LocationY = ""
                    End With
                    ' The symbol-label count is tied to NumRefs, and SymbolLabels is resized to
                    ' match before its new entry is configured.
                    PlotStructure.Legend.NumSLab = PlotStructure.ExtraSymbols.NumRefs
                    ReDim Preserve PlotStructure.Legend.SymbolLabels(PlotStructure.ExtraSymbols.NumRefs)

                    PlotRenderer3.ConfigureLegendGroup(4, PlotStructure.ExtraSymbols.NumRefs, PlotStructure.Legend.SymbolLabels(PlotStructure.ExtraSymbols.NumRefs))
                    FillExtraGroupList(r)
                    FillExtraRefList(PlotStructure.ExtraSymbols.NumRefs)

                Case (ButtonName = ButtonSlot10.Name)
                    r = GetCheckedListBox21().SelectedIndex + 1
                    ' x is the group count read before anything is removed. m is the row to
                    ' reselect, clamped to at most x - 1; for example, with 3 groups and row 3
                    ' selected, m becomes 2.
                    x = PlotStructure.ExtraSymbols.NumGroups
                    m = r
                    If m > (x - 1) Then m = x - 1

                    If x > 1 And r >= 1 Then
                        ' NumSLab is set to NumRefs before any removal, so SymbolLabels is cut
                        ' using the same count as Ref.
                        PlotStructure.Legend.NumSLab = PlotStructure.ExtraSymbols.NumRefs
                        PlotFormFactory.RemoveArrayItem(PlotStructure.ExtraSymbols.NumGroups, r, PlotStructure.ExtraSymbols.Group)
                        PlotFormFactory.RemoveArrayItem(PlotStructure.ExtraSymbols.NumRefs, r, PlotStructure.ExtraSymbols.Ref)
                        ' The Value array is passed x, the count captured before the removals,
                        ' rather than NumGroups.
                        PlotFormFactory.RemoveArrayItem(x, r, PlotStructure.ExtraSymbols.Value)
                        PlotFormFactory.RemoveArrayItem(PlotStructure.Legend.NumSLab, r, PlotStructure.Legend.SymbolLabels)
                        FillExtraGroupList(m)
                        FillExtraRefList(m)
                    End If

                Case (ButtonName = ButtonSlot6.Name)
                    'order
                    y = GetCheckedListBox18().SelectedIndex + 1
                    ' This case moves the selected group up one place. y is the 1-based row; 0
                    ' means no selection and 1 is the top row, so both set OK to false and skip
                    ' the redraw.
                    Select Case y
                        Case 0, 1
                            OK = False
                        Case Else
                            ' For example, selecting the third row gives y = 3. GroupOrder(3) and
                            ' GroupOrder(2) are swapped, and FillGroupList(1) receives the moved
                            ' item's new 0-based row.
                            SpecialFunctions.Swap(PlotStructure.Legend.GroupOrder(y), PlotStructure.Legend.GroupOrder(y - 1))
                            FillGroupList(y - 2)
                    End Select

                Case (ButtonName = ButtonSlot5.Name)
                    ' This case moves the selected group down one place. NumSyms is used as the
                    ' last row; at that row, or with no selection, OK is set to false.
                    x = PlotStructure.NumSyms
                    y = GetCheckedListBox18().SelectedIndex + 1
                    Select Case y
                        Case 0, x
                            OK = False
                        Case Else
                            ' For example, with NumSyms 4 and the second row selected, y = 2.
                            ' GroupOrder(2) and GroupOrder(3) are swapped, and FillGroupList(2)
                            ' receives the moved item's new 0-based row.
                            SpecialFunctions.Swap(PlotStructure.Legend.GroupOrder(y), PlotStructure.Legend.GroupOrder(y + 1))
                            FillGroupList(y)
                    End Select

                Case (ButtonName = ButtonSlot8.Name)
                    listBox = GetListBoxSlot1()
                    ' The list box is fetched through its getter, passed with the order array and
                    ' OK, and then stored back in the field. Codes 0 and 1 are used here for
                    ' EntryOrder.
                    PlotRenderer3.ShiftSelectedItems(0, PlotStructure.Legend.NumEntryOrder, PlotStructure.Legend.EntryOrder, listBox, OK)
                    ListBoxSlot1 = listBox

                Case (ButtonName = ButtonSlot7.Name)
                    listBox = GetListBoxSlot1()
                    PlotRenderer3.ShiftSelectedItems(1, PlotStructure.Legend.NumEntryOrder, PlotStructure.Legend.EntryOrder, listBox, OK)
                    ListBoxSlot1 = listBox

                Case (ButtonName = ButtonSlot13.Name)
                    listBox = GetListBoxSlot2()
                    ' The plot Order array uses codes 0 to 3 across the next four cases, each with
                    ' ListBoxSlot2.
                    PlotRenderer3.ShiftSelectedItems(0, PlotStructure.NumOrder, PlotStructure.Order, listBox, OK)
                    ListBoxSlot2 = listBox

                Case (ButtonName = ButtonSlot12.Name)
                    listBox = GetListBoxSlot2()
                    PlotRenderer3.ShiftSelectedItems(1, PlotStructure.NumOrder, PlotStructure.Order, listBox, OK)
                    ListBoxSlot2 = listBox

                Case (ButtonName = ButtonSlot15.Name)
                    listBox = GetListBoxSlot2()
                    PlotRenderer3.ShiftSelectedItems(2, PlotStructure.NumOrder, PlotStructure.Order, listBox, OK)
                    ListBoxSlot2 = listBox

                Case (ButtonName = ButtonSlot14.Name)
                    listBox = GetListBoxSlot2()
                    PlotRenderer3.ShiftSelectedItems(3, PlotStructure.NumOrder, PlotStructure.Order, listBox, OK)
                    ListBoxSlot2 = listBox

                Case (ButtonName = Button01().Name)
                    ' This case only sets _exGroupsChanged to 1 and then lets the redraw run.
                    _exGroupsChanged = 1

            End Select

            ' OK is still true when no case matched, so any click after initialization redraws
            ' unless a group-order case cleared it.
            If OK Then
                StartRedraw()
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
