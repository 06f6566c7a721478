' Loads the bar-chart options form from the Chart settings object. BindControls works through bar
' style, stacking, connect lines, data labels, orientation, titles, legend, axes, grid lines, plot
' area, extra lines, symbols and comments, and axis limits, in that order. For each, it hands the
' control and the matching Chart value to shared helpers such as InitCheckBoxEnable, InitButton,
' InitSpinBox, SetComboText and SetComboSelection. Combo item lists come from
' StringTable.ReadString and are kept in local strings, so several combos share one read. Radio
' and checked-list handlers are attached only while _isLoaded is false, and each one is attached
' before its control's state is set, so a CheckedChanged raised during binding already reaches it.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits Form

    ''' <summary>
    ''' Copies the current Chart settings into every option control. It makes one long pass, and
    ''' later steps depend on earlier ones, for example UpdateBarOrDotView after the bar/dot radios
    ''' are set, and UpdateAxisControls after all axis bindings. It can run more than once, and the
    ''' _isLoaded checks keep the handler wiring to the first run.
    ''' </summary>
    Private Sub BindControls()
        ' Once _isLoaded is true, repeat calls skip this block, so each radio keeps a single
        ' subscription to Radio_PercDone_CheckedChanged instead of gaining one per call.
        If Not _isLoaded Then
            AddHandler RadioButtonNC4.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler RadioButtonNC3.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler RadioButtonNC2.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler RadioButtonNC1.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler LineRadio.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler PieRadio.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler BarRadio.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
        End If
        ' Bar maps to RadioButtonNC4 and Dot maps to RadioButtonNC3. There is no Case Else, so any
        ' other BarOrDot value leaves both radios as they were. Because the handlers above are
        ' already attached, a change of Checked here raises CheckedChanged into
        ' Radio_PercDone_CheckedChanged.
        Select Case Chart.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                RadioButtonNC4.Checked = True
            Case Enums._BarOrDot.Dot
                RadioButtonNC3.Checked = True
        End Select
        ' Runs after the bar/dot radio has been set, so the view update sees the radio state that
        ' matches Chart.BarS.BarOrDot.
        UpdateBarOrDotView()

        ' These are item-list strings read from StringTable. Several are read once and then shared
        ' by more than one combo. minItems and maxItems are reassigned further down for the
        ' reference-line combos.
        Dim legendLabelItems, titleItems, scaleItems, logBaseItems, logFormatItems, widthSourceItems, symSizeItems, spacingTypeItems, squaresItems, entryDirectionItems, numColumnsItems, maxItems, minItems, crossesItems, lineItems As String

        ' Each InitCheckBoxEnable call pairs a check box with the button or panel placed beside it
        ' and the Chart flag for that element. The same three-argument pattern repeats through the
        ' rest of the method.
        InitCheckBoxEnable(ThirdCheckBox, SecondButton, Chart.BarS.ShowFill)
        InitCheckBoxEnable(FourthCheckBox, ThirdButton, Chart.BarS.ShowBorder)
        InitCheckBoxEnable(SecondCheckBox, FourthButton, Chart.BarS.ShowSymbol)
        InitCheckBoxEnable(FirstCheckBox, FirstButton, Chart.BarS.ShowLine)
        ' Stack 0 selects LineRadio, 1 selects PieRadio and 2 selects BarRadio. Any other value
        ' checks none of them.
        Select Case Chart.BarS.Stack
            Case 0
                LineRadio.Checked = True
            Case 1
                PieRadio.Checked = True
            Case 2
                BarRadio.Checked = True
        End Select
        ' ChartPanel2 is turned off only for Stack 2, the BarRadio case. For example, Stack 0 or 1
        ' leaves it enabled.
        ChartPanel2.Enabled = Not (Chart.BarS.Stack = 2)
        InitButton(SecondButton)
        InitButton(ThirdButton)
        InitButton(FourthButton)
        InitButton(FirstButton)

        InitCheckBoxEnable(CheckBoxNC1, PanelNC1, Chart.BarS.ShowConnectBetweenMeans)
        InitButton(ButtonNC2)
        InitLineGroupButton(SplitButton14, Chart.BarS.ConnectBetweenMeans.Line)
        InitCheckBoxEnable(FifthCheckBox, FifthButton, Chart.BarS.ShowConnectWithinMeans)
        InitButton(FifthButton)

        ' No checks RadioButtonNC2 and disables ComboBoxNC1, and Yes checks RadioButtonNC1 and
        ' enables it. Both radios already have handlers from the block above, so the change is
        ' seen by Radio_PercDone_CheckedChanged.
        Select Case Chart.CustomExtendLine
            Case Enums._YesNo.No
                RadioButtonNC2.Checked = True
                ComboBoxNC1.Enabled = False
            Case Enums._YesNo.Yes
                RadioButtonNC1.Checked = True
                ComboBoxNC1.Enabled = True
        End Select
        InitCheckBoxEnable(LegendCheckBox, SplitButton24, Chart.BarExtendLine.Active)
        ' The extend-line text combo takes its items from string 79721 and its current text from
        ' Chart.BarExtendLine.Txt.
        SetComboText(ComboBoxNC1, StringTable.ReadString(79721), Chart.BarExtendLine.Txt)
        InitLineGroupButton(SplitButton24, Chart.BarExtendLine.Line)

        InitCheckBoxEnable(CheckBoxNC2, PanelNC4, Chart.DataLabel.Active)
        InitButton(ButtonNC4)
        InitButton(ButtonNC3)
        InitButton(ButtonNC5)
        SetComboSelection(ComboBoxNC2, StringTable.ReadString(89569), Chart.DataLabelPosition)

        ' Orientation radios are wired separately from the first group, but the same _isLoaded
        ' guard keeps them to one subscription each.
        If Not _isLoaded Then
            AddHandler FirstRadioButton.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler SecondRadioButton.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
        End If
        ' Orientation 1 checks FirstRadioButton and 0 checks SecondRadioButton. The order is the
        ' reverse of the case numbers, and values other than 0 or 1 leave both unchanged.
        Select Case Chart.PlotData.Orientation
            Case 1
                FirstRadioButton.Checked = True
            Case 0
                SecondRadioButton.Checked = True
        End Select

        SyncCheckState(SortCheckBox, Chart.ReverseGroupAxisOrder)
        SyncCheckState(OutlineCheckBox, Chart.ReverseSubGroupOrder)

        InitSpinBox(FirstSpinBox, Chart.GapGroup)
        InitSpinBox(SecondSpinBox, Chart.GapSubgroup)
        ' Chart.CheckDefaults is called after the gap spin boxes have read GapGroup and
        ' GapSubgroup and before the title bindings. Moving it changes which bindings run before
        ' it and which run after.
        Chart.CheckDefaults()

        ' Read once and shared by the combos for Title1/Title2 indexes 1 and 3. Indexes 0 and 2
        ' use _textE for Title1 and _textF for Title2 instead. For example, ComboBox2 (Title1(3))
        ' and ComboSlot1 (Title1(1)) get the same item list.
        titleItems = StringTable.ReadString(79924)
        InitCheckBoxEnable(LegendCheck, PanelSlot7, Chart.Labs.Title1(2).Active)
        SetComboText(ComboBox4, _textE, Chart.Labs.Title1(2).Text)
        InitButton(OkButton)
        InitButton(Button9)

        InitCheckBoxEnable(CheckBox13, PanelSlot6, Chart.Labs.Title2(2).Active)
        SetComboText(ComboBox3, _textF, Chart.Labs.Title2(2).Text)
        InitButton(Button2)
        InitButton(Button11)

        InitCheckBoxEnable(CheckBox3, PanelSlot5, Chart.Labs.Title1(3).Active)
        SetComboText(ComboBox2, titleItems, Chart.Labs.Title1(3).Text)
        InitButton(Button32)
        InitButton(Button10)

        InitCheckBoxEnable(CheckBox2, PanelSlot4, Chart.Labs.Title2(3).Active)
        SetComboText(ComboBox1, titleItems, Chart.Labs.Title2(3).Text)
        InitButton(Button1)
        InitButton(Button8)

        InitCheckBoxEnable(CheckSlot3, PanelSlot3, Chart.Labs.Title1(0).Active)
        SetComboText(ComboSlot3, _textE, Chart.Labs.Title1(0).Text)
        InitButton(ButtonSlot7)
        InitButton(ButtonSlot6)

        InitCheckBoxEnable(CheckSlot4, PanelSlot2, Chart.Labs.Title2(0).Active)
        SetComboText(ComboSlot2, _textF, Chart.Labs.Title2(0).Text)
        InitButton(ButtonSlot5)
        InitButton(ButtonSlot4)

        InitCheckBoxEnable(CheckSlot1, PanelSlot9, Chart.Labs.Title1(1).Active)
        SetComboText(ComboSlot1, titleItems, Chart.Labs.Title1(1).Text)
        InitButton(ButtonSlot3)
        InitButton(ButtonSlot2)

        InitCheckBoxEnable(CheckSlot2, PanelSlot8, Chart.Labs.Title2(1).Active)
        SetComboText(ComboBox9, titleItems, Chart.Labs.Title2(1).Text)
        InitButton(ButtonSlot1)
        InitButton(Button17)

        ' The legend's on/off state is synced before InitializeLegendRadios and the margin, label
        ' and layout controls that follow.
        SyncCheckState(HorizontalCheck, Chart.Legend.Active)
        InitializeLegendRadios()

        ' Legend.Margin indexes 0 to 3 go to SpinBox1, SpinBox52, SpinBox55 and SpinBox006 in
        ' order, so editing a margin control means keeping this index order.
        InitSpinBox(SpinBox1, Chart.Legend.Margin(0))
        InitSpinBox(SpinBox52, Chart.Legend.Margin(1))
        InitSpinBox(SpinBox55, Chart.Legend.Margin(2))
        InitSpinBox(SpinBox006, Chart.Legend.Margin(3))
        InitSpinBox(SpinBox4, Chart.Legend.ShiftV)
        InitSpinBox(SpinBox32, Chart.Legend.ShiftH)

        InitCheckBoxEnable(CheckBox082, Panel070, Chart.Legend.Label.Active)
        InitCheckBoxEnable(CheckBox072, Panel074, Chart.Legend.Label2.Active)

        ' One read serves both legend label combos, YearCombo for Label and ComboBox078 for
        ' Label2.
        legendLabelItems = StringTable.ReadString(60160)
        SetComboText(YearCombo, legendLabelItems, Chart.Legend.Label.Text)
        SetComboText(ComboBox078, legendLabelItems, Chart.Legend.Label2.Text)
        InitButton(CancelButton)
        InitButton(Button0802)
        InitButton(Button12)
        InitButton(Button076)

        InitCheckBoxEnable(CheckBox12, SplitButton13, Chart.Legend.ShowFrame)
        InitLineGroupButton(SplitButton13, Chart.Legend.Frame)

        InitCheckBoxEnable(CheckBox22, Panel63, Chart.Legend.ShowFill)
        InitFillSplitButton(SplitButton23, Chart.Legend.Fill)

        InitSpinBox(SpinBox23, Chart.Legend.Transparency)

        entryDirectionItems = StringTable.ReadString(61168)
        numColumnsItems = StringTable.ReadString(61201)
        ' numColumnsItems and entryDirectionItems come from separate string reads, and each drives
        ' one selection combo.
        SetComboSelection(ComboBox058, numColumnsItems, Chart.Legend.NumColumns)
        SetComboSelection(ComboBox064, entryDirectionItems, Chart.Legend.EntryDirection)

        InitSpinBox(SpinBox018, Chart.Legend.MarginInside(0))
        InitSpinBox(SpinBox016, Chart.Legend.MarginInside(1))
        InitSpinBox(SpinBox014, Chart.Legend.MarginInside(2))
        InitSpinBox(SpinBox012, Chart.Legend.MarginInside(3))
        InitSpinBox(SpinBox010, Chart.Legend.MarginInsideBetweenColumns)
        InitSpinBox(SpinBox056, Chart.Legend.MarginInsideBetweenSymText)
        InitSpinBox(SpinBox088, Chart.Legend.MarginBetweenRowSections)
        InitSpinBox(SpinBox43, Chart.Legend.SpacingAfter)
        InitSpinBox(SpinBox45, Chart.Legend.SpacingBefore)

        spacingTypeItems = StringTable.ReadString(60730)
        SetComboSelection(ComboBox0202, spacingTypeItems, Chart.Legend.VertSpacingType)
        InitButton(ButtonNC7)
        InitButton(ButtonNC6)
        ' FillLegendEntries runs after the legend layout controls are set, starting from entry 0.
        FillLegendEntries(0)

        ' SyncCheckAndEnable takes two panels, Panel038 and Panel104, for the single ShowGroups
        ' flag, unlike the one-control InitCheckBoxEnable calls.
        SyncCheckAndEnable(CheckBox036, Panel038, Panel104, Chart.Legend.ShowGroups)
        SetComboSelection(PrinterComboBox, StringTable.ReadString(61312), Chart.Legend.ActiveOnlyIfMultiGroups)
        InitButton(Button52)
        InitButton(Button72)
        ' ApplyLocalizedCaptions runs in the middle of the pass, after the group-legend options
        ' and before the group label list is filled.
        ApplyLocalizedCaptions()

        symSizeItems = StringTable.ReadString(60687)
        ' symSizeItems is shared with ComboBox044 for symbol labels further down. The two combos
        ' take GLabUseActualSymSize and SLabUseActualSymSize respectively.
        SetComboSelection(ComboBox024, symSizeItems, Chart.Legend.GLabUseActualSymSize)
        ' Selection and item-check handlers for the group list are attached before FillGroupList,
        ' and only on the first run. OnItemCheck is shared by every checked list in this method.
        If Not _isLoaded Then
            AddHandler CheckedListBox094.SelectedIndexChanged, AddressOf OnGroupLegendItemChecked
            AddHandler CheckedListBox094.ItemCheck, AddressOf OnItemCheck
        End If
        ' The group detail panel starts disabled whatever the chart data holds.
        Panel12.Enabled = False
        FillGroupList(0)
        InitButton(ButtonNC9)
        InitButton(ButtonNC8)

        ' In the group label blocks, GroupLabels(1) feeds the detail controls, while
        ' GroupLabels(0) feeds only SpinBox04. ValueLabels2 and SymbolLabels follow the same 0 and
        ' 1 split below.
        InitCheckBoxEnable(CheckBox1, TextBox10, Chart.Legend.GroupLabels(1).CustomLabel)
        InitCheckBoxEnable(CheckBox23, Button15, Chart.Legend.GroupLabels(1).CustomFont)
        InitCheckBoxEnable(CheckBox32, Button6, Chart.Legend.GroupLabels(1).CustomLayout)
        InitCheckBoxEnable(CheckBox032, Panel0342, Chart.Legend.GroupLabels(1).CustomSize)
        SyncCheckState(CheckBox066, Chart.Legend.GroupLabels(1).NewColumn)
        InitCheckBoxEnable(CheckBox086, SpinBox084, Chart.Legend.GroupLabels(1).ShowVertSpace)
        InitCheckBoxEnable(GroupCustomTitleCheckBox, Panel106, Chart.Legend.GroupLabels(1).CustomTitle)
        SetTextBoxValue(1, TextBox10, Chart.Legend.GroupLabels(1).TxT.Text)
        InitButton(Button15)
        InitButton(Button6)
        InitSpinBox(SpinBox04, Chart.Legend.GroupLabels(0).SymbolSize)
        InitSpinBox(SpinBox33, Chart.Legend.GroupLabels(1).SymbolSize)
        InitSpinBox(SpinBox084, Chart.Legend.GroupLabels(1).VerticalSpace)
        SetTextBoxValue(1, TextBox108, Chart.Legend.GroupLabels(1).Title.Text)
        InitButton(GroupTitleFontButton)
        InitButton(GroupTitleLayoutButton)
        InitButton(Button172)
        InitButton(Button16)

        SetComboSelection(ComboBox15, StringTable.ReadString(60469), Chart.Legend.VLabColorSource)
        widthSourceItems = StringTable.ReadString(89606)
        SetComboSelection(ComboBox34, widthSourceItems, Chart.Legend.VLabWidthSource)
        ' For example, VLabWidthSource 0 disables Panel28, and 1 or any other non-zero value
        ' enables it.
        If Chart.Legend.VLabWidthSource = 0 Then
            Panel28.Enabled = False
        Else
            Panel28.Enabled = True
        End If
        InitSpinBox(SpinBox29, Chart.Legend.ValueLabels2(0).Width)
        InitSpinBox(SpinBox31, Chart.Legend.ValueLabels2(0).Length)
        ' Same first-run-only wiring as the group list, here for the value-label list, with
        ' OnItemCheck shared again.
        If Not _isLoaded Then
            AddHandler CheckedListBox092.SelectedIndexChanged, AddressOf OnVerticalLabelChecked
            AddHandler CheckedListBox092.ItemCheck, AddressOf OnItemCheck
        End If
        FillVLabelList(0)
        ' The value-label detail panel starts disabled after the list is filled.
        PanelNC7.Enabled = False

        ' Every detail control in this block reads ValueLabels2(1). The list-wide width and length
        ' spin boxes above read ValueLabels2(0).
        SetTextBoxValue(1, TextBoxNC2, Chart.Legend.ValueLabels2(1).TxT.Text)
        InitCheckBoxEnable(CheckBoxNC9, ButtonNC11, Chart.Legend.ValueLabels2(1).CustomFont)
        InitCheckBoxEnable(CheckBoxNC8, ButtonNC10, Chart.Legend.ValueLabels2(1).CustomLayout)
        InitCheckBoxEnable(CheckBoxNC7, SpinBoxNC3, Chart.Legend.ValueLabels2(1).CustomWidth)
        InitCheckBoxEnable(CheckBoxNC6, SpinBoxNC2, Chart.Legend.ValueLabels2(1).CustomLength)
        SyncCheckState(CheckBoxNC5, Chart.Legend.ValueLabels2(1).NewColumn)
        InitCheckBoxEnable(CheckBoxNC4, SpinBoxNC1, Chart.Legend.ValueLabels2(1).ShowVertSpace)
        InitCheckBoxEnable(CheckBoxNC3, PanelNC8, Chart.Legend.ValueLabels2(1).CustomTitle)
        InitButton(ButtonNC11)
        InitButton(ButtonNC10)
        InitSpinBox(SpinBoxNC3, Chart.Legend.ValueLabels2(1).Width)
        InitSpinBox(SpinBoxNC2, Chart.Legend.ValueLabels2(1).Length)
        InitSpinBox(SpinBoxNC1, Chart.Legend.ValueLabels2(1).VerticalSpace)
        SetTextBoxValue(1, TextBoxNC1, Chart.Legend.ValueLabels2(1).Title.Text)
        InitButton(ButtonNC13)
        InitButton(ButtonNC12)
        InitButton(Button23)
        InitButton(Button222)

        SetComboSelection(ComboBox044, symSizeItems, Chart.Legend.SLabUseActualSymSize)
        InitSpinBox(SpinBox052, Chart.Legend.SymbolLabels(0).SymbolSize)
        squaresItems = StringTable.ReadString(60919)
        SetComboSelection(ComboBox040, squaresItems, Chart.Legend.SLabDisplayAsSquares)
        ' Symbol-label list handlers are attached once, before FillSymbolList.
        ' ApplyLegendSelection runs only after all three legend lists have been filled.
        If Not _isLoaded Then
            AddHandler CheckedListControl28.SelectedIndexChanged, AddressOf OnSymbolLabelChecked
            AddHandler CheckedListControl28.ItemCheck, AddressOf OnItemCheck
        End If
        FillSymbolList(0)
        ApplyLegendSelection()
        ' As with the group and value-label lists, the symbol-label detail panel starts disabled.
        PanelNC10.Enabled = False

        SetTextBoxValue(1, TextBoxControl20, Chart.Legend.SymbolLabels(1).TxT.Text)
        InitCheckBoxEnable(CheckBoxControl26, ButtonNC15, Chart.Legend.SymbolLabels(1).CustomFont)
        InitCheckBoxEnable(CheckBoxControl24, ButtonNC14, Chart.Legend.SymbolLabels(1).CustomLayout)
        InitCheckBoxEnable(CheckBoxControl18, PanelControl12, Chart.Legend.SymbolLabels(1).CustomSize)
        SyncCheckState(CheckBoxControl10, Chart.Legend.SymbolLabels(1).NewColumn)
        InitCheckBoxEnable(CheckBoxControl8, SpinBoxNC4, Chart.Legend.SymbolLabels(1).ShowVertSpace)
        InitCheckBoxEnable(CheckBoxControl6, PanelNC11, Chart.Legend.SymbolLabels(1).CustomTitle)
        InitButton(ButtonNC15)
        InitButton(ButtonNC14)
        InitSpinBox(SpinBoxControl14, Chart.Legend.SymbolLabels(1).SymbolSize)
        InitSpinBox(SpinBoxNC4, Chart.Legend.SymbolLabels(1).VerticalSpace)
        SetTextBoxValue(1, TextBoxControl4, Chart.Legend.SymbolLabels(1).Title.Text)
        InitButton(ButtonControl2)
        InitButton(ButtonNC16)

        ' These min and max item strings feed the axis-0 hold combos. Both variables are then
        ' reassigned from other string ids for the reference-line combos.
        minItems = StringTable.ReadString(59688)
        maxItems = StringTable.ReadString(59763)
        SetComboText(ScaleComboBox, minItems, Chart.Axis(0).Ref.MinHold)
        SetComboText(ModeComboBox, maxItems, Chart.Axis(0).Ref.MaxHold)
        InitButton(ButtonNc54)
        InitButton(ButtonNc56)

        scaleItems = StringTable.ReadString(59565)
        logBaseItems = StringTable.ReadString(59586)
        logFormatItems = StringTable.ReadString(59659)
        ' Axis(0).Scale is passed reduced by one. For example, Scale 1 passes 0 and Scale 2 passes
        ' 1. The log base and log format values are passed as stored.
        SetComboSelection(ComboBoxNc76, scaleItems, Chart.Axis(0).Scale - 1)
        SetComboSelection(ComboBoxNc82, logBaseItems, Chart.Axis(0).LogBaseId)
        SetComboSelection(ComboBoxNc84, logFormatItems, Chart.Axis(0).LogFormat)

        ' Axis label combos share item lists by axis: indexes 0 and 1 use _textG, and 2 and 3 use
        ' _textH.
        InitCheckBoxEnable(CheckBox5, Panel64, Chart.Axis(1).Label.Active)
        SetComboText(ComboBox8, _textG, Chart.Axis(1).Label.Text)
        InitButton(Button162)
        InitButton(Button152)

        InitCheckBoxEnable(CheckBox6, Panel16, Chart.Axis(0).Label.Active)
        SetComboText(ComboBox5, _textG, Chart.Axis(0).Label.Text)
        InitButton(Button4)
        InitButton(Button7)

        InitCheckBoxEnable(CheckBox11, Panel3, Chart.Axis(2).Label.Active)
        SetComboText(ComboBox6, _textH, Chart.Axis(2).Label.Text)
        InitButton(Button5)
        InitButton(Button62)

        InitCheckBoxEnable(CheckBox4, Panel54, Chart.Axis(3).Label.Active)
        SetComboText(ComboBox7, _textH, Chart.Axis(3).Label.Text)
        InitButton(Button14)
        InitButton(Button13)

        ' Check box and split button pairs for the axis lines follow the axis index. Index 0 goes
        ' with CheckBox8 and SplitButton2, and index 3 with CheckBox9 and SplitButton3.
        InitCheckBoxEnable(CheckBox8, Panel2, Chart.Axis(0).Line.Active)
        InitCheckBoxEnable(CheckBox7, Panel7, Chart.Axis(1).Line.Active)
        InitCheckBoxEnable(CheckBox10, PanelSlot11, Chart.Axis(2).Line.Active)
        InitCheckBoxEnable(CheckBox9, PanelSlot10, Chart.Axis(3).Line.Active)
        InitLineGroupButton(SplitButton2, Chart.Axis(0).Line)
        InitLineGroupButton(SplitButton4, Chart.Axis(1).Line)
        InitLineGroupButton(SplitButton5, Chart.Axis(2).Line)
        InitLineGroupButton(SplitButton3, Chart.Axis(3).Line)

        crossesItems = StringTable.ReadString(60012)
        ' One crossesItems list feeds all four crosses combos. Note the pairing: TypeComboBox
        ' takes Axis(3) and LegendComboBox takes Axis(2).
        SetComboText(GridComboBox, crossesItems, Chart.Axis(0).CrossesAxis)
        SetComboText(SortComboBox, crossesItems, Chart.Axis(1).CrossesAxis)
        SetComboText(TypeComboBox, crossesItems, Chart.Axis(3).CrossesAxis)
        SetComboText(LegendComboBox, crossesItems, Chart.Axis(2).CrossesAxis)

        ' Reference-line min and max text is bound only for axes 3 and 0. Each pair of combos
        ' shares the freshly read minItems or maxItems list.
        minItems = StringTable.ReadString(59840)
        SetComboText(SeriesComboBox, minItems, Chart.Axis(3).Ref.MinLineStr)
        SetComboText(FontComboBox, minItems, Chart.Axis(0).Ref.MinLineStr)
        maxItems = StringTable.ReadString(59925)
        SetComboText(ColorComboBox, maxItems, Chart.Axis(3).Ref.MaxLineStr)
        SetComboText(AxisComboBox, maxItems, Chart.Axis(0).Ref.MaxLineStr)

        InitCheckBoxEnable(CheckBoxControl76, ButtonControl48, Chart.Axis(0).TickMajor.Active)
        InitCheckBoxEnable(CheckBoxControl62, ButtonControl50, Chart.Axis(1).TickMajor.Active)
        InitCheckBoxEnable(CheckBoxControl90, ButtonControl84, Chart.Axis(2).TickMajor.Active)
        InitCheckBoxEnable(CheckBoxControl98, ButtonControl82, Chart.Axis(3).TickMajor.Active)
        InitButton(ButtonControl48)
        InitButton(ButtonControl50)
        InitButton(ButtonControl84)
        InitButton(ButtonControl82)
        InitButton(ButtonControl52)

        ' Reference-line panels are enabled per axis, and the ten buttons after them are
        ' initialized whatever those flags are.
        InitCheckBoxEnable(CheckBoxControl64, PanelControl54, Chart.Axis(0).Ref.Active)
        InitCheckBoxEnable(CheckBoxControl78, PanelControl66, Chart.Axis(1).Ref.Active)
        InitCheckBoxEnable(CheckBoxControl106, PanelControl92, Chart.Axis(2).Ref.Active)
        InitCheckBoxEnable(CheckBoxControl88, PanelControl100, Chart.Axis(3).Ref.Active)
        InitButton(ButtonControl60)
        InitButton(ButtonControl72)
        InitButton(ButtonControl96)
        InitButton(ButtonControl104)
        InitButton(ButtonControl58)
        InitButton(ButtonControl70)
        InitButton(ButtonControl94)
        InitButton(ButtonControl102)
        InitButton(ButtonControl56)
        InitButton(ButtonControl68)

        InitCheckBoxEnable(CheckBoxControl44, ButtonControl34, Chart.Axis(0).TickMinor.Active)
        InitCheckBoxEnable(CheckBoxControl42, ButtonControl36, Chart.Axis(1).TickMinor.Active)
        InitButton(ButtonControl34)
        InitButton(ButtonControl36)
        InitButton(ButtonControl38)

        ' Grid bindings cover axes 0 and 3, plus GridLine1 and GridLine2 at indexes 1 and 0. Each
        ' check box is paired with the split button or panel that the matching InitLineGroupButton
        ' call fills.
        InitCheckBoxEnable(CheckBox050, SplitButton032, Chart.Axis(0).GridMajor.Active)
        InitCheckBoxEnable(CheckBox042, SplitButton030, Chart.Axis(0).GridMinor.Active)
        InitCheckBoxEnable(CheckBox052, Panel044, Chart.GridLine1(1).Active)
        InitCheckBoxEnable(CheckBox054, Panel034, Chart.GridLine2(1).Active)
        InitCheckBoxEnable(CheckBox024, SplitButton004, Chart.Axis(3).GridMajor.Active)
        InitCheckBoxEnable(CheckBox006, SplitButton002, Chart.Axis(3).GridMinor.Active)
        InitCheckBoxEnable(CheckBox022, Panel016, Chart.GridLine1(0).Active)
        InitCheckBoxEnable(CheckBox026, Panel010, Chart.GridLine2(0).Active)
        InitLineGroupButton(SplitButton032, Chart.Axis(0).GridMajor.Line)
        InitLineGroupButton(SplitButton030, Chart.Axis(0).GridMinor.Line)
        InitLineGroupButton(SplitButton046, Chart.GridLine1(1).Line)
        InitLineGroupButton(SplitButton036, Chart.GridLine2(1).Line)
        InitLineGroupButton(SplitButton004, Chart.Axis(3).GridMajor.Line)
        InitLineGroupButton(SplitButton002, Chart.Axis(3).GridMinor.Line)
        InitLineGroupButton(SplitButton018, Chart.GridLine1(0).Line)
        InitLineGroupButton(SplitButton012, Chart.GridLine2(0).Line)

        ' A single lineItems list supplies the text combos for all four extra grid lines.
        lineItems = StringTable.ReadString(60067)
        SetComboText(ComboBox020, lineItems, Chart.GridLine1(0).Txt)
        SetComboText(ComboBox014, lineItems, Chart.GridLine2(0).Txt)
        SetComboText(ComboBox048, lineItems, Chart.GridLine1(1).Txt)
        SetComboText(ComboBox038, lineItems, Chart.GridLine2(1).Txt)

        InitCheckBoxEnable(CheckBox068, Panel060, Chart.PlotData.ShowBackgroundFill)
        InitFillSplitButton(SplitButton066, Chart.PlotData.BackgroundFill)
        InitSpinBox(SpinBox062, Chart.PlotData.BackgroundTransparency)
        InitCheckBoxEnable(CheckBox070, SplitButton058, Chart.PlotData.ShowBackgroundFrame)
        InitLineGroupButton(SplitButton058, Chart.PlotData.BackgroundFrame)
        InitCheckBoxEnable(ShowGridCheckBox, ChartPanel, Chart.PlotData.ShowInteriorFill)
        InitFillSplitButton(SplitButton12, Chart.PlotData.InteriorFill)
        InitSpinBox(SpinBox13, Chart.PlotData.InteriorTransparency)
        InitSpinBox(SpinBox6, Chart.PlotData.DataHeight)
        InitSpinBox(SpinBox5, Chart.PlotData.DataWidth)
        ' PlotData.Margin indexes are wired out of visual order: SpinSlot1 gets 2, SpinSlot2 gets
        ' 3, SpinSlot3 gets 1 and SpinSlot4 gets 0.
        InitSpinBox(SpinSlot1, Chart.PlotData.Margin(2))
        InitSpinBox(SpinSlot2, Chart.PlotData.Margin(3))
        InitSpinBox(SpinSlot4, Chart.PlotData.Margin(0))
        InitSpinBox(SpinSlot3, Chart.PlotData.Margin(1))
        InitButton(Button080)
        InitButton(Button078)
        InitButton(Button0762)
        InitButton(Button074)

        FillOrderList(0)
        ' Three list-selection handlers plus the shared OnItemCheck are attached once. This
        ' happens after FillOrderList(0) and before the extra-line build and FillLineList.
        If Not _isLoaded Then
            AddHandler CheckedListBox098.SelectedIndexChanged, AddressOf OnLineItemChecked
            AddHandler CheckedListBox100.SelectedIndexChanged, AddressOf OnSymbolRefSelected
            AddHandler CheckedListBox102.SelectedIndexChanged, AddressOf OnTextLineSelected
            AddHandler CheckedListBox098.ItemCheck, AddressOf OnItemCheck
            AddHandler CheckedListBox100.ItemCheck, AddressOf OnItemCheck
            AddHandler CheckedListBox102.ItemCheck, AddressOf OnItemCheck
        End If
        ' Receives the extra-line count, the line array, the add-ends setting and both
        ' GridLine1/GridLine2 entries at indexes 0 and 1, before RebuildLegend runs.
        PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
        RebuildLegend()
        InitButton(Button18)
        InitButton(ButtonNc98)
        InitLineGroupButton(SplitButton1, Chart.Line(1).Line)
        ' TextBox1 to TextBox4 start empty with flag 0, not from chart data. The legend label text
        ' boxes above use flag 1 with chart text.
        SetTextBoxValue(0, TextBox4, "")
        SetTextBoxValue(0, TextBox2, "")
        SetTextBoxValue(0, TextBox3, "")
        SetTextBoxValue(0, TextBox1, "")
        FillLineList(0)

        ' Only the entry at index 1 of the extra-symbol references is bound here. Its LocationX
        ' and LocationY go to TextBox9 and TextBox8.
        With Chart.ExtraSymbols.Ref(1)
            InitButton(Button42)
            InitButton(ButtonNc100)
            SetTextBoxValue(0, TextBox9, .LocationX)
            SetTextBoxValue(0, TextBox8, .LocationY)
        End With
        InitSymbolButton(SplitButton22, Chart.ExtraSymbols.Group(1))
        FillExtraSymbolList(0)

        ' The layout-dependent comment values are all indexed by the comment's own LayType. For
        ' example, LayType 2 shows LocationV(2), LocationH(2), Rotation(2), ShiftV(2) and
        ' ShiftH(2).
        With Chart.Labs.Comments(1)
            InitButton(Button22)
            InitButton(ButtonNc102)
            InitButton(Button3)
            SetTextBoxValue(0, TextBox5, .Text)
            SetTextBoxValue(0, TextBox7, .LocationV(.LayType))
            SetTextBoxValue(0, TextBox6, .LocationH(.LayType))
            InitSpinBox(SpinBox12, .Rotation(.LayType))
            InitSpinBox(SpinBox22, .ShiftV(.LayType))
            InitSpinBox(SpinBox3, .ShiftH(.LayType))
        End With
        FillCommentList(0)

        InitSpinBox(SpinBox2, Chart.AxisLimits.NumGroups)
        InitSpinBox(ThirdSpinBox, Chart.AxisLimits.NumSubGroups)
        If Not _isLoaded Then
            AddHandler RadioButton106.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
            AddHandler RadioButton104.CheckedChanged, AddressOf Radio_PercDone_CheckedChanged
        End If
        ' Custom 0 checks RadioButton106 and disables Panel092, and 1 checks RadioButton104 and
        ' enables it. Any other value leaves both the radios and the panel unchanged.
        Select Case Chart.AxisLimits.Custom
            Case 0
                RadioButton106.Checked = True
                Panel092.Enabled = False
            Case 1
                RadioButton104.Checked = True
                Panel092.Enabled = True
        End Select
        ' YMin and YMax are converted with CStr so they can go in as combo text.
        SetComboText(ComboBox094, StringTable.ReadString(80702), CStr(Chart.AxisLimits.YMin))
        SetComboText(ComboBox098, StringTable.ReadString(80813), CStr(Chart.AxisLimits.YMax))

        ' The collapse toggle gets True only when PlotWidth is 1. The image choice then tests only
        ' for 0: PlotWidth 0 shows the expand image and PlotWidth 1 shows the collapse image.
        ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, SaveButton, RoundedPanel, OptionsPanel, MainSplitter)
        Select Case GlobalSettings.PlotWidth
            Case 0
                SaveButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
            Case Else
                SaveButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
        End Select

        ' Axis scale is applied to axes 0 and 1 only after every axis binding is in place.
        ' UpdateAxisControls runs last so it sees the complete state.
        ApplyAxisScale(0)
        ApplyAxisScale(1)
        UpdateAxisControls()
    End Sub

End Class
End Namespace
