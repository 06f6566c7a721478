' Loads the forest plot options form from the shared PlotStructure settings. After refreshing
' captions, one long routine pushes each setting into its control: check boxes paired with panels
' or buttons, combo boxes filled from string-table item lists, and spin boxes, text boxes and
' split buttons that carry line, fill and symbol styles. List boxes are filled along the way, and
' event handlers are attached only while _isInitialized2 is False. The side panel's collapsed
' state follows GlobalSettings.PlotWidth. Radio buttons are set before their CheckedChanged
' handlers are attached, the legend list is selected after its handler is attached, and axis scale
' and option states are applied last so they see every bound value.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nearly every binding here has the same shape. A control field is copied into a local, a Bind
    ''' helper is called with that local, and the local is written back to the field with a cast to
    ''' the field's narrower NC or Orange type. Whatever control the helper leaves in the local
    ''' therefore becomes the field. The handler blocks are guarded by _isInitialized2, so when it
    ''' is True a call re-binds values without adding a second subscription to any event.
    ''' </summary>
    Private Sub InitializeOptionPanels()
        Call RefreshCaptions()
        ' Each local holds one item list read from the string table and is passed to one or more
        ' combo bindings. Several lists serve paired controls; for example, the two axis label
        ' lists are each shared by two axes. minItems and maxItems are reassigned midway, so the
        ' hold combos and the line-string combos get different lists.
        Dim legendLabelItems, groupsItems, subgroupsItems, statisticsItems, scaleItems, logBaseItems, labelItems2, labelItems1, logFormatItems, legendItems, vlabWidthItems, actualSizeItems, spacingItems, legendItems2, squareItems, legendItems3, directionItems, columnCountItems, maxItems, minItems, crossesItems, gridTextItems As String

        ' The average-symbol and average-line switches use the save and print-preview split
        ' buttons, obtained through getters, as their companion controls. The split button is
        ' first passed alongside its check box. It is then fetched again through the same getter
        ' and bound to its symbol or line style, so both bindings act on that button in this
        ' order.
        Dim chk As CheckBox = LabelCheckBox
        Dim ctl As Control = GetSaveSplitButton()
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.ShowAverageSymbol)
        ' The companion is written back before the check box, and the check box local is reused at
        ' once for the next pair, so each pair must finish its write-back before chk and ctl are
        ' reassigned.
        SaveSplitButton = CType(ctl, SplitButton)
        LabelCheckBox = CType(chk, CheckBoxNC)
        chk = BorderCheckBox
        ctl = GetPrintPreviewSplitButton()
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.ShowAverageLine)
        PrintPreviewSplitButton = CType(ctl, SplitButton)
        BorderCheckBox = CType(chk, CheckBoxNC)
        Dim splitBtn As SplitButton = GetSaveSplitButton()
        Call BindSymbolButton(splitBtn, PlotStructure.AverageSymbol)
        SaveSplitButton = splitBtn
        splitBtn = GetPrintPreviewSplitButton()
        Call BindLineGroupButtons(splitBtn, PlotStructure.AverageLine)
        PrintPreviewSplitButton = splitBtn
        ' The ordering switch is paired with panel1. The order-by-groups switch just below gets
        ' the plain BindCheckBox with no companion control, so nothing is written back for it
        ' except the check box itself.
        chk = checkBox3
        ctl = panel1
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.ShowOrdered)
        panel1 = CType(ctl, PanelNC)
        checkBox3 = CType(chk, CheckBoxNC)
        chk = CheckBox42
        Call BindCheckBox(chk, PlotStructure.ShowOrderByGroups)
        CheckBox42 = CType(chk, CheckBoxNC)
        ' The proportional-symbols switch is paired with _panel2, and the two combos that follow
        ' carry the minimum and maximum size percentages that go with it.
        chk = checkBox5
        ctl = _panel2
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.ShowSymbolsProportional)
        _panel2 = CType(ctl, PanelNC)
        checkBox5 = CType(chk, CheckBoxNC)
        Dim cbo As ComboBoxNC = ComboBox12
        ' The numeric percentages become text through CStr, which formats with the current
        ' culture. A value of 12.5 therefore shows as "12,5" where the decimal separator is a
        ' comma, and the combo holds that text rather than a number.
        Call BindComboBoxText(cbo, StringTable.ReadString(182939), CStr(PlotStructure.SizePercentMin))
        ComboBox12 = cbo
        cbo = ComboBox2
        Call BindComboBoxText(cbo, StringTable.ReadString(182980), CStr(PlotStructure.SizePercentMax))
        ComboBox2 = cbo
        cbo = ComboBox32
        ' AverageLabel is already text, so it is passed without conversion; the two percentage
        ' combos above are the only ones in this group that go through CStr.
        Call BindComboBoxText(cbo, StringTable.ReadString(183027), PlotStructure.AverageLabel)
        ComboBox32 = cbo
        ' BarExtendLine.Active is used twice: here as the check box state, and again below to
        ' choose between RadioButton2 and RadioButton1. The two controls therefore start out
        ' consistent with each other.
        chk = CheckBox72
        ctl = AxisPanel2
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarExtendLine.Active)
        AxisPanel2 = CType(ctl, PanelNC)
        CheckBox72 = CType(chk, CheckBoxNC)

        ' Only positive gaps are written. A gap of zero or less leaves the spin box at the value
        ' it already holds; for example, GapSubgroup = 3 sets the first spin box to 3, while 0
        ' keeps its prior value. On a first call GapValueChanged is not yet attached, so these
        ' writes cannot reach it.
        If PlotStructure.GapSubgroup > 0 Then
            GetSpinBox1().Value = PlotStructure.GapSubgroup
        End If
        If PlotStructure.GapGroup > 0 Then
            SpinBox2.Value = PlotStructure.GapGroup
        End If

        ' Bar checks LogRadioButton and Dot checks LinearRadioButton; any other BarOrDot value
        ' leaves both radios unchanged. On a first call no PlotOptionChanged handler is attached
        ' yet, so these assignments do not reach it. When _isInitialized2 is True, the handlers
        ' from an earlier call are still attached and a changed radio raises them.
        Select Case PlotStructure.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                LogRadioButton.Checked = True
            Case Enums._BarOrDot.Dot
                LinearRadioButton.Checked = True
        End Select

        Call ApplyBarOrDotVisibility()

        ' Only 0 and 1 are matched. Active = 0 checks RadioButton2, Active = 1 checks
        ' RadioButton1, and any other value checks neither.
        Select Case PlotStructure.BarExtendLine.Active
            Case 0 : RadioButton2.Checked = True
            Case 1 : RadioButton1.Checked = True
        End Select

        ' Orientation 1 checks LinearRadioButton2 and 0 checks LogRadioButton2; any other value
        ' leaves both untouched.
        Select Case PlotStructure.PlotData.Orientation
            Case 1 : LinearRadioButton2.Checked = True
            Case 0 : LogRadioButton2.Checked = True
        End Select

        ' The label layout is applied to the whole PlotStructure after the radio states are set
        ' and before any handler is attached, so it runs without triggering PlotOptionChanged on a
        ' first call.
        Call ForestPlotRenderer.SetForestPlotLabelLayout(PlotStructure)

        ' AddHandler adds a new subscription every time it runs. Without this guard, a second call
        ' would make each handler below run twice per event. The block attaches every radio, list,
        ' button and gap handler that the rest of the form relies on.
        If Not _isInitialized2 Then
            ' All six bar-or-dot, extension and orientation radios share PlotOptionChanged, which
            ' receives the changed radio as sender.
            AddHandler LogRadioButton.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler LinearRadioButton.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler RadioButton2.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler RadioButton1.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler LinearRadioButton2.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler LogRadioButton2.CheckedChanged, AddressOf PlotOptionChanged
            ' Seven lists each get their own SelectedIndexChanged handler. The legend list's
            ' handler is attached here, before its first item is selected further down, so that
            ' selection reaches LegendItemChanged.
            AddHandler GetCheckedListBox21().SelectedIndexChanged, AddressOf OnExtraSymbolSelectionChanged
            AddHandler GetCheckedListBox22().SelectedIndexChanged, AddressOf OnCommentSelectionChanged
            AddHandler GetCheckedListBox20().SelectedIndexChanged, AddressOf OnLineSelectionChanged
            AddHandler GetCheckedListBox17().SelectedIndexChanged, AddressOf OnVerticalLabelSelectionChanged
            AddHandler GetCheckedListBox1().SelectedIndexChanged, AddressOf LegendItemChanged
            AddHandler GetCheckedListBox18().SelectedIndexChanged, AddressOf OnGroupCheckedChanged
            AddHandler GetCheckedListBox16().SelectedIndexChanged, AddressOf OnSymbolLabelSelectionChanged
            ' Five of those lists also route ItemCheck to the one shared HandleItemCheck, which
            ' receives the raising list as sender. GetCheckedListBox1 and GetCheckedListBox18 are
            ' not among them.
            AddHandler GetCheckedListBox17().ItemCheck, AddressOf HandleItemCheck
            AddHandler GetCheckedListBox16().ItemCheck, AddressOf HandleItemCheck
            AddHandler GetCheckedListBox20().ItemCheck, AddressOf HandleItemCheck
            AddHandler GetCheckedListBox21().ItemCheck, AddressOf HandleItemCheck
            AddHandler GetCheckedListBox22().ItemCheck, AddressOf HandleItemCheck
            ' Six buttons share ChartOptionClick and pass themselves as sender, so one handler
            ' serves all of them.
            AddHandler ForestButtonTwo.Click, AddressOf ChartOptionClick
            AddHandler ButtonSlot9.Click, AddressOf ChartOptionClick
            AddHandler Button032.Click, AddressOf ChartOptionClick
            AddHandler ButtonSlot10.Click, AddressOf ChartOptionClick
            AddHandler Button01.Click, AddressOf ChartOptionClick
            AddHandler ButtonSlot11.Click, AddressOf ChartOptionClick
            ' Both gap spin boxes share GapValueChanged. Attaching it after the gap values were
            ' written above keeps those initial writes from reaching it on a first call.
            AddHandler SpinBox2.ValueChanged, AddressOf GapValueChanged
            AddHandler GetSpinBox1().ValueChanged, AddressOf GapValueChanged
        End If

        ' Each Title1 and Title2 entry, at indices 2, 3, 0 and 1 in that order, gets a check box
        ' with a companion panel and a text combo. Title1 entries at 2 and 0 use the groups list,
        ' Title2 entries at 2 and 0 use the subgroups list, and all four entries at 3 and 1 share
        ' the statistics list.
        chk = CheckBox62
        ctl = Panel093
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title1(2).Active)
        Panel093 = CType(ctl, PanelNC)
        CheckBox62 = CType(chk, CheckBoxNC)
        ' A single factor selects one pair of group and subgroup lists; any other count, including
        ' 0 or 3, selects the other pair. For example, NumFactors = 2 reads the second pair.
        If PlotStructure.NumFactors = 1 Then
            groupsItems = StringTable.ReadString(183086)
            subgroupsItems = StringTable.ReadString(183147)
        Else
            groupsItems = StringTable.ReadString(183182)
            subgroupsItems = StringTable.ReadString(183279)
        End If
        ' The statistics list does not depend on NumFactors and is read once for the four
        ' statistics title combos.
        statisticsItems = StringTable.ReadString(59350)

        ' The group and subgroup lists chosen above must be assigned before this point, because
        ' both strings are declared without a value and are first set in the NumFactors branch.
        cbo = ComboBox7
        Call BindComboBoxText(cbo, groupsItems, PlotStructure.Labs.Title1(2).Text)
        ComboBox7 = cbo
        chk = CheckBox73
        ctl = Panel082
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title2(2).Active)
        Panel082 = CType(ctl, PanelNC)
        CheckBox73 = CType(chk, CheckBoxNC)
        cbo = ComboBox62
        Call BindComboBoxText(cbo, subgroupsItems, PlotStructure.Labs.Title2(2).Text)
        ComboBox62 = cbo

        chk = CheckBox9
        ctl = Panel073
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title1(3).Active)
        Panel073 = CType(ctl, PanelNC)
        CheckBox9 = CType(chk, CheckBoxNC)
        cbo = ComboBox5
        Call BindComboBoxText(cbo, statisticsItems, PlotStructure.Labs.Title1(3).Text)
        ComboBox5 = cbo
        chk = CheckBox82
        ctl = Panel062
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title2(3).Active)
        Panel062 = CType(ctl, PanelNC)
        CheckBox82 = CType(chk, CheckBoxNC)
        cbo = ComboBox42
        Call BindComboBoxText(cbo, statisticsItems, PlotStructure.Labs.Title2(3).Text)
        ComboBox42 = cbo

        chk = CheckBox033
        ctl = Panel05
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title1(0).Active)
        Panel05 = CType(ctl, PanelNC)
        CheckBox033 = CType(chk, CheckBoxNC)
        cbo = ComboBox04
        Call BindComboBoxText(cbo, groupsItems, PlotStructure.Labs.Title1(0).Text)
        ComboBox04 = cbo
        chk = CheckBox04
        ctl = Panel04
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title2(0).Active)
        Panel04 = CType(ctl, PanelNC)
        CheckBox04 = CType(chk, CheckBoxNC)
        cbo = ComboBox03
        Call BindComboBoxText(cbo, subgroupsItems, PlotStructure.Labs.Title2(0).Text)
        ComboBox03 = cbo

        chk = CheckBox012
        ctl = Panel115
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title1(1).Active)
        Panel115 = CType(ctl, PanelNC)
        CheckBox012 = CType(chk, CheckBoxNC)
        cbo = ComboBox02
        Call BindComboBoxText(cbo, statisticsItems, PlotStructure.Labs.Title1(1).Text)
        ComboBox02 = cbo
        chk = CheckBox02
        ctl = Panel102
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Labs.Title2(1).Active)
        Panel102 = CType(ctl, PanelNC)
        CheckBox02 = CType(chk, CheckBoxNC)
        cbo = ComboBox013
        Call BindComboBoxText(cbo, statisticsItems, PlotStructure.Labs.Title2(1).Text)
        ComboBox013 = cbo

        ' These buttons get BindButton with no setting, so the same call applies to each of them
        ' whatever the plot values are. The local-and-cast round trip is kept so that any control
        ' the helper leaves in the local replaces the field.
        Dim btn As Button = Button4
        Call BindButton(btn)
        Button4 = CType(btn, ButtonNC)
        btn = Button6
        Call BindButton(btn)
        Button6 = CType(btn, ButtonNC)
        btn = Button7
        Call BindButton(btn)
        Button7 = CType(btn, ButtonNC)
        btn = Button5
        Call BindButton(btn)
        Button5 = CType(btn, ButtonNC)
        btn = ButtonControl04
        Call BindButton(btn)
        ButtonControl04 = CType(btn, ButtonNC)
        btn = ButtonControl06
        Call BindButton(btn)
        ButtonControl06 = CType(btn, ButtonNC)
        btn = ButtonControl05
        Call BindButton(btn)
        ButtonControl05 = CType(btn, ButtonNC)
        btn = ButtonControl03
        Call BindButton(btn)
        ButtonControl03 = CType(btn, ButtonNC)
        btn = Button122
        Call BindButton(btn)
        Button122 = CType(btn, ButtonNC)
        btn = Button102
        Call BindButton(btn)
        Button102 = CType(btn, ButtonNC)
        btn = Button08
        Call BindButton(btn)
        Button08 = CType(btn, ButtonNC)
        btn = Button06
        Call BindButton(btn)
        Button06 = CType(btn, ButtonNC)
        btn = Button112
        Call BindButton(btn)
        Button112 = CType(btn, ButtonNC)
        btn = Button09
        Call BindButton(btn)
        Button09 = CType(btn, ButtonNC)
        btn = Button073
        Call BindButton(btn)
        Button073 = CType(btn, ButtonNC)
        btn = Button05
        Call BindButton(btn)
        Button05 = CType(btn, ButtonNC)

        ' Axis indices 0 to 3 each get a label check box and a companion panel, in index order.
        chk = CheckBox19
        ctl = panel3
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).Label.Active)
        panel3 = CType(ctl, PanelNC)
        CheckBox19 = CType(chk, CheckBoxNC)
        chk = CheckBox18
        ctl = PanelControl06
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(1).Label.Active)
        PanelControl06 = CType(ctl, PanelNC)
        CheckBox18 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl13
        ctl = PanelControl03
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(2).Label.Active)
        PanelControl03 = CType(ctl, PanelNC)
        CheckBoxControl13 = CType(chk, CheckBoxNC)
        chk = CheckBox17
        ctl = PanelControl05
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(3).Label.Active)
        PanelControl05 = CType(ctl, PanelNC)
        CheckBox17 = CType(chk, CheckBoxNC)
        ' Two label lists are read here: axes 0 and 1 both use labelItems1, and axes 2 and 3 both
        ' use labelItems2.
        labelItems2 = StringTable.ReadString(163444)
        labelItems1 = StringTable.ReadString(116651)

        cbo = ComboBox8
        Call BindComboBoxText(cbo, labelItems1, PlotStructure.Axis(0).Label.Text)
        ComboBox8 = cbo
        cbo = ComboBoxControl02
        Call BindComboBoxText(cbo, labelItems1, PlotStructure.Axis(1).Label.Text)
        ComboBoxControl02 = cbo
        cbo = ComboBox9
        Call BindComboBoxText(cbo, labelItems2, PlotStructure.Axis(2).Label.Text)
        ComboBox9 = cbo
        cbo = ComboBoxControl01
        Call BindComboBoxText(cbo, labelItems2, PlotStructure.Axis(3).Label.Text)
        ComboBoxControl01 = cbo

        ' A second run of argument-less button bindings, covering the apply, copy-adjacent and
        ' control-slot buttons of the axis pages.
        btn = Button8
        Call BindButton(btn)
        Button8 = CType(btn, ButtonNC)
        btn = ButtonControl02
        Call BindButton(btn)
        ButtonControl02 = CType(btn, ButtonNC)
        btn = ButtonControl07
        Call BindButton(btn)
        ButtonControl07 = CType(btn, ButtonNC)
        btn = ButtonControl13
        Call BindButton(btn)
        ButtonControl13 = CType(btn, ButtonNC)
        btn = ButtonControl12
        Call BindButton(btn)
        ButtonControl12 = CType(btn, ButtonNC)
        btn = ButtonControl14
        Call BindButton(btn)
        ButtonControl14 = CType(btn, ButtonNC)
        btn = ApplyButton
        Call BindButton(btn)
        ApplyButton = CType(btn, ButtonNC)
        btn = Button9
        Call BindButton(btn)
        Button9 = CType(btn, ButtonNC)
        btn = ButtonControl01
        Call BindButton(btn)
        ButtonControl01 = CType(btn, ButtonNC)
        btn = ButtonControl16
        Call BindButton(btn)
        ButtonControl16 = CType(btn, ButtonNC)
        btn = ButtonControl11
        Call BindButton(btn)
        ButtonControl11 = CType(btn, ButtonNC)
        btn = ButtonControl10
        Call BindButton(btn)
        ButtonControl10 = CType(btn, ButtonNC)
        btn = ButtonControl08
        Call BindButton(btn)
        ButtonControl08 = CType(btn, ButtonNC)
        btn = Button02
        Call BindButton(btn)
        Button02 = CType(btn, ButtonNC)
        ' The comment list is filled before the text and spin boxes below are bound to
        ' Labs.Comments(1).
        Call FillCommentList(0)

        Dim txt As TextBoxNC
        Dim spin As SpinBoxNC
        ' The location, rotation and shift values are arrays indexed by the comment's own LayType,
        ' so the boxes show the values for whichever layout type that comment currently has. For
        ' example, with LayType = 2 the rotation box shows Rotation(2). Text is not indexed by
        ' LayType.
        With PlotStructure.Labs.Comments(1)
            txt = GetTextBox01()
            Call BindTextBox(0, txt, .Text)
            TextBox01 = txt
            txt = GetTextBox03()
            Call BindTextBox(0, txt, .LocationV(.LayType))
            TextBox03 = txt
            txt = GetTextBox022()
            Call BindTextBox(0, txt, .LocationH(.LayType))
            TextBox022 = txt
            spin = GetSpinBox01()
            Call BindSpinBox(spin, .Rotation(.LayType))
            SpinBox01 = spin
            spin = GetSpinBox022()
            Call BindSpinBox(spin, .ShiftV(.LayType))
            SpinBox022 = spin
            spin = GetSpinBox03()
            Call BindSpinBox(spin, .ShiftH(.LayType))
            SpinBox03 = spin
        End With

        ' The three scale lists are read together, ahead of the three axis-0 combos that use them.
        scaleItems = StringTable.ReadString(59565)
        logBaseItems = StringTable.ReadString(59586)
        logFormatItems = StringTable.ReadString(59659)
        cbo = GetComboBoxSlot1()
        ' Axis(0).Scale is stored one-based while the combo index is zero-based, so Scale 1
        ' selects the first item and Scale 3 the third. LogFormat and LogBaseId below are passed
        ' unchanged and are therefore already zero-based.
        Call BindComboBoxIndex(cbo, scaleItems, PlotStructure.Axis(0).Scale - 1)
        ComboBoxSlot1 = cbo
        cbo = ComboBoxSlot3
        Call BindComboBoxIndex(cbo, logFormatItems, PlotStructure.Axis(0).LogFormat)
        ComboBoxSlot3 = cbo
        cbo = ComboBoxSlot2
        Call BindComboBoxIndex(cbo, logBaseItems, PlotStructure.Axis(0).LogBaseId)
        ComboBoxSlot2 = cbo

        ' minItems and maxItems each hold two different lists in turn. The first pair feeds the
        ' MinHold and MaxHold combos of axes 3 and 0. Both are then reloaded before the MinLineStr
        ' and MaxLineStr combos, so each reassignment must stay ahead of the combos it serves.
        minItems = StringTable.ReadString(59688)
        cbo = ComboBox52
        Call BindComboBoxText(cbo, minItems, PlotStructure.Axis(3).Ref.MinHold)
        ComboBox52 = cbo
        cbo = ComboBoxSlot5
        Call BindComboBoxText(cbo, minItems, PlotStructure.Axis(0).Ref.MinHold)
        ComboBoxSlot5 = cbo
        maxItems = StringTable.ReadString(59763)
        cbo = ComboBox4
        Call BindComboBoxText(cbo, maxItems, PlotStructure.Axis(3).Ref.MaxHold)
        ComboBox4 = cbo
        cbo = ComboBoxSlot4
        Call BindComboBoxText(cbo, maxItems, PlotStructure.Axis(0).Ref.MaxHold)
        ComboBoxSlot4 = cbo
        minItems = StringTable.ReadString(59840)
        cbo = ComboBoxSlot7
        Call BindComboBoxText(cbo, minItems, PlotStructure.Axis(3).Ref.MinLineStr)
        ComboBoxSlot7 = cbo
        cbo = ComboBox01()
        Call BindComboBoxText(cbo, minItems, PlotStructure.Axis(0).Ref.MinLineStr)
        ComboBox02 = cbo
        maxItems = StringTable.ReadString(59925)
        cbo = ComboBoxSlot6
        Call BindComboBoxText(cbo, maxItems, PlotStructure.Axis(3).Ref.MaxLineStr)
        ComboBoxSlot6 = cbo
        cbo = ComboBoxSlot8
        Call BindComboBoxText(cbo, maxItems, PlotStructure.Axis(0).Ref.MaxLineStr)
        ComboBoxSlot8 = cbo

        ' One crossing list serves the CrossesAxis combos of all four axes, bound in the order 0,
        ' 1, 3, 2.
        crossesItems = StringTable.ReadString(60012)
        cbo = ComboBox02()
        Call BindComboBoxText(cbo, crossesItems, PlotStructure.Axis(0).CrossesAxis)
        ComboBox03 = cbo
        cbo = ComboBox03()
        Call BindComboBoxText(cbo, crossesItems, PlotStructure.Axis(1).CrossesAxis)
        ComboBox04 = cbo
        cbo = ComboBox05()
        Call BindComboBoxText(cbo, crossesItems, PlotStructure.Axis(3).CrossesAxis)
        ComboBox06 = cbo
        cbo = ComboBox04()
        Call BindComboBoxText(cbo, crossesItems, PlotStructure.Axis(2).CrossesAxis)
        ComboBox05 = cbo

        ' One grid text list serves the four GridLine1 and GridLine2 text combos, bound for entry
        ' 0 of both arrays first and then entry 1.
        gridTextItems = StringTable.ReadString(60067)
        cbo = ComboBox09()
        Call BindComboBoxText(cbo, gridTextItems, PlotStructure.GridLine1(0).Txt)
        ComboBox10 = cbo
        cbo = ComboBox06()
        Call BindComboBoxText(cbo, gridTextItems, PlotStructure.GridLine2(0).Txt)
        ComboBox07 = cbo
        cbo = ComboBox08()
        Call BindComboBoxText(cbo, gridTextItems, PlotStructure.GridLine1(1).Txt)
        ComboBox09 = cbo
        cbo = ComboBox07()
        Call BindComboBoxText(cbo, gridTextItems, PlotStructure.GridLine2(1).Txt)
        ComboBox08 = cbo
        ' The bar extension text has its own list, separate from the grid lists.
        cbo = SortComboBox
        Call BindComboBoxText(cbo, StringTable.ReadString(79721), PlotStructure.BarExtendLine.Txt)
        SortComboBox = cbo
        ' Extra lines are rebuilt from NumExtraLines, ExtraLines and ExtraLineAddEnds together
        ' with the four grid line entries. This happens after the grid text combos for those
        ' entries are bound, and the vertical labels are rebuilt right after.
        Call PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
        Call RebuildVerticalLabels()

        ' The line switches for axes 0 to 3 come first. Each axis line's style is then bound to
        ' its own split button in the same index order.
        chk = CheckBox21
        ctl = _panel4
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).Line.Active)
        _panel4 = CType(ctl, PanelNC)
        CheckBox21 = CType(chk, CheckBoxNC)
        chk = CheckBox20
        ctl = PanelControl07
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(1).Line.Active)
        PanelControl07 = CType(ctl, PanelNC)
        CheckBox20 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl08
        ctl = PanelNc3
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(2).Line.Active)
        PanelNc3 = CType(ctl, PanelNC)
        CheckBoxControl08 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl07
        ctl = PanelNc2
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(3).Line.Active)
        PanelNc2 = CType(ctl, PanelNC)
        CheckBoxControl07 = CType(chk, CheckBoxNC)
        splitBtn = GetSplitButton01()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(0).Line)
        SplitButton01 = splitBtn
        splitBtn = GetSplitButton10()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(1).Line)
        SplitButton10 = splitBtn
        splitBtn = GetSplitButton11()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(2).Line)
        SplitButton11 = splitBtn
        splitBtn = GetSplitButton02()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(3).Line)
        SplitButton02 = splitBtn
        ' Two slot buttons close the axis line block.
        btn = ButtonSlot3
        Call BindButton(btn)
        ButtonSlot3 = CType(btn, ButtonNC)
        btn = ButtonSlot2
        Call BindButton(btn)
        ButtonSlot2 = CType(btn, ButtonNC)

        ' Reference switches for all four axes, each with its own companion panel, in index order
        ' 0 to 3.
        chk = CheckBoxControl06
        ctl = PanelControl01
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).Ref.Active)
        PanelControl01 = CType(ctl, PanelNC)
        CheckBoxControl06 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl05
        ctl = PanelControl08
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(1).Ref.Active)
        PanelControl08 = CType(ctl, PanelNC)
        CheckBoxControl05 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl10
        ctl = PanelControl09
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(2).Ref.Active)
        PanelControl09 = CType(ctl, PanelNC)
        CheckBoxControl10 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl09
        ctl = PanelControl02
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(3).Ref.Active)
        PanelControl02 = CType(ctl, PanelNC)
        CheckBoxControl09 = CType(chk, CheckBoxNC)

        btn = Button13
        Call BindButton(btn)
        Button13 = CType(btn, ButtonNC)
        btn = ButtonControl15
        Call BindButton(btn)
        ButtonControl15 = CType(btn, ButtonNC)
        btn = ButtonControl17
        Call BindButton(btn)
        ButtonControl17 = CType(btn, ButtonNC)
        btn = Button14
        Call BindButton(btn)
        Button14 = CType(btn, ButtonNC)
        btn = ResetButton2
        Call BindButton(btn)
        ResetButton2 = CType(btn, ButtonNC)
        btn = GetCopyButton()
        Call BindButton(btn)
        CopyButton = CType(btn, ButtonNC)
        btn = GetHelpButton()
        Call BindButton(btn)
        HelpButton = CType(btn, ButtonOrange)
        btn = SaveButton
        Call BindButton(btn)
        SaveButton = CType(btn, ButtonNC)
        cbo = WeightComboBox
        ' DataLabelPosition is used directly as the combo index, so position 0 selects the first
        ' item and 2 the third.
        Call BindComboBoxIndex(cbo, StringTable.ReadString(183328), PlotStructure.DataLabelPosition)
        WeightComboBox = cbo

        ' Major ticks are paired for axes 0, 1, 2 and 3, but minor ticks only for axes 0 and 1.
        chk = CheckBoxControl02
        ctl = Panel152
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).TickMajor.Active)
        Panel152 = CType(ctl, PanelNC)
        CheckBoxControl02 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl01
        ctl = _panel13
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(1).TickMajor.Active)
        _panel13 = CType(ctl, PanelNC)
        CheckBoxControl01 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl04
        ctl = panel14
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).TickMinor.Active)
        panel14 = CType(ctl, PanelNC)
        CheckBoxControl04 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl03
        ctl = Panel123
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(1).TickMinor.Active)
        Panel123 = CType(ctl, PanelNC)
        CheckBoxControl03 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl12
        ctl = PanelNc5
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(2).TickMajor.Active)
        PanelNc5 = CType(ctl, PanelNC)
        CheckBoxControl12 = CType(chk, CheckBoxNC)
        chk = CheckBoxControl11
        ctl = PanelNc4
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(3).TickMajor.Active)
        PanelNc4 = CType(ctl, PanelNC)
        CheckBoxControl11 = CType(chk, CheckBoxNC)

        btn = Button11
        Call BindButton(btn)
        Button11 = CType(btn, ButtonNC)
        btn = Button12
        Call BindButton(btn)
        Button12 = CType(btn, ButtonNC)
        btn = Button03
        Call BindButton(btn)
        Button03 = CType(btn, ButtonNC)
        btn = Button023
        Call BindButton(btn)
        Button023 = CType(btn, ButtonNC)
        btn = button10
        Call BindButton(btn)
        button10 = CType(btn, ButtonNC)
        btn = Button042
        Call BindButton(btn)
        Button042 = CType(btn, ButtonNC)
        btn = GetButtonSlot1()
        Call BindButton(btn)
        ButtonSlot1 = CType(btn, ButtonNC)

        ' Only entry 1 of the extra symbols' references and groups is bound here: its X and Y
        ' locations go to two text boxes, and its symbol style goes to a split button.
        With PlotStructure.ExtraSymbols.Ref(1)
            txt = GetTextBox05()
            Call BindTextBox(0, txt, .LocationX)
            TextBox05 = txt
            txt = GetTextBox04()
            Call BindTextBox(0, txt, .LocationY)
            TextBox04 = txt
        End With
        splitBtn = GetSplitButton012()
        Call BindSymbolButton(splitBtn, PlotStructure.ExtraSymbols.Group(1))
        SplitButton012 = splitBtn
        ' The extra group list is filled after entry 1's boxes and symbol button are bound.
        Call FillExtraGroupList(0)

        btn = ButtonSlot6
        Call BindButton(btn)
        ButtonSlot6 = CType(btn, ButtonNC)
        btn = ButtonSlot5
        Call BindButton(btn)
        ButtonSlot5 = CType(btn, ButtonNC)
        btn = ButtonSlot8
        Call BindButton(btn)
        ButtonSlot8 = CType(btn, ButtonNC)
        btn = ButtonSlot7
        Call BindButton(btn)
        ButtonSlot7 = CType(btn, ButtonNC)
        btn = ButtonSlot13
        Call BindButton(btn)
        ButtonSlot13 = CType(btn, ButtonNC)
        btn = ButtonSlot12
        Call BindButton(btn)
        ButtonSlot12 = CType(btn, ButtonNC)
        btn = ButtonSlot15
        Call BindButton(btn)
        ButtonSlot15 = CType(btn, ButtonNC)
        btn = ButtonSlot14
        Call BindButton(btn)
        ButtonSlot14 = CType(btn, ButtonNC)
        ' The legend list and the order list are filled here. The legend list's first item is
        ' selected further down, after more lists are filled.
        Call FillLegendList(0)
        Call FillOrderList(0)

        ' Three plot-area switches cover the background frame, the background fill and the
        ' interior fill. The frame style then goes to a line split button, and the two fills go to
        ' fill split buttons.
        chk = CheckBox01()
        ctl = Panel03()
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.PlotData.ShowBackgroundFrame)
        Panel032 = CType(ctl, PanelNC)
        CheckBox013 = CType(chk, CheckBoxNC)
        chk = CheckBox02()
        ctl = Panel06()
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.PlotData.ShowBackgroundFill)
        Panel064 = CType(ctl, PanelNC)
        CheckBox02 = CType(chk, CheckBoxNC)
        chk = CheckBox03()
        ctl = Panel05()
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.PlotData.ShowInteriorFill)
        Panel05 = CType(ctl, PanelNC)
        CheckBox032 = CType(chk, CheckBoxNC)
        splitBtn = SplitButton01()
        Call BindLineGroupButtons(splitBtn, PlotStructure.PlotData.BackgroundFrame)
        SplitButton01 = splitBtn
        splitBtn = GetSplitButton2()
        Call BindSplitButtonFill(splitBtn, PlotStructure.PlotData.BackgroundFill)
        SplitButton2 = splitBtn
        splitBtn = GetSplitButton1()
        Call BindSplitButtonFill(splitBtn, PlotStructure.PlotData.InteriorFill)
        SplitButton1 = splitBtn
        ' The two transparency values are bound straight to spin boxes with no conversion.
        spin = SpinBoxNc47
        Call BindSpinBox(spin, PlotStructure.PlotData.BackgroundTransparency)
        SpinBoxNc47 = spin
        spin = SpinBoxNc46
        Call BindSpinBox(spin, PlotStructure.PlotData.InteriorTransparency)
        SpinBoxNc46 = spin
        ' Margin entries are bound in the order 2, 3, 0, 1, each to its own spin box. Which box
        ' holds which entry is fixed by this mapping, not by the order of the array.
        spin = SpinBox012
        Call BindSpinBox(spin, PlotStructure.PlotData.Margin(2))
        SpinBox012 = spin
        spin = SpinBox023
        Call BindSpinBox(spin, PlotStructure.PlotData.Margin(3))
        SpinBox023 = spin
        spin = SpinBox043
        Call BindSpinBox(spin, PlotStructure.PlotData.Margin(0))
        SpinBox043 = spin
        spin = SpinBox033
        Call BindSpinBox(spin, PlotStructure.PlotData.Margin(1))
        SpinBox033 = spin

        ' The two connect-means switches each get a companion panel. The style of the
        ' between-means line is bound to a split button much later, after the legend.
        chk = ShowLabelsCheckBox
        ctl = ResultPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarS.ShowConnectBetweenMeans)
        ResultPanel = CType(ctl, PanelNC)
        ShowLabelsCheckBox = CType(chk, CheckBoxNC)
        chk = OptionCheckBox
        ctl = FilterPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarS.ShowConnectWithinMeans)
        FilterPanel = CType(ctl, PanelNC)
        OptionCheckBox = CType(chk, CheckBoxNC)

        btn = RefreshButton
        Call BindButton(btn)
        RefreshButton = CType(btn, ButtonOrange)
        btn = ExportButton
        Call BindButton(btn)
        ExportButton = CType(btn, ButtonOrange)
        btn = CancelButton
        Call BindButton(btn)
        CancelButton = CType(btn, ButtonNC)
        btn = ExitButton
        Call BindButton(btn)
        ExitButton = CType(btn, ButtonNC)
        ' Stack has no companion control and uses the plain check box binding.
        chk = TickCheckBox
        Call BindCheckBox(chk, PlotStructure.BarS.Stack)
        TickCheckBox = CType(chk, CheckBoxNC)

        ' The data label switch and the bar symbol, fill, border and line switches each get a
        ' companion control. Each pair is written back before chk and ctl are reused.
        chk = GridCheckBox2
        ctl = ToolbarPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.DataLabel.Active)
        ToolbarPanel = CType(ctl, PanelNC)
        GridCheckBox2 = CType(chk, CheckBoxNC)
        chk = LabelsCheckBox
        ctl = CancelButton
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarS.ShowSymbol)
        CancelButton = CType(ctl, ButtonNC)
        LabelsCheckBox = CType(chk, CheckBoxNC)
        chk = FooterCheckBox
        ctl = FramePanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarS.ShowFill)
        FramePanel = CType(ctl, PanelNC)
        FooterCheckBox = CType(chk, CheckBoxNC)
        chk = CheckBox22
        ctl = CanvasPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarS.ShowBorder)
        CanvasPanel = CType(ctl, PanelNC)
        CheckBox22 = CType(chk, CheckBoxNC)
        chk = GridCheckBox
        ctl = LegendPanel2
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.BarS.ShowLine)
        LegendPanel2 = CType(ctl, PanelNC)
        GridCheckBox = CType(chk, CheckBoxNC)

        ' Data height and width are bound straight from PlotData to spin boxes.
        spin = SpinBoxE
        Call BindSpinBox(spin, PlotStructure.PlotData.DataHeight)
        SpinBoxE = spin
        spin = SpinBoxD
        Call BindSpinBox(spin, PlotStructure.PlotData.DataWidth)
        SpinBoxD = spin
        ' These five panels are disabled on every call, whatever the settings, before the group,
        ' extra reference and legend label lists are filled.
        GetPanel03().Enabled = False
        GetPanel82().Enabled = False
        panel11.Enabled = False
        GetPanel6().Enabled = False
        GetPanel114().Enabled = False
        ' Three more lists are filled before the legend list selection, so all legend-related
        ' lists hold items by then.
        Call FillGroupList(0)
        Call FillExtraRefList(0)
        Call FillLegendLabelList(0)

        ' Selecting index 0 is done only when the list holds items, so an empty legend list is
        ' left without a selection. On a first call the LegendItemChanged handler is already
        ' attached, so a changed selection reaches it.
        If GetCheckedListBox1().Items.Count > 0 Then
            GetCheckedListBox1().SelectedIndex = 0
        End If

        btn = ButtonControl09
        Call BindButton(btn)
        ButtonControl09 = CType(btn, ButtonNC)
        btn = Button54
        Call BindButton(btn)
        Button54 = CType(btn, ButtonNC)
        ' The legend radios are set up before the legend check boxes and combos that follow.
        Call InitializeLegendRadios()

        ' Legend label, second label, frame and fill switches get companion panels. The overall
        ' legend switch has none and uses the plain binding.
        chk = checkBox4
        ctl = Panel51
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.Label.Active)
        Panel51 = CType(ctl, PanelNC)
        checkBox4 = CType(chk, CheckBoxNC)
        chk = CheckBox522
        ctl = Panel53
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.Label2.Active)
        Panel53 = CType(ctl, PanelNC)
        CheckBox522 = CType(chk, CheckBoxNC)
        chk = CheckBox52
        Call BindCheckBox(chk, PlotStructure.Legend.Active)
        CheckBox52 = CType(chk, CheckBoxNC)
        chk = CheckBoxNc53
        ctl = PanelNc54
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ShowFrame)
        PanelNc54 = CType(ctl, PanelNC)
        CheckBoxNc53 = CType(chk, CheckBoxNC)
        chk = CheckBox
        ctl = Panel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ShowFill)
        Panel = CType(ctl, PanelNC)
        CheckBox = CType(chk, CheckBoxNC)
        ' ShowGroups is bound with two panels at once, Panel31 and Panel23. Both are written back
        ' afterwards, together with the check box.
        chk = CheckBox30
        Dim pnlA As Panel = Panel31
        Dim pnlB As Panel = Panel23
        Call BindCheckBoxPanels(chk, pnlA, pnlB, PlotStructure.Legend.ShowGroups)
        Panel23 = CType(pnlB, PanelNC)
        Panel31 = CType(pnlA, PanelNC)
        CheckBox30 = CType(chk, CheckBoxNC)

        ' NewColumn, ShowVertSpace and CustomTitle are each bound for entry 1 of the four legend
        ' label kinds, always in the order GroupLabels, TextLabels, ValueLabels2, SymbolLabels.
        ' NewColumn has no companion control; the other two do.
        chk = CheckBox49
        Call BindCheckBox(chk, PlotStructure.Legend.GroupLabels(1).NewColumn)
        CheckBox49 = CType(chk, CheckBoxNC)
        chk = CheckBox112
        Call BindCheckBox(chk, PlotStructure.Legend.TextLabels(1).NewColumn)
        CheckBox112 = CType(chk, CheckBoxNC)
        chk = CheckBox28
        Call BindCheckBox(chk, PlotStructure.Legend.ValueLabels2(1).NewColumn)
        CheckBox28 = CType(chk, CheckBoxNC)
        chk = CheckBox29
        Call BindCheckBox(chk, PlotStructure.Legend.SymbolLabels(1).NewColumn)
        CheckBox29 = CType(chk, CheckBoxNC)

        chk = CheckBox7
        ctl = _panel5
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.GroupLabels(1).ShowVertSpace)
        _panel5 = CType(ctl, PanelNC)
        CheckBox7 = CType(chk, CheckBoxNC)
        chk = CheckBox103
        ctl = Panel104
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.TextLabels(1).ShowVertSpace)
        Panel104 = CType(ctl, PanelNC)
        CheckBox103 = CType(chk, CheckBoxNC)
        chk = CheckBox10
        ctl = panel8
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ValueLabels2(1).ShowVertSpace)
        panel8 = CType(ctl, PanelNC)
        CheckBox10 = CType(chk, CheckBoxNC)
        chk = CheckBox13
        ctl = Panel112
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.SymbolLabels(1).ShowVertSpace)
        Panel112 = CType(ctl, PanelNC)
        CheckBox13 = CType(chk, CheckBoxNC)

        chk = CheckBox262
        ctl = Panel24
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.GroupLabels(1).CustomTitle)
        Panel24 = CType(ctl, PanelNC)
        CheckBox262 = CType(chk, CheckBoxNC)
        chk = CheckBox92
        ctl = _panel9
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.TextLabels(1).CustomTitle)
        _panel9 = CType(ctl, PanelNC)
        CheckBox92 = CType(chk, CheckBoxNC)
        chk = CheckBox33
        ctl = Panel29
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ValueLabels2(1).CustomTitle)
        Panel29 = CType(ctl, PanelNC)
        CheckBox33 = CType(chk, CheckBoxNC)
        chk = CheckBox38
        ctl = Panel34
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.SymbolLabels(1).CustomTitle)
        Panel34 = CType(ctl, PanelNC)
        CheckBox38 = CType(chk, CheckBoxNC)

        ' Both legend label combos share one list.
        legendLabelItems = StringTable.ReadString(60160)
        cbo = ComboBox3
        Call BindComboBoxText(cbo, legendLabelItems, PlotStructure.Legend.Label.Text)
        ComboBox3 = cbo
        cbo = ComboBox25
        Call BindComboBoxText(cbo, legendLabelItems, PlotStructure.Legend.Label2.Text)
        ComboBox25 = cbo
        ' Legend fill goes to a fill split button and legend frame to a line split button, as the
        ' plot-area fill and frame did earlier.
        splitBtn = GetSplitButtonB()
        Call BindSplitButtonFill(splitBtn, PlotStructure.Legend.Fill)
        SplitButtonB = splitBtn
        splitBtn = GetSplitButtonA()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Legend.Frame)
        SplitButtonA = splitBtn

        btn = Button32
        Call BindButton(btn)
        Button32 = CType(btn, ButtonNC)
        btn = Button3
        Call BindButton(btn)
        Button3 = CType(btn, ButtonNC)
        btn = Button043
        Call BindButton(btn)
        Button043 = CType(btn, ButtonNC)
        btn = ForestButton
        Call BindButton(btn)
        ForestButton = CType(btn, ButtonNC)
        btn = Button063
        Call BindButton(btn)
        Button063 = CType(btn, ButtonNC)
        btn = Button052
        Call BindButton(btn)
        Button052 = CType(btn, ButtonNC)
        btn = LayoutFontButton
        Call BindButton(btn)
        LayoutFontButton = CType(btn, ButtonNC)
        btn = LabelFontButton
        Call BindButton(btn)
        LabelFontButton = CType(btn, ButtonNC)
        btn = LayoutShiftButton
        Call BindButton(btn)
        LayoutShiftButton = CType(btn, ButtonNC)
        btn = LabelShiftButton
        Call BindButton(btn)
        LabelShiftButton = CType(btn, ButtonNC)
        btn = Button012
        Call BindButton(btn)
        Button012 = CType(btn, ButtonNC)
        btn = Button053
        Call BindButton(btn)
        Button053 = CType(btn, ButtonNC)
        btn = Button07
        Call BindButton(btn)
        Button07 = CType(btn, ButtonNC)
        btn = Button04
        Call BindButton(btn)
        Button04 = CType(btn, ButtonNC)
        btn = Button033
        Call BindButton(btn)
        Button033 = CType(btn, ButtonNC)
        btn = Button072
        Call BindButton(btn)
        Button072 = CType(btn, ButtonNC)
        btn = Button022
        Call BindButton(btn)
        Button022 = CType(btn, ButtonNC)
        btn = Button062
        Call BindButton(btn)
        Button062 = CType(btn, ButtonNC)

        ' Group counts are bound to spin boxes; the data limits that follow are bound to combos as
        ' text.
        spin = SpinBoxG
        Call BindSpinBox(spin, PlotStructure.DataLimits.NumGrp1s)
        SpinBoxG = spin
        spin = ScaleSpinBox
        Call BindSpinBox(spin, PlotStructure.DataLimits.NumGrp2s)
        ScaleSpinBox = spin
        cbo = ComboBox12()
        ' Y1 minimum and maximum each have their own list. Y2 minimum and maximum read the same
        ' list, and so do X minimum and maximum, so both ends of each of those ranges offer the
        ' same choices. Every limit goes through CStr, so its text follows the current culture's
        ' number format.
        Call BindComboBoxText(cbo, StringTable.ReadString(80702), CStr(PlotStructure.DataLimits.Y1Min))
        ComboBox122 = cbo
        cbo = ComboBox11()
        Call BindComboBoxText(cbo, StringTable.ReadString(80813), CStr(PlotStructure.DataLimits.Y1Max))
        ComboBox11 = cbo
        cbo = ColorComboBox
        Call BindComboBoxText(cbo, StringTable.ReadString(183417), CStr(PlotStructure.DataLimits.Y2Min))
        ColorComboBox = cbo
        cbo = FontComboBox
        Call BindComboBoxText(cbo, StringTable.ReadString(183417), CStr(PlotStructure.DataLimits.Y2Max))
        FontComboBox = cbo
        cbo = OrderComboBox
        Call BindComboBoxText(cbo, StringTable.ReadString(183458), CStr(PlotStructure.DataLimits.XMin))
        OrderComboBox = cbo
        cbo = ScaleComboBox
        Call BindComboBoxText(cbo, StringTable.ReadString(183458), CStr(PlotStructure.DataLimits.XMax))
        ScaleComboBox = cbo
        btn = Button01()
        Call BindButton(btn)
        Button013 = CType(btn, ButtonNC)

        ' This block also runs only on a first call. Custom 0 checks the automatic radio and
        ' disables the footer panel; Custom 1 checks the custom radio and enables it; any other
        ' value changes neither.
        If Not _isInitialized2 Then
            Select Case PlotStructure.DataLimits.Custom
                Case 0
                    GetAutoExampleRadio().Checked = True
                    GetFooterPanel().Enabled = False
                Case 1
                    _radioExampleCustom.Checked = True
                    GetFooterPanel().Enabled = True
            End Select
            ' The handler is attached after the radio is set, so the initial check does not raise
            ' PlotOptionChanged. Only the automatic radio gets it. When the two radios are
            ' grouped, unchecking the automatic one still raises its CheckedChanged, so choosing
            ' custom also reaches the handler.
            AddHandler GetAutoExampleRadio().CheckedChanged, AddressOf PlotOptionChanged
        End If

        btn = Button28
        Call BindButton(btn)
        Button28 = CType(btn, ButtonNC)
        btn = Button27
        Call BindButton(btn)
        Button27 = CType(btn, ButtonNC)
        btn = Button22
        Call BindButton(btn)
        Button22 = CType(btn, ButtonNC)
        btn = button1
        Call BindButton(btn)
        button1 = CType(btn, ButtonNC)
        btn = GetButton31()
        Call BindButton(btn)
        Button31 = CType(btn, ButtonNC)
        btn = Button30
        Call BindButton(btn)
        Button30 = CType(btn, ButtonNC)
        btn = Button36
        Call BindButton(btn)
        Button36 = CType(btn, ButtonNC)
        btn = Button35
        Call BindButton(btn)
        Button35 = CType(btn, ButtonNC)
        ' Legend transparency is bound like the plot-area transparencies.
        spin = SpinBoxA
        Call BindSpinBox(spin, PlotStructure.Legend.Transparency)
        SpinBoxA = spin

        ' The legend item lists are read in one block ahead of the combos that use them.
        legendItems = StringTable.ReadString(60321)
        ' The width-source list joins _pendingText in front of the string-table text. Whatever
        ' items _pendingText contributes come first, and VLabWidthSource counts positions in the
        ' joined list.
        vlabWidthItems = _pendingText & StringTable.ReadString(60512)
        actualSizeItems = StringTable.ReadString(60687)
        spacingItems = StringTable.ReadString(60730)
        legendItems2 = StringTable.ReadString(118030)
        squareItems = StringTable.ReadString(60919)
        legendItems3 = StringTable.ReadString(118081)
        directionItems = StringTable.ReadString(61168)
        columnCountItems = StringTable.ReadString(61201)

        ' Each index binding uses the stored value directly as the item position, so NumColumns =
        ' 0 selects the first entry and EntryDirection = 1 the second. The actual-size list serves
        ' both the group-label and symbol-label combos, and the color-source list serves both the
        ' text-label and value-label combos.
        cbo = ComboBox22
        Call BindComboBoxIndex(cbo, actualSizeItems, PlotStructure.Legend.GLabUseActualSymSize)
        ComboBox22 = cbo
        cbo = ComboBox36
        Call BindComboBoxIndex(cbo, squareItems, PlotStructure.Legend.SLabDisplayAsSquares)
        ComboBox36 = cbo
        cbo = ComboBox38
        Call BindComboBoxIndex(cbo, actualSizeItems, PlotStructure.Legend.SLabUseActualSymSize)
        ComboBox38 = cbo
        ' Legend label text boxes pass 1 as the first argument of BindTextBox, while the comment
        ' and extra-symbol text boxes pass 0.
        txt = GetTextBox1()
        Call BindTextBox(1, txt, PlotStructure.Legend.TextLabels(1).CombiningText)
        TextBox1 = txt
        cbo = ComboBox45
        Call BindComboBoxIndex(cbo, columnCountItems, PlotStructure.Legend.NumColumns)
        ComboBox45 = cbo
        cbo = ComboBox48
        Call BindComboBoxIndex(cbo, directionItems, PlotStructure.Legend.EntryDirection)
        ComboBox48 = cbo
        cbo = ComboBox20
        Call BindComboBoxIndex(cbo, spacingItems, PlotStructure.Legend.VertSpacingType)
        ComboBox20 = cbo
        cbo = ColorSourceCombo
        Call BindComboBoxIndex(cbo, StringTable.ReadString(60469), PlotStructure.Legend.TLabColorSource)
        ColorSourceCombo = cbo
        cbo = WidthSourceCombo
        Call BindComboBoxIndex(cbo, StringTable.ReadString(117969), PlotStructure.Legend.TLabWidthSource)
        WidthSourceCombo = cbo
        cbo = ComboBox023
        Call BindComboBoxIndex(cbo, StringTable.ReadString(60469), PlotStructure.Legend.VLabColorSource)
        ComboBox023 = cbo
        cbo = ComboBox022
        Call BindComboBoxIndex(cbo, vlabWidthItems, PlotStructure.Legend.VLabWidthSource)
        ComboBox022 = cbo
        cbo = SelectorComboBox
        Call BindComboBoxIndex(cbo, StringTable.ReadString(61312), PlotStructure.Legend.ActiveOnlyIfMultiGroups)
        SelectorComboBox = cbo

        ' A width source of 0 disables the layout panel and any other value enables it; the same
        ' rule ties VLabWidthSource to GetPanel092. For example, TLabWidthSource = 2 leaves the
        ' layout panel enabled.
        If PlotStructure.Legend.TLabWidthSource = 0 Then
            GetLayoutPanel().Enabled = False
        Else
            GetLayoutPanel().Enabled = True
        End If
        If PlotStructure.Legend.VLabWidthSource = 0 Then
            GetPanel092().Enabled = False
        Else
            GetPanel092().Enabled = True
        End If

        ' Vertical spacing is bound for entry 1 of the four label kinds in the same kind order as
        ' above.
        spin = GetSpinBox6()
        Call BindSpinBox(spin, PlotStructure.Legend.GroupLabels(1).VerticalSpace)
        SpinBox6 = spin
        spin = GetSpinBox3()
        Call BindSpinBox(spin, PlotStructure.Legend.TextLabels(1).VerticalSpace)
        SpinBox3 = spin
        spin = GetSpinBox9()
        Call BindSpinBox(spin, PlotStructure.Legend.ValueLabels2(1).VerticalSpace)
        SpinBox9 = spin
        spin = GetSpinBox12()
        Call BindSpinBox(spin, PlotStructure.Legend.SymbolLabels(1).VerticalSpace)
        SpinBox12 = spin

        ' Symbol sizes are bound for entries 0 and 1 of group and symbol labels, and widths and
        ' lengths for entries 0 and 1 of text labels and value labels. Each kind therefore shows
        ' both of its entries side by side.
        spin = SpinBox042
        Call BindSpinBox(spin, PlotStructure.Legend.GroupLabels(0).SymbolSize)
        SpinBox042 = spin
        spin = GetForestSpinBoxTwo()
        Call BindSpinBox(spin, PlotStructure.Legend.GroupLabels(1).SymbolSize)
        ForestSpinBoxTwo = spin
        spin = SpinBox42
        Call BindSpinBox(spin, PlotStructure.Legend.SymbolLabels(0).SymbolSize)
        SpinBox42 = spin
        spin = GetSpinBox33()
        Call BindSpinBox(spin, PlotStructure.Legend.SymbolLabels(1).SymbolSize)
        SpinBox33 = spin
        spin = WidthSpin
        Call BindSpinBox(spin, PlotStructure.Legend.TextLabels(0).Width)
        WidthSpin = spin
        spin = GetLabelWidthSpin()
        Call BindSpinBox(spin, PlotStructure.Legend.TextLabels(1).Width)
        LabelWidthSpin = spin
        spin = _lengthSpin
        Call BindSpinBox(spin, PlotStructure.Legend.TextLabels(0).Length)
        _lengthSpin = spin
        spin = GetLabelLengthSpin()
        Call BindSpinBox(spin, PlotStructure.Legend.TextLabels(1).Length)
        LabelLengthSpin = spin

        spin = SpinBox032
        Call BindSpinBox(spin, PlotStructure.Legend.ValueLabels2(0).Width)
        SpinBox032 = spin
        spin = SpinBox04
        Call BindSpinBox(spin, PlotStructure.Legend.ValueLabels2(0).Length)
        SpinBox04 = spin
        spin = GetSpinBox02()
        Call BindSpinBox(spin, PlotStructure.Legend.ValueLabels2(1).Width)
        SpinBox02 = spin
        spin = GetSpinBox013()
        Call BindSpinBox(spin, PlotStructure.Legend.ValueLabels2(1).Length)
        SpinBox013 = spin

        ' Title texts come first for entry 1 of each kind, then the label texts. The TextLabels
        ' label text goes to a combo with its own list, while the other three kinds use plain text
        ' boxes.
        txt = GetTextBox25()
        Call BindTextBox(1, txt, PlotStructure.Legend.GroupLabels(1).Title.Text)
        TextBox25 = txt
        txt = GetTextBox2()
        Call BindTextBox(1, txt, PlotStructure.Legend.TextLabels(1).Title.Text)
        TextBox2 = txt
        txt = GetTextBox32()
        Call BindTextBox(1, txt, PlotStructure.Legend.ValueLabels2(1).Title.Text)
        TextBox32 = txt
        txt = GetTextBox37()
        Call BindTextBox(1, txt, PlotStructure.Legend.SymbolLabels(1).Title.Text)
        TextBox37 = txt
        txt = GetTextBox06()
        Call BindTextBox(1, txt, PlotStructure.Legend.GroupLabels(1).TxT.Text)
        TextBox06 = txt
        cbo = GetTrendLineLabelCombo()
        Call BindComboBoxText(cbo, StringTable.ReadString(108328), PlotStructure.Legend.TextLabels(1).TxT.Text)
        TrendLineLabelCombo = cbo
        txt = GetTextBox012()
        Call BindTextBox(1, txt, PlotStructure.Legend.ValueLabels2(1).TxT.Text)
        TextBox012 = txt
        txt = GetTextBox02()
        Call BindTextBox(1, txt, PlotStructure.Legend.SymbolLabels(1).TxT.Text)
        TextBox02 = txt

        ' The custom switches are group labels: font, label, layout, size; text and value labels:
        ' font, layout, width, length; symbol labels: font, layout, size. Each switch has its own
        ' companion panel.
        chk = CheckBox023
        ctl = Panel09
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.GroupLabels(1).CustomFont)
        Panel09 = CType(ctl, PanelNC)
        CheckBox023 = CType(chk, CheckBoxNC)
        chk = CheckBox013
        ctl = Panel103
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.GroupLabels(1).CustomLabel)
        Panel103 = CType(ctl, PanelNC)
        CheckBox013 = CType(chk, CheckBoxNC)
        chk = CheckBox03
        ctl = Panel083
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.GroupLabels(1).CustomLayout)
        Panel083 = CType(ctl, PanelNC)
        CheckBox03 = CType(chk, CheckBoxNC)
        chk = CheckBox26
        ctl = Panel27
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.GroupLabels(1).CustomSize)
        Panel27 = CType(ctl, PanelNC)
        CheckBox26 = CType(chk, CheckBoxNC)
        chk = CustomFontCheck
        ctl = ShiftPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.TextLabels(1).CustomFont)
        ShiftPanel = CType(ctl, PanelNC)
        CustomFontCheck = CType(chk, CheckBoxNC)
        chk = CustomLayoutCheck
        ctl = LabelFontPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.TextLabels(1).CustomLayout)
        LabelFontPanel = CType(ctl, PanelNC)
        CustomLayoutCheck = CType(chk, CheckBoxNC)
        chk = CustomWidthCheck
        ctl = LabelLengthPanel
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.TextLabels(1).CustomWidth)
        LabelLengthPanel = CType(ctl, PanelNC)
        CustomWidthCheck = CType(chk, CheckBoxNC)
        chk = CustomLengthCheck
        ctl = Panel116
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.TextLabels(1).CustomLength)
        Panel116 = CType(ctl, PanelNC)
        CustomLengthCheck = CType(chk, CheckBoxNC)
        chk = CheckBox042
        ctl = Panel072
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ValueLabels2(1).CustomFont)
        Panel072 = CType(ctl, PanelNC)
        CheckBox042 = CType(chk, CheckBoxNC)
        chk = CheckBox032
        ctl = Panel06
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ValueLabels2(1).CustomLayout)
        Panel06 = CType(ctl, PanelNC)
        CheckBox032 = CType(chk, CheckBoxNC)
        chk = CheckBox022
        ctl = Panel053
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ValueLabels2(1).CustomWidth)
        Panel053 = CType(ctl, PanelNC)
        CheckBox022 = CType(chk, CheckBoxNC)
        chk = CheckBox01
        ctl = Panel042
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.ValueLabels2(1).CustomLength)
        Panel042 = CType(ctl, PanelNC)
        CheckBox01 = CType(chk, CheckBoxNC)
        chk = CheckBox06
        ctl = Panel132
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.SymbolLabels(1).CustomFont)
        Panel132 = CType(ctl, PanelNC)
        CheckBox06 = CType(chk, CheckBoxNC)
        chk = CheckBox05
        ctl = Panel122
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.SymbolLabels(1).CustomLayout)
        Panel122 = CType(ctl, PanelNC)
        CheckBox05 = CType(chk, CheckBoxNC)
        chk = CheckBox35
        ctl = Panel32
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Legend.SymbolLabels(1).CustomSize)
        Panel32 = CType(ctl, PanelNC)
        CheckBox35 = CType(chk, CheckBoxNC)

        ' Inner margins 0 to 3 come in index order, then the spacing between columns, between
        ' symbol and text, and between row sections. The outer margins 0 to 3, the spacing after
        ' and before, and the vertical and horizontal shifts follow.
        spin = SpinBox19
        Call BindSpinBox(spin, PlotStructure.Legend.MarginInside(0))
        SpinBox19 = spin
        spin = SpinBox18
        Call BindSpinBox(spin, PlotStructure.Legend.MarginInside(1))
        SpinBox18 = spin
        spin = SpinBox17
        Call BindSpinBox(spin, PlotStructure.Legend.MarginInside(2))
        SpinBox17 = spin
        spin = SpinBox16
        Call BindSpinBox(spin, PlotStructure.Legend.MarginInside(3))
        SpinBox16 = spin
        spin = SpinBox15
        Call BindSpinBox(spin, PlotStructure.Legend.MarginInsideBetweenColumns)
        SpinBox15 = spin
        spin = SpinBox44
        Call BindSpinBox(spin, PlotStructure.Legend.MarginInsideBetweenSymText)
        SpinBox44 = spin
        spin = SpinBox14
        Call BindSpinBox(spin, PlotStructure.Legend.MarginBetweenRowSections)
        SpinBox14 = spin
        spin = SpinBoxF
        Call BindSpinBox(spin, PlotStructure.Legend.Margin(0))
        SpinBoxF = spin
        spin = SpinBox7
        Call BindSpinBox(spin, PlotStructure.Legend.Margin(1))
        SpinBox7 = spin
        spin = SpinBox10
        Call BindSpinBox(spin, PlotStructure.Legend.Margin(2))
        SpinBox10 = spin
        spin = SpinBox13
        Call BindSpinBox(spin, PlotStructure.Legend.Margin(3))
        SpinBox13 = spin
        spin = SpinBox05
        Call BindSpinBox(spin, PlotStructure.Legend.SpacingAfter)
        SpinBox05 = spin
        spin = SpinBox06
        Call BindSpinBox(spin, PlotStructure.Legend.SpacingBefore)
        SpinBox06 = spin
        spin = SpinBoxC
        Call BindSpinBox(spin, PlotStructure.Legend.ShiftV)
        SpinBoxC = spin
        spin = SpinBoxB
        Call BindSpinBox(spin, PlotStructure.Legend.ShiftH)
        SpinBoxB = spin

        ' The connection list is filled and legend symbols are applied only after every legend
        ' value above is bound.
        Call FillConnectionList()
        Call ApplyLegendSymbols()
        btn = CloseButton
        Call BindButton(btn)
        CloseButton = CType(btn, ButtonOrange)
        btn = RunButton
        Call BindButton(btn)
        RunButton = CType(btn, ButtonNC)
        ' The between-means connecting line style is bound here, long after its switch was paired
        ' with ResultPanel.
        splitBtn = GetExportSplitButton()
        Call BindLineGroupButtons(splitBtn, PlotStructure.BarS.ConnectBetweenMeans.Line)
        ExportSplitButton = splitBtn
        ' These four text boxes are bound with an empty string in place of a plot setting, using
        ' the same first argument 0 as the comment boxes.
        txt = GetForestTextBox4()
        Call BindTextBox(0, txt, "")
        ForestTextBox4 = txt
        txt = GetForestTextBox2()
        Call BindTextBox(0, txt, "")
        ForestTextBox2 = txt
        txt = GetForestTextBox3()
        Call BindTextBox(0, txt, "")
        ForestTextBox3 = txt
        txt = GetForestTextBox1()
        Call BindTextBox(0, txt, "")
        ForestTextBox1 = txt
        ' The line list is filled before Line(1) gets its style button, and the bar extension line
        ' style is bound right after.
        Call FillLineList(0)

        splitBtn = GetForestSplitButton()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Line(1).Line)
        ForestSplitButton = splitBtn
        splitBtn = GetPrintSplitButton()
        Call BindLineGroupButtons(splitBtn, PlotStructure.BarExtendLine.Line)
        PrintSplitButton = splitBtn

        ' The grid switches cover major and minor grids for axes 0 and 3, plus both entries of
        ' GridLine1 and GridLine2. The split buttons after them bind the same eight settings in
        ' the same order.
        chk = CheckBox132
        ctl = PanelNc1
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).GridMajor.Active)
        PanelNc1 = CType(ctl, PanelNC)
        CheckBox132 = CType(chk, CheckBoxNC)
        chk = CheckBox15
        ctl = panel16
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(0).GridMinor.Active)
        panel16 = CType(ctl, PanelNC)
        CheckBox15 = CType(chk, CheckBoxNC)
        chk = CheckBox14
        ctl = PanelNc10
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.GridLine1(1).Active)
        PanelNc10 = CType(ctl, PanelNC)
        CheckBox14 = CType(chk, CheckBoxNC)
        chk = CheckBox12
        ctl = PanelNc9
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.GridLine2(1).Active)
        PanelNc9 = CType(ctl, PanelNC)
        CheckBox12 = CType(chk, CheckBoxNC)
        chk = CheckBox102
        ctl = PanelNc6
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(3).GridMajor.Active)
        PanelNc6 = CType(ctl, PanelNC)
        CheckBox102 = CType(chk, CheckBoxNC)
        chk = CheckBox6
        ctl = panel33
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.Axis(3).GridMinor.Active)
        panel33 = CType(ctl, PanelNC)
        CheckBox6 = CType(chk, CheckBoxNC)
        chk = CheckBox11
        ctl = PanelNc8
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.GridLine1(0).Active)
        PanelNc8 = CType(ctl, PanelNC)
        CheckBox11 = CType(chk, CheckBoxNC)
        chk = CheckBox16
        ctl = PanelNc11
        Call BindCheckBoxEnable(chk, ctl, PlotStructure.GridLine2(0).Active)
        PanelNc11 = CType(ctl, PanelNC)
        CheckBox16 = CType(chk, CheckBoxNC)

        splitBtn = GetSplitButton06()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(0).GridMajor.Line)
        SplitButton06 = splitBtn
        splitBtn = GetSplitButton05()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(0).GridMinor.Line)
        SplitButton05 = splitBtn
        splitBtn = GetSplitButton04()
        Call BindLineGroupButtons(splitBtn, PlotStructure.GridLine1(1).Line)
        SplitButton04 = splitBtn
        splitBtn = GetSplitButton03()
        Call BindLineGroupButtons(splitBtn, PlotStructure.GridLine2(1).Line)
        SplitButton03 = splitBtn
        splitBtn = GetSplitButton09()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(3).GridMajor.Line)
        SplitButton09 = splitBtn
        splitBtn = GetSplitButton12()
        Call BindLineGroupButtons(splitBtn, PlotStructure.Axis(3).GridMinor.Line)
        SplitButton12 = splitBtn
        splitBtn = GetSplitButton08()
        Call BindLineGroupButtons(splitBtn, PlotStructure.GridLine1(0).Line)
        SplitButton08 = splitBtn
        splitBtn = GetSplitButton07()
        Call BindLineGroupButtons(splitBtn, PlotStructure.GridLine2(0).Line)
        SplitButton07 = splitBtn

        ' PlotWidth 1 counts as collapsed; any other value counts as expanded.
        Dim isCollapsed As Boolean = GlobalSettings.PlotWidth = 1
        btn = Button02()
        pnlB = PanelCurved01()
        pnlA = Panel09()
        Dim splitCtr As SplitContainer = SplitContainer01()
        ' The button, the two panels and the split container go through TogglePanelCollapse as
        ' locals and are then written back, so the helper may replace any of them.
        Call ChartHelpers.TogglePanelCollapse(isCollapsed, btn, pnlB, pnlA, splitCtr)
        SplitContainer01 = splitCtr
        Panel093 = CType(pnlA, PanelNC)
        PanelCurved01 = CType(pnlB, PanelCurvedNC)
        Button023 = CType(btn, ButtonNC)
        ' The button image is chosen by a separate test on PlotWidth. PlotWidth 0 leaves the panel
        ' expanded and shows the expand image; PlotWidth 1 collapses it and shows the collapse
        ' image.
        If GlobalSettings.PlotWidth = 0 Then
            Button02().Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
        Else
            Button02().Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
        End If
        ' Axis scale is applied for indices 0 and 1. The option states are updated last, so they
        ' reflect every value bound above.
        Call SetAxisScale(0)
        Call SetAxisScale(1)
        Call UpdateAxisOptionStates()
    End Sub
End Class
End Namespace
