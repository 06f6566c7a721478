' Routes button clicks on the contour plot form through one handler. It picks the action from the
' clicked button's name, changes the shared ContourPlot model in place, and then asks for a
' redraw. Most branches open an AxisHelper or PlotFormFactory editor on one title, axis label,
' legend label, tick set, grid or number format. List-driven branches first turn the selected row
' into a model index through GroupOrder, _vLabOrder or _sLabOrder. Other branches add, remove or
' reorder lines, comments and symbol groups, keeping parallel arrays and their counts in step and
' refreshing the form's lists. StartPlotWorker runs at the end unless a branch cleared TF.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the clicked control as cbutton. It must be a Button, because the name lookup below
    ''' casts it with CType and throws InvalidCastException otherwise.
    ''' </summary>
    Private Sub OnOptionButtonClick(ByVal cbutton As System.Object, ByVal eventArgs As System.EventArgs)
        ' Each branch uses only the locals it needs. The single-letter indexes hold a model slot
        ' resolved from a list selection, so that slot can both appear in the editor caption and
        ' pick the label to edit.
        Dim i, j, m, n, o, r, x, y, vIdx, vIdx2, sIdx, sIdx2 As Integer
        Dim cnt, cmVLines As Integer
        ' SortRows holds cloned value labels while ValueLabels2 is reallocated when a contour line
        ' is added.
        Dim SortRows() As LegendStructures.LegendGroupType
        Dim ii, jj, kk As Integer
        Dim jin, kin, jst, jstart, NumberOfGroups, jinstart As Integer
        Dim CurrLegVt, NumSyms, CurrLegVtDown As Integer
        Dim iType2 As Integer
        Dim buttonstring As String
        Dim textname As String
        ' cbutton2, cklist and lstBox carry a control out to a helper and back, and the result is
        ' stored into the form afterwards.
        Dim cbutton2 As System.Windows.Forms.Button
        Dim cklist As System.Windows.Forms.CheckedListBox
        Dim lstBox As ListBoxNC
        ' TF decides whether a redraw starts at the end. It starts True and is cleared by the
        ' move-up and move-down branches when there is nothing to move; it is also handed to the
        ' list-shift helper.
        Dim TF As Boolean = True
        ' Clicks that arrive before _initialized is set are ignored, so no model edit or redraw
        ' happens while the form is still being filled.
        If Not _initialized Then Exit Sub
        buttonstring = CType(cbutton, System.Windows.Forms.Button).Name
        ' Cases are compared top to bottom, and only the first one whose button name matches runs.
        Select Case buttonstring
            Case ButtonFour2.Name
                ' Caption-line branches: each sets its own OperationCode and calls EditTextLine on
                ' one title or label of the model. It passes iType2 and a second integer through
                ' to the helper, together with a caption read from the string table.
                OperationCode = 101
                iType2 = 2
                AxisHelper.EditTextLine(iType2, 0, StringTable.ReadString(47473), ContourPlot.Labs.Title1(2), FormType)
            Case ButtonSix.Name
                OperationCode = 102
                iType2 = 2
                AxisHelper.EditTextLine(iType2, 0, StringTable.ReadString(47510), ContourPlot.Labs.Title2(2), FormType)
            Case ButtonFive.Name
                OperationCode = 103
                iType2 = 3
                AxisHelper.EditTextLine(iType2, 0, StringTable.ReadString(47547), ContourPlot.Labs.Title1(3), FormType)
            Case ButtonThree.Name
                OperationCode = 104
                iType2 = 3
                AxisHelper.EditTextLine(iType2, 0, StringTable.ReadString(47590), ContourPlot.Labs.Title2(3), FormType)
            Case Button10.Name
                OperationCode = 105
                iType2 = 0
                AxisHelper.EditTextLine(iType2, 1, StringTable.ReadString(47633), ContourPlot.Labs.Title1(0), FormType)
            Case Button8.Name
                OperationCode = 106
                iType2 = 0
                AxisHelper.EditTextLine(iType2, 1, StringTable.ReadString(47672), ContourPlot.Labs.Title2(0), FormType)
            Case Button6.Name
                OperationCode = 107
                iType2 = 1
                AxisHelper.EditTextLine(iType2, 1, StringTable.ReadString(47711), ContourPlot.Labs.Title1(1), FormType)
            Case Button42.Name
                OperationCode = 108
                iType2 = 1
                AxisHelper.EditTextLine(iType2, 1, StringTable.ReadString(47752), ContourPlot.Labs.Title2(1), FormType)
            Case ButtonTwo.Name
                OperationCode = 109
                iType2 = 0
                ' Axis label branches edit ContourPlot.Axis(n).Label directly, and the Ref.Label
                ' branches after them edit the reference label of the same axis.
                AxisHelper.EditTextLine(iType2, 2, StringTable.ReadString(47793), ContourPlot.Axis(0).Label, FormType)
            Case ButtonTwelve.Name
                OperationCode = 110
                iType2 = 1
                AxisHelper.EditTextLine(iType2, 2, StringTable.ReadString(47838), ContourPlot.Axis(1).Label, FormType)
            Case ButtonOne2.Name
                OperationCode = 111
                iType2 = 2
                AxisHelper.EditTextLine(iType2, 0, StringTable.ReadString(47885), ContourPlot.Axis(2).Label, FormType)
            Case ButtonTen.Name
                OperationCode = 112
                iType2 = 3
                AxisHelper.EditTextLine(iType2, 0, StringTable.ReadString(47928), ContourPlot.Axis(3).Label, FormType)
            Case ButtonSeven.Name
                OperationCode = 113
                iType2 = 0
                AxisHelper.EditTextLine(iType2, 13, StringTable.ReadString(47977), ContourPlot.Axis(0).Ref.Label, FormType)
            Case ButtonFourteen.Name
                OperationCode = 114
                iType2 = 1
                AxisHelper.EditTextLine(iType2, 13, StringTable.ReadString(48032), ContourPlot.Axis(1).Ref.Label, FormType)
            Case ButtonSixteen.Name
                OperationCode = 115
                iType2 = 2
                AxisHelper.EditTextLine(iType2, 3, StringTable.ReadString(48089), ContourPlot.Axis(2).Ref.Label, FormType)
            Case ButtonEight.Name
                OperationCode = 116
                iType2 = 3
                AxisHelper.EditTextLine(iType2, 3, StringTable.ReadString(48142), ContourPlot.Axis(3).Ref.Label, FormType)
            Case ButtonNine.Name
                OperationCode = 117
                iType2 = 2
                AxisHelper.EditTextLine(iType2, 3, StringTable.ReadString(48201), ContourPlot.Legend.Label, FormType)
            Case Button01().Name
                OperationCode = 118
                iType2 = 2
                AxisHelper.EditTextLine(iType2, 3, StringTable.ReadString(48244), ContourPlot.Legend.Label2, FormType)
            Case Button02.Name
                ' Text-format branches hand the button to EditTextFormat through cbutton2 and then
                ' store cbutton2 back. The form therefore keeps whatever button reference the
                ' helper leaves there, and DirectCast requires it to still be a ButtonNC.
                OperationCode = 1
                cbutton2 = Button02
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title1(2), StringTable.ReadString(48287), FormType)
                Button02 = DirectCast(cbutton2, ButtonNC)
            Case Button04.Name
                OperationCode = 2
                cbutton2 = Button04
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title2(2), StringTable.ReadString(48354), FormType)
                Button04 = DirectCast(cbutton2, ButtonNC)
            Case Button05.Name
                OperationCode = 3
                cbutton2 = Button05
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title1(3), StringTable.ReadString(48421), FormType)
                Button05 = DirectCast(cbutton2, ButtonNC)
            Case Button03.Name
                OperationCode = 4
                cbutton2 = Button03
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title2(3), StringTable.ReadString(48494), FormType)
                Button03 = DirectCast(cbutton2, ButtonNC)
            Case Button11.Name
                OperationCode = 5
                cbutton2 = Button11
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title1(0), StringTable.ReadString(48567), FormType)
                ' Some buttons are stored back through setter methods instead of direct field
                ' assignment. The value passed is always the same cbutton2 that went to the
                ' helper.
                Call SetButton11(DirectCast(cbutton2, ButtonNC))
            Case Button9.Name
                OperationCode = 6
                cbutton2 = Button9
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title2(0), StringTable.ReadString(48636), FormType)
                Call SetButton9(DirectCast(cbutton2, ButtonNC))
            Case Button7.Name
                OperationCode = 7
                cbutton2 = Button7
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title1(1), StringTable.ReadString(48705), FormType)
                Call SetButton7(DirectCast(cbutton2, ButtonNC))
            Case Button5.Name
                OperationCode = 8
                cbutton2 = Button5
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Title2(1), StringTable.ReadString(48776), FormType)
                Call SetButton52(DirectCast(cbutton2, ButtonNC))
            Case Button01.Name
                OperationCode = 9
                cbutton2 = Button01
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.Label, StringTable.ReadString(48847), FormType)
                Button01 = DirectCast(cbutton2, ButtonNC)
            Case Button02().Name
                OperationCode = 34
                cbutton2 = Button02()
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.Label2, StringTable.ReadString(48910), FormType)
                Button02 = DirectCast(cbutton2, ButtonNC)
            Case Button12.Name
                OperationCode = 10
                cbutton2 = Button12
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(0).Ref.Label, StringTable.ReadString(48973), FormType)
                Button12 = DirectCast(cbutton2, ButtonNC)
            Case ButtonFifteen.Name
                OperationCode = 11
                cbutton2 = ButtonFifteen
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(1).Ref.Label, StringTable.ReadString(49048), FormType)
                Call SetButtonFifteen(DirectCast(cbutton2, ButtonNC))
            Case ButtonSeventeen.Name
                OperationCode = 12
                cbutton2 = ButtonSeventeen
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(2).Ref.Label, StringTable.ReadString(49125), FormType)
                Call SetButtonSeventeen(DirectCast(cbutton2, ButtonNC))
            Case Button13.Name
                OperationCode = 13
                cbutton2 = Button13
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(3).Ref.Label, StringTable.ReadString(49198), FormType)
                Button13 = DirectCast(cbutton2, ButtonNC)
            Case Button06.Name
                OperationCode = 14
                cbutton2 = Button06
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(0).Label, StringTable.ReadString(49277), FormType)
                Button06 = DirectCast(cbutton2, ButtonNC)
            Case ButtonThirteen.Name
                OperationCode = 15
                cbutton2 = ButtonThirteen
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(1).Label, StringTable.ReadString(49352), FormType)
                Call SetButtonThirteen(DirectCast(cbutton2, ButtonNC))
            Case Button07.Name
                OperationCode = 16
                cbutton2 = Button07
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(2).Label, StringTable.ReadString(49429), FormType)
                Button07 = DirectCast(cbutton2, ButtonNC)
            Case ButtonEleven.Name
                OperationCode = 17
                cbutton2 = ButtonEleven
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Axis(3).Label, StringTable.ReadString(49502), FormType)
                Call SetButtonEleven(DirectCast(cbutton2, ButtonNC))
            Case ContourButton01.Name
                OperationCode = 18
                cbutton2 = ContourButton01
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), FormType)
                ContourButton01 = DirectCast(cbutton2, ButtonNC)
            Case ContourButton03.Name
                OperationCode = 19
                ' Edits slot 0 of GroupLabels. The per-group slots are instead picked from the
                ' list selection in the branches that follow.
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), ContourPlot.Legend.GroupLabels(0).TxT, FormType)
            Case ContourButton02.Name
                OperationCode = 20
                ' SelectedIndex is zero-based while GroupOrder is read at SelectedIndex + 1, so
                ' row 2 selected reads GroupOrder(3). That stored value, not the row, picks the
                ' label and is shown in the caption. With no selection, SelectedIndex is -1 and
                ' GroupOrder(0) is read.
                i = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & i.ToString & StringTable.ReadString(49740), ContourPlot.Legend.GroupLabels(i).TxT, FormType)
            Case Button13.Name
                OperationCode = 21
                j = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
                cbutton2 = Button13
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.GroupLabels(j).TxT, StringTable.ReadString(49713) & j.ToString & StringTable.ReadString(49767), FormType)
                Call SetButton1(DirectCast(cbutton2, ButtonNC))
            Case ButtonFive2.Name
                OperationCode = 22
                ' The legend value number format is edited in place, with no button to store back.
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(137412), ContourPlot.LegendValueFormat, FormType)
            Case ButtonSeven2.Name
                OperationCode = 23
                cbutton2 = ButtonSeven2
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.TextLabels(0).TxT, StringTable.ReadString(137453), FormType)
                Call SetButtonSeven2(DirectCast(cbutton2, ButtonNC))
            Case ButtonSix2.Name
                OperationCode = 24
                ' Edits the text line of TextLabels slot 0, the same label whose format
                ' ButtonSeven2 edits.
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(137554), ContourPlot.Legend.TextLabels(0).TxT, FormType)
            Case ContourButton05.Name
                OperationCode = 26
                cbutton2 = ContourButton05
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), FormType)
                ContourButton05 = DirectCast(cbutton2, ButtonNC)
            Case ContourButton09.Name
                OperationCode = 27
                ' _vLabOrder maps rows of CheckedList02 to value-label slots in the same way
                ' GroupOrder does for groups. The looked-up slot m picks the label and appears in
                ' the caption.
                m = _vLabOrder(CheckedList02().SelectedIndex + 1)
                cbutton2 = ContourButton09
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.ValueLabels2(m).TxT, StringTable.ReadString(50023) & m.ToString & StringTable.ReadString(49767), FormType)
                ContourButton09 = DirectCast(cbutton2, ButtonNC)
            Case ContourButton04.Name
                OperationCode = 28
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), ContourPlot.Legend.ValueLabels2(0).TxT, FormType)
            Case ContourButton08.Name
                OperationCode = 29
                n = _vLabOrder(CheckedList02().SelectedIndex + 1)
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & n.ToString & StringTable.ReadString(49740), ContourPlot.Legend.ValueLabels2(n).TxT, FormType)
            Case ContourButton07.Name
                OperationCode = 30
                cbutton2 = ContourButton07
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), FormType)
                ContourButton07 = DirectCast(cbutton2, ButtonNC)
            Case Button24.Name
                OperationCode = 31
                ' _sLabOrder plays the same role for CheckedList01 and the symbol labels.
                o = _sLabOrder(CheckedList01().SelectedIndex + 1)
                cbutton2 = Button24
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.SymbolLabels(o).TxT, StringTable.ReadString(50216) & o.ToString & StringTable.ReadString(49767), FormType)
                Call SetButton2(DirectCast(cbutton2, ButtonNC))
            Case ContourButton06.Name
                OperationCode = 32
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), ContourPlot.Legend.SymbolLabels(0).TxT, FormType)
            Case Button12.Name
                OperationCode = 33
                r = _sLabOrder(CheckedList01().SelectedIndex + 1)
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & r.ToString & StringTable.ReadString(49740), ContourPlot.Legend.SymbolLabels(r).TxT, FormType)
            Case Button04().Name
                OperationCode = 35
                x = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
                cbutton2 = Button04()
                ' Here the Title of the selected group label is edited rather than its TxT.
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.GroupLabels(x).Title, StringTable.ReadString(50322), FormType)
                Button04 = DirectCast(cbutton2, ButtonNC)
            Case Button03().Name
                OperationCode = 36
                y = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & y.ToString & StringTable.ReadString(50403), ContourPlot.Legend.GroupLabels(y).Title, FormType)
            Case Button06().Name
                OperationCode = 39
                vIdx = _vLabOrder(CheckedList02().SelectedIndex + 1)
                cbutton2 = Button06()
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.ValueLabels2(vIdx).Title, StringTable.ReadString(50526), FormType)
                Button06 = DirectCast(cbutton2, ButtonNC)
            Case Button05().Name
                OperationCode = 40
                vIdx2 = _vLabOrder(CheckedList02().SelectedIndex + 1)
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & vIdx2.ToString & StringTable.ReadString(50403), ContourPlot.Legend.ValueLabels2(vIdx2).Title, FormType)
            Case Button08().Name
                OperationCode = 41
                sIdx = _sLabOrder(CheckedList01().SelectedIndex + 1)
                cbutton2 = Button06()
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Legend.SymbolLabels(sIdx).Title, StringTable.ReadString(50526), FormType)
                Button06 = DirectCast(cbutton2, ButtonNC)
            Case Button07().Name
                OperationCode = 42
                sIdx2 = _sLabOrder(CheckedList01().SelectedIndex + 1)
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & sIdx2.ToString & StringTable.ReadString(50403), ContourPlot.Legend.SymbolLabels(sIdx2).Title, FormType)
            Case Button10.Name
                OperationCode = 201
                iType2 = 0
                cbutton2 = Button10
                textname = StringTable.ReadString(50646)
                ' Tick-mark branches pass an axis line and either its major or its minor tick set.
                ' The integer before FormType is 0 for axes 0 and 1 and 1 for axes 2 and 3, and
                ' iType2 stays 0 in every tick branch.
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(0).Line, ContourPlot.Axis(0).TickMajor, textname, 0, FormType)
                Button10 = DirectCast(cbutton2, ButtonNC)
            Case Button11.Name
                OperationCode = 202
                iType2 = 0
                cbutton2 = Button11
                textname = StringTable.ReadString(50695)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(0).Line, ContourPlot.Axis(0).TickMinor, textname, 0, FormType)
                Button11 = DirectCast(cbutton2, ButtonNC)
            Case ButtonNineteen.Name
                OperationCode = 203
                iType2 = 0
                cbutton2 = ButtonNineteen
                textname = StringTable.ReadString(50744)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(1).Line, ContourPlot.Axis(1).TickMajor, textname, 0, FormType)
                Call SetButton13(DirectCast(cbutton2, ButtonNC))
            Case ButtonEighteen.Name
                OperationCode = 204
                iType2 = 0
                cbutton2 = ButtonEighteen
                textname = StringTable.ReadString(50795)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(1).Line, ContourPlot.Axis(1).TickMinor, textname, 0, FormType)
                Call SetButtonEighteen(DirectCast(cbutton2, ButtonNC))
            Case Button09.Name
                OperationCode = 205
                iType2 = 0
                cbutton2 = Button09
                textname = StringTable.ReadString(50846)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(2).Line, ContourPlot.Axis(2).TickMajor, textname, 1, FormType)
                Button09 = DirectCast(cbutton2, ButtonNC)
            Case Button08.Name
                OperationCode = 206
                iType2 = 0
                cbutton2 = Button08
                textname = StringTable.ReadString(50893)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(2).Line, ContourPlot.Axis(2).TickMinor, textname, 1, FormType)
                Button08 = DirectCast(cbutton2, ButtonNC)
            Case Button32.Name
                OperationCode = 207
                iType2 = 0
                cbutton2 = Button32
                textname = StringTable.ReadString(50940)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(3).Line, ContourPlot.Axis(3).TickMajor, textname, 1, FormType)
                Call SetButton3(DirectCast(cbutton2, ButtonNC))
            Case Button23.Name
                OperationCode = 208
                iType2 = 0
                cbutton2 = Button23
                textname = StringTable.ReadString(50993)
                Call AxisHelper.EditTickmarks(iType2, cbutton2, ContourPlot.Axis(3).Line, ContourPlot.Axis(3).TickMinor, textname, 1, FormType)
                Call SetButton22(DirectCast(cbutton2, ButtonNC))
            Case Button49.Name
                OperationCode = 213
                cbutton2 = Button49
                ' Slot 0 of the contour value reference labels is edited here for format, and
                ' under Button48 as a text line.
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.ContourValLabs.RefVals(0).RefValTxt, StringTable.ReadString(137625), FormType)
                Button49 = DirectCast(cbutton2, ButtonNC)
            Case Button48.Name
                OperationCode = 215
                Call AxisHelper.EditTextLine(2, 3, StringTable.ReadString(137662), ContourPlot.ContourValLabs.RefVals(0).RefValTxt, FormType)
            ' Each Case lists two buttons that open the same grid editor. Axes 2 and 3 are edited
            ' as a pair, as are axes 0 and 1 below, together with the form's stored major and
            ' minor tick fields for that pair.
            Case GetButton1().Name, GetButton52().Name
                OperationCode = 217
                textname = StringTable.ReadString(51398)
                Call AxisHelper.EditAxisGrids(ContourPlot.Axis(2), ContourPlot.Axis(3), _majorTicksAxis23, _minorTicksAxis23, textname, FormType, False)
            Case GetButton2().Name, GetButtonA().Name
                OperationCode = 218
                textname = StringTable.ReadString(51463)
                Call AxisHelper.EditAxisGrids(ContourPlot.Axis(0), ContourPlot.Axis(1), _majorTicksAxis01, _minorTicksAxis01, textname, FormType, False)
            Case Button43.Name
                OperationCode = 219
                textname = StringTable.ReadString(51528)
                ' Button43 and Button33 open the same axis-extend dialog on ContourPlot.Meta with
                ' the same caption and differ only in OperationCode.
                Call PlotFormFactory.ShowAxisExtendDialog(ContourPlot.Meta, textname, FormType)
            Case Button33.Name
                OperationCode = 220
                textname = StringTable.ReadString(51528)
                Call PlotFormFactory.ShowAxisExtendDialog(ContourPlot.Meta, textname, FormType)
            Case GetButtonOne().Name
                OperationCode = 230
                ' Number-format branches edit one reference format field per axis and need no
                ' button handling.
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(51553), ContourPlot.Axis(0).Ref.Format, FormType)
            Case GetButtonTwo2().Name
                OperationCode = 231
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(51586), ContourPlot.Axis(1).Ref.Format, FormType)
            Case GetButtonThree2().Name
                OperationCode = 232
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(51621), ContourPlot.Axis(2).Ref.Format, FormType)
            Case GetButtonFour().Name
                OperationCode = 233
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(51652), ContourPlot.Axis(3).Ref.Format, FormType)
            Case Button47.Name
                OperationCode = 235
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(137703), ContourPlot.ContourValLabs.Format, FormType)
            Case Button4.Name
                OperationCode = 321
                cbutton2 = Button4
                ' The comment edited is at selected row + 1 of CheckedList06. Comments are
                ' addressed directly by position, without an order map.
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.Labs.Comments(CheckedList06().SelectedIndex + 1), StringTable.ReadString(51897), FormType)
                Call SetButton43(DirectCast(cbutton2, ButtonNC))
            Case ButtonNCSlot90.Name
                OperationCode = 330
                cbutton2 = ButtonNCSlot90
                ' The gradient legend's title and label are edited here, and its number format
                ' under Button15.
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.GradientLegend.Title, StringTable.ReadString(137730), FormType)
                Call SetButtonNCSlot91(DirectCast(cbutton2, ButtonNC))
            Case ButtonNCSlot30.Name
                OperationCode = 331
                cbutton2 = ButtonNCSlot30
                Call AxisHelper.EditTextFormat(cbutton2, ContourPlot.GradientLegend.Label, StringTable.ReadString(137817), FormType)
                Call SetButtonNCSlot31(DirectCast(cbutton2, ButtonNC))
            Case Button15.Name
                OperationCode = 332
                Call AxisHelper.EditNumberFormat(StringTable.ReadString(137904), ContourPlot.GradientLegend.LabelFormat, FormType)
            Case Button41.Name
                OperationCode = 601
                ' Edits the shared contour-line style together with its LineAddEnds setting.
                Call AxisHelper.ShowLineFormDialog(StringTable.ReadString(137959), ContourPlot.ContourLines.Line, ContourPlot.ContourLines.LineAddEnds, FormType)
            ' Adds a contour line. No OperationCode is set in this branch, so the value from the
            ' previous click stays in place.
            Case Button22.Name
                ContourPlot.NumLines = ContourPlot.NumLines + 1
                ' ReDim Preserve keeps the existing lines, and the new last slot is filled just
                ' below.
                ReDim Preserve ContourPlot.Line(ContourPlot.NumLines)
                With ContourPlot.Line(ContourPlot.NumLines)
                    .Active = 1
                    ' The new line spans the full reference range, taking X from axis 2 and Y from
                    ' axis 0, stored as strings. Its style comes from the line that was last
                    ' before it.
                    .X12 = CStr(ContourPlot.Axis(2).Ref.Minimum)
                    .X22 = CStr(ContourPlot.Axis(2).Ref.Maximum)
                    .Y12 = CStr(ContourPlot.Axis(0).Ref.Minimum)
                    .Y22 = CStr(ContourPlot.Axis(0).Ref.Maximum)
                    .Line = CType(ContourPlot.Line(ContourPlot.NumLines - 1).Line.Clone(), LegendStructures.LineGroupsStructure)
                End With
                ' Value labels are laid out as line labels up to slot NumLines, followed by the
                ' extra-line labels, so adding a line label means shifting the extras up by one.
                ' The old array is cloned into SortRows first, because the ReDim without Preserve
                ' below discards its contents.
                cmVLines = ContourPlot.Legend.NumVLab
                ReDim SortRows(cmVLines)
                ' Runs over the old NumVLab inclusive, since SortRows was sized with that upper
                ' bound.
                For ii = 0 To ContourPlot.Legend.NumVLab
                    SortRows(ii) = CType(ContourPlot.Legend.ValueLabels2(ii).Clone(), LegendStructures.LegendGroupType)
                Next ii
                ' The new count is the new NumLines plus NumExtraLines. With 4 lines and 2 extras,
                ' for example, NumVLab becomes 6 and the array gets slots 0 to 6.
                ContourPlot.Legend.NumVLab = ContourPlot.NumLines + ContourPlot.NumExtraLines
                ReDim ContourPlot.Legend.ValueLabels2(ContourPlot.Legend.NumVLab)
                cnt = 0
                For jj = 0 To ContourPlot.NumLines
                    ' Slots below the new NumLines are copied back from SortRows unchanged. Slot
                    ' NumLines is the new line's label, built fresh by ConfigureLegendGroup rather
                    ' than copied.
                    If jj < ContourPlot.NumLines Then
                        ContourPlot.Legend.ValueLabels2(jj) = CType(SortRows(jj).Clone(), LegendStructures.LegendGroupType)
                    Else
                        PlotRenderer3.ConfigureLegendGroup(3, ContourPlot.NumLines, ContourPlot.Legend.ValueLabels2(jj))
                    End If
                    cnt = cnt + 1
                Next jj
                ' Each extra-line label moves up one slot, read from SortRows at kk + NumLines -
                ' 1. Example: old NumLines 3, NumExtraLines 2, old NumVLab 5; slots 0 to 3 are
                ' copied, slot 4 is new, and old slots 4 and 5 land in 5 and 6. This needs the old
                ' NumVLab to be at least the old NumLines plus NumExtraLines.
                For kk = 1 To ContourPlot.NumExtraLines
                    ContourPlot.Legend.ValueLabels2(kk + ContourPlot.NumLines) = CType(SortRows(kk + ContourPlot.NumLines - 1).Clone(), LegendStructures.LegendGroupType)
                Next kk
                ' Both lists are rebuilt after the arrays change so the form shows the new model,
                ' each given NumLines - 1.
                Call PopulateLineList(ContourPlot.NumLines - 1)
                Call PopulateLegendLabelList(ContourPlot.NumLines - 1)
            Case ButtonF.Name
                ' Row + 1 gives the one-based line slot. With no selection it is 0, and the guard
                ' below removes nothing.
                jin = CheckedList04().SelectedIndex + 1
                ' At least one line must remain, so the last line cannot be deleted. The same
                ' index is removed from Line and ValueLabels2 so that each line keeps its paired
                ' label.
                If ContourPlot.NumLines > 1 And jin >= 1 Then
                    Call PlotFormFactory.RemoveArrayItem(ContourPlot.NumLines, jin, ContourPlot.Line)
                    Call PlotFormFactory.RemoveArrayItem(ContourPlot.Legend.NumVLab, jin, ContourPlot.Legend.ValueLabels2)
                    Call PopulateLineList(ContourPlot.NumLines - 1)
                    Call PopulateLegendLabelList(ContourPlot.NumLines - 1)
                End If
            Case Button3.Name
                ' Appends a comment cloned from the current last one so it inherits its styling.
                ' Only the entries for its current LayType are then reset: shifts and rotation to
                ' 0 and locations to empty; other layout entries keep the cloned values.
                ContourPlot.Labs.NumComments = ContourPlot.Labs.NumComments + 1
                ReDim Preserve ContourPlot.Labs.Comments(ContourPlot.Labs.NumComments)
                ContourPlot.Labs.Comments(ContourPlot.Labs.NumComments) = CType(ContourPlot.Labs.Comments(ContourPlot.Labs.NumComments - 1).Clone(), LegendStructures.TextLineStructure)
                With ContourPlot.Labs.Comments(ContourPlot.Labs.NumComments)
                    .Active = 1
                    .ShiftV(.LayType) = 0
                    .ShiftH(.LayType) = 0
                    .Rotation(.LayType) = 0
                    .LocationV(.LayType) = ""
                    .LocationH(.LayType) = ""
                    ' The text is a string-table prefix followed by the new count, so the third
                    ' comment gets the prefix plus "3".
                    .Text = StringTable.ReadString(54920) & ContourPlot.Labs.NumComments.ToString
                End With
                Call PopulateCommentList(ContourPlot.Labs.NumComments - 1)
            Case ButtonH.Name
                ' Deleting needs a selection and leaves at least one comment. The list is then
                ' rebuilt with kin - 1, the zero-based row that was removed.
                kin = CheckedList06().SelectedIndex + 1
                If ContourPlot.Labs.NumComments > 1 And kin >= 1 Then
                    Call PlotFormFactory.RemoveArrayItem(ContourPlot.Labs.NumComments, kin, ContourPlot.Labs.Comments)
                    Call PopulateCommentList(kin - 1)
                End If
            Case Button53.Name
                ' jst is read before any arrays change and is passed to PopulateSymbolGroupList at
                ' the end.
                jst = CheckedList05().SelectedIndex + 1
                ' Groups and reference points each grow by one. Value is resized to the group
                ' count alongside Group, and the new group is cloned from the previous last group.
                ContourPlot.ExtraSymbols.NumGroups = ContourPlot.ExtraSymbols.NumGroups + 1
                ContourPlot.ExtraSymbols.NumRefs = ContourPlot.ExtraSymbols.NumRefs + 1
                ReDim Preserve ContourPlot.ExtraSymbols.Group(ContourPlot.ExtraSymbols.NumGroups)
                ReDim Preserve ContourPlot.ExtraSymbols.Value(ContourPlot.ExtraSymbols.NumGroups)
                ReDim Preserve ContourPlot.ExtraSymbols.Ref(ContourPlot.ExtraSymbols.NumRefs)
                ContourPlot.ExtraSymbols.Group(ContourPlot.ExtraSymbols.NumGroups) = CType(ContourPlot.ExtraSymbols.Group(ContourPlot.ExtraSymbols.NumGroups - 1).Clone(), LegendStructures.SymbolStructure)
                ' The new reference point is made active with blank X and Y locations.
                With ContourPlot.ExtraSymbols.Ref(ContourPlot.ExtraSymbols.NumRefs)
                    .Active = 1
                    .LocationX = ""
                    .LocationY = ""
                End With
                ' Symbol labels are kept one per reference point. NumSLab is set to NumRefs, the
                ' label array grows to match, and the new label slot is configured fresh with code
                ' 4.
                ContourPlot.Legend.NumSLab = ContourPlot.ExtraSymbols.NumRefs
                ReDim Preserve ContourPlot.Legend.SymbolLabels(ContourPlot.ExtraSymbols.NumRefs)
                PlotRenderer3.ConfigureLegendGroup(4, ContourPlot.ExtraSymbols.NumRefs, ContourPlot.Legend.SymbolLabels(ContourPlot.ExtraSymbols.NumRefs))
                Call PopulateSymbolGroupList(jst)
                Call PopulateRefSymbolList(ContourPlot.ExtraSymbols.NumRefs)
            Case ButtonG.Name
                jstart = CheckedList05().SelectedIndex + 1
                ' NumberOfGroups is a local copy of the group count. It bounds the row to reselect
                ' and serves as the count when removing from Value.
                NumberOfGroups = ContourPlot.ExtraSymbols.NumGroups
                jinstart = jstart
                ' The row to reselect is clamped to what will be the last group after removal.
                ' With 4 groups and row 4 selected, for example, jinstart becomes 3.
                If jinstart > (NumberOfGroups - 1) Then jinstart = NumberOfGroups - 1
                ' Deleting needs at least two groups and a selection. NumSLab is set to NumRefs
                ' first, so the labels are trimmed with the same count and index as the reference
                ' points.
                If NumberOfGroups > 1 And jstart >= 1 Then
                    ContourPlot.Legend.NumSLab = ContourPlot.ExtraSymbols.NumRefs
                    Call PlotFormFactory.RemoveArrayItem(ContourPlot.ExtraSymbols.NumGroups, jstart, ContourPlot.ExtraSymbols.Group)
                    Call PlotFormFactory.RemoveArrayItem(ContourPlot.ExtraSymbols.NumRefs, jstart, ContourPlot.ExtraSymbols.Ref)
                    Call PlotFormFactory.RemoveArrayItem(NumberOfGroups, jstart, ContourPlot.ExtraSymbols.Value)
                    Call PlotFormFactory.RemoveArrayItem(ContourPlot.Legend.NumSLab, jstart, ContourPlot.Legend.SymbolLabels)
                    Call PopulateSymbolGroupList(jinstart)
                    Call PopulateRefSymbolList(jinstart)
                End If
            Case ButtonC.Name
                ' Move up: 1 means the row is already first and 0 means nothing is selected. In
                ' both cases TF is cleared and no redraw starts.
                CurrLegVt = CheckedList03().SelectedIndex + 1
                Select Case CurrLegVt
                    Case 0, 1
                        TF = False
                    Case Else
                        ' Swaps this group's order entry with the one above and moves the
                        ' checked-list row the same way, so list rows and GroupOrder stay in step.
                        ' _boolSetting6 is True only while the list row is being moved.
                        Call SpecialFunctions.SwapValues(ContourPlot.Legend.GroupOrder(CurrLegVt), ContourPlot.Legend.GroupOrder(CurrLegVt - 1))
                        _boolSetting6 = True
                        cklist = CheckedList03()
                        Call ChartHelpers.MoveCheckedItem(cklist, CheckedList03().SelectedIndex, 1)
                        CheckedList03 = cklist
                        _boolSetting6 = False
                End Select
            Case ButtonB.Name
                ' Move down is bounded by ContourPlot.NumSyms. With NumSyms 5 and the last row
                ' (index 4) selected, CurrLegVtDown is 5 and nothing moves.
                NumSyms = ContourPlot.NumSyms
                CurrLegVtDown = CheckedList03().SelectedIndex + 1
                Select Case CurrLegVtDown
                    Case 0, NumSyms
                        TF = False
                    Case Else
                        Call SpecialFunctions.SwapValues(ContourPlot.Legend.GroupOrder(CurrLegVtDown), ContourPlot.Legend.GroupOrder(CurrLegVtDown + 1))
                        _boolSetting6 = True
                        cklist = CheckedList03()
                        Call ChartHelpers.MoveCheckedItem(cklist, CheckedList03().SelectedIndex, 0)
                        CheckedList03 = cklist
                        _boolSetting6 = False
                End Select
            Case ButtonE.Name
                lstBox = GetListBox()
                ' The shift branches pass a direction code (0 or 1 for the legend entry list, 0 to
                ' 3 for the plot order list), the order count and array, the list box and TF to
                ' ShiftSelectedItems. The list box is then handed back to the form through its
                ' setter.
                Call PlotRenderer3.ShiftSelectedItems(0, ContourPlot.Legend.NumEntryOrder, ContourPlot.Legend.EntryOrder, lstBox, TF)
                Call SetListBox(lstBox)
            Case ButtonD.Name
                lstBox = GetListBox()
                Call PlotRenderer3.ShiftSelectedItems(1, ContourPlot.Legend.NumEntryOrder, ContourPlot.Legend.EntryOrder, lstBox, TF)
                Call SetListBox(lstBox)
            Case ButtonJ.Name
                lstBox = GetListBoxB()
                Call PlotRenderer3.ShiftSelectedItems(0, ContourPlot.NumOrder, ContourPlot.Order, lstBox, TF)
                Call SetListBoxB(lstBox)
            Case ButtonI.Name
                lstBox = GetListBoxB()
                Call PlotRenderer3.ShiftSelectedItems(1, ContourPlot.NumOrder, ContourPlot.Order, lstBox, TF)
                Call SetListBoxB(lstBox)
            Case ButtonL.Name
                lstBox = GetListBoxB()
                Call PlotRenderer3.ShiftSelectedItems(2, ContourPlot.NumOrder, ContourPlot.Order, lstBox, TF)
                Call SetListBoxB(lstBox)
            Case ButtonK.Name
                lstBox = GetListBoxB()
                Call PlotRenderer3.ShiftSelectedItems(3, ContourPlot.NumOrder, ContourPlot.Order, lstBox, TF)
                Call SetListBoxB(lstBox)
            Case ExportButton.Name
                ' Only marks the data limits as changed. OperationCode is not set, and the redraw
                ' below still runs.
                _dataLimitsChanged = 1
            Case Else
                ' An unmatched button resets OperationCode to 0 but still falls through to the
                ' redraw.
                OperationCode = 0
        End Select
        ' A redraw starts after every branch unless TF was cleared by the move-up or move-down
        ' limits, or is False after the shift helpers.
        If TF Then
            Call StartPlotWorker()
        End If
    End Sub

End Class
End Namespace
