' Hands each setting held in _plot to a helper along with the control or controls that show it,
' section by section: titles, axes, data labels, comments, reference and grid lines, symbols,
' borders, background, sunflowers, legend, smoothers, regression and interval options. All the
' work is done by InitializeControls in one fixed sequence. The list-box and list-button event
' subscriptions come first, behind the _initialized check. Prompt strings are read from
' StringTable by numeric key into local variables, so one string can feed several combo boxes. The
' lists are filled before CheckedListBox1 gets its first selection, and the axis scales and
' control states are refreshed only at the end.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' _plot, its nested arrays (Axis 0 to 3, the four Labs title entries, entries 0 and 1 of the
    ''' legend label arrays) and the controls must already exist when this runs. Each is indexed
    ''' directly with no check, so a shorter array raises IndexOutOfRangeException and a Nothing
    ''' reference raises NullReferenceException.
    ''' </summary>
    Private Sub InitializeControls()

        '  InitializeControls - This procedure loads the controls from the plot settings.

        If Not _initialized Then
            ' Subscriptions are made only while _initialized is False. AddHandler with the same
            ' delegate adds a further subscription each time it runs, so running these lines twice
            ' would make each event call its handler twice.
            AddHandler CheckedListBox6.SelectedIndexChanged, AddressOf ExtraSymbolChanged
            AddHandler CheckedListBox7.SelectedIndexChanged, AddressOf CommentSelectionChanged
            AddHandler CheckedListBox5.SelectedIndexChanged, AddressOf LineItemChanged
            AddHandler CheckedListBox3.SelectedIndexChanged, AddressOf VerticalLabelChanged
            AddHandler CheckedListBox1.SelectedIndexChanged, AddressOf OnLegendItemSelected
            AddHandler CheckedListBox4.SelectedIndexChanged, AddressOf LegendGroupChecked
            AddHandler CheckedListBox2.SelectedIndexChanged, AddressOf SymbolLabelChanged
            ' All seven checked list boxes send ItemCheck to the single handler HandleItemCheck,
            ' which can tell them apart only through its sender argument. Each list's
            ' SelectedIndexChanged goes to a handler of its own.
            AddHandler CheckedListBox3.ItemCheck, AddressOf HandleItemCheck
            AddHandler CheckedListBox1.ItemCheck, AddressOf HandleItemCheck
            AddHandler CheckedListBox4.ItemCheck, AddressOf HandleItemCheck
            AddHandler CheckedListBox2.ItemCheck, AddressOf HandleItemCheck
            AddHandler CheckedListBox5.ItemCheck, AddressOf HandleItemCheck
            AddHandler CheckedListBox6.ItemCheck, AddressOf HandleItemCheck
            AddHandler CheckedListBox7.ItemCheck, AddressOf HandleItemCheck
            ' Six buttons share ListButtonClick, so that handler also distinguishes them only by
            ' sender. These are the last lines inside the _initialized check; everything below
            ' runs on every call.
            AddHandler Button24.Click, AddressOf ListButtonClick
            AddHandler ButtonSlot30.Click, AddressOf ListButtonClick
            AddHandler Button55.Click, AddressOf ListButtonClick
            AddHandler ButtonSlot31.Click, AddressOf ListButtonClick
            AddHandler Button3Alt.Click, AddressOf ListButtonClick
            AddHandler ButtonSlot32.Click, AddressOf ListButtonClick
        End If

        ' Entries 1 through 17 of _plotNames are filled from StringTable on every call; index 0 is
        ' not assigned in this method.
        _plotNames(1) = StringTable.ReadString(58354)
        _plotNames(2) = StringTable.ReadString(58383)
        _plotNames(3) = StringTable.ReadString(58400)
        _plotNames(4) = StringTable.ReadString(58425)
        _plotNames(5) = StringTable.ReadString(12794)
        _plotNames(6) = StringTable.ReadString(58450)
        _plotNames(7) = StringTable.ReadString(31941)
        _plotNames(8) = StringTable.ReadString(31968)
        _plotNames(9) = StringTable.ReadString(58461)
        _plotNames(10) = StringTable.ReadString(58488)
        _plotNames(11) = StringTable.ReadString(58501)
        _plotNames(12) = StringTable.ReadString(58514)
        _plotNames(13) = StringTable.ReadString(58531)
        _plotNames(14) = StringTable.ReadString(58550)
        _plotNames(15) = StringTable.ReadString(58569)
        _plotNames(16) = StringTable.ReadString(58594)
        _plotNames(17) = StringTable.ReadString(58613)

        ' Prompts are loaded into these locals just before the section that uses them. Some, such
        ' as refLowerPrompt and refUpperPrompt, are read again with a different key midway through
        ' a section, so the prompt a combo box receives depends on where its call sits.
        Dim legendTitlePrompt, title1Prompt, title2Prompt, sideTitlePrompt, scalePrompt, logBasePrompt, logFormatPrompt As String
        Dim groupColorPrompt, entryTextPrompt, labelColorPrompt, widthSourcePrompt, symbolColorPrompt As String
        Dim symbolSizePrompt, vertSpacingPrompt, symbolDisplayPrompt, showSymbolsPrompt, squareSymbolPrompt As String
        Dim labelOrderPrompt, entryDirectionPrompt, columnCountPrompt, activeWhenPrompt As String
        Dim exampleRangePrompt, refUpperPrompt, refLowerPrompt, crossesPrompt, gridLinePrompt As String

        ' Line 45 and group options
        BindCheckState(CheckBox32Alt, SplitButton28, _plot.Line45.Active)
        ' Each BindCheckState call passes a check box, then zero or more companion controls such
        ' as panels or buttons, then the _plot flag or flags. The CombineGroups and NoInt calls
        ' below pass only the check box and the flag.
        BindCheckState(CheckBox38, Panel34, _plot.Line45FillActive)
        ' The Line45 line object goes to SplitButton28, the same button passed with the
        ' Line45.Active flag just above.
        WireLineGroupsButton(SplitButton28, _plot.Line45.Line)
        BindCheckState(CombineGroupsCheckBox, _plot.CombineGroups)
        BindCheckState(CheckBox06Extra, _plot.NoInt)

        ' Titles
        BindCheckState(CheckBox11, PanelSlot09, _plot.Labs.Title1(2).Active)
        ' Three prompts serve all eight title combos. title1Prompt and title2Prompt go to the
        ' index 0 and 2 entries of Title1 and Title2, while sideTitlePrompt goes to all four index
        ' 1 and 3 entries.
        title1Prompt = StringTable.ReadString(58632)
        title2Prompt = StringTable.ReadString(59046)
        sideTitlePrompt = StringTable.ReadString(59350)
        ' Each SetComboText call takes a combo box, a prompt string and the current text from
        ' _plot, in that order. The Active flag for the same title entry is bound on the line
        ' before it.
        SetComboText(ComboBoxNC9, title1Prompt, _plot.Labs.Title1(2).Text)
        BindCheckState(CheckBox122, PanelSlot08, _plot.Labs.Title2(2).Active)
        SetComboText(ComboBoxNC8, title2Prompt, _plot.Labs.Title2(2).Text)
        BindCheckState(CheckBox14, PanelSlot07, _plot.Labs.Title1(3).Active)
        SetComboText(ComboBoxNC7, sideTitlePrompt, _plot.Labs.Title1(3).Text)
        BindCheckState(CheckBox13, PanelSlot06, _plot.Labs.Title2(3).Active)
        SetComboText(ComboBoxNC6, sideTitlePrompt, _plot.Labs.Title2(3).Text)
        BindCheckState(CheckBoxNC3, PanelSlot05, _plot.Labs.Title1(0).Active)
        SetComboText(ComboBoxNC5Alt, title1Prompt, _plot.Labs.Title1(0).Text)
        BindCheckState(CheckBoxNC4, PanelSlot04, _plot.Labs.Title2(0).Active)
        SetComboText(ComboBoxNC4, title2Prompt, _plot.Labs.Title2(0).Text)
        BindCheckState(CheckBoxNC1, PanelSlot11, _plot.Labs.Title1(1).Active)
        SetComboText(ComboBoxNC3, sideTitlePrompt, _plot.Labs.Title1(1).Text)
        BindCheckState(CheckBoxNC2, PanelSlot10, _plot.Labs.Title2(1).Active)
        SetComboText(ComboBoxNC2, sideTitlePrompt, _plot.Labs.Title2(1).Text)

        ' These sixteen buttons are passed to WireButtonClick on every call of this method, unlike
        ' the list buttons above, which sit behind the _initialized check.
        WireButtonClick(ButtonNC4)
        WireButtonClick(ButtonNC6)
        WireButtonClick(ButtonNC7)
        WireButtonClick(ButtonNC5)
        WireButtonClick(Button15)
        WireButtonClick(Button17)
        WireButtonClick(Button16)
        WireButtonClick(Button14)
        WireButtonClick(ButtonNC19)
        WireButtonClick(ButtonNC17)
        WireButtonClick(ButtonNC15)
        WireButtonClick(ButtonNC13)
        WireButtonClick(ButtonNC18)
        WireButtonClick(ButtonNC16)
        WireButtonClick(ButtonNC14)
        WireButtonClick(ButtonNC12)

        ' Axis labels
        BindCheckState(CheckBox222Alt, Panel153, _plot.Axis(0).Label.Active)
        BindCheckState(CheckBox21Alt, PanelNC1, _plot.Axis(1).Label.Active)
        BindCheckState(CheckBox3, Panel3, _plot.Axis(2).Label.Active)
        BindCheckState(CheckBox202, Panel82, _plot.Axis(3).Label.Active)
        ' Axes 0 and 1 share the form field _footnoteText as their prompt, and axes 2 and 3 share
        ' _subtitleText; neither is read from StringTable in this method.
        SetComboText(ComboBox17, _footnoteText, _plot.Axis(0).Label.Text)
        SetComboText(ComboBoxNC1, _footnoteText, _plot.Axis(1).Label.Text)
        SetComboText(ComboBox19, _subtitleText, _plot.Axis(2).Label.Text)
        SetComboText(ComboBox12, _subtitleText, _plot.Axis(3).Label.Text)

        WireButtonClick(Button16Alt)
        WireButtonClick(Button13)
        WireButtonClick(Button18)
        WireButtonClick(ButtonNC3Alt)
        WireButtonClick(ButtonNC2)
        WireButtonClick(ButtonNC4Alt)
        WireButtonClick(Button18Alt)
        WireButtonClick(Button122)
        WireButtonClick(ButtonNC6Alt)
        WireButtonClick(ButtonNC1)
        WireButtonClick(Button21)
        WireButtonClick(Button19)

        ' MedSmooth.Option1 is loaded here, apart from the smoother section further down, where
        ' the Spline and Loess spin boxes are set.
        SetSpinValue(SpinBox07, _plot.MedSmooth.Option1)

        ' Data labels
        BindCheckState(CheckBox58, Panel48, _plot.DataLabel.Active)
        WireButtonClick(Button56)
        WireButtonClick(Button54)
        ' The position prompt is read inline, and DataLabelPosition is passed as stored. The axis
        ' Scale below is different: it is reduced by one first.
        SetComboIndex(ComboBox52, StringTable.ReadString(59413), _plot.DataLabelPosition)
        BindCheckState(CheckBox64, _plot.DataLabelOverrideColor)
        BindCheckState(CheckBox622, _plot.DataLabelOverrideSize)
        WireButtonClick(Button4Alt)

        ' Load the first comment
        FillCommentList(0)
        ' Comment 1 is read through With, so .LayType comes from the same comment. LocationV,
        ' LocationH, Rotation, ShiftV and ShiftH are indexed by that layout type, so the controls
        ' show the values for the layout the comment currently uses; with LayType 2 the rotation
        ' spin box gets .Rotation(2). FillCommentList(0) runs just before.
        With _plot.Labs.Comments(1)
            ' BindTextBox takes a leading integer, then the box, then the value. It is 0 for the
            ' comment, symbol and line text boxes and 1 for the legend text boxes further down.
            BindTextBox(0, TextBox5, .Text)
            BindTextBox(0, TextBox7, .LocationV(.LayType))
            BindTextBox(0, TextBox6, .LocationH(.LayType))
            SetSpinValue(SpinBox22, .Rotation(.LayType))
            SetSpinValue(SpinBox33, .ShiftV(.LayType))
            SetSpinValue(SpinBox4Alt, .ShiftH(.LayType))
        End With

        ' Axis scaling
        scalePrompt = StringTable.ReadString(59565)
        logBasePrompt = StringTable.ReadString(59586)
        logFormatPrompt = StringTable.ReadString(59659)
        ' Scale is reduced by one before it is passed: a Scale of 1 gives 0 and a Scale of 3 gives
        ' 2. Only axes 2 and 0 get scale, log format and log base combos here, in that order.
        SetComboIndex(ComboBoxNc1Extra, scalePrompt, _plot.Axis(2).Scale - 1)
        SetComboIndex(ComboBoxSlot09, scalePrompt, _plot.Axis(0).Scale - 1)
        ' LogFormat and LogBaseId are passed as stored, with no offset, unlike Scale on the lines
        ' above.
        SetComboIndex(ComboBoxNc3Extra, logFormatPrompt, _plot.Axis(2).LogFormat)
        SetComboIndex(ComboBoxSlot13, logFormatPrompt, _plot.Axis(0).LogFormat)
        SetComboIndex(ComboBoxNc2Extra, logBasePrompt, _plot.Axis(2).LogBaseId)
        SetComboIndex(ComboBoxSlot12, logBasePrompt, _plot.Axis(0).LogBaseId)

        ' Reference line values
        refLowerPrompt = StringTable.ReadString(59688)
        ' Reference values are loaded only for axes 3 and 0. The MinHold and MaxHold combos get
        ' the first pair of prompts; the prompt variables are then reloaded with other keys before
        ' the MinLineStr and MaxLineStr combos are filled.
        SetComboText(ComboBoxSlot43, refLowerPrompt, _plot.Axis(3).Ref.MinHold)
        SetComboText(ComboBoxSlot45, refLowerPrompt, _plot.Axis(0).Ref.MinHold)
        refUpperPrompt = StringTable.ReadString(59763)
        SetComboText(ComboBoxSlot42, refUpperPrompt, _plot.Axis(3).Ref.MaxHold)
        SetComboText(ComboBoxSlot44, refUpperPrompt, _plot.Axis(0).Ref.MaxHold)
        ' Because refLowerPrompt is reassigned here, the MinLineStr combos get a different prompt
        ' from the MinHold combos. Moving these reads would change which combo shows which prompt.
        refLowerPrompt = StringTable.ReadString(59840)
        SetComboText(ComboBoxSlot47, refLowerPrompt, _plot.Axis(3).Ref.MinLineStr)
        SetComboText(ComboBoxSlot49, refLowerPrompt, _plot.Axis(0).Ref.MinLineStr)
        refUpperPrompt = StringTable.ReadString(59925)
        SetComboText(ComboBoxSlot46, refUpperPrompt, _plot.Axis(3).Ref.MaxLineStr)
        SetComboText(ComboBoxSlot48, refUpperPrompt, _plot.Axis(0).Ref.MaxLineStr)

        ' Axis crossing
        crossesPrompt = StringTable.ReadString(60012)
        ' All four axes get a crossing combo sharing crossesPrompt; the calls run in axis order 0,
        ' 1, 3, 2.
        SetComboText(ComboBoxSlot50, crossesPrompt, _plot.Axis(0).CrossesAxis)
        SetComboText(ComboBoxSlot51, crossesPrompt, _plot.Axis(1).CrossesAxis)
        SetComboText(ComboBoxSlot53, crossesPrompt, _plot.Axis(3).CrossesAxis)
        SetComboText(ComboBoxSlot52, crossesPrompt, _plot.Axis(2).CrossesAxis)

        ' Grid line labels
        gridLinePrompt = StringTable.ReadString(60067)
        ' GridLine1 and GridLine2 each supply entries 0 and 1, and all four label combos share
        ' gridLinePrompt.
        SetComboText(ComboBox04, gridLinePrompt, _plot.GridLine1(0).Txt)
        SetComboText(ComboBoxSlot54, gridLinePrompt, _plot.GridLine2(0).Txt)
        SetComboText(ComboBox02, gridLinePrompt, _plot.GridLine1(1).Txt)
        SetComboText(ComboBoxSlot55, gridLinePrompt, _plot.GridLine2(1).Txt)

        ' Load the extra lines
        PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
        ' SyncLegendLabels runs only after BuildExtraLines has been given the extra-line count,
        ' the lines, the end flags and all four grid line objects.
        SyncLegendLabels()

        ' Axis lines
        BindCheckState(CheckBox25Alt, Panel23, _plot.Axis(0).Line.Active)
        ' Axis 0's line flag is bound just above; axes 1 to 3 follow. Each axis's Line object then
        ' goes to its own split button.
        BindCheckState(CheckBox24Alt, PanelNC2, _plot.Axis(1).Line.Active)
        BindCheckState(CheckBox49, PanelSlot19, _plot.Axis(2).Line.Active)
        BindCheckState(CheckBox48, PanelSlot18, _plot.Axis(3).Line.Active)
        WireLineGroupsButton(SplitButton1, _plot.Axis(0).Line)
        WireLineGroupsButton(SplitButton1Alt, _plot.Axis(1).Line)
        WireLineGroupsButton(SplitButton2Alt, _plot.Axis(2).Line)
        WireLineGroupsButton(SplitButton2, _plot.Axis(3).Line)
        WireButtonClick(ButtonNc6Extra)
        WireButtonClick(ButtonNc5Extra)

        ' Reference lines
        BindCheckState(CheckBox47, Panel12, _plot.Axis(0).Ref.Active)
        ' Ref.Active is bound for all four axes, although the reference value combos above cover
        ' only axes 0 and 3.
        BindCheckState(CheckBox46, PanelNC3, _plot.Axis(1).Ref.Active)
        BindCheckState(CheckBox51, PanelNC4, _plot.Axis(2).Ref.Active)
        BindCheckState(CheckBox50, Panel2, _plot.Axis(3).Ref.Active)
        WireButtonClick(Button30)
        WireButtonClick(ButtonNC5Alt)
        WireButtonClick(ButtonNC7Alt)
        WireButtonClick(Button31)
        WireButtonClick(ExportButton2)
        WireButtonClick(ImportButtonAlt)
        WireButtonClick(SaveButtonAlt)
        WireButtonClick(LoadButtonAlt)

        ' Tick marks
        BindCheckState(CheckBox43, PanelSlot15, _plot.Axis(0).TickMajor.Active)
        ' Eight calls cover major and minor tick flags for each of the four axes, each flag with
        ' its own panel.
        BindCheckState(CheckBox42Alt, PanelSlot13, _plot.Axis(1).TickMajor.Active)
        BindCheckState(CheckBox452, PanelSlot14, _plot.Axis(0).TickMinor.Active)
        BindCheckState(CheckBox442, PanelSlot12, _plot.Axis(1).TickMinor.Active)
        BindCheckState(CheckBox532, PanelSlot23, _plot.Axis(2).TickMajor.Active)
        BindCheckState(CheckBox522, PanelSlot21, _plot.Axis(3).TickMajor.Active)
        BindCheckState(CheckBox2, PanelSlot22, _plot.Axis(2).TickMinor.Active)
        BindCheckState(CheckBox12, PanelSlot20, _plot.Axis(3).TickMinor.Active)
        WireButtonClick(Button28)
        WireButtonClick(Button29)
        WireButtonClick(ButtonNC9)
        WireButtonClick(ButtonNC8)
        WireButtonClick(Button27)
        WireButtonClick(Button26)
        WireButtonClick(ButtonNC11)
        WireButtonClick(ButtonNC10)
        WireButtonClick(ButtonNc3Extra)
        WireButtonClick(ButtonNc4Extra)
        WireButtonClick(ButtonNc7Extra)
        WireButtonClick(ButtonSlot19)

        ' Symbols
        BindCheckState(CheckBoxNc1Extra, ResetButton2, _plot.Symbols.ShowSymbols)
        ' ResetButton2 is also passed as the companion control of the ShowSymbols check box on the
        ' line above.
        WireButtonClick(ResetButton2)
        ' Only the first extra-symbol reference, index 1, feeds the two location text boxes, and
        ' SplitButton22Alt gets the image of Group(1). FillRefGroupList is then called with 0, the
        ' same argument given to the other Fill calls here.
        With _plot.ExtraSymbols.Ref(1)
            BindTextBox(0, TextBox9, .LocationX)
            BindTextBox(0, ExtraSymbolYTextBox, .LocationY)
        End With
        ApplySymbolImage(SplitButton22Alt, _plot.ExtraSymbols.Group(1))
        FillRefGroupList(0)

        ' Data lines, ticks and bars
        BindCheckState(CheckBox05, Panel36, _plot.DataLine(0).Active)
        ' DataLine, DataTick and DataBar each have entries 0 to 3, with one check box and one
        ' panel per entry: twelve pairs in all.
        BindCheckState(CheckBox132, Panel45, _plot.DataLine(1).Active)
        BindCheckState(CheckBox06, Panel27, _plot.DataLine(2).Active)
        BindCheckState(CheckBox142, Panel14Alt, _plot.DataLine(3).Active)
        BindCheckState(CheckBox04, Panel5, _plot.DataTick(0).Active)
        BindCheckState(CheckBox35, Panel83, _plot.DataTick(1).Active)
        BindCheckState(CheckBox332, Panel7, _plot.DataTick(2).Active)
        BindCheckState(CheckBox36, Panel65, _plot.DataTick(3).Active)
        BindCheckState(CheckBox25, Panel11Alt, _plot.DataBar(0).Active)
        BindCheckState(CheckBox01, Panel123, _plot.DataBar(1).Active)
        BindCheckState(CheckBox02, Panel10Alt, _plot.DataBar(2).Active)
        BindCheckState(CheckBox03, Panel93, _plot.DataBar(3).Active)
        WireButtonClick(Button10Alt)
        WireButtonClick(Button11Alt)
        WireButtonClick(Button9Alt)
        WireButtonClick(Button8Alt)
        WireButtonClick(Button34)
        WireButtonClick(Button35)
        WireButtonClick(Button322)
        WireButtonClick(Button2Alt)
        WireButtonClick(Button74)
        WireButtonClick(Button5Alt)
        WireButtonClick(Button63)
        WireButtonClick(Button42Alt)
        WireButtonClick(ButtonSlot25)
        WireButtonClick(ButtonSlot24)
        WireButtonClick(ButtonNc2Extra)
        WireButtonClick(ButtonNc1Extra)
        WireButtonClick(Button21Alt)
        WireButtonClick(Button20Alt)
        WireButtonClick(ButtonSlot28)
        WireButtonClick(ButtonSlot27)
        WireButtonClick(ButtonSlot35)
        WireButtonClick(ButtonSlot34)
        WireButtonClick(ButtonSlot40)
        WireButtonClick(ButtonSlot39)
        ' The border, legend entry and order lists are filled here, before the border plot check
        ' boxes below are bound.
        FillBorderHortList(0)
        FillBorderVertList(0)
        FillLegendEntryList(0)
        PopulateOrderList(0)

        ' Border plots
        BindCheckState(CheckBox16, Panel192, _plot.BorderBoxVert.Active)
        ' Eight border flags are bound: box, dot, DTrace and Histo, each in a Vert and a Hort
        ' form, each with its own panel.
        BindCheckState(CheckBox15, Panel18, _plot.BorderBoxHort.Active)
        BindCheckState(CheckBox08, Panel17Alt, _plot.BorderDotVert.Active)
        BindCheckState(CheckBox07, Panel16Alt, _plot.BorderDotHort.Active)
        BindCheckState(CheckBox44, Panel21, _plot.BorderDTraceVert.Active)
        BindCheckState(CheckBox53, Panel202, _plot.BorderDTraceHort.Active)
        BindCheckState(CheckBox23Alt, Panel152, _plot.BorderHistoVert.Active)
        BindCheckState(CheckBox33Alt, Panel142, _plot.BorderHistoHort.Active)

        ' Plot background and interior
        BindCheckState(CheckBox52Alt, Panel54, _plot.PD.ShowBackgroundFrame)
        ' The background frame goes through WireLineGroupsButton, while the three fills, including
        ' Line45Fill, go through WireSplitButtonFill.
        BindCheckState(CheckBox62Alt, Panel70, _plot.PD.ShowBackgroundFill)
        BindCheckState(CheckBox68, Panel642, _plot.PD.ShowInteriorFill)
        WireLineGroupsButton(SplitButton56, _plot.PD.BackgroundFrame)
        WireSplitButtonFill(SplitButton22, _plot.PD.BackgroundFill)
        WireSplitButtonFill(SplitButton12, _plot.PD.InteriorFill)
        WireSplitButtonFill(SplitButton40, _plot.Line45Fill)
        ' The background and interior transparency values are passed to their spin boxes as
        ' stored.
        SetSpinValue(SpinBoxSecond, _plot.PD.BackgroundTransparency)
        SetSpinValue(SpinBoxFirst, _plot.PD.InteriorTransparency)

        ' Data margins, height and width
        SetSpinValue(SpinBoxNC1, _plot.PD.Margin(2))
        ' Margin indexes map to spin boxes as 2 to SpinBoxNC1, 3 to SpinBoxNC2, 0 to SpinBoxNC4
        ' and 1 to SpinBoxNC3, so the box numbers do not follow the index order.
        SetSpinValue(SpinBoxNC2, _plot.PD.Margin(3))
        SetSpinValue(SpinBoxNC4, _plot.PD.Margin(0))
        SetSpinValue(SpinBoxNC3, _plot.PD.Margin(1))
        SetSpinValue(SpinBoxSeventh, _plot.PD.DataHeight)
        SetSpinValue(SpinBoxSixth, _plot.PD.DataWidth)

        ' Sunflower information
        BindCheckState(ShowLegendCheckBoxAlt, ToolbarPanel2, _plot.Sun.Active)
        ' The three bin counts and MaxPetals are passed as stored. The sunflower Line object goes
        ' to SplitButton13 after them.
        SetSpinValue(SpinBoxNc1Extra, _plot.Sun.NumXBins)
        SetSpinValue(SpinBoxNc2Extra, _plot.Sun.NumYBins)
        SetSpinValue(SpinBoxNc4Extra, _plot.Sun.NumZBins)
        SetSpinValue(SpinBoxNc3Extra, _plot.Sun.MaxPetals)
        WireLineGroupsButton(SplitButton13, _plot.Sun.Line)

        ' These five panels are set disabled before the group, reference and vertical label lists
        ' are filled.
        Panel32.Enabled = False
        Panel16.Enabled = False
        Panel17.Enabled = False
        Panel72.Enabled = False
        Panel114.Enabled = False
        FillGroupList(0)
        FillRefList(0)
        FillVLabelList(0)

        ' Setting SelectedIndex to 0 on an empty list raises ArgumentOutOfRangeException, hence
        ' the Count check. If the selection actually changes, SelectedIndexChanged fires, so
        ' OnLegendItemSelected runs here during initialization when the handlers were attached
        ' above.
        If CheckedListBox1.Items.Count > 0 Then
            CheckedListBox1.SelectedIndex = 0
        End If

        WireButtonClick(Button20)
        WireButtonClick(Button1Alt)

        ' Legend
        InitializeLegendOptions()
        ' InitializeLegendOptions runs before any legend flag is bound. CheckBox4Alt is passed
        ' with three companion panels for ShowGroups.
        BindCheckState(CheckBox3Alt, Panel1, _plot.Legend.Label.Active)
        BindCheckState(CheckBox26Alt, Panel25, _plot.Legend.Label2.Active)
        BindCheckState(CheckBox10, _plot.Legend.Active)
        BindCheckState(CheckBoxFirst, PanelSecond, _plot.Legend.ShowFrame)
        BindCheckState(CheckBoxSecond, PanelThird, _plot.Legend.ShowFill)
        BindCheckState(CheckBox4Alt, Panel12Alt, Panel82Alt, LeftPanelAlt, _plot.Legend.ShowGroups)

        ' In this method, entry 1 of each legend label array (GroupLabels, TextLabels,
        ' ValueLabels2, SymbolLabels) is the one bound for NewColumn, ShowVertSpace and
        ' CustomTitle. Entry 0 is read only for symbol sizes, widths and lengths further down.
        BindCheckState(CheckBox1Alt, _plot.Legend.GroupLabels(1).NewColumn)
        BindCheckState(CheckBox45, _plot.Legend.TextLabels(1).NewColumn)
        BindCheckState(CheckBox2Alt, _plot.Legend.ValueLabels2(1).NewColumn)
        BindCheckState(CheckBox34, _plot.Legend.SymbolLabels(1).NewColumn)

        BindCheckState(CheckBox5Alt, Panel3Alt, _plot.Legend.GroupLabels(1).ShowVertSpace)
        BindCheckState(CheckBox6, Panel44, _plot.Legend.TextLabels(1).ShowVertSpace)
        BindCheckState(CheckBox72Alt, Panel55, _plot.Legend.ValueLabels2(1).ShowVertSpace)
        BindCheckState(CheckBox8, Panel63, _plot.Legend.SymbolLabels(1).ShowVertSpace)

        BindCheckState(CheckBox9, Panel9Alt, _plot.Legend.GroupLabels(1).CustomTitle)
        BindCheckState(CheckBox102, Panel103, _plot.Legend.TextLabels(1).CustomTitle)
        BindCheckState(CheckBox11Alt, Panel113, _plot.Legend.ValueLabels2(1).CustomTitle)
        BindCheckState(CheckBox13Alt, Panel125, _plot.Legend.SymbolLabels(1).CustomTitle)

        legendTitlePrompt = StringTable.ReadString(60160)
        ' Both legend title combos, for Label and Label2, share legendTitlePrompt.
        SetComboText(ComboBoxNC5, legendTitlePrompt, _plot.Legend.Label.Text)
        SetComboText(ComboBox24, legendTitlePrompt, _plot.Legend.Label2.Text)
        WireSplitButtonFill(SplitButtonSecond, _plot.Legend.Fill)
        WireLineGroupsButton(SplitButtonFirst, _plot.Legend.Frame)

        ' Eighteen buttons are passed to WireButtonClick here, one call each, with no condition.
        WireButtonClick(ButtonNC3)
        WireButtonClick(Button22Alt)
        WireButtonClick(Button64)
        WireButtonClick(Button110)
        WireButtonClick(Button85)
        WireButtonClick(Button7Alt)
        WireButtonClick(Button2)
        WireButtonClick(Button4)
        WireButtonClick(Button1)
        WireButtonClick(Button32)
        WireButtonClick(Button23)
        WireButtonClick(Button6Alt)
        WireButtonClick(Button5)
        WireButtonClick(Button52Alt)
        WireButtonClick(Button44)
        WireButtonClick(Button83)
        WireButtonClick(Button32Alt)
        WireButtonClick(Button72)

        ' Examples
        SetSpinValue(AxisSpinBox, _plot.Ex.NumGroups)
        ' The four range limits are numbers turned into text with CStr. CStr formats with the
        ' current culture, so a limit of 2.5 shows as 2,5 where the decimal separator is a comma.
        SetSpinValue(SpinBox242, _plot.Ex.NumPointsPerGroup)
        exampleRangePrompt = StringTable.ReadString(60213)
        SetComboText(ComboBox32, exampleRangePrompt, CStr(_plot.Ex.XMin))
        SetComboText(ComboBox28, exampleRangePrompt, CStr(_plot.Ex.XMax))
        SetComboText(ComboBox40, exampleRangePrompt, CStr(_plot.Ex.YMin))
        SetComboText(ComboBox36, exampleRangePrompt, CStr(_plot.Ex.YMax))
        BindCheckState(CheckBox18Alt, _plot.Ex.XIntsOnly)
        BindCheckState(CheckBox20Alt, _plot.Ex.YIntsOnly)

        WireButtonClick(Button46)
        WireButtonClick(Button43)
        WireButtonClick(Button33)
        WireButtonClick(Button62)
        WireButtonClick(Button53)
        WireButtonClick(Button82)
        WireButtonClick(Button73)
        WireButtonClick(Button111)
        WireButtonClick(Button93)

        ' Legend transparency is loaded here, apart from the other legend spin boxes further down.
        SetSpinValue(SpinBoxThird, _plot.Legend.Transparency)

        ' Legend layout choices
        groupColorPrompt = StringTable.ReadString(60260)
        labelColorPrompt = StringTable.ReadString(60469)
        ' widthSourcePrompt is the one prompt built by concatenation: the _statusText field
        ' followed by a StringTable string.
        widthSourcePrompt = _statusText + StringTable.ReadString(60512)
        symbolColorPrompt = StringTable.ReadString(60539)
        symbolSizePrompt = StringTable.ReadString(60687)
        vertSpacingPrompt = StringTable.ReadString(60730)
        symbolDisplayPrompt = StringTable.ReadString(60753)
        showSymbolsPrompt = StringTable.ReadString(60810)
        squareSymbolPrompt = StringTable.ReadString(60919)
        ' labelOrderPrompt starts empty and keeps that value when CurrentSheetOptions is neither
        ' Off nor On, in which case ComboBox7 receives an empty prompt.
        labelOrderPrompt = ""
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettings.GlobalSettingsRecord.Off
                labelOrderPrompt = StringTable.ReadString(60966)
            Case GlobalSettings.GlobalSettingsRecord.On
                labelOrderPrompt = StringTable.ReadString(61061)
        End Select
        entryDirectionPrompt = StringTable.ReadString(61168)
        columnCountPrompt = StringTable.ReadString(61201)
        activeWhenPrompt = StringTable.ReadString(61312)

        ' The legend choices are passed as stored. symbolSizePrompt is shared by the
        ' GLabUseActualSymSize and SLabUseActualSymSize combos.
        SetComboIndex(ComboBox3Alt, symbolDisplayPrompt, _plot.Legend.GLabSymDisplayType)
        SetComboIndex(ComboBox2Alt, symbolSizePrompt, _plot.Legend.GLabUseActualSymSize)
        SetComboIndex(ComboBox42, squareSymbolPrompt, _plot.Legend.SLabDisplayAsSquares)
        SetComboIndex(ComboBox5Alt, symbolSizePrompt, _plot.Legend.SLabUseActualSymSize)
        SetComboIndex(ComboBox7, labelOrderPrompt, _plot.Legend.TextLabels(1).LabelOrder)
        ' The combining text for TextLabels(1) goes through BindTextBox with leading argument 1,
        ' as do the legend title and text boxes below.
        BindTextBox(1, TextBox14, _plot.Legend.TextLabels(1).CombiningText)
        SetComboIndex(ComboBox8, columnCountPrompt, _plot.Legend.NumColumns)
        SetComboIndex(ComboBox14, entryDirectionPrompt, _plot.Legend.EntryDirection)

        ' Fill directions
        SetComboIndex(ComboBox01, StringTable.ReadString(61369), _plot.ConnLine.Option1)
        ' The same key is read again for each of the seven fill-direction combos, so they all get
        ' the same string, and each FillDirection is passed as stored. ComboBox01, for
        ' ConnLine.Option1, uses a key of its own.
        SetComboIndex(ComboBox4Alt, StringTable.ReadString(61444), _plot.ConnFill.FillDirection)
        SetComboIndex(ComboBox82, StringTable.ReadString(61444), _plot.RegFill.FillDirection)
        SetComboIndex(ComboBox23, StringTable.ReadString(61444), _plot.LoessFill.FillDirection)
        SetComboIndex(ComboBox10, StringTable.ReadString(61444), _plot.MedSmoothFill.FillDirection)
        SetComboIndex(ComboBox62, StringTable.ReadString(61444), _plot.PolyFill.FillDirection)
        SetComboIndex(ComboBox12Alt, StringTable.ReadString(61444), _plot.SplineFill.FillDirection)
        SetComboIndex(ComboBox362, StringTable.ReadString(61444), _plot.Line45FillDirection)

        ' Smoother options
        SetSpinValue(SpinBox18, _plot.Spline.Option1 + 1)
        ' Spline.Option1, on the line above, and Loess.Option2 are passed one higher than stored,
        ' so a stored 0 shows as 1 and a stored 4 as 5. Loess.Option1, Option3 and NumCalcs are
        ' passed as stored.
        SetSpinValue(SpinBox09, _plot.Loess.Option1)
        SetSpinValue(SpinBox14, _plot.Loess.Option2 + 1)
        SetSpinValue(SpinBox08, _plot.Loess.Option3)
        SetSpinValue(SpinBox10Extra, _plot.Loess.NumCalcs)
        SetSpinValue(SpinBox422, _plot.Line45FillTransparency)

        ' TLabColorSource and VLabColorSource share labelColorPrompt, while VLabWidthSource gets
        ' its own prompt read inline.
        SetComboIndex(ComboBox13, vertSpacingPrompt, _plot.Legend.VertSpacingType)
        SetComboIndex(ComboBox1, groupColorPrompt, _plot.Legend.GLabColorSource)
        SetComboIndex(ComboBox3, labelColorPrompt, _plot.Legend.TLabColorSource)
        SetComboIndex(ComboBox2, widthSourcePrompt, _plot.Legend.TLabWidthSource)
        SetComboIndex(ComboBox6, showSymbolsPrompt, _plot.Legend.TextLabels(1).ShowSymbols)
        SetComboIndex(ComboBox5, labelColorPrompt, _plot.Legend.VLabColorSource)
        SetComboIndex(ComboBox22, StringTable.ReadString(61481), _plot.Legend.VLabWidthSource)
        SetComboIndex(ComboBox1Alt, symbolColorPrompt, _plot.Legend.SLabColorSource)
        SetComboIndex(ModeComboBoxAlt, activeWhenPrompt, _plot.Legend.ActiveOnlyIfMultiGroups)

        ' Panel6 follows TLabWidthSource: 0 disables it and any other value, such as 1 or 2,
        ' enables it. Panel92 follows VLabWidthSource the same way. Both run after the
        ' width-source combos are set and before the width and length spin boxes are loaded.
        If _plot.Legend.TLabWidthSource = 0 Then
            Panel6.Enabled = False
        Else
            Panel6.Enabled = True
        End If
        If _plot.Legend.VLabWidthSource = 0 Then
            Panel92.Enabled = False
        Else
            Panel92.Enabled = True
        End If

        ' VerticalSpace is taken from entry 1 of each of the four legend label arrays.
        SetSpinValue(SpinBox1Alt, _plot.Legend.GroupLabels(1).VerticalSpace)
        SetSpinValue(SpinBox23, _plot.Legend.TextLabels(1).VerticalSpace)
        SetSpinValue(SpinBox34, _plot.Legend.ValueLabels2(1).VerticalSpace)
        SetSpinValue(SpinBox43, _plot.Legend.SymbolLabels(1).VerticalSpace)

        ' Symbol sizes come from both entries, 0 and 1, of GroupLabels and SymbolLabels.
        ' TextLabels and ValueLabels2 then supply widths and lengths for both entries.
        SetSpinValue(SpinBox1, _plot.Legend.GroupLabels(0).SymbolSize)
        SetSpinValue(MarginSpinBox, _plot.Legend.GroupLabels(1).SymbolSize)
        SetSpinValue(SpinBox12, _plot.Legend.SymbolLabels(0).SymbolSize)
        SetSpinValue(SpinBox11, _plot.Legend.SymbolLabels(1).SymbolSize)

        SetSpinValue(SpinBox5, _plot.Legend.TextLabels(0).Width)
        SetSpinValue(SpinBox2, _plot.Legend.TextLabels(1).Width)
        SetSpinValue(SpinBox4, _plot.Legend.TextLabels(0).Length)
        SetSpinValue(SpinBox3, _plot.Legend.TextLabels(1).Length)
        SetSpinValue(SpinBox32, _plot.Legend.ValueLabels2(0).Width)
        SetSpinValue(SpinBox42, _plot.Legend.ValueLabels2(0).Length)
        SetSpinValue(SpinBox2Alt, _plot.Legend.ValueLabels2(1).Width)
        SetSpinValue(SpinBox15, _plot.Legend.ValueLabels2(1).Length)

        BindTextBox(1, TextBox15, _plot.Legend.GroupLabels(1).Title.Text)
        BindTextBox(1, TextBox22, _plot.Legend.TextLabels(1).Title.Text)
        BindTextBox(1, TextBox32, _plot.Legend.ValueLabels2(1).Title.Text)
        BindTextBox(1, TextBox1, _plot.Legend.SymbolLabels(1).Title.Text)

        ' GroupLabels, ValueLabels2 and SymbolLabels entry text go to text boxes, but TextLabels
        ' text goes to ComboBox4 with a prompt chosen by CurrentSheetOptions.
        BindTextBox(1, TextBox10, _plot.Legend.GroupLabels(1).TxT.Text)
        ' entryTextPrompt stays empty when CurrentSheetOptions is neither On nor Off. Its Case
        ' order is the reverse of the labelOrderPrompt choice above, which changes nothing, since
        ' at most one case can match.
        entryTextPrompt = ""
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettings.GlobalSettingsRecord.On
                entryTextPrompt = StringTable.ReadString(61540)
            Case GlobalSettings.GlobalSettingsRecord.Off
                entryTextPrompt = StringTable.ReadString(61786)
        End Select
        SetComboText(ComboBox4, entryTextPrompt, _plot.Legend.TextLabels(1).TxT.Text)
        BindTextBox(1, TextBox12, _plot.Legend.ValueLabels2(1).TxT.Text)
        BindTextBox(1, TextBox2, _plot.Legend.SymbolLabels(1).TxT.Text)

        ' Custom legend entries
        BindCheckState(CheckBox26, Panel10, _plot.Legend.GroupLabels(1).CustomFont)
        ' GroupLabels alone has CustomLabel and TextLabels alone has ShowByGroups. GroupLabels and
        ' SymbolLabels have CustomSize, while TextLabels and ValueLabels2 have CustomWidth and
        ' CustomLength.
        BindCheckState(CheckBox15Alt, Panel11, _plot.Legend.GroupLabels(1).CustomLabel)
        BindCheckState(CheckBox32, Panel9, _plot.Legend.GroupLabels(1).CustomLayout)
        BindCheckState(CheckBox14Alt, Panel43, _plot.Legend.GroupLabels(1).CustomSize)

        BindCheckState(CheckBox7, Panel74, _plot.Legend.TextLabels(1).ShowByGroups)
        BindCheckState(CheckBox52, Panel15, _plot.Legend.TextLabels(1).CustomFont)
        BindCheckState(CheckBox42, Panel14, _plot.Legend.TextLabels(1).CustomLayout)
        BindCheckState(CheckBox72, Panel13, _plot.Legend.TextLabels(1).CustomWidth)
        BindCheckState(CheckBox62, Panel122, _plot.Legend.TextLabels(1).CustomLength)

        BindCheckState(CheckBox410, Panel73, _plot.Legend.ValueLabels2(1).CustomFont)
        BindCheckState(CheckBox37, Panel6Alt, _plot.Legend.ValueLabels2(1).CustomLayout)
        BindCheckState(CheckBox22Alt, Panel56, _plot.Legend.ValueLabels2(1).CustomWidth)
        BindCheckState(CheckBox12Alt, Panel4, _plot.Legend.ValueLabels2(1).CustomLength)

        BindCheckState(CheckBox63, Panel13Alt, _plot.Legend.SymbolLabels(1).CustomFont)
        BindCheckState(CheckBox55, Panel122Alt, _plot.Legend.SymbolLabels(1).CustomLayout)
        BindCheckState(CheckBox54, Panel64, _plot.Legend.SymbolLabels(1).CustomSize)

        ' Legend margins and spacing
        SetSpinValue(SpinBox10, _plot.Legend.MarginInside(0))
        ' MarginInside indexes 0 to 3 go to SpinBox10 down to SpinBox7. The three gap values for
        ' columns, symbol-to-text and row sections follow.
        SetSpinValue(SpinBox9, _plot.Legend.MarginInside(1))
        SetSpinValue(SpinBox8, _plot.Legend.MarginInside(2))
        SetSpinValue(SpinBox7, _plot.Legend.MarginInside(3))
        SetSpinValue(SpinBox6, _plot.Legend.MarginInsideBetweenColumns)
        SetSpinValue(SpinBox13, _plot.Legend.MarginInsideBetweenSymText)
        SetSpinValue(SpinBox5Alt, _plot.Legend.MarginBetweenRowSections)

        ' The outer Margin indexes 0 to 3 load in order, followed by the spacing and shift values.
        SetSpinValue(ScaleSpinBox, _plot.Legend.Margin(0))
        SetSpinValue(SpinBox3Alt, _plot.Legend.Margin(1))
        SetSpinValue(SpinBox44, _plot.Legend.Margin(2))
        SetSpinValue(SpinBox53, _plot.Legend.Margin(3))

        SetSpinValue(SpinBox52, _plot.Legend.SpacingAfter)
        SetSpinValue(SpinBox24, _plot.Legend.SpacingBefore)
        SetSpinValue(SpinBoxFifth, _plot.Legend.ShiftV)
        SetSpinValue(SpinBoxFourth, _plot.Legend.ShiftH)

        ' PopulateLineList and SyncLegendSymbols run once the legend values have been passed,
        ' before the difference and limit line options.
        PopulateLineList()
        SyncLegendSymbols()

        WireButtonClick(Button13Alt)
        WireButtonClick(Button12Alt)
        WireButtonClick(Button14Alt)
        WireButtonClick(Button15Alt)
        WireButtonClick(Button182)
        WireButtonClick(Button19Alt)
        WireButtonClick(Button162)
        WireButtonClick(Button17Alt)

        ' Difference and limit lines
        BindCheckState(DiffLineCheckBox, Button84, _plot.DiffLine.Active)
        ' Each difference, limit and confidence-limit flag is paired with a button, and each of
        ' those buttons is wired in the long WireButtonClick block below.
        BindCheckState(LowerLineCheckBox, Button90, _plot.LowerLine.Active)
        BindCheckState(UpperLineCheckBox, Button862, _plot.UpperLine.Active)
        BindCheckState(DiffCILineCheckBox, Button92, _plot.DiffCILine.Active)
        BindCheckState(LowerCILineCheckBox, Button88, _plot.LowerCILine.Active)
        BindCheckState(UpperCILineCheckBox, Button822, _plot.UpperCILine.Active)
        BindCheckState(LimitsFillCheckBox, LimitsFillButton, _plot.LimitsFill.Active)
        BindCheckState(DiffCIFillCheckBox, Button96, _plot.DiffCIFill.Active)
        BindCheckState(LowerCIFillCheckBox, Button94, _plot.LowerCIFill.Active)
        BindCheckState(CheckBox100, Button98, _plot.UpperCIFill.Active)

        ' Confidence limits
        SetSpinValue(SpinBox02, _plot.CLInd.NumCalcs)
        ' Alpha values for four interval options are loaded here. SpinBox01, SpinBox04, SpinBox03
        ' and SpinBox05 are passed again below, together with their Active flags.
        SetSpinValue(SpinBox01, _plot.CLInd.Alpha)
        SetSpinValue(SpinBox04, _plot.ConBand.Alpha)
        SetSpinValue(SpinBox03, _plot.CLMean.Alpha)
        SetSpinValue(SpinBox05, _plot.ProbEllipse.Alpha)

        ' Regression lines
        BindCheckState(CheckBox04Extra, Button04, _plot.RobRegM.Active)
        ' Each regression flag comes with one button, except RegFill, which comes with Panel06.
        BindCheckState(CheckBox05Extra, Button03, _plot.RobRegQ.Active)
        BindCheckState(ShowLegendCheckBox2, RunButtonAlt, _plot.LinRegXY.Active)
        BindCheckState(ShowGridCheckBoxAlt, BrowseButtonAlt, _plot.OrthReg.Active)
        BindCheckState(ShowGridCheckBox2, Button12, _plot.RegLine.Active)
        BindCheckState(CheckBox07Extra, Panel06, _plot.RegFill.Active)
        BindCheckState(CheckBox5, Button11, _plot.ResidLine.Active)

        ' Each of these four calls passes two check boxes, two buttons, the Alpha spin box loaded
        ' above and two flags: the option's Active and its matching Fill's Active, as with CLInd
        ' and CLIndFill.
        BindCheckState(CheckBox4, CheckBox03Extra, Button10, Button01, SpinBox01, _plot.CLInd.Active, _plot.CLIndFill.Active)
        BindCheckState(EnableCheckBoxAlt, CheckBox01Extra, CancelButtonAlt, CloseButtonAlt, SpinBox04, _plot.ConBand.Active, _plot.ConBandFill.Active)
        BindCheckState(CheckBox33, CheckBox02Extra, Button9, Button02, SpinBox03, _plot.CLMean.Active, _plot.CLMeanFill.Active)
        BindCheckState(ShowAxesCheckBoxAlt, LogScaleCheckBoxAlt, StopButtonAlt, ApplyButtonAlt, SpinBox05, _plot.ProbEllipse.Active, _plot.ProbEllipseFill.Active)

        ' Smoothers
        BindCheckState(CheckBox22, CheckBox11Extra, Button8, Panel10Extra, Panel03, _plot.Poly.Active, _plot.PolyFill.Active)
        ' The smoother calls have the same shape as the interval calls above, except that one
        ' button and two panels take the place of two buttons and a spin box. Each passes the
        ' smoother's Active flag and its Fill's Active flag.
        BindCheckState(CheckBox1, CheckBox10Extra, Button7, Panel09, Panel02, _plot.Loess.Active, _plot.LoessFill.Active)
        BindCheckState(ShowTrendCheckBox, CheckBox08Extra, Button6, Panel07, Panel05, _plot.MedSmooth.Active, _plot.MedSmoothFill.Active)
        BindCheckState(ShowValuesCheckBox, CheckBox09Extra, Button52, Panel08, Panel04, _plot.Spline.Active, _plot.SplineFill.Active)
        BindCheckState(ShowLabelsCheckBox, CheckBox12Extra, Button42, Panel11Extra, Panel20, _plot.ConnLine.Active, _plot.ConnFill.Active)

        ' Mean lines
        BindCheckState(CheckBox10Alt, Panel124, _plot.MeanLineVert.Active)
        BindCheckState(CheckBox09, Panel112, _plot.MeanLineHort.Active)
        ' Poly.Option1 is loaded beside the mean lines, not with the other smoother options.
        SetSpinValue(SpinBox06, _plot.Poly.Option1)

        ' Thirty-seven buttons are wired here, including every button passed to the difference,
        ' limit, regression, interval and smoother calls above.
        WireButtonClick(Button84)
        WireButtonClick(Button90)
        WireButtonClick(Button862)
        WireButtonClick(Button92)
        WireButtonClick(Button88)
        WireButtonClick(Button822)
        WireButtonClick(LimitsFillButton)
        WireButtonClick(Button96)
        WireButtonClick(Button94)
        WireButtonClick(Button98)
        WireButtonClick(Button12)
        WireButtonClick(RunButtonAlt)
        WireButtonClick(Button04)
        WireButtonClick(Button03)
        WireButtonClick(BrowseButtonAlt)
        WireButtonClick(CancelButtonAlt)
        WireButtonClick(StopButtonAlt)
        WireButtonClick(Button11)
        WireButtonClick(Button8)
        WireButtonClick(Button10)
        WireButtonClick(Button9)
        WireButtonClick(Button7)
        WireButtonClick(Button6)
        WireButtonClick(Button52)
        WireButtonClick(Button42)
        WireButtonClick(Button3)
        WireButtonClick(Button22)
        WireButtonClick(Button01)
        WireButtonClick(Button02)
        WireButtonClick(CloseButtonAlt)
        WireButtonClick(ApplyButtonAlt)
        WireButtonClick(Button05)
        WireButtonClick(Button09)
        WireButtonClick(Button08)
        WireButtonClick(Button07)
        WireButtonClick(Button06)
        WireButtonClick(Button10Extra)

        ' These four text boxes receive an empty string rather than a _plot value. FillLineList(0)
        ' then runs, and Line(1).Line goes to its split button.
        BindTextBox(0, TextBox4, "")
        BindTextBox(0, TextBox23, "")
        BindTextBox(0, TextBox3, "")
        BindTextBox(0, TextBox13, "")
        FillLineList(0)
        WireLineGroupsButton(SplitButton12Alt, _plot.Line(1).Line)

        ' Grid lines
        BindCheckState(CheckBox21, PanelSlot17, _plot.Axis(0).GridMajor.Active)
        ' Grid flags cover major and minor grids for axes 0 and 3 and entries 0 and 1 of GridLine1
        ' and GridLine2. Each flag's Line object goes to its own split button in the block that
        ' follows.
        BindCheckState(CheckBox23, PanelSlot16, _plot.Axis(0).GridMinor.Active)
        BindCheckState(CheckBox222, PanelSlot29, _plot.GridLine1(1).Active)
        BindCheckState(CheckBox20, PanelSlot28, _plot.GridLine2(1).Active)
        BindCheckState(CheckBox17, PanelSlot25, _plot.Axis(3).GridMajor.Active)
        BindCheckState(CheckBox18, PanelSlot24, _plot.Axis(3).GridMinor.Active)
        BindCheckState(CheckBox19, PanelSlot27, _plot.GridLine1(0).Active)
        BindCheckState(CheckBox24, PanelSlot30, _plot.GridLine2(0).Active)
        WireLineGroupsButton(SplitButton6, _plot.Axis(0).GridMajor.Line)
        WireLineGroupsButton(SplitButton5, _plot.Axis(0).GridMinor.Line)
        WireLineGroupsButton(SplitButton4, _plot.GridLine1(1).Line)
        WireLineGroupsButton(SplitButton3, _plot.GridLine2(1).Line)
        WireLineGroupsButton(SplitButton10, _plot.Axis(3).GridMajor.Line)
        WireLineGroupsButton(SplitButton9, _plot.Axis(3).GridMinor.Line)
        WireLineGroupsButton(SplitButton8, _plot.GridLine1(0).Line)
        WireLineGroupsButton(SplitButton7, _plot.GridLine2(0).Line)

        ' Option panel collapse state
        ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, Button86, PanelCurved84, Panel88, SplitContainer72)
        ' TogglePanelCollapse receives True only when PlotWidth is 1. The image is Expand only for
        ' PlotWidth 0 and Collapse for any other value. So 0 passes False with Expand, 1 passes
        ' True with Collapse, and any other value passes False with Collapse.
        Select Case GlobalSettings.PlotWidth
            Case 0
                Button86.Image = ImageFactory.ResizeImage(ImageResources.Panel_Expand_Dark, 1.0, True)
            Case Else
                Button86.Image = ImageFactory.ResizeImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
        End Select

        ' Both axis scale updates and UpdateControlStates run last, after every value in this
        ' method has been passed to its control.
        UpdateAxisScales(0)
        UpdateAxisScales(1)
        UpdateControlStates()

    End Sub
End Class
End Namespace
