Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves every option checkbox. It finds the sender by Name, stores the box's
    ''' state in the matching setting, updates the related panel and then starts a redraw.
    ''' </summary>
    Private Sub RoseOptionChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' While _handlersActive is False the call returns before any setting is written and before
        ' StartPlotWorker. Checkboxes can then be set from code without each change redrawing the
        ' plot.
        If _handlersActive = False Then Exit Sub

        ' Each call assigns at most one of these. It holds the label index for the entry selected
        ' in the relevant list when the event fires.
        Dim V1, V2, V3, V4, j As Integer
        ' The sender must be a CheckBox, or this cast raises InvalidCastException. Dispatch goes
        ' by Name only, so each handled box needs a unique Name, and the first branch whose Name
        ' matches wins.
        Dim nc As String = (CType(sender, CheckBox)).Name
        Dim chk As CheckBox
        ' subPnl is only used by the Show Groups branch, which drives two panels from one box.
        Dim pnl, subPnl As Control

        'IDs for Background Frame
        If nc = GetGridCheckBox().Name Then
            chk = GetGridCheckBox()
            pnl = GetLegendPanel()
            ' The checkbox state sets the stored flag and the enabled state of pnl together, so
            ' the two stay in step.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.PlotData.ShowBackgroundFrame)
            ' pnl and chk are passed back through their setters after the toggle. These casts need
            ' PanelNC and CheckBoxNC instances and throw otherwise.
            Call SetLegendPanel2(CType(pnl, PanelNC))
            Call SetGridCheckBox(CType(chk, CheckBoxNC))

            'ID for Background Fill
        ElseIf nc = GetLabelsCheckBox().Name Then
            chk = GetLabelsCheckBox()
            pnl = GetFooterPanel()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.PlotData.ShowBackgroundFill)
            Call SetFooterPanel2(CType(pnl, PanelNC))
            Call SetLabelsCheckBox(CType(chk, CheckBoxNC))

            'ID for Interior Fill
        ElseIf nc = GetAxesCheckBox().Name Then
            chk = GetAxesCheckBox()
            pnl = GetInnerPanel()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.PlotData.ShowInteriorFill)
            Call SetInnerPanel(CType(pnl, PanelNC))
            Call SetAxesCheckBox(CType(chk, CheckBoxNC))

            'ID for Legend
        ElseIf nc = GetCheckBoxSlot028().Name Then
            chk = GetCheckBoxSlot028()
            ' Only the flag is stored here. This option has no dependent panel to enable or
            ' disable.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.Active)
            Call SetCheckBoxSlot029(CType(chk, CheckBoxNC))

            'IDs for Legend Labels
        ElseIf nc = GetCheckBox98().Name Then
            chk = GetCheckBox98()
            pnl = GetPanel86()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.Label.Active)
            Call SetPanel87(CType(pnl, PanelNC))
            Call SetCheckBox99(CType(chk, CheckBoxNC))

            'IDs for Legend Labels2
        ElseIf nc = GetCheckBox88().Name Then
            chk = GetCheckBox88()
            pnl = GetPanel90()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.Label2.Active)
            Call SetPanel91(CType(pnl, PanelNC))
            Call SetCheckBox89(CType(chk, CheckBoxNC))


            'ID for Legend Frame
        ElseIf nc = get_CheckBox01().Name Then
            chk = get_CheckBox01()
            pnl = get_Panel01()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ShowFrame)
            Call set_Panel01(CType(pnl, PanelNC))
            Call set_CheckBox01(CType(chk, CheckBoxNC))

            'ID for Legend Fill
        ElseIf nc = get_CheckBox02().Name Then
            chk = get_CheckBox02()
            pnl = get_Panel02()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ShowFill)
            Call set_Panel02(CType(pnl, PanelNC))
            Call set_CheckBox02(CType(chk, CheckBoxNC))

            'IDs for Legend Group New Column
        ElseIf nc = GetCheckBox82().Name Then
            ' SelectedIndex counts from zero while GroupOrder is read from one. Selecting the
            ' first entry (SelectedIndex 0) reads GroupOrder(1). With nothing selected,
            ' SelectedIndex is -1 and GroupOrder(0) is read. The index is taken at event time, so
            ' the flag goes to whichever group is selected now.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox82()
            ' Stores NewColumn for the selected group only. No panel depends on this flag.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.GroupLabels(V1).NewColumn)
            Call SetCheckBox83(CType(chk, CheckBoxNC))

            'IDs for Legend Title New Column
        ElseIf nc = GetCheckBox7().Name Then
            ' _groupIds maps the list position to the TLab index with the same +1 offset. Position
            ' 2 reads _groupIds(3).
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox7()
            ' Stores NewColumn for the selected TLab entry only. No panel depends on this flag.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.TextLabels(V1).NewColumn)
            Call SetCheckBox7(CType(chk, CheckBoxNC))

            'IDs for Legend Variable New Column
        ElseIf nc = CheckBoxNC3().Name Then
            ' _indexesC maps the position in CheckedListBox2 to the VLab index, again offset by
            ' one.
            V1 = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC3()
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.ValueLabels2(V1).NewColumn)
            Call CheckBoxNC3(CType(chk, CheckBoxNC))

            'IDs for Legend SubTitle New Column
        ElseIf nc = GetCheckBoxSlot43().Name Then
            ' _indexesB maps the position in CheckedListBox1 to the SLab index, again offset by
            ' one.
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot43()
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.SymbolLabels(V1).NewColumn)
            Call SetCheckBoxSlot43(CType(chk, CheckBoxNC))

            'IDs for Legend Show Vertical Legend Label Spacing
        ElseIf nc = GetCheckBox104().Name Then
            ' Same lookup as the group NewColumn branch, so both flags land on the same selected
            ' group.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox104()
            pnl = GetPanel100()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).ShowVertSpace)
            Call SetPanel101(CType(pnl, PanelNC))
            Call SetCheckBox105(CType(chk, CheckBoxNC))

            'IDs for Legend Show Vertical Legend Title Spacing
        ElseIf nc = GetCheckBox6().Name Then
            ' Same lookup as the title NewColumn branch, so both flags land on the same TLab
            ' entry.
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox6()
            pnl = GetPanel11()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).ShowVertSpace)
            Call SetPanel11(CType(pnl, PanelNC))
            Call SetCheckBox6(CType(chk, CheckBoxNC))

            'IDs for Legend Show Vertical Legend Variable Spacing
        ElseIf nc = CheckBoxNC2().Name Then
            ' Same lookup as the variable NewColumn branch, so both flags land on the same VLab
            ' entry.
            V1 = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC2()
            pnl = PanelNC7()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(V1).ShowVertSpace)
            Call PanelNC7(CType(pnl, PanelNC))
            Call CheckBoxNC2(CType(chk, CheckBoxNC))

            'IDs for Legend Show Vertical SubTitle Group Spacing
        ElseIf nc = GetCheckBoxSlot42().Name Then
            ' Same lookup as the subtitle NewColumn branch, so both flags land on the same SLab
            ' entry.
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot42()
            pnl = GetPanelSlot40()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).ShowVertSpace)
            Call SetPanelSlot40(CType(pnl, PanelNC))
            Call SetCheckBoxSlot42(CType(chk, CheckBoxNC))

            'IDs for Legend Title CustomTitle
        ElseIf nc = GetCheckBox1().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox1()
            pnl = GetPanel2()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomTitle)
            Call SetPanel2(CType(pnl, PanelNC))
            Call SetCheckBox1(CType(chk, CheckBoxNC))

            'IDs for Legend Title CustomTitle
        ElseIf nc = GetCheckBox5().Name Then
            ' V2 holds the TLab index for this branch only. Nothing else in the call reads it.
            V2 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox5()
            pnl = GetPanel10()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V2).CustomTitle)
            Call SetPanel10(CType(pnl, PanelNC))
            Call SetCheckBox5(CType(chk, CheckBoxNC))

            'IDs for Legend Title CustomTitle
        ElseIf nc = CheckBoxNC1().Name Then
            ' V3 holds the VLab index for this branch only. Nothing else in the call reads it.
            V3 = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC1()
            pnl = PanelNC6()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(V3).CustomTitle)
            Call PanelNC6(CType(pnl, PanelNC))
            Call CheckBoxNC1(CType(chk, CheckBoxNC))

            'IDs for Legend Title CustomTitle
        ElseIf nc = GetCheckBoxSlot39().Name Then
            ' V4 holds the SLab index for this branch only. Nothing else in the call reads it.
            V4 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot39()
            pnl = GetPanelSlot35()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V4).CustomTitle)
            Call SetPanelSlot35(CType(pnl, PanelNC))
            Call SetCheckBoxSlot39(CType(chk, CheckBoxNC))

            'IDs for Legend Show Groups
        ElseIf nc = GetCheckBox66().Name Then
            chk = GetCheckBox66()
            pnl = GetPanel68()
            subPnl = GetPanel1()
            ' One box enables both pnl and subPnl and stores ShowGroups. Both panels are written
            ' back below.
            Call PlotRenderer3.SetDualControlsEnabled(chk, pnl, subPnl, _rosePlot.Legend.ShowGroups)
            Call SetPanel1(CType(subPnl, PanelNC))
            Call SetPanel69(CType(pnl, PanelNC))
            Call SetCheckBox67(CType(chk, CheckBoxNC))

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = GetCheckBox02().Name Then
            ' The four custom options below all read the selected group the same way, so each flag
            ' applies to the group selected when the box changes.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox02()
            pnl = GetPanel07()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomFont)
            Call SetPanel07(CType(pnl, PanelNC))
            Call SetCheckBox02(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLabelCheckBox
        ElseIf nc = GetCheckBox01().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox01()
            pnl = GetPanel08()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomLabel)
            Call SetPanel08(CType(pnl, PanelNC))
            Call SetCheckBox01(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = GetCheckBox03().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox03()
            pnl = GetPanel06()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomLayout)
            Call SetPanel06(CType(pnl, PanelNC))
            Call SetCheckBox03(CType(chk, CheckBoxNC))

            'IDs for Legend CustomSizeCheckBox
        ElseIf nc = GetCheckBox62().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox62()
            pnl = GetPanel64()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomSize)
            Call SetPanel65(CType(pnl, PanelNC))
            Call SetCheckBox63(CType(chk, CheckBoxNC))

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = GetCheckBoxSlot13().Name Then
            ' The title options below all use the selected TLab entry. Changing the list selection
            ' changes which entry later toggles affect.
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot13()
            pnl = GetPanelSlot06()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomFont)
            Call SetPanelSlot06(CType(pnl, PanelNC))
            Call SetCheckBoxSlot13(CType(chk, CheckBoxNC))

            'IDs for Legend ShowByGroupsCheckBox
        ElseIf nc = GetCheckBox4().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox4()
            pnl = GetPanel8()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).ShowByGroups)
            Call SetPanel8(CType(pnl, PanelNC))
            Call SetCheckBox4(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = GetCheckBoxSlot12().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot12()
            pnl = GetPanelSlot04()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomLayout)
            Call SetPanelSlot04(CType(pnl, PanelNC))
            Call SetCheckBoxSlot12(CType(chk, CheckBoxNC))

            'IDs for Legend CustomWidthCheckBox
        ElseIf nc = GetCheckBoxSlot11().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot11()
            pnl = GetPanelSlot02()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomWidth)
            Call SetPanelSlot02(CType(pnl, PanelNC))
            Call SetCheckBoxSlot11(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLengthCheckBox
        ElseIf nc = GetCheckBoxSlot10().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot10()
            pnl = GetPanel122()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomLength)
            Call SetPanel122(CType(pnl, PanelNC))
            Call SetCheckBoxSlot10(CType(chk, CheckBoxNC))

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = CheckBoxNC7().Name Then
            ' j holds the VLab index for the selected entry in CheckedListBox2. The four variable
            ' options below share this lookup.
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC7()
            pnl = PanelNC11()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomFont)
            Call PanelNC11(CType(pnl, PanelNC))
            Call CheckBoxNC7(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = CheckBoxNC6().Name Then
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC6()
            pnl = PanelNC10()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomLayout)
            Call PanelNC10(CType(pnl, PanelNC))
            Call CheckBoxNC6(CType(chk, CheckBoxNC))

            'IDs for Legend CustomWidthCheckBox
        ElseIf nc = CheckBoxNC5().Name Then
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC5()
            pnl = PanelNC9()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomWidth)
            Call PanelNC9(CType(pnl, PanelNC))
            Call CheckBoxNC5(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLengthCheckBox
        ElseIf nc = CheckBoxNC4().Name Then
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC4()
            pnl = PanelNC8()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomLength)
            Call PanelNC8(CType(pnl, PanelNC))
            Call CheckBoxNC4(CType(chk, CheckBoxNC))

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = GetCheckBoxSlot55().Name Then
            ' The subtitle options below all use the SLab entry selected in CheckedListBox1.
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot55()
            pnl = GetPanelSlot51()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).CustomFont)
            Call SetPanelSlot51(CType(pnl, PanelNC))
            Call CheckBoxNC8(CType(chk, CheckBoxNC))

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = GetCheckBoxSlot54().Name Then
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot54()
            pnl = GetPanelSlot49()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).CustomLayout)
            Call SetPanelSlot49(CType(pnl, PanelNC))
            Call SetCheckBoxSlot54(CType(chk, CheckBoxNC))

            'IDs for Legend CustomSizeCheckBox
        ElseIf nc = GetCheckBoxSlot47().Name Then
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot47()
            pnl = GetPanelSlot44()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).CustomSize)
            Call SetPanelSlot44(CType(pnl, PanelNC))
            Call SetCheckBoxSlot47(CType(chk, CheckBoxNC))

            'IDs for Labels Title1(2)
        ElseIf nc = GetCheckBoxSlot030().Name Then
            chk = GetCheckBoxSlot030()
            pnl = GetPanelNc7()
            ' The number in Title1 and Title2 picks the title slot. Each slot has its own pair of
            ' boxes, one for Title1 and one for Title2.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(2).Active)
            Call SetPanelNc7(CType(pnl, PanelNC))
            Call SetCheckBoxSlot031(CType(chk, CheckBoxNC))

            'IDs for Title2(2)
        ElseIf nc = GetCheckBoxSlot038().Name Then
            chk = GetCheckBoxSlot038()
            pnl = GetPanelNc6()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(2).Active)
            Call SetPanelNc6(CType(pnl, PanelNC))
            Call SetCheckBoxSlot039(CType(chk, CheckBoxNC))

            'IDs for Labels Title1(3)
        ElseIf nc = GetCheckBoxSlot046().Name Then
            chk = GetCheckBoxSlot046()
            pnl = GetPanelNc5()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(3).Active)
            Call SetPanelNc5(CType(pnl, PanelNC))
            Call SetCheckBoxSlot047(CType(chk, CheckBoxNC))

            'IDs for Title2(3)
        ElseIf nc = GetCheckBoxSlot044().Name Then
            chk = GetCheckBoxSlot044()
            pnl = GetPanelNc4()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(3).Active)
            Call SetPanelNc4(CType(pnl, PanelNC))
            Call SetCheckBoxSlot045(CType(chk, CheckBoxNC))

            'IDs for Labels Title1(0)
        ElseIf nc = GetCheckBoxNc3().Name Then
            chk = GetCheckBoxNc3()
            pnl = GetPanelNc3()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(0).Active)
            Call SetPanelNc3(CType(pnl, PanelNC))
            Call SetCheckBoxNc3(CType(chk, CheckBoxNC))

            'IDs for Title2(0)
        ElseIf nc = GetCheckBoxNc4().Name Then
            chk = GetCheckBoxNc4()
            pnl = GetPanelNc2()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(0).Active)
            Call SetPanelNc2(CType(pnl, PanelNC))
            Call SetCheckBoxNc4(CType(chk, CheckBoxNC))

            'IDs for Labels Title1(1)
        ElseIf nc = GetCheckBoxNc1().Name Then
            chk = GetCheckBoxNc1()
            pnl = GetPanelNc9()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(1).Active)
            Call SetPanelNc9(CType(pnl, PanelNC))
            Call SetCheckBoxNc1(CType(chk, CheckBoxNC))

            'IDs for Title2(1)
        ElseIf nc = GetCheckBoxNc2().Name Then
            chk = GetCheckBoxNc2()
            pnl = GetPanelNc8()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(1).Active)
            Call SetPanelNc8(CType(pnl, PanelNC))
            Call SetCheckBoxNc2(CType(chk, CheckBoxNC))

            'IDs for ShowSymbolsCheckBox
        ElseIf nc = GetCheckBox3().Name Then
            chk = GetCheckBox3()
            pnl = GetPanel42()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Symbols.ShowSymbols)
            Call SetPanel42(CType(pnl, PanelNC))
            Call SetCheckBox3(CType(chk, CheckBoxNC))

            'IDs for LogBase10Axis1CheckBox
        ElseIf nc = GetMainCheckBox().Name Then
            ' Set to 1 on every toggle of this box, checked or unchecked. No other branch in this
            ' handler sets it.
            _axisRangeChanged = 1
            chk = GetMainCheckBox()
            ' This stores YIntsOnly on Ex. The flag has no dependent panel, so only the stored
            ' value changes.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Extents.YIntsOnly)
            Call SetMainCheckBox(CType(chk, CheckBoxNC))

            'IDs for ShowReferenceCircleCheckBox
        ElseIf nc = GetCheckBox13().Name Then
            chk = GetCheckBox13()
            pnl = GetPanel9()
            ' The reference circle options that follow each have their own box and panel. Turning
            ' this one off does not change their stored flags.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircle)
            Call SetPanel92(CType(pnl, PanelNC))
            Call SetCheckBox13(CType(chk, CheckBoxNC))

            'IDs for ShowMeanSymbolsCheckBox
        ElseIf nc = GetCheckBox2().Name Then
            chk = GetCheckBox2()
            pnl = GetPanel22()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMeanSymbols)
            Call SetPanel22(CType(pnl, PanelNC))
            Call SetCheckBox2(CType(chk, CheckBoxNC))

            'IDs for ShowMeanLinesCheckBox
        ElseIf nc = GetCheckBox12().Name Then
            chk = GetCheckBox12()
            pnl = GetPanel12()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMeanLines)
            Call SetPanel12(CType(pnl, PanelNC))
            Call SetCheckBox12(CType(chk, CheckBoxNC))

            'IDs for ShowInteriorObjectsFillsCheckBox
        ElseIf nc = GetShowLegendCheckBox().Name Then
            chk = GetShowLegendCheckBox()
            pnl = GetFooterPanel2()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowInteriorObjectsFills)
            Call SetFooterPanel(CType(pnl, PanelNC))
            Call SetShowLegendCheckBox(CType(chk, CheckBoxNC))

            'IDs for ShowInteriorObjectsBorders
        ElseIf nc = GetShowGridCheckBox().Name Then
            chk = GetShowGridCheckBox()
            pnl = GetButtonPanel()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowInteriorObjectsBorders)
            Call SetButtonPanel(CType(pnl, PanelNC))
            Call SetShowGridCheckBox(CType(chk, CheckBoxNC))

            'IDs for ShowMagnitudeCirclesCheckBox
        ElseIf nc = GetCheckBox37().Name Then
            chk = GetCheckBox37()
            pnl = GetPanel35()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMagnitudeCircles)
            Call SetPanel35(CType(pnl, PanelNC))
            Call SetCheckBox37(CType(chk, CheckBoxNC))

            'IDs for ShowMagnitudeLabelsCheckBox
        ElseIf nc = GetCheckBox50().Name Then
            chk = GetCheckBox50()
            pnl = GetPanel38()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMagnitudeLabels)
            Call SetPanel38(CType(pnl, PanelNC))
            Call SetCheckBox50(CType(chk, CheckBoxNC))

            'IDs for ShowMagnitudeLineCheckBox
        ElseIf nc = GetCheckBox47().Name Then
            chk = GetCheckBox47()
            pnl = GetPanel43()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMagnitudeLine)
            Call SetPanel43(CType(pnl, PanelNC))
            Call SetCheckBox47(CType(chk, CheckBoxNC))

            'IDs for ShowAlternateBinFillCheckBox
        ElseIf nc = GetCheckBox23().Name Then
            chk = GetCheckBox23()
            pnl = GetPanel4()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowAlternateBinFill)
            Call SetPanel4(CType(pnl, PanelNC))
            Call SetCheckBox23(CType(chk, CheckBoxNC))

            'IDs for ShowReferenceCircleLabelsCheckBox
        ElseIf nc = GetCheckBox22().Name Then
            chk = GetCheckBox22()
            pnl = GetPanel20()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircleLabels)
            Call SetPanel20(CType(pnl, PanelNC))
            Call SetCheckBox22(CType(chk, CheckBoxNC))

            'IDs for ShowReferenceCircleMajorTickMarksCheckBox
        ElseIf nc = GetCheckBox17().Name Then
            chk = GetCheckBox17()
            pnl = GetPanel18()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircleMajorTickmarks)
            Call SetPanel18(CType(pnl, PanelNC))
            Call SetCheckBox17(CType(chk, CheckBoxNC))

            'IDs for ShowReferenceCircleMinorTickMarksCheckBox
        ElseIf nc = GetCheckBox14().Name Then
            chk = GetCheckBox14()
            pnl = GetPanel15()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircleMinorTickmarks)
            Call SetPanel15(CType(pnl, PanelNC))
            Call SetCheckBox14(CType(chk, CheckBoxNC))


        End If
        ' Runs for every call that gets past the guard. That includes a sender whose Name matches
        ' no branch, in which case nothing is stored and only the redraw happens.
        Call StartPlotWorker()
    End Sub

End Class
End Namespace
