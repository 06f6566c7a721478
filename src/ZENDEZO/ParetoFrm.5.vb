Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits Form

    Private Sub HandleCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' While _eventsWired is False the handler returns before any setting changes and before
        ' the redraw, so check boxes can be set from code without touching _barChart.
        If _eventsWired = False Then Exit Sub

        Dim NamBut As String
        Dim CB As CheckBox
        Dim P As Control
        Dim PObj As Control
        Dim CO As Control

        Dim g As Integer, i As Integer, j As Integer, m As Integer, n As Integer, o As Integer, r As Integer, x As Integer, y As Integer
        Dim asf As Integer, by As Integer, bz As Integer, ca As Integer, cbIndex As Integer, cc As Integer, cd As Integer, ce As Integer, cf As Integer
        Dim cg As Integer, ch As Integer

        ' This cast throws if the sender is not a CheckBox, so only CheckBox change events may be
        ' wired to this handler.
        NamBut = CType(sender, CheckBox).Name

        ' Dispatch is by control Name, read from the current controls on each event. Select Case
        ' takes the first matching case, so two boxes with the same Name would both run the
        ' earlier case.
        Select Case NamBut
            ' The stack option has no dependent control, so only the flag is set from the box.
            Case GetCheckBoxNC3().Name : CB = GetCheckBoxNC3() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.BarS.Stack) : SetCheckBoxNC3(CType(CB, CheckBoxNC))

            ' Each case follows one pattern. It reads the box and its dependent control, passes
            ' both with the matching setting to the renderer helper, then stores them back through
            ' the setters. A new option should follow the same steps.
            Case GetCheckBoxNC2().Name : CB = GetCheckBoxNC2() : P = GetPanelNC4() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.DataLabel.Active) : SetPanelNC4(CType(P, PanelNC)) : SetCheckBoxNC2(CType(CB, CheckBoxNC))
            Case GetCheckBoxNC5().Name : CB = GetCheckBoxNC5() : P = GetPanelNC6() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.DataLabelPct.Active) : SetPanelNC6(CType(P, PanelNC)) : SetCheckBoxNC5(CType(CB, CheckBoxNC))

            Case GetAutoSaveCheckBox().Name : CB = GetAutoSaveCheckBox() : P = GetResetButton2() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowSymbol) : SetResetButton(CType(P, ButtonNC)) : SetAutoSaveCheckBox(CType(CB, CheckBoxNC))
            Case GetPreviewCheckBox().Name : CB = GetPreviewCheckBox() : P = GetConfirmButton2() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowFill) : SetConfirmButton2(CType(P, ButtonNC)) : SetPreviewCheckBox(CType(CB, CheckBoxNC))
            Case GetShowGridCheckBox().Name : CB = GetShowGridCheckBox() : P = GetCancelButton() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowBorder) : SetCancelButton(CType(P, ButtonNC)) : SetShowGridCheckBox(CType(CB, CheckBoxNC))
            Case GetDetailCheckBox().Name : CB = GetDetailCheckBox() : P = GetSplitButton23() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowLine) : SetSplitButton23(CType(P, SplitButton)) : SetDetailCheckBox(CType(CB, CheckBoxNC))

            Case GetShowCheck().Name : CB = GetShowCheck() : P = GetExportSplit() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.PlotData.ShowBackgroundFrame) : SetExportSplit(CType(P, SplitButton)) : SetShowCheck(CType(CB, CheckBoxNC))
            Case GetDetailCheck().Name : CB = GetDetailCheck() : P = GetFooterPanel3() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.PlotData.ShowBackgroundFill) : SetFooterPanel2(CType(P, PanelNC)) : SetDetailCheck(CType(CB, CheckBoxNC))
            Case GetCompareCheck().Name : CB = GetCompareCheck() : P = GetFilterPanel() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.PlotData.ShowInteriorFill) : SetFilterPanel(CType(P, PanelNC)) : SetCompareCheck(CType(CB, CheckBoxNC))

            ' Axis indices 0 to 3 are used the same way for label, line, reference and major tick
            ' options.
            Case GetCheckBox14().Name : CB = GetCheckBox14() : P = GetPanel012() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).Label.Active) : SetPanel012(CType(P, PanelNC)) : SetCheckBox14(CType(CB, CheckBoxNC))
            Case GetCheckBox13().Name : CB = GetCheckBox13() : P = GetPanel63() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).Label.Active) : SetPanel6(CType(P, PanelNC)) : SetCheckBox13(CType(CB, CheckBoxNC))
            Case GetCheckBox29().Name : CB = GetCheckBox29() : P = GetPanel3() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).Label.Active) : SetPanel3(CType(P, PanelNC)) : SetCheckBox29(CType(CB, CheckBoxNC))
            Case GetCheckBox122().Name : CB = GetCheckBox122() : P = GetPanel53() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).Label.Active) : SetPanel52(CType(P, PanelNC)) : SetCheckBox12(CType(CB, CheckBoxNC))

            Case GetCheckBox16().Name : CB = GetCheckBox16() : P = GetPanel022() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).Line.Active) : SetPanel02(CType(P, PanelNC)) : SetCheckBox16(CType(CB, CheckBoxNC))
            Case GetCheckBox15().Name : CB = GetCheckBox15() : P = GetPanel7() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).Line.Active) : SetPanel7(CType(P, PanelNC)) : SetCheckBox15(CType(CB, CheckBoxNC))
            Case GetCheckBox24().Name : CB = GetCheckBox24() : P = get_PanelNc13() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).Line.Active) : set_PanelNc13(CType(P, PanelNC)) : SetCheckBox24(CType(CB, CheckBoxNC))
            Case GetCheckBox23().Name : CB = GetCheckBox23() : P = get_PanelNc12() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).Line.Active) : set_PanelNc12(CType(P, PanelNC)) : SetCheckBox23(CType(CB, CheckBoxNC))

            ' The reference label assignment comes after the toggle call, so the label takes
            ' whatever Ref.Active holds once that call returns. The axis option states are then
            ' refreshed from the updated setting. The same order holds for axes 1 to 3 below.
            Case GetCheckBox22().Name : CB = GetCheckBox22() : P = GetPanel032() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).Ref.Active) : SetPanel14(CType(P, PanelNC)) : SetCheckBox222(CType(CB, CheckBoxNC)) : _barChart.Axis(0).Ref.Label.Active = _barChart.Axis(0).Ref.Active : UpdateAxisOptionStates()
            Case GetCheckBox21().Name : CB = GetCheckBox21() : P = GetPanel82() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).Ref.Active) : SetPanel8(CType(P, PanelNC)) : SetCheckBox21(CType(CB, CheckBoxNC)) : _barChart.Axis(1).Ref.Label.Active = _barChart.Axis(1).Ref.Active : UpdateAxisOptionStates()
            Case GetCheckBox26().Name : CB = GetCheckBox26() : P = GetPanel9() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).Ref.Active) : SetPanel9(CType(P, PanelNC)) : SetCheckBox26(CType(CB, CheckBoxNC)) : _barChart.Axis(2).Ref.Label.Active = _barChart.Axis(2).Ref.Active : UpdateAxisOptionStates()
            Case GetCheckBox25().Name : CB = GetCheckBox25() : P = GetPanel23() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).Ref.Active) : SetPanel22(CType(P, PanelNC)) : SetCheckBox25(CType(CB, CheckBoxNC)) : _barChart.Axis(3).Ref.Label.Active = _barChart.Axis(3).Ref.Active : UpdateAxisOptionStates()

            ' The tick and grid cases refresh the axis option states after the toggle, so controls
            ' that depend on several axis flags follow the new value.
            Case GetCheckBox18().Name : CB = GetCheckBox18() : P = GetButton072() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).TickMajor.Active) : SetButton072(CType(P, ButtonNC)) : SetCheckBox18(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case GetCheckBox17().Name : CB = GetCheckBox17() : P = GetButton19() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).TickMajor.Active) : SetButton19(CType(P, ButtonNC)) : SetCheckBox17(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case GetCheckBox282().Name : CB = GetCheckBox282() : P = GetButton062() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(2).TickMajor.Active) : SetButton06(CType(P, ButtonNC)) : SetCheckBox28(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case GetCheckBox27().Name : CB = GetCheckBox27() : P = GetButton20() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).TickMajor.Active) : SetButton20(CType(P, ButtonNC)) : SetCheckBox27(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            ' Minor tick boxes exist only for axes 0 and 1.
            Case GetCheckBox20().Name : CB = GetCheckBox20() : P = GetButton08() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).TickMinor.Active) : SetButton08(CType(P, ButtonNC)) : SetCheckBox20(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case GetCheckBox19().Name : CB = GetCheckBox19() : P = GetButton18() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(1).TickMinor.Active) : SetButton18(CType(P, ButtonNC)) : SetCheckBox19(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            ' Grid boxes exist only for axes 3 and 0. Each axis has a major and a minor entry.
            Case GetCheckBox05().Name : CB = GetCheckBox05() : P = GetSplitButton9() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).GridMajor.Active) : SetSplitButton9(CType(P, SplitButton)) : SetCheckBox05(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case GetEnableCheckBox().Name : CB = GetEnableCheckBox() : P = GetSplitButton() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(3).GridMinor.Active) : SetSplitButton(CType(P, SplitButton)) : SetEnableCheckBox(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            Case GetCheckBox08().Name : CB = GetCheckBox08() : P = GetSplitButton6() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).GridMajor.Active) : SetSplitButton6(CType(P, SplitButton)) : SetCheckBox08(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()
            Case GetCheckBox10().Name : CB = GetCheckBox10() : P = GetSplitButton5() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Axis(0).GridMinor.Active) : SetSplitButton5(CType(P, SplitButton)) : SetCheckBox10(CType(CB, CheckBoxNC)) : UpdateAxisOptionStates()

            ' Any of the four extra-line boxes rebuilds the extra lines from all four GridLine
            ' entries, not just the one that changed. This keeps the line list consistent with
            ' every current flag.
            Case GetCheckBox09().Name : CB = GetCheckBox09() : P = get_PanelNc17() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine1(1).Active) : set_PanelNc17(CType(P, PanelNC)) : SetCheckBox09(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
            Case GetCheckBox07().Name : CB = GetCheckBox07() : P = get_PanelNc16() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine2(1).Active) : set_PanelNc16(CType(P, PanelNC)) : SetCheckBox072(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
            Case GetCheckBox062().Name : CB = GetCheckBox062() : P = get_PanelNc15() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine1(0).Active) : set_PanelNc15(CType(P, PanelNC)) : SetCheckBox062(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
            Case GetCheckBox11().Name : CB = GetCheckBox11() : P = get_PanelNc18() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.GridLine2(0).Active) : set_PanelNc18(CType(P, PanelNC)) : SetCheckBox11(CType(CB, CheckBoxNC)) : PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))

            ' The legend on/off box has no dependent control. Only the flag is recorded.
            Case GetLegendCheck().Name : CB = GetLegendCheck() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.Active) : SetLegendCheck(CType(CB, CheckBoxNC))
            Case get_ParetoCheckBox03().Name : CB = get_ParetoCheckBox03() : P = get_ParetoPanel01() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.Label.Active) : set_ParetoPanel01(CType(P, PanelNC)) : set_ParetoCheckBox03(CType(CB, CheckBoxNC))

            Case get_ParetoCheckBox02().Name : CB = get_ParetoCheckBox02() : P = get_ParetoPanel02() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.Label2.Active) : set_ParetoPanel02(CType(P, PanelNC)) : set_ParetoCheckBox02(CType(CB, CheckBoxNC))
            Case get_CheckBoxFirst().Name : CB = get_CheckBoxFirst() : P = get_SplitButtonFirst() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ShowFrame) : set_SplitButtonFirst(CType(P, SplitButton)) : set_CheckBoxFirst(CType(CB, CheckBoxNC))
            Case get_CheckBoxSecond().Name : CB = get_CheckBoxSecond() : P = get_PanelEighth() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ShowFill) : set_PanelEighth(CType(P, PanelNC)) : set_CheckBoxSecond(CType(CB, CheckBoxNC))

            ' SelectedIndex is zero-based and GroupOrder is read one-based. For example, with the
            ' third group selected, SelectedIndex 2 reads GroupOrder(3). The index is resolved on
            ' every event, so the flag lands on whichever group is selected now. If the list
            ' reports -1 for no selection, the lookup reads entry 0.
            Case get_ParetoCheckBox01().Name : g = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = get_ParetoCheckBox01() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.GroupLabels(g).NewColumn) : set_ParetoCheckBox01(CType(CB, CheckBoxNC))
            ' Value labels are mapped through _intArray4 and series labels through _intArray3,
            ' with the same +1 offset as the group lookup. The three lists each keep their own
            ' mapping and must not be mixed.
            Case GetCheckBox5().Name : i = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = GetCheckBox5() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.ValueLabels2(i).NewColumn) : SetCheckBox5(CType(CB, CheckBoxNC))
            Case GetCheckBox6().Name : j = _intArray3(get_ParetoCheckedList01().SelectedIndex + 1) : CB = GetCheckBox6() : PlotRenderer3.SetFlagFromCheckBox(CB, _barChart.Legend.SymbolLabels(j).NewColumn) : SetCheckBox6(CType(CB, CheckBoxNC))

            ' Vertical spacing boxes enable a spin box for the selected group, value or series
            ' label. The index is resolved from its list at event time.
            Case get_ParetoCheckBox04().Name : m = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = get_ParetoCheckBox04() : P = get_ParetoSpinBox03() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(m).ShowVertSpace) : set_ParetoSpinBox03(CType(P, SpinBoxNC)) : set_ParetoCheckBox04(CType(CB, CheckBoxNC))
            Case get_ParetoCheckBox05().Name : n = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = get_ParetoCheckBox05() : P = get_ParetoSpinBox04() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(n).ShowVertSpace) : set_ParetoSpinBox04(CType(P, SpinBoxNC)) : set_ParetoCheckBox05(CType(CB, CheckBoxNC))
            Case get_ParetoCheckBox06().Name : o = _intArray3(get_ParetoCheckedList01().SelectedIndex + 1) : CB = get_ParetoCheckBox06() : P = get_ParetoSpinBox05() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(o).ShowVertSpace) : set_ParetoSpinBox05(CType(P, SpinBoxNC)) : set_ParetoCheckBox06(CType(CB, CheckBoxNC))

            ' The custom title flags apply to the label selected in each list when the box
            ' changes.
            Case get_ParetoCheckBox07().Name : r = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = get_ParetoCheckBox07() : P = get_ParetoPanel04() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(r).CustomTitle) : set_ParetoPanel04(CType(P, PanelNC)) : set_ParetoCheckBox07(CType(CB, CheckBoxNC))
            Case get_ParetoCheckBox08().Name : x = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = get_ParetoCheckBox08() : P = get_ParetoPanel05() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(x).CustomTitle) : set_ParetoPanel05(CType(P, PanelNC)) : set_ParetoCheckBox08(CType(CB, CheckBoxNC))
            Case get_ParetoCheckBox09().Name : y = _intArray3(get_ParetoCheckedList01().SelectedIndex + 1) : CB = get_ParetoCheckBox09() : P = get_ParetoPanel06() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(y).CustomTitle) : set_ParetoPanel06(CType(P, PanelNC)) : set_ParetoCheckBox09(CType(CB, CheckBoxNC))

            ' The group option drives three dependent controls from one flag. The statement
            ' continues on the next line, where all three controls and the box are written back.
            Case GetCheckBox7().Name : CB = GetCheckBox7() : P = GetSelectionComboBox() : PObj = GetPanel62() : CO = get_ParetoPanel03() : PlotRenderer3.SetThreeControlsEnabled(CB, P, PObj, CO, _barChart.Legend.ShowGroups)
                set_ParetoPanel03(CType(CO, PanelNC)) : SetPanel63(CType(PObj, PanelNC)) : SetSelectionComboBox(CType(P, ComboBoxNC)) : SetCheckBox7(CType(CB, CheckBoxNC))

            ' The group label options for font, label text, layout and size all resolve the same
            ' selected group before toggling.
            Case GetCheckBox02().Name : asf = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = GetCheckBox02() : P = GetButton12() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(asf).CustomFont) : SetButton14(CType(P, ButtonNC)) : SetCheckBox02(CType(CB, CheckBoxNC))
            Case GetCheckBox01().Name : by = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = GetCheckBox01() : P = GetTextBox10() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(by).CustomLabel) : SetTextBox10(CType(P, TextBoxNC)) : SetCheckBox012(CType(CB, CheckBoxNC))
            Case GetCheckBox032().Name : bz = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = GetCheckBox032() : P = GetButton7() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(bz).CustomLayout) : SetButton72(CType(P, ButtonNC)) : SetCheckBox032(CType(CB, CheckBoxNC))
            Case GetCheckBox4().Name : ca = _barChart.Legend.GroupOrder(get_ParetoCheckedList03().SelectedIndex + 1) : CB = GetCheckBox4() : P = GetPanel52() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.GroupLabels(ca).CustomSize) : SetPanel5(CType(P, PanelNC)) : SetCheckBox4(CType(CB, CheckBoxNC))

            ' The value label options for font, layout, width and length all resolve the selected
            ' value label through _intArray4.
            Case GetCheckBox072().Name : cbIndex = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = GetCheckBox072() : P = GetButton07() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(cbIndex).CustomFont) : SetButton073(CType(P, ButtonNC)) : SetCheckBox07(CType(CB, CheckBoxNC))
            Case GetCheckBox06().Name : cc = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = GetCheckBox06() : P = GetButton063() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(cc).CustomLayout) : SetButton062(CType(P, ButtonNC)) : SetCheckBox06(CType(CB, CheckBoxNC))
            Case GetCheckBox052().Name : cd = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = GetCheckBox052() : P = GetSpinBox03() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(cd).CustomWidth) : SetSpinBox03(CType(P, SpinBoxNC)) : SetCheckBox052(CType(CB, CheckBoxNC))
            Case GetCheckBox042().Name : ce = _intArray4(get_ParetoCheckedList02().SelectedIndex + 1) : CB = GetCheckBox042() : P = GetSpinBox02() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.ValueLabels2(ce).CustomLength) : SetSpinBox02(CType(P, SpinBoxNC)) : SetCheckBox04(CType(CB, CheckBoxNC))

            ' The series label options for font, layout and size all resolve the selected series
            ' label through _intArray3.
            Case GetCheckBox28().Name : cf = _intArray3(get_ParetoCheckedList01().SelectedIndex + 1) : CB = GetCheckBox28() : P = GetButton093() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(cf).CustomFont) : SetButton(CType(P, ButtonNC)) : SetCheckBox2(CType(CB, CheckBoxNC))
            Case GetCheckBox12().Name : cg = _intArray3(get_ParetoCheckedList01().SelectedIndex + 1) : CB = GetCheckBox12() : P = GetButton082() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(cg).CustomLayout) : SetButton083(CType(P, ButtonNC)) : SetCheckBox1(CType(CB, CheckBoxNC))
            Case GetCheckBox8().Name : ch = _intArray3(get_ParetoCheckedList01().SelectedIndex + 1) : CB = GetCheckBox8() : P = GetPanel73() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Legend.SymbolLabels(ch).CustomSize) : SetPanel73(CType(P, PanelNC)) : SetCheckBox8(CType(CB, CheckBoxNC))

            ' The Title1 and Title2 entries are toggled per index 0 to 3. Each entry has its own
            ' panel.
            Case GetCheckBox012().Name : CB = GetCheckBox012() : P = get_PanelNc9() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(2).Active) : set_PanelNc9(CType(P, PanelNC)) : SetCheckBox01(CType(CB, CheckBoxNC))
            Case GetCheckBox022().Name : CB = GetCheckBox022() : P = get_PanelNc8() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(2).Active) : set_PanelNc8(CType(P, PanelNC)) : SetCheckBox022(CType(CB, CheckBoxNC))

            Case GetCheckBox04().Name : CB = GetCheckBox04() : P = get_PanelNc7() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(3).Active) : set_PanelNc7(CType(P, PanelNC)) : SetCheckBox042(CType(CB, CheckBoxNC))
            Case GetCheckBox03().Name : CB = GetCheckBox03() : P = get_PanelNc6() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(3).Active) : set_PanelNc6(CType(P, PanelNC)) : SetCheckBox03(CType(CB, CheckBoxNC))

            Case get_CheckBoxNc1().Name : CB = get_CheckBoxNc1() : P = get_PanelNc5() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(0).Active) : set_PanelNc5(CType(P, PanelNC)) : set_CheckBoxNc1(CType(CB, CheckBoxNC))
            Case get_CheckBoxNc2().Name : CB = get_CheckBoxNc2() : P = get_PanelNc4() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(0).Active) : set_PanelNc4(CType(P, PanelNC)) : set_CheckBoxNc2(CType(CB, CheckBoxNC))

            Case GetCheckBox1().Name : CB = GetCheckBox1() : P = get_PanelNc11() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title1(1).Active) : set_PanelNc11(CType(P, PanelNC)) : SetCheckBox110(CType(CB, CheckBoxNC))
            Case GetCheckBox2().Name : CB = GetCheckBox2() : P = get_PanelNc10() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.Labs.Title2(1).Active) : set_PanelNc10(CType(P, PanelNC)) : SetCheckBox22(CType(CB, CheckBoxNC))

            Case GetCheckBoxNC4().Name : CB = GetCheckBoxNC4() : P = GetPanelNC2() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.OtherActive) : SetPanelNC2(CType(P, PanelNC)) : SetCheckBoxNC4(CType(CB, CheckBoxNC))

            ' This is the only case that calls EmptyHandler. The call comes after the setting and
            ' the controls have been updated.
            Case GetCheckBoxNC1().Name : CB = GetCheckBoxNC1() : P = GetSplitButton13() : PlotRenderer3.ToggleControlAndFlag(CB, P, _barChart.BarS.ShowConnectBetweenMeans) : SetSplitButton1(CType(P, SplitButton)) : SetCheckBoxNC1(CType(CB, CheckBoxNC)) : EmptyHandler()
        End Select
        ' This runs after every event that gets past the guard, including a Name that matches no
        ' case. Because it comes after the Select, the redraw sees the setting just changed.
        StartBackgroundRedraw()

    End Sub

End Class
End Namespace
