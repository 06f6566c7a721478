' Reacts to a change on one of the Pareto form's checkboxes. The sender's Name picks one Case,
' which gathers the checkbox, any dependent control and one setting on _barChart, and hands them
' to PlotRenderer3. The Case then writes the controls back through the form's setters or fields.
' Some cases add follow-up work: copying a reference line's state to its label, calling
' UpdateAxisOptionStates or rerunning PlotFormFactory.BuildExtraLines. Every pass that gets past
' the _eventsWired guard ends with StartBackgroundRedraw.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits Form

    ''' <summary>
    ''' The signature matches a standard EventHandler, so it can be attached to any control's event.
    ''' The sender must be a CheckBox or a derived type, or the cast used for the Name lookup throws
    ''' InvalidCastException.
    ''' </summary>
    Private Sub HandleCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' While _eventsWired is False the handler returns at once, so checkbox changes made then
        ' leave _barChart unchanged and start no redraw.
        If _eventsWired = False Then Exit Sub

        ' NamBut holds the sender's name. CB, P, PObj and CO are working slots: each Case loads
        ' the controls it needs into them, passes them to PlotRenderer3, then stores them back to
        ' the form.
        Dim NamBut As String
        Dim CB As CheckBox
        Dim P As Control
        Dim PObj As Control
        Dim CO As Control

        ' Each of these index variables is used by at most one legend Case, to hold the label
        ' index that Case resolves from a list selection. The rest keep their default of zero.
        Dim g As Integer, i As Integer, j As Integer, m As Integer, n As Integer, o As Integer, r As Integer, x As Integer, y As Integer
        Dim asf As Integer, by As Integer, bz As Integer, ca As Integer, cbIndex As Integer, cc As Integer, cd As Integer, ce As Integer, cf As Integer
        Dim cg As Integer, ch As Integer

        ' Dispatch compares names, not object references, so each Case tests the control's current
        ' Name property at run time. Renaming a control changes which branch it reaches.
        NamBut = CType(sender, CheckBox).Name

        ' VB evaluates Case expressions top to bottom until one matches, so getters such as
        ' GetCheckBoxNC3 or GetCheckBox5 are called while testing, even for cases that do not run.
        ' Most cases follow one shape: load CB and P, call PlotRenderer3 with them and the
        ' _barChart setting, then write the locals back.
        Select Case NamBut
            ' The stack setting has no dependent control, so only the checkbox and the flag are
            ' passed, to SetFlagFromCheckBox rather than ToggleControlAndFlag.
            Case GetCheckBoxNC3().Name : CB = GetCheckBoxNC3() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.BarS.Stack) : SetCheckBoxNC3(CType(CB, CheckBoxNC))

            ' Data label and percentage label switches. Each pairs with its own panel, and both
            ' the panel and the checkbox go back through setters.
            Case CheckBoxNc2.Name : CB = CheckBoxNc2 : P = PanelNc4 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.DataLabel.Active) : SetPanelNC4(CType(P, PanelNC)) : SetCheckBoxNC2(CType(CB, CheckBoxNC))
            Case CheckBoxNC5.Name : CB = CheckBoxNC5 : P = PanelNc6 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.DataLabelPct.Active) : SetPanelNC6(CType(P, PanelNC)) : SetCheckBoxNC5(CType(CB, CheckBoxNC))

            ' The four bar series switches (symbol, fill, border, line) pair with buttons and a
            ' split button rather than panels. The pairing between checkbox, control and setting
            ' is fixed by these lines, not by the control names.
            Case AutoSaveCheckBox.Name : CB = AutoSaveCheckBox : P = ResetButton2 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowSymbol) : SetResetButton(CType(P, ButtonNC)) : SetAutoSaveCheckBox(CType(CB, CheckBoxNC))
            Case PreviewCheckBox.Name : CB = PreviewCheckBox : P = ConfirmButton2 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowFill) : SetConfirmButton2(CType(P, ButtonNC)) : SetPreviewCheckBox(CType(CB, CheckBoxNC))
            Case ShowGridCheckBox.Name : CB = ShowGridCheckBox : P = CancelButton : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowBorder) : SetCancelButton(CType(P, ButtonNC)) : SetShowGridCheckBox(CType(CB, CheckBoxNC))
            Case DetailCheckBox.Name : CB = DetailCheckBox : P = GetSplitButton23() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowLine) : SetSplitButton23(CType(P, SplitButton)) : SetDetailCheckBox(CType(CB, CheckBoxNC))

            ' Plot area switches for background frame, background fill and interior fill, each
            ' with its own dependent control and write-back setter.
            Case ShowCheck.Name : CB = ShowCheck : P = GetExportSplit() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.PlotData.ShowBackgroundFrame) : SetExportSplit(CType(P, SplitButton)) : SetShowCheck(CType(CB, CheckBoxNC))
            Case DetailCheck.Name : CB = DetailCheck : P = FooterPanel3 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.PlotData.ShowBackgroundFill) : SetFooterPanel2(CType(P, PanelNC)) : SetDetailCheck(CType(CB, CheckBoxNC))
            Case CompareCheck.Name : CB = CompareCheck : P = FilterPanel : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.PlotData.ShowInteriorFill) : SetFilterPanel(CType(P, PanelNC)) : SetCompareCheck(CType(CB, CheckBoxNC))

            ' The axis blocks below index _barChart.Axis from 0 to 3, with a fixed index per Case.
            ' The index never comes from a list selection. Labels come first, then lines.
            Case CheckBox14.Name : CB = CheckBox14 : P = Panel012 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).Label.Active) : SetPanel012(CType(P, PanelNC)) : SetCheckBox14(CType(CB, CheckBoxNC))
            Case CheckBox13.Name : CB = CheckBox13 : P = Panel63 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).Label.Active) : SetPanel6(CType(P, PanelNC)) : SetCheckBox13(CType(CB, CheckBoxNC))
            Case CheckBox29.Name : CB = CheckBox29 : P = panel3 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).Label.Active) : SetPanel3(CType(P, PanelNC)) : SetCheckBox29(CType(CB, CheckBoxNC))
            Case CheckBox122.Name : CB = CheckBox122 : P = Panel53 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).Label.Active) : SetPanel52(CType(P, PanelNC)) : SetCheckBox12(CType(CB, CheckBoxNC))

            Case CheckBox16.Name : CB = CheckBox16 : P = Panel022 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).Line.Active) : SetPanel02(CType(P, PanelNC)) : SetCheckBox16(CType(CB, CheckBoxNC))
            Case CheckBox15.Name : CB = CheckBox15 : P = Panel7 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).Line.Active) : SetPanel7(CType(P, PanelNC)) : SetCheckBox15(CType(CB, CheckBoxNC))
            ' This Case and the next store the panel by assigning the field directly instead of
            ' calling a setter.
            Case CheckBox24.Name : CB = CheckBox24 : P = PanelNc13 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).Line.Active) : PanelNc13 = CType(P, PanelNC) : SetCheckBox24(CType(CB, CheckBoxNC))
            Case CheckBox23.Name : CB = CheckBox23 : P = PanelNc12 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).Line.Active) : PanelNc12 = CType(P, PanelNC) : SetCheckBox23(CType(CB, CheckBoxNC))

            ' After the reference line flag is handled, its label flag is copied from it, so
            ' turning a reference line off also turns its label off. UpdateAxisOptionStates is
            ' called only once both flags hold their final values.
            Case CheckBox22.Name : CB = CheckBox22 : P = Panel032 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).Ref.Active) : SetPanel14(CType(P, PanelNC)) : SetCheckBox222(CType(CB, CheckBoxNC)) : _barChart.Axis(0).Ref.Label.Active = _barChart.Axis(0).Ref.Active : UpdateAxisOptionStates()
            Case CheckBox21.Name : CB = CheckBox21 : P = Panel82 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).Ref.Active) : SetPanel8(CType(P, PanelNC)) : SetCheckBox21(CType(CB, CheckBoxNC)) : _barChart.Axis(1).Ref.Label.Active = _barChart.Axis(1).Ref.Active : UpdateAxisOptionStates()
            Case CheckBox26.Name : CB = CheckBox26 : P = Panel9 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).Ref.Active) : SetPanel9(CType(P, PanelNC)) : SetCheckBox26(CType(CB, CheckBoxNC)) : _barChart.Axis(2).Ref.Label.Active = _barChart.Axis(2).Ref.Active : UpdateAxisOptionStates()
            Case CheckBox25.Name : CB = CheckBox25 : P = Panel23 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).Ref.Active) : SetPanel22(CType(P, PanelNC)) : SetCheckBox25(CType(CB, CheckBoxNC)) : _barChart.Axis(3).Ref.Label.Active = _barChart.Axis(3).Ref.Active : UpdateAxisOptionStates()

            ' The major tick cases cover all four axes. The minor tick cases that follow cover
            ' axes 0 and 1 only. Each ends with UpdateAxisOptionStates.
            Case CheckBox18.Name : CB = CheckBox18 : P = Button072 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).TickMajor.Active) : SetButton072(CType(P, ButtonNC)) : SetCheckBox18(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case CheckBox17.Name : CB = CheckBox17 : P = Button19 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).TickMajor.Active) : SetButton19(CType(P, ButtonNC)) : SetCheckBox17(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case CheckBox282.Name : CB = CheckBox282 : P = Button062 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).TickMajor.Active) : SetButton06(CType(P, ButtonNC)) : SetCheckBox28(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case CheckBox27.Name : CB = CheckBox27 : P = Button20 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).TickMajor.Active) : SetButton20(CType(P, ButtonNC)) : SetCheckBox27(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            Case CheckBox20.Name : CB = CheckBox20 : P = Button08 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).TickMinor.Active) : SetButton08(CType(P, ButtonNC)) : SetCheckBox20(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case CheckBox19.Name : CB = CheckBox19 : P = Button18 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).TickMinor.Active) : SetButton18(CType(P, ButtonNC)) : SetCheckBox19(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            ' The grid line cases touch axis 3 and axis 0 only, major then minor. Each pairs with
            ' a split button and calls UpdateAxisOptionStates afterwards.
            Case CheckBox05.Name : CB = CheckBox05 : P = GetSplitButton9() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).GridMajor.Active) : SetSplitButton9(CType(P, SplitButton)) : SetCheckBox05(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case EnableCheckBox.Name : CB = EnableCheckBox : P = GetSplitButton() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).GridMinor.Active) : SetSplitButton(CType(P, SplitButton)) : SetEnableCheckBox(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            Case CheckBox08.Name : CB = CheckBox08 : P = GetSplitButton6() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).GridMajor.Active) : SetSplitButton6(CType(P, SplitButton)) : SetCheckBox08(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case CheckBox10.Name : CB = CheckBox10 : P = GetSplitButton5() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).GridMinor.Active) : SetSplitButton5(CType(P, SplitButton)) : SetCheckBox10(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            ' The four cases here cover GridLine1 and GridLine2 at entries 0 and 1. Whichever one
            ' is toggled, BuildExtraLines receives the count, the extra line array, the end flags
            ' and all four grid line objects. Its result therefore reflects the state of every
            ' entry, not just the one that changed.
            Case CheckBox09.Name : CB = CheckBox09 : P = panelNc17 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine1(1).Active) : PanelNc17 = CType(P, PanelNC) : SetCheckBox09(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
            Case CheckBox07.Name : CB = CheckBox07 : P = PanelNc16 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine2(1).Active) : PanelNc16 = CType(P, PanelNC) : SetCheckBox072(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
            Case CheckBox062.Name : CB = CheckBox062 : P = PanelNc15 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine1(0).Active) : PanelNc15 = CType(P, PanelNC) : SetCheckBox062(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
            Case CheckBox11.Name : CB = CheckBox11 : P = PanelNc18 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine2(0).Active) : PanelNc18 = CType(P, PanelNC) : SetCheckBox11(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))

            ' The legend on/off switch has no dependent control. The legend label, frame and fill
            ' switches below pair with panels or a split button and store them by direct field
            ' assignment.
            Case LegendCheck.Name : CB = LegendCheck : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.Active) : SetLegendCheck(CType(CB, CheckBoxNC))
            Case ParetoCheckBox03.Name : CB = ParetoCheckBox03 : P = ParetoPanel01 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.Label.Active) : ParetoPanel01 = CType(P, PanelNC) : ParetoCheckBox03 = CType(CB, CheckBoxNC)

            Case ParetoCheckBox02.Name : CB = ParetoCheckBox02 : P = ParetoPanel02 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.Label2.Active) : ParetoPanel02 = CType(P, PanelNC) : ParetoCheckBox02 = CType(CB, CheckBoxNC)
            Case CheckBoxFirst.Name : CB = CheckBoxFirst : P = SplitButtonFirst : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ShowFrame) : SplitButtonFirst = CType(P, SplitButton) : CheckBoxFirst = CType(CB, CheckBoxNC)
            Case CheckBoxSecond.Name : CB = CheckBoxSecond : P = PanelEighth : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ShowFill) : PanelEighth = CType(P, PanelNC) : CheckBoxSecond = CType(CB, CheckBoxNC)

            ' For per-item legend settings, the item comes from the selection in a list, not from
            ' the checkbox. SelectedIndex is zero-based but is read at SelectedIndex + 1. If row 2
            ' is selected, GroupOrder(3) is read, and if it holds 5 the flag set is
            ' GroupLabels(5).NewColumn. With no selection SelectedIndex is -1 and entry 0 is read.
            Case ParetoCheckBox01.Name : g = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = ParetoCheckBox01 : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.GroupLabels(g).NewColumn) : ParetoCheckBox01 = CType(CB, CheckBoxNC)
            ' Value labels map their list row through _intArray4, keyed by ParetoCheckedList02.
            ' Symbol labels on the next line map through _intArray3, keyed by ParetoCheckedList01.
            ' Both use the same +1 offset as the group lookup.
            Case GetCheckBox5().Name : i = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = GetCheckBox5() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.ValueLabels2(i).NewColumn) : SetCheckBox5(CType(CB, CheckBoxNC))
            Case GetCheckBox6().Name : j = _intArray3(ParetoCheckedList01.SelectedIndex + 1) : CB = GetCheckBox6() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.SymbolLabels(j).NewColumn) : SetCheckBox6(CType(CB, CheckBoxNC))

            ' The vertical space switches pair with a spin box. The three cases repeat the group,
            ' value and symbol index lookups in the same order as above.
            Case ParetoCheckBox04.Name : m = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = ParetoCheckBox04 : P = ParetoSpinBox03 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(m).ShowVertSpace) : ParetoSpinBox03 = CType(P, SpinBoxNC) : ParetoCheckBox04 = CType(CB, CheckBoxNC)
            Case ParetoCheckBox05.Name : n = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = ParetoCheckBox05 : P = ParetoSpinBox04 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(n).ShowVertSpace) : ParetoSpinBox04 = CType(P, SpinBoxNC) : ParetoCheckBox05 = CType(CB, CheckBoxNC)
            Case ParetoCheckBox06.Name : o = _intArray3(ParetoCheckedList01.SelectedIndex + 1) : CB = ParetoCheckBox06 : P = ParetoSpinBox05 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(o).ShowVertSpace) : ParetoSpinBox05 = CType(P, SpinBoxNC) : ParetoCheckBox06 = CType(CB, CheckBoxNC)

            ' The custom title switches use the same three lookups, each pairing with its own
            ' panel.
            Case ParetoCheckBox07.Name : r = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = ParetoCheckBox07 : P = ParetoPanel04 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(r).CustomTitle) : ParetoPanel04 = CType(P, PanelNC) : ParetoCheckBox07 = CType(CB, CheckBoxNC)
            Case ParetoCheckBox08.Name : x = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = ParetoCheckBox08 : P = ParetoPanel05 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(x).CustomTitle) : ParetoPanel05 = CType(P, PanelNC) : ParetoCheckBox08 = CType(CB, CheckBoxNC)
            Case ParetoCheckBox09.Name : y = _intArray3(ParetoCheckedList01.SelectedIndex + 1) : CB = ParetoCheckBox09 : P = ParetoPanel06 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(y).CustomTitle) : ParetoPanel06 = CType(P, PanelNC) : ParetoCheckBox09 = CType(CB, CheckBoxNC)

            ' ShowGroups governs three controls at once, so this is the only Case that fills PObj
            ' and CO. SetThreeControlsEnabled receives the combo box, Panel62 and ParetoPanel03
            ' along with the checkbox and the flag.
            Case CheckBox7.Name : CB = CheckBox7 : P = GetSelectionComboBox() : PObj = Panel62 : CO = ParetoPanel03 : PlotRenderer3.SetThreeControlsEnabled(CB, P, PObj, CO, _barChart.Legend.ShowGroups)
                ' Still inside the ShowGroups Case: the three controls and the checkbox are each
                ' stored back through the setter or field that matches its type.
                ParetoPanel03 = CType(CO, PanelNC) : SetPanel63(CType(PObj, PanelNC)) : SetSelectionComboBox(CType(P, ComboBoxNC)) : SetCheckBox7(CType(CB, CheckBoxNC))

            ' Group label customisation covers font, label text, layout and size. Each Case
            ' resolves the group index afresh from the current ParetoCheckedList03 selection, so
            ' the setting lands on whichever group is selected at click time.
            Case GetCheckBox02().Name : asf = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = GetCheckBox02() : P = Button12 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(asf).CustomFont) : SetButton14(CType(P, ButtonNC)) : SetCheckBox02(CType(CB, CheckBoxNC))
            Case GetCheckBox01().Name : by = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = GetCheckBox01() : P = GetTextBox10() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(by).CustomLabel) : SetTextBox10(CType(P, TextBoxNC)) : SetCheckBox012(CType(CB, CheckBoxNC))
            Case GetCheckBox032().Name : bz = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = GetCheckBox032() : P = Button7 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(bz).CustomLayout) : SetButton72(CType(P, ButtonNC)) : SetCheckBox032(CType(CB, CheckBoxNC))
            Case GetCheckBox4().Name : ca = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1) : CB = GetCheckBox4() : P = Panel52 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(ca).CustomSize) : SetPanel5(CType(P, PanelNC)) : SetCheckBox4(CType(CB, CheckBoxNC))

            ' Value label customisation covers font, layout, width and length, keyed through
            ' _intArray4 from the ParetoCheckedList02 selection. Width and length pair with spin
            ' boxes.
            Case GetCheckBox072().Name : cbIndex = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = GetCheckBox072() : P = Button07 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(cbIndex).CustomFont) : SetButton073(CType(P, ButtonNC)) : SetCheckBox07(CType(CB, CheckBoxNC))
            Case GetCheckBox06().Name : cc = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = GetCheckBox06() : P = Button063 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(cc).CustomLayout) : SetButton062(CType(P, ButtonNC)) : SetCheckBox06(CType(CB, CheckBoxNC))
            Case GetCheckBox052().Name : cd = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = GetCheckBox052() : P = GetSpinBox03() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(cd).CustomWidth) : SetSpinBox03(CType(P, SpinBoxNC)) : SetCheckBox052(CType(CB, CheckBoxNC))
            Case GetCheckBox042().Name : ce = _intArray4(ParetoCheckedList02.SelectedIndex + 1) : CB = GetCheckBox042() : P = GetSpinBox02() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(ce).CustomLength) : SetSpinBox02(CType(P, SpinBoxNC)) : SetCheckBox04(CType(CB, CheckBoxNC))

            ' Symbol label customisation covers font, layout and size, keyed through _intArray3
            ' from the ParetoCheckedList01 selection.
            Case GetCheckBox28().Name : cf = _intArray3(ParetoCheckedList01.SelectedIndex + 1) : CB = GetCheckBox28() : P = Button093 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(cf).CustomFont) : Button093 = CType(P, ButtonNC) : SetCheckBox2(CType(CB, CheckBoxNC))
            Case GetCheckBox12().Name : cg = _intArray3(ParetoCheckedList01.SelectedIndex + 1) : CB = GetCheckBox12() : P = Button082 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(cg).CustomLayout) : SetButton083(CType(P, ButtonNC)) : SetCheckBox1(CType(CB, CheckBoxNC))
            Case GetCheckBox8().Name : ch = _intArray3(ParetoCheckedList01.SelectedIndex + 1) : CB = GetCheckBox8() : P = Panel73 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(ch).CustomSize) : SetPanel73(CType(P, PanelNC)) : SetCheckBox8(CType(CB, CheckBoxNC))

            ' The title switches index Labs.Title1 and Labs.Title2 from 0 to 3. The pairs appear
            ' here for entries 2, 3, 0 and then 1. Each pairs with its own panel, which is stored
            ' by direct field assignment.
            Case CheckBox012.Name : CB = CheckBox012 : P = panelNc9 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(2).Active) : PanelNc9 = CType(P, PanelNC) : SetCheckBox01(CType(CB, CheckBoxNC))
            Case CheckBox022.Name : CB = CheckBox022 : P = PanelNc8 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(2).Active) : PanelNc8 = CType(P, PanelNC) : SetCheckBox022(CType(CB, CheckBoxNC))

            Case CheckBox04.Name : CB = CheckBox04 : P = PanelNc7 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(3).Active) : PanelNc7 = CType(P, PanelNC) : SetCheckBox042(CType(CB, CheckBoxNC))
            Case CheckBox03.Name : CB = CheckBox03 : P = PanelNc6 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(3).Active) : PanelNc6 = CType(P, PanelNC) : SetCheckBox03(CType(CB, CheckBoxNC))

            Case CheckBoxNc1.Name : CB = CheckBoxNc1 : P = PanelNc5 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(0).Active) : PanelNc5 = CType(P, PanelNC) : CheckBoxNc1 = CType(CB, CheckBoxNC)
            Case CheckBoxNc2.Name : CB = CheckBoxNc2 : P = PanelNc4 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(0).Active) : PanelNc4 = CType(P, PanelNC) : CheckBoxNc2 = CType(CB, CheckBoxNC)

            Case CheckBox1.Name : CB = CheckBox1 : P = panelNc11 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(1).Active) : PanelNc11 = CType(P, PanelNC) : SetCheckBox110(CType(CB, CheckBoxNC))
            Case checkBox2.Name : CB = checkBox2 : P = PanelNc10 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(1).Active) : PanelNc10 = CType(P, PanelNC) : SetCheckBox22(CType(CB, CheckBoxNC))

            ' OtherActive pairs with PanelNc2, both written back through setters.
            Case CheckBoxNC4.Name : CB = CheckBoxNC4 : P = PanelNc2 : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.OtherActive) : SetPanelNC2(CType(P, PanelNC)) : SetCheckBoxNC4(CType(CB, CheckBoxNC))

            ' This Case pairs the connect-between-means setting with a split button and ends with
            ' a call to EmptyHandler after the write-back.
            Case CheckBoxNc1.Name : CB = CheckBoxNc1 : P = GetSplitButton13() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowConnectBetweenMeans) : SetSplitButton1(CType(P, SplitButton)) : SetCheckBoxNC1(CType(CB, CheckBoxNC)) : EmptyHandler()
        End Select
        ' Runs after the Select whether or not any Case matched, so a checkbox with no Case still
        ' starts a background redraw. Only the _eventsWired guard skips it.
        StartBackgroundRedraw()

    End Sub

End Class
End Namespace
