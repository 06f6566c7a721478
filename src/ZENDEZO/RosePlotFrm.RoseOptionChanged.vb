' Turns one checkbox change on the rose plot form into a change of one display setting of
' _rosePlot, then calls StartPlotWorker. The sender is identified by comparing its Name with each
' known checkbox in turn. The matching branch passes the checkbox, usually a related panel, and
' the target setting to a PlotRenderer3 helper. Settings that belong to one entry of a legend
' collection are found through the current selection in a companion list box, which a lookup table
' turns into the collection index. The shared _handlersActive field gates the whole routine, and
' one branch also sets the shared _axisRangeChanged field before the worker starts.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared handler for many checkboxes' change events. The sender must be a CheckBox, because
    ''' its Name is the only thing used to pick a branch; any other sender makes the CType on the
    ''' first Name read throw InvalidCastException.
    ''' </summary>
    Private Sub RoseOptionChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' While _handlersActive is False the routine returns at once. Neither the model nor the
        ' form fields are touched, and StartPlotWorker is not called, so boxes changed while the
        ' field is False trigger no updates at all.
        If _handlersActive = False Then Exit Sub

        ' V1 to V4 and j all hold the same kind of value, a collection index taken from a list
        ' selection. Each branch uses at most one of them, and a variable stays 0 in branches that
        ' never assign it.
        Dim V1, V2, V3, V4, j As Integer
        ' Branches compare names as strings, not object references. They are tested top to bottom,
        ' and only the first whose control Name equals this string runs. If no name matches,
        ' nothing changes, but StartPlotWorker still runs.
        Dim nc As String = (CType(sender, CheckBox)).Name
        Dim chk As CheckBox
        ' pnl holds the panel passed along with the checkbox. subPnl is used only by the
        ' ShowGroups branch, which passes two panels at once.
        Dim pnl, subPnl As Control

        'IDs for Background Frame
        If nc = GridCheckBox.Name Then
            ' Each branch copies its controls into the locals chk and pnl so that one call shape
            ' serves every option. The locals are typed as CheckBox and Control, so afterwards the
            ' controls are converted back with CType before being stored in form fields.
            chk = GridCheckBox
            pnl = LegendPanel
            ' Which model setting changes is fixed by the third argument in each branch. A new
            ' option therefore needs its own ElseIf with its own checkbox, panel and setting.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.PlotData.ShowBackgroundFrame)
            ' CType to PanelNC throws InvalidCastException if the control in pnl is not a PanelNC,
            ' so every panel routed through these locals must be of that type. The same holds for
            ' CheckBoxNC on the next line.
            LegendPanel2 = CType(pnl, PanelNC)
            GridCheckBox = CType(chk, CheckBoxNC)

            'ID for Background Fill
        ElseIf nc = LabelsCheckBox.Name Then
            chk = LabelsCheckBox
            pnl = FooterPanel
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.PlotData.ShowBackgroundFill)
            FooterPanel2 = CType(pnl, PanelNC)
            LabelsCheckBox = CType(chk, CheckBoxNC)

            'ID for Interior Fill
        ElseIf nc = AxesCheckBox.Name Then
            chk = AxesCheckBox
            pnl = InnerPanel
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.PlotData.ShowInteriorFill)
            InnerPanel = CType(pnl, PanelNC)
            AxesCheckBox = CType(chk, CheckBoxNC)

            'ID for Legend
        ElseIf nc = CheckBoxSlot028.Name Then
            chk = CheckBoxSlot028
            ' SetFlagFromCheckBox is given no panel. The options handled this way (legend active,
            ' the four NewColumn flags and Extents.YIntsOnly) pass only the checkbox and the
            ' setting.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.Active)
            CheckBoxSlot029 = CType(chk, CheckBoxNC)

            'IDs for Legend Labels
        ElseIf nc = CheckBox98.Name Then
            chk = CheckBox98
            pnl = Panel86
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.Label.Active)
            Panel87 = CType(pnl, PanelNC)
            CheckBox99 = CType(chk, CheckBoxNC)

            'IDs for Legend Labels2
        ElseIf nc = CheckBox88.Name Then
            chk = CheckBox88
            pnl = Panel90
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.Label2.Active)
            Panel91 = CType(pnl, PanelNC)
            CheckBox89 = CType(chk, CheckBoxNC)


            'ID for Legend Frame
        ElseIf nc = CheckBox01.Name Then
            chk = CheckBox01
            pnl = Panel01
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ShowFrame)
            Panel01 = CType(pnl, PanelNC)
            CheckBox01 = CType(chk, CheckBoxNC)

            'ID for Legend Fill
        ElseIf nc = CheckBox02.Name Then
            chk = CheckBox02
            pnl = Panel02
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ShowFill)
            Panel02 = CType(pnl, PanelNC)
            CheckBox02 = CType(chk, CheckBoxNC)

            'IDs for Legend Group New Column
        ElseIf nc = GetCheckBox82().Name Then
            ' SelectedIndex is zero-based, so adding 1 gives a one-based position in GroupOrder,
            ' and the value stored there is the GroupLabels index that changes. For example, with
            ' the third row selected SelectedIndex is 2, so GroupOrder(3) is read; if it holds 5,
            ' the flag of GroupLabels(5) is set. With no selection SelectedIndex is -1, and
            ' GroupOrder(0) is read.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox82()
            ' The index is computed when the box changes. The entry affected is therefore
            ' whichever one the list has selected at that moment.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.GroupLabels(V1).NewColumn)
            CheckBox83 = CType(chk, CheckBoxNC)

            'IDs for Legend Title New Column
        ElseIf nc = GetCheckBox7().Name Then
            ' Title entries follow the same pattern through a different list and table. The
            ' selected row of GetCheckedListBox1, plus 1, indexes _groupIds, and that value
            ' selects the TextLabels entry.
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox7()
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.TextLabels(V1).NewColumn)
            CheckBox7 = CType(chk, CheckBoxNC)

            'IDs for Legend Variable New Column
        ElseIf nc = CheckBoxNC3().Name Then
            ' Variable entries use CheckedListBox2 with the _indexesC table to select the
            ' ValueLabels2 entry. For example, with the first row selected (SelectedIndex 0),
            ' _indexesC(1) is read.
            V1 = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC3()
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.ValueLabels2(V1).NewColumn)
            CheckBoxNC3 = CType(chk, CheckBoxNC)

            'IDs for Legend SubTitle New Column
        ElseIf nc = GetCheckBoxSlot43().Name Then
            ' Subtitle entries use CheckedListBox1 with the _indexesB table to select the
            ' SymbolLabels entry.
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot43()
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Legend.SymbolLabels(V1).NewColumn)
            CheckBoxSlot43 = CType(chk, CheckBoxNC)

            'IDs for Legend Show Vertical Legend Label Spacing
        ElseIf nc = GetCheckBox104().Name Then
            ' This uses the same GroupOrder lookup as the new-column branch. Each per-entry branch
            ' repeats its own lookup, so each of the four tables must line up with the rows of its
            ' list box for the intended entry to change.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox104()
            pnl = Panel100
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).ShowVertSpace)
            Panel101 = CType(pnl, PanelNC)
            CheckBox105 = CType(chk, CheckBoxNC)

            'IDs for Legend Show Vertical Legend Title Spacing
        ElseIf nc = GetCheckBox6().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox6()
            pnl = Panel11
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).ShowVertSpace)
            Panel11 = CType(pnl, PanelNC)
            CheckBox6 = CType(chk, CheckBoxNC)

            'IDs for Legend Show Vertical Legend Variable Spacing
        ElseIf nc = CheckBoxNC2().Name Then
            V1 = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC2()
            pnl = PanelNC7()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(V1).ShowVertSpace)
            PanelNC7 = CType(pnl, PanelNC)
            CheckBoxNC2 = CType(chk, CheckBoxNC)

            'IDs for Legend Show Vertical SubTitle Group Spacing
        ElseIf nc = GetCheckBoxSlot42().Name Then
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot42()
            pnl = PanelSlot40
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).ShowVertSpace)
            PanelSlot40 = CType(pnl, PanelNC)
            CheckBoxSlot42 = CType(chk, CheckBoxNC)

            'IDs for Legend Title CustomTitle
        ElseIf nc = GetCheckBox1().Name Then
            ' Every CustomTitle branch passes a panel with the flag. The four collections
            ' (GroupLabels, TextLabels, ValueLabels2, SymbolLabels) each have their own box and
            ' panel for this option.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox1()
            pnl = Panel2
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomTitle)
            Panel2 = CType(pnl, PanelNC)
            CheckBox1 = CType(chk, CheckBoxNC)

            'IDs for Legend Title CustomTitle
        ElseIf nc = GetCheckBox5().Name Then
            ' V2 here, and V3 and V4 below, play the same role as V1. The choice of variable has
            ' no effect outside its branch.
            V2 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox5()
            pnl = panel10
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V2).CustomTitle)
            panel10 = CType(pnl, PanelNC)
            CheckBox5 = CType(chk, CheckBoxNC)

            'IDs for Legend Title CustomTitle
        ElseIf nc = CheckBoxNC1().Name Then
            ' With the second row of CheckedListBox2 selected, SelectedIndex is 1, so _indexesC(2)
            ' names the ValueLabels2 entry whose CustomTitle changes.
            V3 = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC1()
            pnl = PanelNC6()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(V3).CustomTitle)
            PanelNC6 = CType(pnl, PanelNC)
            CheckBoxNC1 = CType(chk, CheckBoxNC)

            'IDs for Legend Title CustomTitle
        ElseIf nc = GetCheckBoxSlot39().Name Then
            ' This reads the same _indexesB table as the other SymbolLabels branches, so all
            ' subtitle options follow one selection in CheckedListBox1.
            V4 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot39()
            pnl = PanelSlot35
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V4).CustomTitle)
            PanelSlot35 = CType(pnl, PanelNC)
            CheckBoxSlot39 = CType(chk, CheckBoxNC)

            'IDs for Legend Show Groups
        ElseIf nc = CheckBox66.Name Then
            chk = CheckBox66
            pnl = Panel68
            subPnl = Panel1
            ' ShowGroups passes two panels, Panel68 and Panel1, through SetDualControlsEnabled
            ' instead of the single-panel helper. Only one model setting, Legend.ShowGroups, is
            ' involved.
            Call PlotRenderer3.SetDualControlsEnabled(chk, pnl, subPnl, _rosePlot.Legend.ShowGroups)
            ' Both panels are converted back with CType, so both must be PanelNC instances or the
            ' cast throws.
            Panel1 = CType(subPnl, PanelNC)
            Panel69 = CType(pnl, PanelNC)
            CheckBox67 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = GetCheckBox02().Name Then
            ' From here to the Title1 branches, the custom font, label, layout, size, width and
            ' length options of one legend entry are handled. Each goes through its own
            ' collection's list and lookup table.
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox02()
            pnl = Panel07
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomFont)
            Panel07 = CType(pnl, PanelNC)
            CheckBox02 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLabelCheckBox
        ElseIf nc = GetCheckBox01().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox01()
            pnl = Panel08
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomLabel)
            Panel08 = CType(pnl, PanelNC)
            CheckBox01 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = GetCheckBox03().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox03()
            pnl = Panel06
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomLayout)
            Panel06 = CType(pnl, PanelNC)
            CheckBox03 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomSizeCheckBox
        ElseIf nc = GetCheckBox62().Name Then
            V1 = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
            chk = GetCheckBox62()
            pnl = Panel64
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.GroupLabels(V1).CustomSize)
            Panel65 = CType(pnl, PanelNC)
            CheckBox63 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = GetCheckBoxSlot13().Name Then
            ' TextLabels options all index through _groupIds with the GetCheckedListBox1
            ' selection, the same path as the TextLabels NewColumn branch.
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot13()
            pnl = PanelSlot06
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomFont)
            PanelSlot06 = CType(pnl, PanelNC)
            CheckBoxSlot13 = CType(chk, CheckBoxNC)

            'IDs for Legend ShowByGroupsCheckBox
        ElseIf nc = GetCheckBox4().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBox4()
            pnl = panel8
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).ShowByGroups)
            panel8 = CType(pnl, PanelNC)
            CheckBox4 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = GetCheckBoxSlot12().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot12()
            pnl = PanelSlot04
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomLayout)
            PanelSlot04 = CType(pnl, PanelNC)
            CheckBoxSlot12 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomWidthCheckBox
        ElseIf nc = GetCheckBoxSlot11().Name Then
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot11()
            pnl = PanelSlot02
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomWidth)
            PanelSlot02 = CType(pnl, PanelNC)
            CheckBoxSlot11 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLengthCheckBox
        ElseIf nc = GetCheckBoxSlot10().Name Then
            ' CustomLength exists for TextLabels and ValueLabels2 only. GroupLabels and
            ' SymbolLabels take CustomSize instead.
            V1 = _groupIds(GetCheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot10()
            pnl = Panel122
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.TextLabels(V1).CustomLength)
            Panel122 = CType(pnl, PanelNC)
            CheckBoxSlot10 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = CheckBoxNC7().Name Then
            ' j is used in place of V1 for these ValueLabels2 options. It receives the same
            ' _indexesC value that V1 would.
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC7()
            pnl = PanelNC11()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomFont)
            PanelNC11 = CType(pnl, PanelNC)
            CheckBoxNC7 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = CheckBoxNC6().Name Then
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC6()
            pnl = PanelNC10()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomLayout)
            PanelNC10 = CType(pnl, PanelNC)
            CheckBoxNC6 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomWidthCheckBox
        ElseIf nc = CheckBoxNC5().Name Then
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC5()
            pnl = PanelNC9()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomWidth)
            PanelNC9 = CType(pnl, PanelNC)
            CheckBoxNC5 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLengthCheckBox
        ElseIf nc = CheckBoxNC4().Name Then
            j = _indexesC(CheckedListBox2().SelectedIndex + 1)
            chk = CheckBoxNC4()
            pnl = PanelNC8()
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.ValueLabels2(j).CustomLength)
            PanelNC8 = CType(pnl, PanelNC)
            CheckBoxNC4 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomFontCheckBox
        ElseIf nc = GetCheckBoxSlot55().Name Then
            ' Symbol label options again select through CheckedListBox1 and _indexesB. Moving the
            ' selection in that list changes which SymbolLabels entry these boxes affect.
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot55()
            pnl = PanelSlot51
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).CustomFont)
            PanelSlot51 = CType(pnl, PanelNC)
            CheckBoxNC8 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomLayoutCheckBox
        ElseIf nc = GetCheckBoxSlot54().Name Then
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot54()
            pnl = PanelSlot49
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).CustomLayout)
            PanelSlot49 = CType(pnl, PanelNC)
            CheckBoxSlot54 = CType(chk, CheckBoxNC)

            'IDs for Legend CustomSizeCheckBox
        ElseIf nc = GetCheckBoxSlot47().Name Then
            V1 = _indexesB(CheckedListBox1().SelectedIndex + 1)
            chk = GetCheckBoxSlot47()
            pnl = PanelSlot44
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Legend.SymbolLabels(V1).CustomSize)
            PanelSlot44 = CType(pnl, PanelNC)
            CheckBoxSlot47 = CType(chk, CheckBoxNC)

            'IDs for Labels Title1(2)
        ElseIf nc = CheckBoxSlot030.Name Then
            chk = CheckBoxSlot030
            pnl = PanelNC7
            ' The title options address fixed slots 0 to 3 of Title1 and Title2 directly, with no
            ' list selection. Each slot therefore has its own checkbox and panel pair.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(2).Active)
            PanelNC7 = CType(pnl, PanelNC)
            CheckBoxSlot031 = CType(chk, CheckBoxNC)

            'IDs for Title2(2)
        ElseIf nc = CheckBoxSlot038.Name Then
            chk = CheckBoxSlot038
            pnl = PanelNC6
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(2).Active)
            PanelNC6 = CType(pnl, PanelNC)
            CheckBoxSlot039 = CType(chk, CheckBoxNC)

            'IDs for Labels Title1(3)
        ElseIf nc = CheckBoxSlot046.Name Then
            chk = CheckBoxSlot046
            pnl = PanelNC5
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(3).Active)
            PanelNC5 = CType(pnl, PanelNC)
            CheckBoxSlot047 = CType(chk, CheckBoxNC)

            'IDs for Title2(3)
        ElseIf nc = CheckBoxSlot044.Name Then
            chk = CheckBoxSlot044
            pnl = PanelNC4
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(3).Active)
            PanelNC4 = CType(pnl, PanelNC)
            CheckBoxSlot045 = CType(chk, CheckBoxNC)

            'IDs for Labels Title1(0)
        ElseIf nc = CheckBoxNC3.Name Then
            chk = CheckBoxNC3
            pnl = PanelNC3
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(0).Active)
            PanelNC3 = CType(pnl, PanelNC)
            CheckBoxNC3 = CType(chk, CheckBoxNC)

            'IDs for Title2(0)
        ElseIf nc = CheckBoxNC4.Name Then
            chk = CheckBoxNC4
            pnl = PanelNC2
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(0).Active)
            PanelNC2 = CType(pnl, PanelNC)
            CheckBoxNC4 = CType(chk, CheckBoxNC)

            'IDs for Labels Title1(1)
        ElseIf nc = CheckBoxNC1.Name Then
            chk = CheckBoxNC1
            pnl = PanelNC9
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title1(1).Active)
            PanelNC9 = CType(pnl, PanelNC)
            CheckBoxNC1 = CType(chk, CheckBoxNC)

            'IDs for Title2(1)
        ElseIf nc = CheckBoxNC2.Name Then
            chk = CheckBoxNC2
            pnl = PanelNC8
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Labs.Title2(1).Active)
            PanelNC8 = CType(pnl, PanelNC)
            CheckBoxNC2 = CType(chk, CheckBoxNC)

            'IDs for ShowSymbolsCheckBox
        ElseIf nc = CheckBox3.Name Then
            chk = CheckBox3
            pnl = Panel42
            ' Symbol, reference circle, mean, magnitude and interior-object options are properties
            ' of _rosePlot or its Symbols member, not of PlotData or Legend. Each is paired with
            ' its own panel.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.Symbols.ShowSymbols)
            Panel42 = CType(pnl, PanelNC)
            CheckBox3 = CType(chk, CheckBoxNC)

            'IDs for LogBase10Axis1CheckBox
        ElseIf nc = MainCheckBox.Name Then
            ' This branch alone sets _axisRangeChanged. It does so before YIntsOnly changes, so
            ' the field is already 1 when StartPlotWorker is called at the end.
            _axisRangeChanged = 1
            chk = MainCheckBox
            ' Extents.YIntsOnly is passed without a panel, like the legend NewColumn options.
            Call PlotRenderer3.SetFlagFromCheckBox(chk, _rosePlot.Extents.YIntsOnly)
            MainCheckBox = CType(chk, CheckBoxNC)

            'IDs for ShowReferenceCircleCheckBox
        ElseIf nc = CheckBox13.Name Then
            chk = CheckBox13
            pnl = panel9
            ' ShowReferenceCircle is set independently of its labels and tick mark settings
            ' further down. No branch here changes more than one model setting.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircle)
            Panel92 = CType(pnl, PanelNC)
            CheckBox13 = CType(chk, CheckBoxNC)

            'IDs for ShowMeanSymbolsCheckBox
        ElseIf nc = CheckBox2.Name Then
            chk = CheckBox2
            pnl = Panel22
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMeanSymbols)
            Panel22 = CType(pnl, PanelNC)
            CheckBox2 = CType(chk, CheckBoxNC)

            'IDs for ShowMeanLinesCheckBox
        ElseIf nc = CheckBox12.Name Then
            chk = CheckBox12
            pnl = Panel12
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMeanLines)
            Panel12 = CType(pnl, PanelNC)
            CheckBox12 = CType(chk, CheckBoxNC)

            'IDs for ShowInteriorObjectsFillsCheckBox
        ElseIf nc = ShowLegendCheckBox.Name Then
            chk = ShowLegendCheckBox
            pnl = FooterPanel2
            ' The code, not the control names, decides which setting a box changes. Here
            ' ShowLegendCheckBox and FooterPanel2 drive ShowInteriorObjectsFills.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowInteriorObjectsFills)
            FooterPanel = CType(pnl, PanelNC)
            ShowLegendCheckBox = CType(chk, CheckBoxNC)

            'IDs for ShowInteriorObjectsBorders
        ElseIf nc = ShowGridCheckBox.Name Then
            chk = ShowGridCheckBox
            pnl = ButtonPanel
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowInteriorObjectsBorders)
            ButtonPanel = CType(pnl, PanelNC)
            ShowGridCheckBox = CType(chk, CheckBoxNC)

            'IDs for ShowMagnitudeCirclesCheckBox
        ElseIf nc = CheckBox37.Name Then
            ' The magnitude circles, labels and line options are three separate settings, each
            ' with its own checkbox and panel.
            chk = CheckBox37
            pnl = Panel35
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMagnitudeCircles)
            Panel35 = CType(pnl, PanelNC)
            CheckBox37 = CType(chk, CheckBoxNC)

            'IDs for ShowMagnitudeLabelsCheckBox
        ElseIf nc = CheckBox50.Name Then
            chk = CheckBox50
            pnl = Panel38
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMagnitudeLabels)
            Panel38 = CType(pnl, PanelNC)
            CheckBox50 = CType(chk, CheckBoxNC)

            'IDs for ShowMagnitudeLineCheckBox
        ElseIf nc = CheckBox47.Name Then
            chk = CheckBox47
            pnl = Panel43
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowMagnitudeLine)
            Panel43 = CType(pnl, PanelNC)
            CheckBox47 = CType(chk, CheckBoxNC)

            'IDs for ShowAlternateBinFillCheckBox
        ElseIf nc = CheckBox23.Name Then
            chk = CheckBox23
            pnl = Panel4
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowAlternateBinFill)
            Panel4 = CType(pnl, PanelNC)
            CheckBox23 = CType(chk, CheckBoxNC)

            'IDs for ShowReferenceCircleLabelsCheckBox
        ElseIf nc = CheckBox22.Name Then
            chk = CheckBox22
            pnl = Panel20
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircleLabels)
            Panel20 = CType(pnl, PanelNC)
            CheckBox22 = CType(chk, CheckBoxNC)

            'IDs for ShowReferenceCircleMajorTickMarksCheckBox
        ElseIf nc = CheckBox17.Name Then
            chk = CheckBox17
            pnl = Panel18
            ' Major and minor tick mark settings are switched by separate boxes. This handler does
            ' not tie them to each other or to ShowReferenceCircle.
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircleMajorTickmarks)
            Panel18 = CType(pnl, PanelNC)
            CheckBox17 = CType(chk, CheckBoxNC)

            'IDs for ShowReferenceCircleMinorTickMarksCheckBox
        ElseIf nc = CheckBox14.Name Then
            chk = CheckBox14
            pnl = panel15
            Call PlotRenderer3.ToggleControlAndFlag(chk, pnl, _rosePlot.ShowReferenceCircleMinorTickmarks)
            panel15 = CType(pnl, PanelNC)
            CheckBox14 = CType(chk, CheckBoxNC)


        End If
        ' This runs after every branch and also when no branch matched. Each checkbox change that
        ' passes the _handlersActive guard therefore calls StartPlotWorker exactly once.
        Call StartPlotWorker()
    End Sub

End Class
End Namespace
