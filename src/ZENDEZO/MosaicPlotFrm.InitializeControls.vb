' Copies the settings held on MosaicPlot onto this form's controls in one pass, section by
' section: plot-type radios, bar options, titles, the legend and its group, value and symbol
' lists, the four axes, grid lines, plot area, extra lines, symbols, comments, and the
' panel-collapse state. Nearly every step pairs one control with one MosaicPlot field through a
' small set of helpers (BindCheckBox, BindComboBoxText, BindComboBoxIndex, BindSpinBoxInt,
' InitLineGroupButton, BindSplitButtonFill). Many BindCheckBox calls also name a second panel or
' button next to the check box. Each checked list is loaded with an index of 0, and the shared
' _eventsEnabled flag decides whether event handlers are attached. The method ends with
' ApplyAxisScale and UpdateControlStates, after every value is in place.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form


#Region "UserControls"

    ''' <summary>
    ''' Runs as one fixed sequence with no parameters and no return value. Controls that a later
    ''' step reads, such as VariableComboBox, Panel9 and the list panels, are enabled or disabled in
    ''' the same block that sets their values. Those later steps therefore depend on the order of
    ''' the blocks.
    ''' </summary>
    Private Sub InitializeControls()

        '-- Put form values on controls.
        If Not _eventsEnabled Then
            AddHandler ScaleRadio.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler OrientationRadio.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler DodgedRadio.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler StackedRadio.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler DotRadio.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler LineRadio.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler BarRadio.CheckedChanged, AddressOf PlotOptionChanged
        End If

        ' Bar checks ScaleRadio and Dot checks OrientationRadio. Any other BarOrDot value leaves
        ' both radios as they were, because there is no Case Else.
        Select Case MosaicPlot.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                ScaleRadio.Checked = True
            Case Enums._BarOrDot.Dot
                OrientationRadio.Checked = True
        End Select

        ' Runs after the first radio pair is set and before any of the binding work below.
        ShowLoadingPanel()

        ' Several of these strings are read once and then shared by more than one combo box.
        ' titleText fills four title combos, legendLabelText fills two and crossesText fills four.
        ' minText and maxText are reassigned later with different string IDs.
        Dim legendLabelText, titleText, scaleText, logBaseText, logFormatText, widthSourceText, symSizeText, vertSpacingText, squaresText, entryDirectionText, numColumnsText, maxText, minText, crossesText, gridText As String

        Call BindCheckBox(LegendCheckBox, SaveButton2, MosaicPlot.BarS.ShowFill)
        Call BindCheckBox(ColorCheckBox, CloseButton2, MosaicPlot.BarS.ShowBorder)
        Call BindCheckBox(LabelCheckBox2, ResetButton, MosaicPlot.BarS.ShowSymbol)
        Call BindCheckBox(GridCheckBox, PlotButton, MosaicPlot.BarS.ShowLine)

        ' Stack values 0, 1 and 2 map to DotRadio, LineRadio and BarRadio. Any other value checks
        ' none of the three.
        Select Case MosaicPlot.BarS.Stack
            Case 0
                DotRadio.Checked = True
            Case 1
                LineRadio.Checked = True
            Case 2
                BarRadio.Checked = True
        End Select
        ' PlotPanel is disabled only when Stack equals 2. For example, Stack 1 leaves it enabled,
        ' and so does an unmatched value such as 5.
        PlotPanel.Enabled = Not (MosaicPlot.BarS.Stack = 2)

        Call BindButton(SaveButton2)
        Call BindButton(CloseButton2)
        Call BindButton(ResetButton)
        Call BindButton(PlotButton)

        Call BindCheckBox(ShowLabelsCheckBox, MainPanel, MosaicPlot.BarS.ShowConnectBetweenMeans)
        Call BindButton(ResetButton2)
        ' The connect-between-means line style goes to SplitButton, and ShowLabelsCheckBox is
        ' paired with MainPanel just above.
        Call InitLineGroupButton(SplitButton, MosaicPlot.BarS.ConnectBetweenMeans.Line)

        Call BindCheckBox(AxisCheckBox, HelpButton2, MosaicPlot.BarS.ShowConnectWithinMeans)
        Call BindButton(HelpButton2)

        Select Case MosaicPlot.CustomExtendLine
            Case Enums._YesNo.No
                DodgedRadio.Checked = True
                VariableComboBox.Enabled = False
            Case Enums._YesNo.Yes
                StackedRadio.Checked = True
                VariableComboBox.Enabled = True
        End Select

        Call BindCheckBox(OptionCheckBox, ColourSplitButton, MosaicPlot.BarExtendLine.Active)
        ' The combo items come from string 79721, and the selected text comes from
        ' BarExtendLine.Txt.
        Call BindComboBoxText(VariableComboBox, StringTable.ReadString(79721), MosaicPlot.BarExtendLine.Txt)
        Call InitLineGroupButton(ColourSplitButton, MosaicPlot.BarExtendLine.Line)

        Call BindCheckBox(GridCheckBox2, FooterPanel2, MosaicPlot.DataLabel.Active)
        Call BindButton(PrintButton)
        Call BindButton(ExportButton)
        Call BindButton(RunButton)
        ' DataLabelPosition is bound as an index into the list built from string 247399.
        Call BindComboBoxIndex(GroupComboBox, StringTable.ReadString(247399), MosaicPlot.DataLabelPosition)

        ' The same _eventsEnabled guard as at the top applies here. These handlers are attached
        ' just before the Orientation radios are set, so those assignments can also reach
        ' PlotOptionChanged.
        If Not _eventsEnabled Then
            AddHandler LinearRadioButton.CheckedChanged, AddressOf PlotOptionChanged
            AddHandler LogRadioButton.CheckedChanged, AddressOf PlotOptionChanged
        End If

        ' Orientation 1 checks LinearRadioButton and 0 checks LogRadioButton. Any other value
        ' checks neither.
        Select Case MosaicPlot.PD.Orientation
            Case 1
                LinearRadioButton.Checked = True
            Case 0
                LogRadioButton.Checked = True
        End Select

        Call BindSpinBoxInt(RowSpinBox, MosaicPlot.Gap1)
        Call BindSpinBoxInt(ColumnSpinBox, MosaicPlot.Gap2)
        Call BindSpinBoxInt(HeightSpin, MosaicPlot.Gap3)
        Call BindSpinBoxInt(WidthSpin, MosaicPlot.Gap4)

        ' Called on the plot object itself partway through setup, after the gap spin boxes are
        ' bound and before the title section.
        Call MosaicPlot.RefreshScreenBackground()

        ' Title slots 1 and 3 of both Title1 and Title2 take their combo items from string 79924.
        ' Slots 0 and 2 take them from _legendTitleText for Title1 and _commentText for Title2.
        titleText = StringTable.ReadString(79924)

        ' Each title block follows the same four-step pattern: the Active flag with its panel, the
        ' text combo, then two buttons. The blocks cover indices 2, 3, 0 and 1 of Title1 and
        ' Title2, eight blocks in all.
        Call BindCheckBox(NcCheckBoxSixth, Panel74, MosaicPlot.Labs.Title1(2).Active)
        Call BindComboBoxText(ComboBox09, _legendTitleText, MosaicPlot.Labs.Title1(2).Text)
        Call BindButton(NcButtonSixth)
        Call BindButton(Button36)

        Call BindCheckBox(CheckBox04, Panel6, MosaicPlot.Labs.Title2(2).Active)
        Call BindComboBoxText(ComboBox06, _commentText, MosaicPlot.Labs.Title2(2).Text)
        Call BindButton(Button02)
        Call BindButton(Button38)

        Call BindCheckBox(CheckBox08, Panel55, MosaicPlot.Labs.Title1(3).Active)
        Call BindComboBoxText(ComboBox05, titleText, MosaicPlot.Labs.Title1(3).Text)
        Call BindButton(Button10)
        Call BindButton(Button37)

        Call BindCheckBox(CheckBox07, Panel45, MosaicPlot.Labs.Title2(3).Active)
        Call BindComboBoxText(ComboBox03, titleText, MosaicPlot.Labs.Title2(3).Text)
        Call BindButton(Button01)
        Call BindButton(Button35)

        Call BindCheckBox(CheckBox32, Panel3, MosaicPlot.Labs.Title1(0).Active)
        Call BindComboBoxText(ComboBox32, _legendTitleText, MosaicPlot.Labs.Title1(0).Text)
        Call BindButton(Button73)
        Call BindButton(Button62)

        Call BindCheckBox(CheckBox4, Panel2, MosaicPlot.Labs.Title2(0).Active)
        Call BindComboBoxText(ComboBox23, _commentText, MosaicPlot.Labs.Title2(0).Text)
        Call BindButton(Button5)
        Call BindButton(Button44)

        Call BindCheckBox(CheckBox1, Panel93, MosaicPlot.Labs.Title1(1).Active)
        Call BindComboBoxText(ComboBox12, titleText, MosaicPlot.Labs.Title1(1).Text)
        Call BindButton(Button310)
        Call BindButton(Button27)

        Call BindCheckBox(CheckBox2, Panel82, MosaicPlot.Labs.Title2(1).Active)
        Call BindComboBoxText(ComboBox54, titleText, MosaicPlot.Labs.Title2(1).Text)
        Call BindButton(Button1)
        Call BindButton(Button53)

        Call BindCheckBox(NcCheckBoxFifth, MosaicPlot.Legend.Active)
        Call SetupLegendRadioButtons()

        Call BindSpinBoxInt(SpinBox1, MosaicPlot.Legend.Margin(0))
        Call BindSpinBoxInt(SpinBox6, MosaicPlot.Legend.Margin(1))
        Call BindSpinBoxInt(SpinBox16, MosaicPlot.Legend.Margin(2))
        Call BindSpinBoxInt(SpinBox25, MosaicPlot.Legend.Margin(3))

        Call BindSpinBoxInt(SpinBox4, MosaicPlot.Legend.ShiftV)
        Call BindSpinBoxInt(SpinBox32, MosaicPlot.Legend.ShiftH)

        Call BindCheckBox(CheckBox5, Panel42, MosaicPlot.Legend.Label.Active)
        Call BindCheckBox(CheckBox43, Panel53, MosaicPlot.Legend.Label2.Active)

        legendLabelText = StringTable.ReadString(60160)
        ' The same legendLabelText list feeds both legend label combos.
        Call BindComboBoxText(NcComboBoxFifth, legendLabelText, MosaicPlot.Legend.Label.Text)
        Call BindComboBoxText(ComboBox8, legendLabelText, MosaicPlot.Legend.Label2.Text)

        Call BindButton(NcButtonFifth)
        Call BindButton(Button23)
        Call BindButton(Button39)
        Call BindButton(Button16)

        ' SplitButton1 is the companion control of the frame check box, and the next line loads
        ' the frame line style into it.
        Call BindCheckBox(CheckBox14, SplitButton1, MosaicPlot.Legend.ShowFrame)
        Call InitLineGroupButton(SplitButton1, MosaicPlot.Legend.Frame)

        Call BindCheckBox(CheckBox22, Panel63, MosaicPlot.Legend.ShowFill)
        Call BindSplitButtonFill(SplitButton22, MosaicPlot.Legend.Fill)

        Call BindSpinBoxInt(SpinBox23, MosaicPlot.Legend.Transparency)

        ' Both strings are read before either combo is bound. NumColumns and EntryDirection are
        ' stored as list indices rather than as text.
        entryDirectionText = StringTable.ReadString(61168)
        numColumnsText = StringTable.ReadString(61201)
        Call BindComboBoxIndex(ComboBox6, numColumnsText, MosaicPlot.Legend.NumColumns)
        Call BindComboBoxIndex(ComboBox7, entryDirectionText, MosaicPlot.Legend.EntryDirection)

        Call BindSpinBoxInt(SpinBox7, MosaicPlot.Legend.MarginInside(0))
        Call BindSpinBoxInt(SpinBox63, MosaicPlot.Legend.MarginInside(1))
        Call BindSpinBoxInt(SpinBox53, MosaicPlot.Legend.MarginInside(2))
        Call BindSpinBoxInt(SpinBox44, MosaicPlot.Legend.MarginInside(3))

        Call BindSpinBoxInt(SpinBox34, MosaicPlot.Legend.MarginInsideBetweenColumns)

        Call BindSpinBoxInt(SpinBox9, MosaicPlot.Legend.MarginInsideBetweenSymText)

        Call BindSpinBoxInt(SpinBox11, MosaicPlot.Legend.MarginBetweenRowSections)
        Call BindSpinBoxInt(SpinBox42, MosaicPlot.Legend.SpacingAfter)
        Call BindSpinBoxInt(SpinBox52, MosaicPlot.Legend.SpacingBefore)

        vertSpacingText = StringTable.ReadString(60730)
        Call BindComboBoxIndex(ComboBox1, vertSpacingText, MosaicPlot.Legend.VertSpacingType)

        Call BindButton(ApplyButton)
        Call BindButton(CloseButton)

        ' The legend entry list is filled with index 0 before the group, value and symbol lists
        ' below are loaded.
        Call FillLegendEntries(0)

        ' ShowGroups controls two panels at once, Panel35 and Panel62.
        Call BindCheckBox(CheckBox23, Panel35, Panel62, MosaicPlot.Legend.ShowGroups)

        Call BindComboBoxIndex(EleventhComboBox, StringTable.ReadString(61312), MosaicPlot.Legend.ActiveOnlyIfMultiGroups)

        Call BindButton(Button472)
        Call BindButton(Button522)

        Call PopulateComboBoxes()

        symSizeText = StringTable.ReadString(60687)
        Call BindComboBoxIndex(ComboBox2, symSizeText, MosaicPlot.Legend.GLabUseActualSymSize)

        ' Group-list handlers are attached before LoadGroupItems runs, so loading items can raise
        ' SelectedIndexChanged and ItemCheck. OnListItemCheck is shared by all five checked lists
        ' in this form.
        If Not _eventsEnabled Then
            AddHandler CheckedListBox2.SelectedIndexChanged, AddressOf OnGroupLegendItemChecked
            AddHandler CheckedListBox2.ItemCheck, AddressOf OnListItemCheck
        End If

        ' Panel4 is disabled here, before the group items are loaded, and it stays disabled for
        ' the rest of this method.
        Panel4.Enabled = False

        Call LoadGroupItems(0)

        Call BindButton(UndoButton)
        Call BindButton(BrowseButton)

        Call BindCheckBox(CheckBox53, TextBox46, MosaicPlot.Legend.GroupLabels(1).CustomLabel)
        Call BindCheckBox(CheckBox54, Button17, MosaicPlot.Legend.GroupLabels(1).CustomFont)
        Call BindCheckBox(CheckBox55, Button48, MosaicPlot.Legend.GroupLabels(1).CustomLayout)
        Call BindCheckBox(CheckBox12, Panel24, MosaicPlot.Legend.GroupLabels(1).CustomSize)
        Call BindCheckBox(CheckBox3, MosaicPlot.Legend.GroupLabels(1).NewColumn)
        Call BindCheckBox(CheckBox6, SpinBox10, MosaicPlot.Legend.GroupLabels(1).ShowVertSpace)
        Call BindCheckBox(CheckBox13, Panel7, MosaicPlot.Legend.GroupLabels(1).CustomTitle)

        ' The first argument is 1 for the label and title text boxes of the group, value and
        ' symbol lists. It is 0 for the extra-line, symbol and comment text boxes further down.
        Call SetTextBoxValue(1, TextBox46, MosaicPlot.Legend.GroupLabels(1).TxT.Text)
        Call BindButton(Button17)
        Call BindButton(Button48)
        Call BindSpinBoxInt(SpinBox13, MosaicPlot.Legend.GroupLabels(0).SymbolSize)
        Call BindSpinBoxInt(SpinBox35, MosaicPlot.Legend.GroupLabels(1).SymbolSize)
        Call BindSpinBoxInt(SpinBox10, MosaicPlot.Legend.GroupLabels(1).VerticalSpace)
        Call SetTextBoxValue(1, TextBox1, MosaicPlot.Legend.GroupLabels(1).Title.Text)

        Call BindButton(Button2)
        Call BindButton(Button14)
        Call BindButton(Button25)
        Call BindButton(Button12)

        Call BindComboBoxIndex(ComboBox24, StringTable.ReadString(60469), MosaicPlot.Legend.VLabColorSource)

        widthSourceText = StringTable.ReadString(89606)
        Call BindComboBoxIndex(ComboBox4, widthSourceText, MosaicPlot.Legend.VLabWidthSource)
        ' Panel9 is enabled for any VLabWidthSource other than 0. For example, 0 disables it and 2
        ' enables it.
        If MosaicPlot.Legend.VLabWidthSource = 0 Then
            Panel9.Enabled = False
        Else
            Panel9.Enabled = True
        End If

        Call BindSpinBoxInt(SpinBox22, MosaicPlot.Legend.ValueLabels2(0).Width)
        Call BindSpinBoxInt(SpinBox3, MosaicPlot.Legend.ValueLabels2(0).Length)

        ' Unlike the group list, this list's panel (ControlsPanel) is disabled after its items
        ' load, not before.
        If Not _eventsEnabled Then
            AddHandler CheckedListBox1.SelectedIndexChanged, AddressOf OnVerticalLabelChecked
            AddHandler CheckedListBox1.ItemCheck, AddressOf OnListItemCheck
        End If

        Call LoadLegendItems(0)

        ControlsPanel.Enabled = False

        ' The per-item controls for value labels are filled from ValueLabels2(1). Each Custom or
        ' ShowVertSpace flag is paired with the control it governs, for example CustomWidth with
        ' GapSpinBox.
        Call SetTextBoxValue(1, MinValueTextBox, MosaicPlot.Legend.ValueLabels2(1).TxT.Text)
        Call BindCheckBox(FillCheckBox, LoadButton, MosaicPlot.Legend.ValueLabels2(1).CustomFont)
        Call BindCheckBox(BorderCheckBox, SaveButton, MosaicPlot.Legend.ValueLabels2(1).CustomLayout)
        Call BindCheckBox(ShadeCheckBox, GapSpinBox, MosaicPlot.Legend.ValueLabels2(1).CustomWidth)
        Call BindCheckBox(NormalizeCheckBox, HeightSpinBox, MosaicPlot.Legend.ValueLabels2(1).CustomLength)
        Call BindCheckBox(LabelCheckBox, MosaicPlot.Legend.ValueLabels2(1).NewColumn)
        Call BindCheckBox(OutlineCheckBox, WidthSpinBox, MosaicPlot.Legend.ValueLabels2(1).ShowVertSpace)
        Call BindCheckBox(SmoothCheckBox, ToolbarPanel, MosaicPlot.Legend.ValueLabels2(1).CustomTitle)
        Call BindButton(LoadButton)
        Call BindButton(SaveButton)
        Call BindSpinBoxInt(GapSpinBox, MosaicPlot.Legend.ValueLabels2(1).Width)
        Call BindSpinBoxInt(HeightSpinBox, MosaicPlot.Legend.ValueLabels2(1).Length)
        Call BindSpinBoxInt(WidthSpinBox, MosaicPlot.Legend.ValueLabels2(1).VerticalSpace)
        Call SetTextBoxValue(1, TitleTextBox, MosaicPlot.Legend.ValueLabels2(1).Title.Text)

        Call BindButton(DefaultsButton)
        Call BindButton(RefreshButton)
        Call BindButton(Button42)
        Call BindButton(Button3)

        Call BindComboBoxIndex(ComboBox5, symSizeText, MosaicPlot.Legend.SLabUseActualSymSize)

        Call BindSpinBoxInt(SpinBox8, MosaicPlot.Legend.SymbolLabels(0).SymbolSize)

        squaresText = StringTable.ReadString(60919)
        ' SLabDisplayAsSquares is stored as an index into the list built from string 60919.
        Call BindComboBoxIndex(ComboBox42, squaresText, MosaicPlot.Legend.SLabDisplayAsSquares)

        ' These handlers are attached in the same way as for the group and value lists.
        ' UpdateLegendSymbols then runs once the symbol items are loaded, and StatusPanel is
        ' disabled afterwards.
        If Not _eventsEnabled Then
            AddHandler CheckedListBox28.SelectedIndexChanged, AddressOf OnSymbolLabelChecked
            AddHandler CheckedListBox28.ItemCheck, AddressOf OnListItemCheck
        End If

        Call LoadExtraSymbolItems(0)

        Call UpdateLegendSymbols()

        StatusPanel.Enabled = False

        Call SetTextBoxValue(1, TextBox20, MosaicPlot.Legend.SymbolLabels(1).TxT.Text)
        Call BindCheckBox(CheckBox26, AuxButton, MosaicPlot.Legend.SymbolLabels(1).CustomFont)
        Call BindCheckBox(CheckBox24, ExtraButton, MosaicPlot.Legend.SymbolLabels(1).CustomLayout)
        Call BindCheckBox(CheckBox182, Panel122, MosaicPlot.Legend.SymbolLabels(1).CustomSize)
        Call BindCheckBox(CheckBox10, MosaicPlot.Legend.SymbolLabels(1).NewColumn)
        Call BindCheckBox(CheckBox8, OpacitySpinBox, MosaicPlot.Legend.SymbolLabels(1).ShowVertSpace)
        Call BindCheckBox(CheckBox63, FilterPanel, MosaicPlot.Legend.SymbolLabels(1).CustomTitle)
        Call BindButton(AuxButton)
        Call BindButton(ExtraButton)
        Call BindSpinBoxInt(SpinBox14, MosaicPlot.Legend.SymbolLabels(1).SymbolSize)
        Call BindSpinBoxInt(OpacitySpinBox, MosaicPlot.Legend.SymbolLabels(1).VerticalSpace)
        Call SetTextBoxValue(1, TextBox4, MosaicPlot.Legend.SymbolLabels(1).Title.Text)

        Call BindButton(Button26)
        Call BindButton(HintButton)

        minText = StringTable.ReadString(59688)
        maxText = StringTable.ReadString(59763)
        Call BindComboBoxText(SecondComboBox, minText, MosaicPlot.Axis(0).Ref.MinHold)
        Call BindComboBoxText(FirstComboBox, maxText, MosaicPlot.Axis(0).Ref.MaxHold)

        Call BindButton(Button32)
        Call BindButton(Button4)

        scaleText = StringTable.ReadString(59565)
        logBaseText = StringTable.ReadString(59586)
        logFormatText = StringTable.ReadString(59659)
        ' The stored Scale is one-based and the combo index is zero-based. For example, Scale 1
        ' selects index 0 and Scale 2 selects index 1. A Scale of 0 would pass -1.
        Call BindComboBoxIndex(ComboBox15, scaleText, MosaicPlot.Axis(0).Scale - 1)
        Call BindComboBoxIndex(ComboBox22, logBaseText, MosaicPlot.Axis(0).LogBaseId)
        Call BindComboBoxIndex(ComboBox34, logFormatText, MosaicPlot.Axis(0).LogFormat)

        ' Axes 0 and 1 share the _symbolLabel list and axes 2 and 3 share _errorBarText. Each axis
        ' label gets a check box, a companion panel, a combo and two buttons.
        Call BindCheckBox(CheckBox18, Panel463, MosaicPlot.Axis(1).Label.Active)
        Call BindComboBoxText(ComboBox48, _symbolLabel, MosaicPlot.Axis(1).Label.Text)
        Call BindButton(Button49)
        Call BindButton(Button47)

        Call BindCheckBox(CheckBox19, Panel123, MosaicPlot.Axis(0).Label.Active)
        Call BindComboBoxText(ComboBox14, _symbolLabel, MosaicPlot.Axis(0).Label.Text)
        Call BindButton(Button13)
        Call BindButton(Button342)

        Call BindCheckBox(CheckBox29, Panel32, MosaicPlot.Axis(2).Label.Active)
        Call BindComboBoxText(ComboBox16, _errorBarText, MosaicPlot.Axis(2).Label.Text)
        Call BindButton(Button15)
        Call BindButton(Button33)

        Call BindCheckBox(CheckBox17, Panel422, MosaicPlot.Axis(3).Label.Active)
        Call BindComboBoxText(ComboBox44, _errorBarText, MosaicPlot.Axis(3).Label.Text)
        Call BindButton(Button45)
        Call BindButton(Button43)

        ' The Active flag of each axis line gates its panel. The matching SplitButton30, 51, 52
        ' and 31 receive the line styles next.
        Call BindCheckBox(CheckBox222, Panel20, MosaicPlot.Axis(0).Line.Active)
        Call BindCheckBox(CheckBox21, Panel50, MosaicPlot.Axis(1).Line.Active)
        Call BindCheckBox(CheckBox28, Panel112, MosaicPlot.Axis(2).Line.Active)
        Call BindCheckBox(CheckBox27, Panel10, MosaicPlot.Axis(3).Line.Active)

        Call InitLineGroupButton(SplitButton30, MosaicPlot.Axis(0).Line)
        Call InitLineGroupButton(SplitButton51, MosaicPlot.Axis(1).Line)
        Call InitLineGroupButton(SplitButton52, MosaicPlot.Axis(2).Line)
        Call InitLineGroupButton(SplitButton31, MosaicPlot.Axis(3).Line)

        crossesText = StringTable.ReadString(60012)
        ' All four axes use the same crossesText list. The binding order 0, 1, 3, 2 does not
        ' matter, because each call targets its own combo.
        Call BindComboBoxText(SeventhComboBox, crossesText, MosaicPlot.Axis(0).CrossesAxis)
        Call BindComboBoxText(EighthComboBox, crossesText, MosaicPlot.Axis(1).CrossesAxis)
        Call BindComboBoxText(TenthComboBox, crossesText, MosaicPlot.Axis(3).CrossesAxis)
        Call BindComboBoxText(NinthComboBox, crossesText, MosaicPlot.Axis(2).CrossesAxis)

        minText = StringTable.ReadString(59840)
        ' MinLineStr and MaxLineStr are bound only for axes 3 and 0.
        Call BindComboBoxText(FourthComboBox, minText, MosaicPlot.Axis(3).Ref.MinLineStr)
        Call BindComboBoxText(SixthComboBox, minText, MosaicPlot.Axis(0).Ref.MinLineStr)

        maxText = StringTable.ReadString(59925)
        Call BindComboBoxText(ThirdComboBox, maxText, MosaicPlot.Axis(3).Ref.MaxLineStr)
        Call BindComboBoxText(FifthComboBox, maxText, MosaicPlot.Axis(0).Ref.MaxLineStr)

        Call BindCheckBox(CheckBox76, Button482, MosaicPlot.Axis(0).TickMajor.Active)
        Call BindCheckBox(CheckBox62, Button50, MosaicPlot.Axis(1).TickMajor.Active)
        Call BindCheckBox(CheckBox90, Button84, MosaicPlot.Axis(2).TickMajor.Active)
        Call BindCheckBox(CheckBox98, Button82, MosaicPlot.Axis(3).TickMajor.Active)

        Call BindButton(Button482)
        Call BindButton(Button50)
        Call BindButton(Button84)
        Call BindButton(Button82)
        Call BindButton(Button52)

        Call BindCheckBox(CheckBox64, Panel542, MosaicPlot.Axis(0).Ref.Active)
        Call BindCheckBox(CheckBox78, Panel66, MosaicPlot.Axis(1).Ref.Active)
        Call BindCheckBox(CheckBox106, Panel92, MosaicPlot.Axis(2).Ref.Active)
        Call BindCheckBox(CheckBox88, Panel100, MosaicPlot.Axis(3).Ref.Active)

        Call BindButton(Button60)
        Call BindButton(Button72)
        Call BindButton(Button96)
        Call BindButton(Button104)
        Call BindButton(Button58)
        Call BindButton(Button70)
        Call BindButton(Button94)
        Call BindButton(Button102)
        Call BindButton(Button56)
        Call BindButton(Button68)

        Call BindCheckBox(CheckBox44, Button34, MosaicPlot.Axis(0).TickMinor.Active)
        Call BindCheckBox(CheckBox42, Button362, MosaicPlot.Axis(1).TickMinor.Active)

        Call BindButton(Button34)
        Call BindButton(Button362)
        Call BindButton(Button382)

        Call BindCheckBox(CheckBoxNC6, SplitButton6, MosaicPlot.Axis(0).GridMajor.Active)
        Call BindCheckBox(CheckBoxNC5, SplitButton5, MosaicPlot.Axis(0).GridMinor.Active)

        Call BindCheckBox(CheckBoxNC7, PanelNC5, MosaicPlot.GridLine1(1).Active)
        Call BindCheckBox(CheckBoxNC8, PanelNC4, MosaicPlot.GridLine2(1).Active)

        Call BindCheckBox(CheckBoxNC3, SplitButton2, MosaicPlot.Axis(3).GridMajor.Active)
        Call BindCheckBox(CheckBoxNC1, SplitButton13, MosaicPlot.Axis(3).GridMinor.Active)
        Call BindCheckBox(CheckBoxNC2, PanelNC2, MosaicPlot.GridLine1(0).Active)
        Call BindCheckBox(CheckBoxNC4, PanelNC1, MosaicPlot.GridLine2(0).Active)

        Call InitLineGroupButton(SplitButton6, MosaicPlot.Axis(0).GridMajor.Line)
        Call InitLineGroupButton(SplitButton5, MosaicPlot.Axis(0).GridMinor.Line)

        Call InitLineGroupButton(SplitButton8, MosaicPlot.GridLine1(1).Line)
        Call InitLineGroupButton(SplitButton7, MosaicPlot.GridLine2(1).Line)

        Call InitLineGroupButton(SplitButton2, MosaicPlot.Axis(3).GridMajor.Line)
        Call InitLineGroupButton(SplitButton13, MosaicPlot.Axis(3).GridMinor.Line)

        Call InitLineGroupButton(SplitButton4, MosaicPlot.GridLine1(0).Line)
        Call InitLineGroupButton(SplitButton3, MosaicPlot.GridLine2(0).Line)

        ' All four grid-line combos share the list from string 60067. Each one shows the Txt of
        ' its own GridLine entry.
        gridText = StringTable.ReadString(60067)
        Call BindComboBoxText(ComboBoxNC2, gridText, MosaicPlot.GridLine1(0).Txt)
        Call BindComboBoxText(ComboBoxNC1, gridText, MosaicPlot.GridLine2(0).Txt)
        Call BindComboBoxText(ComboBoxNC4, gridText, MosaicPlot.GridLine1(1).Txt)
        Call BindComboBoxText(ComboBoxNC3, gridText, MosaicPlot.GridLine2(1).Txt)

        '-- set screen btnbackground groupcontrol
        Call BindCheckBox(CheckBoxNC9, PanelNC7, MosaicPlot.PD.ShowBackgroundFill)
        ' The background fill goes to SplitButton10, and ShowBackgroundFill on the line above is
        ' paired with PanelNC7.
        Call BindSplitButtonFill(SplitButton10, MosaicPlot.PD.BackgroundFill)

        Call BindSpinBoxInt(SpinBoxNC1, MosaicPlot.PD.BackgroundTransparency)

        Call BindCheckBox(CheckBoxNC10, SplitButton9, MosaicPlot.PD.ShowBackgroundFrame)
        Call InitLineGroupButton(SplitButton9, MosaicPlot.PD.BackgroundFrame)

        Call BindCheckBox(CheckBox, SecondPanel, MosaicPlot.PD.ShowInteriorFill)
        Call BindSplitButtonFill(SplitButton11, MosaicPlot.PD.InteriorFill)

        Call BindSpinBoxInt(SpinBox12, MosaicPlot.PD.InteriorTransparency)

        Call BindSpinBoxInt(SpinBox62, MosaicPlot.PD.DataHeight)
        Call BindSpinBoxInt(SpinBox5, MosaicPlot.PD.DataWidth)

        ' The PD margins are bound in the order 2, 3, 0, 1. Each spin box is tied to a fixed
        ' element, so the order has no effect.
        Call BindSpinBoxInt(SpinBox15, MosaicPlot.PD.Margin(2))
        Call BindSpinBoxInt(SpinBox24, MosaicPlot.PD.Margin(3))
        Call BindSpinBoxInt(SpinBox43, MosaicPlot.PD.Margin(0))
        Call BindSpinBoxInt(SpinBox33, MosaicPlot.PD.Margin(1))

        Call BindButton(ButtonNC4)
        Call BindButton(ButtonNC3)
        Call BindButton(ButtonNC2)
        Call BindButton(ButtonNC1)

        ' The order list is filled with index 0 before handlers are attached to the line, symbol
        ' and comment lists below.
        Call FillOrderList(0)

        If Not _eventsEnabled Then
            AddHandler CheckedListBox3.SelectedIndexChanged, AddressOf OnLineItemChecked
            AddHandler CheckedListBox4.SelectedIndexChanged, AddressOf OnExtraSymbolSelected
            AddHandler CheckedListBox5.SelectedIndexChanged, AddressOf OnCommentSelectionChanged
            AddHandler CheckedListBox3.ItemCheck, AddressOf OnListItemCheck
            AddHandler CheckedListBox4.ItemCheck, AddressOf OnListItemCheck
            AddHandler CheckedListBox5.ItemCheck, AddressOf OnListItemCheck
        End If

        ' Receives the extra-line count, the extra-line array, the add-ends setting and the four
        ' grid-line entries, in that order. RebuildLegendLines runs directly after it.
        Call PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))
        Call RebuildLegendLines()

        Call BindButton(Button132)
        Call BindButton(Button54)
        Call InitLineGroupButton(SplitButton12, MosaicPlot.Line(1).Line)

        ' Four line-editor text boxes are set to an empty string in mode 0, rather than to values
        ' from MosaicPlot.
        Call SetTextBoxValue(0, TextBox11, "")
        Call SetTextBoxValue(0, TextBox7, "")
        Call SetTextBoxValue(0, TextBox9, "")
        Call SetTextBoxValue(0, TextBox5, "")

        Call LoadLineItems(0)

        ' Inside this With block only TextBox39 and TextBox37 read from ExtraSymbols.Ref(1). The
        ' two BindButton calls do not use the With target, and SplitButton43 is loaded from
        ' Group(1) after the block.
        With MosaicPlot.ExtraSymbols.Ref(1)
            Call BindButton(Button332)
            Call BindButton(Button6)
            Call SetTextBoxValue(0, TextBox39, .LocationX)
            Call SetTextBoxValue(0, TextBox37, .LocationY)
        End With
        Call InitSymbolButton(SplitButton43, MosaicPlot.ExtraSymbols.Group(1))

        Call LoadSymbolGroups(0)

        ' Location, rotation and shift are arrays indexed by the comment's own LayType. For
        ' example, LayType 2 shows LocationV(2), LocationH(2), Rotation(2), ShiftV(2) and
        ' ShiftH(2).
        With MosaicPlot.Labs.Comments(1)
            Call BindButton(Button22)
            Call BindButton(Button7)
            Call BindButton(Button24)
            Call SetTextBoxValue(0, TextBox25, .Text)
            Call SetTextBoxValue(0, TextBox27, .LocationV(.LayType))
            Call SetTextBoxValue(0, TextBox26, .LocationH(.LayType))
            Call BindSpinBoxInt(SpinBox28, .Rotation(.LayType))
            Call BindSpinBoxInt(SpinBox30, .ShiftV(.LayType))
            Call BindSpinBoxInt(SpinBox31, .ShiftH(.LayType))
        End With

        Call LoadCommentItems(0)

        ' The four Ex number factors each get their own spin box, and nothing else in this method
        ' reads them.
        Call BindSpinBoxInt(SpinBox2, MosaicPlot.Ex.NumFactor1)
        Call BindSpinBoxInt(ScaleSpinBox, MosaicPlot.Ex.NumFactor2)
        Call BindSpinBoxInt(SpacingSpin, MosaicPlot.Ex.NumFactor3)
        Call BindSpinBoxInt(MarginSpin, MosaicPlot.Ex.NumFactor4)

        ' The collapse flag passed here is True only when PlotWidth equals 1.
        Call ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, FirstButton, CurvedPanel, FifthPanel, SplitContainer)

        ' PlotWidth 0 shows the expand image. Any other value, 1 included, shows the collapse
        ' image.
        Select Case GlobalSettings.PlotWidth
            Case 0
                FirstButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
            Case Else
                FirstButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
        End Select

        Call ApplyAxisScale(0)
        Call ApplyAxisScale(1)

        ' Runs last, once every control holds its value from MosaicPlot.
        Call UpdateControlStates()

    End Sub
#End Region
End Class
End Namespace
