' Copies the current chart settings into the editor controls of the 3D bar chart dialog and, on
' the first pass, attaches the radio-button and legend-list change handlers.
' BindSettingsToControls goes through the settings in a fixed sequence: bar or dot mode and
' stacking, fill and border, reference value, data labels, six walls, titles, legend and group
' labels, axis labels, lines, ticks and reference lines, grids and fill strips, plot background,
' lighting and example data. Most controls are read into a reused local, passed to a Bind helper
' that takes the Chart value, then stored back through a property or setter. Several Update*
' helpers are called between bindings, and the panel collapse state and axis-scale controls are
' refreshed once every binding is done.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
  Inherits Form

  ''' <summary>
  ''' Order matters: each Update* call here comes after the bindings above it, so it runs against
  ''' controls that already hold their chart values. Radio handlers are attached before the matching
  ''' Checked assignments, so OnBarOptionChanged can run while binding is still in progress.
  ''' </summary>
  Private Sub BindSettingsToControls()
    ' Handlers are added only while _eventsWired is False. Once the flag is set, a later call
    ' refreshes the control values without attaching OnBarOptionChanged a second time.
    If Not _eventsWired Then
      AddHandler RadioButtonFourth.CheckedChanged, AddressOf OnBarOptionChanged
      AddHandler RadioButtonThird.CheckedChanged, AddressOf OnBarOptionChanged
      AddHandler RadioOption1.CheckedChanged, AddressOf OnBarOptionChanged
      AddHandler RadioOption2.CheckedChanged, AddressOf OnBarOptionChanged
      AddHandler RadioButtonSeventh.CheckedChanged, AddressOf OnBarOptionChanged
    End If

    ' On a first pass the handlers above are already attached, so setting Checked to True raises
    ' CheckedChanged and OnBarOptionChanged runs at this point. A BarOrDot value other than Bar or
    ' Dot checks neither radio and leaves the earlier state in place.
    Select Case Chart.BarS.BarOrDot
      Case Enums._BarOrDot.Bar
        RadioButtonFourth.Checked = True
      Case Enums._BarOrDot.Dot
        RadioButtonThird.Checked = True
    End Select

    ' Runs right after the bar or dot radio is set, so the layout follows the chosen mode before
    ' the stacking, fill and shape controls are bound.
    UpdateBarOrDotLayout()

    ' Stack values 0, 1 and 2 map onto three radios; any other value checks none of them. The same
    ' Stack value decides whether PanelTenth is enabled further down.
    Select Case Chart.BarS.Stack
      Case 0
        RadioOption1.Checked = True
      Case 1
        RadioOption2.Checked = True
      Case 2
        RadioButtonSeventh.Checked = True
    End Select

    ' These strings are filled from StringTable and reused. titleText serves two title combos,
    ' legendText serves both legend labels, crossesText serves all five crosses-axis combo pairs,
    ' and minText and maxText serve the Axis(0) hold combos.
    Dim lightingText, legendText, titleText, scaleText, logBaseText, logFormatText, maxText, minText, crossesText As String

    ' The three-argument BindCheckBox pairs a check box with a second control, here the button for
    ' the same setting, and the BindButton call after it prepares that button. The two-argument
    ' form used later binds a check box alone.
    BindCheckBox(CheckBoxThird, ButtonSecond, Chart.BarS.ShowFill)
    BindButton(ButtonSecond)
    BindCheckBox(CheckBoxFourth, ButtonThird, Chart.BarS.ShowBorder)
    BindButton(ButtonThird)
    ' From here on, the locals cbo, spin, chk, ctl, btn and splitBtn are reused. Each control is
    ' copied into one of them, bound, and then written back through a property or a Set* method
    ' before the local is reused.
    Dim cbo As ComboBoxNC = ComboBox1
    BindComboBoxIndex(cbo, StringTable.ReadString(79480), Chart.BarShape)
    ComboBox14 = cbo
    ' Called once the BarShape combo has its index, so the shape-dependent controls are updated
    ' from the bound selection.
    UpdateBarShapeControls()
    cbo = DropDownLineShape
    BindComboBoxIndex(cbo, StringTable.ReadString(79672), Chart.LineShape)
    DropDownLineShape = cbo
    ' Runs after both shape combos, BarShape and LineShape, have been bound.
    UpdateBarOrDotControls()
    ' Bar width and depth percentages come next; depth goes through a getter and a local like the
    ' other wrapped controls.
    BindSpinBox(SpinBoxFirst, Chart.WidthPercent)
    Dim spin As SpinBoxNC = GetSpinBox1()
    BindSpinBox(spin, Chart.DepthPercent)
    SpinBox1 = spin
    BindCheckBox(CheckBoxSecond, ButtonFourth, Chart.BarS.ShowSymbol)
    BindButton(ButtonFourth)
    BindCheckBox(CheckBoxFirst, ButtonFirst, Chart.BarS.ShowLine)
    BindButton(ButtonFirst)
    Dim chk As CheckBox = CheckConnectBetweenGroups
    Dim ctl As Control = PanelNC122
    BindCheckBox(chk, ctl, Chart.BarS.ShowConnectBetweenMeans)
    PanelNC122 = ctl
    CheckConnectBetweenGroups = chk
    Dim btn As Button = GetBtnConnectBetweenGroupsLines()
    BindButton(btn)
    BtnConnectBetweenGroupsLines = btn
    Dim splitBtn As SplitButton = GetBtnConnectGroupsLine()
    InitializeSplitButton(splitBtn, Chart.BarS.ConnectBetweenMeans.Line)
    BtnConnectGroupsLine = splitBtn
    ' PanelTenth is disabled only for Stack 2. For example, Stack 0 or 1 gives Stack <> 2 = True,
    ' so the panel is enabled, while Stack 2 disables it.
    PanelTenth.Enabled = Chart.BarS.Stack <> 2

    ' Uses the same guard as the bar radios, so the reference-value radios get their handlers only
    ' once and before their Checked values are set below.
    If Not _eventsWired Then
      AddHandler RadioButtonSecond.CheckedChanged, AddressOf OnBarOptionChanged
      AddHandler RadioButtonFirst.CheckedChanged, AddressOf OnBarOptionChanged
    End If

    ' ComboBoxFirst, which receives the reference value text a few lines down, is enabled only
    ' when UseCustomReferenceValue is Yes. Any other value leaves both radios and the combo's
    ' enabled state as they were.
    Select Case Chart.UseCustomReferenceValue
      Case Enums._YesNo.No
        RadioButtonSecond.Checked = True
        ComboBoxFirst.Enabled = False
      Case Enums._YesNo.Yes
        RadioButtonFirst.Checked = True
        ComboBoxFirst.Enabled = True
    End Select

    ' The reference value's active flag is paired with SplitButtonMain, and that split button is
    ' then initialised with the reference line settings.
    BindCheckBox(CheckBoxFifth, SplitButtonMain, Chart.ReferenceValueFrame.Active)
    BindComboBoxText(ComboBoxFirst, StringTable.ReadString(79721), Chart.ReferenceValueFrame.Txt)
    InitializeSplitButton(SplitButtonMain, Chart.ReferenceValueFrame.Line)
    chk = CheckBox52
    ctl = Panel42
    ' The reference value fill has its own check box, split button and transparency spin box,
    ' bound in that order.
    BindCheckBox(chk, ctl, Chart.ShowReferenceValueFill)
    Panel42 = ctl
    CheckBox5 = chk
    splitBtn = GetSplitButton1()
    BindSplitButton(splitBtn, Chart.ReferenceValueFill)
    SetSplitButton12(splitBtn)
    spin = GetSpinBox12()
    BindSpinBox(spin, Chart.ReferenceValueFillTransparency)
    SpinBox13 = spin
    chk = CheckBox42
    ctl = Panel3
    ' The data-label block binds the active flag with its panel, a button, the position combo by
    ' index, and two plain check boxes for the color override and the label frame.
    BindCheckBox(chk, ctl, Chart.DataLabel.Active)
    Panel32 = ctl
    CheckBox42 = chk
    btn = GetButton32()
    BindButton(btn)
    Button3 = btn
    cbo = ComboBox23
    BindComboBoxIndex(cbo, StringTable.ReadString(79861), Chart.DataLabelPosition)
    ComboBox22 = cbo
    chk = CheckBox3
    BindCheckBox(chk, Chart.DataLabelOverrideColor)
    CheckBox3 = chk
    chk = CheckBox2
    BindCheckBox(chk, Chart.FrameDataLabels)
    CheckBox2 = chk
    ' LoadLayoutValues runs between the data-label bindings and the layout buttons that follow it.
    LoadLayoutValues()
    btn = SecondaryButton
    BindButton(btn)
    SecondaryButton = btn
    BindButton(ButtonControl02)
    btn = PrimaryButton
    BindButton(btn)
    PrimaryButton = btn
    BindButton(ButtonControl01)

    ' Six walls, indices 0 to 5, are bound in four groups, each in the order 5, 4, 0, 1, 2, 3:
    ' visibility with its panel, line groups, fill, and two separate transparency values (the
    ' wall's own Transparency and its FillFormat.Transparency).
    BindCheckBox(CheckBoxControl04, PanelControl03, Chart.Wall(5).Visible)
    BindCheckBox(CheckBoxControl03, PanelControl02, Chart.Wall(4).Visible)
    BindCheckBox(CheckBoxControl01, Panel7, Chart.Wall(0).Visible)
    BindCheckBox(CheckBoxControl02, Panel6, Chart.Wall(1).Visible)
    BindCheckBox(CheckBox2, Panel4, Chart.Wall(2).Visible)
    BindCheckBox(CheckBox3, Panel3, Chart.Wall(3).Visible)

    InitializeSplitButton(SplitButtonControl05, Chart.Wall(5).LineGroups)
    InitializeSplitButton(SplitButtonControl03, Chart.Wall(4).LineGroups)
    InitializeSplitButton(SplitButtonControl01, Chart.Wall(0).LineGroups)
    InitializeSplitButton(SplitButton6, Chart.Wall(1).LineGroups)
    InitializeSplitButton(SplitButton4, Chart.Wall(2).LineGroups)
    InitializeSplitButton(SplitButton2, Chart.Wall(3).LineGroups)

    BindSplitButton(SplitButtonControl04, Chart.Wall(5).FillFormat.Fill)
    BindSplitButton(SplitButtonControl02, Chart.Wall(4).FillFormat.Fill)
    BindSplitButton(SplitButton7, Chart.Wall(0).FillFormat.Fill)
    BindSplitButton(SplitButton5, Chart.Wall(1).FillFormat.Fill)
    BindSplitButton(SplitButton3, Chart.Wall(2).FillFormat.Fill)
    BindSplitButton(SplitButton1, Chart.Wall(3).FillFormat.Fill)

    BindSpinBox(SpinBoxControl03, Chart.Wall(5).Transparency)
    BindSpinBox(SpinBoxControl01, Chart.Wall(4).Transparency)
    BindSpinBox(SpinBox7, Chart.Wall(0).Transparency)
    BindSpinBox(SpinBox5, Chart.Wall(1).Transparency)
    BindSpinBox(SpinBox3, Chart.Wall(2).Transparency)
    BindSpinBox(SpinBox1, Chart.Wall(3).Transparency)

    BindSpinBox(SpinBoxControl04, Chart.Wall(5).FillFormat.Transparency)
    BindSpinBox(SpinBoxControl02, Chart.Wall(4).FillFormat.Transparency)
    BindSpinBox(SpinBox8, Chart.Wall(0).FillFormat.Transparency)
    BindSpinBox(SpinBox6, Chart.Wall(1).FillFormat.Transparency)
    BindSpinBox(SpinBox4, Chart.Wall(2).FillFormat.Transparency)
    BindSpinBox(SpinBox2, Chart.Wall(3).FillFormat.Transparency)

    ' Title1(2) and Title2(2) both use titleText, while the Title1(3) and Title2(3) combos get
    ' their text from _lastError and _patternName.
    titleText = StringTable.ReadString(79924)
    chk = CheckBoxNC5
    BindCheckBox(chk, AxisPanel, Chart.Labs.Title1(3).Active)
    CheckBoxNC5 = chk
    BindComboBoxText(ChartStyleComboBox, _lastError, Chart.Labs.Title1(3).Text)
    btn = GetButtonNC5()
    BindButton(btn)
    ButtonNC5 = btn
    BindButton(CancelButton)
    chk = CheckBoxNC6
    BindCheckBox(chk, LegendPanel, Chart.Labs.Title2(3).Active)
    CheckBoxNC6 = chk
    cbo = GetComboBoxNC6()
    BindComboBoxText(cbo, _patternName, Chart.Labs.Title2(3).Text)
    ComboBoxNC6 = cbo
    btn = GetButtonNC7()
    BindButton(btn)
    ButtonNC7 = btn
    BindButton(CloseButton)
    BindCheckBox(ShowLegendCheckBox, ChartPanel, Chart.Labs.Title1(2).Active)
    cbo = GetComboBoxNC5()
    BindComboBoxText(cbo, titleText, Chart.Labs.Title1(2).Text)
    ComboBoxNC5 = cbo
    BindButton(OkButton)
    BindButton(PrintButton)
    BindCheckBox(Show3DCheckBox, PreviewPanel, Chart.Labs.Title2(2).Active)
    cbo = GetComboBoxNC4()
    BindComboBoxText(cbo, titleText, Chart.Labs.Title2(2).Text)
    ComboBoxNC4 = cbo
    btn = GetButtonNC6()
    BindButton(btn)
    ButtonNC6 = btn
    BindButton(ApplyButton)

    chk = CheckBox10
    ' The legend's active flag uses the two-argument BindCheckBox, so no dependent control is
    ' paired with it.
    BindCheckBox(chk, Chart.Legend.Active)
    CheckBox10 = chk
    cbo = GetComboBox5()
    BindComboBoxIndex(cbo, StringTable.ReadString(80043), Chart.Legend.ActiveOnlyIfMultiGroups)
    ComboBox1 = cbo
    ' InitializeLegendPosition sits between the multi-group combo and the outer margin spin boxes.
    InitializeLegendPosition()
    spin = GetSpinBox5()
    ' The outer legend margins are bound in index order 0, 1, 3, 2. The inner margins further down
    ' use the same order.
    BindSpinBox(spin, Chart.Legend.Margin(0))
    SpinBox52 = spin
    spin = GetSpinBox4()
    BindSpinBox(spin, Chart.Legend.Margin(1))
    SpinBox43 = spin
    spin = GetSpinBox33()
    BindSpinBox(spin, Chart.Legend.Margin(3))
    SpinBox3 = spin
    spin = GetSpinBox63()
    BindSpinBox(spin, Chart.Legend.Margin(2))
    SpinBox63 = spin
    legendText = StringTable.ReadString(60160)
    chk = CheckBox9
    ctl = Panel8
    BindCheckBox(chk, ctl, Chart.Legend.Label.Active)
    Panel8 = ctl
    CheckBox9 = chk
    cbo = GetComboBox3()
    ' Label and Label2 share legendText for their combo text, and each has its own check box,
    ' panel and two buttons.
    BindComboBoxText(cbo, legendText, Chart.Legend.Label.Text)
    ComboBox3 = cbo
    btn = GetButton52()
    BindButton(btn)
    Button5 = btn
    btn = Button4
    BindButton(btn)
    Button4 = btn
    chk = CheckBox8
    ctl = Panel9
    BindCheckBox(chk, ctl, Chart.Legend.Label2.Active)
    Panel92 = ctl
    CheckBox8 = chk
    cbo = GetComboBox4()
    BindComboBoxText(cbo, legendText, Chart.Legend.Label2.Text)
    ComboBox4 = cbo
    btn = GetButton7()
    BindButton(btn)
    Button7 = btn
    btn = Button6
    BindButton(btn)
    Button62 = btn
    chk = CheckBox7
    ctl = SplitButton22
    ' The legend frame check box is paired with the same split button that InitializeSplitButton
    ' sets up with Chart.Legend.Frame just after.
    BindCheckBox(chk, ctl, Chart.Legend.ShowFrame)
    SplitButton22 = ctl
    CheckBox7 = chk
    splitBtn = SplitButton22
    InitializeSplitButton(splitBtn, Chart.Legend.Frame)
    SplitButton22 = splitBtn
    chk = CheckBox6
    ctl = Panel63
    BindCheckBox(chk, ctl, Chart.Legend.ShowFill)
    Panel62 = ctl
    CheckBox62 = chk
    splitBtn = GetSplitButton3()
    BindSplitButton(splitBtn, Chart.Legend.Fill)
    SetSplitButton32(splitBtn)
    spin = GetSpinBox2()
    BindSpinBox(spin, Chart.Legend.Transparency)
    SpinBox22 = spin
    cbo = ComboBox22
    ' NumColumns and EntryDirection are bound by index, so the stored value is used directly as
    ' the combo position.
    BindComboBoxIndex(cbo, StringTable.ReadString(61201), Chart.Legend.NumColumns)
    ComboBox23 = cbo
    cbo = ComboBox32
    BindComboBoxIndex(cbo, StringTable.ReadString(61168), Chart.Legend.EntryDirection)
    ComboBox32 = cbo
    spin = GetSpinBox43()
    BindSpinBox(spin, Chart.Legend.MarginInside(0))
    SpinBox42 = spin
    spin = GetSpinBox23()
    BindSpinBox(spin, Chart.Legend.MarginInside(1))
    SpinBox2 = spin
    spin = GetSpinBox3()
    BindSpinBox(spin, Chart.Legend.MarginInside(3))
    SpinBox32 = spin
    spin = GetSpinBox13()
    BindSpinBox(spin, Chart.Legend.MarginInside(2))
    SpinBox12 = spin
    spin = GetSpinBox62()
    BindSpinBox(spin, Chart.Legend.MarginInsideBetweenSymText)
    SpinBox62 = spin
    spin = GetSpinBox53()
    BindSpinBox(spin, Chart.Legend.MarginInsideBetweenColumns)
    SpinBox53 = spin
    btn = GetBtnGLabelFont()
    BindButton(btn)
    BtnGLabelFont = btn
    ' The group-label color source, symbol-size usage and symbol display type are all index-bound.
    ' The symbol size spin box reads GroupLabels(0).
    cbo = GetDropDownGLabelColorSource()
    BindComboBoxIndex(cbo, StringTable.ReadString(79416), Chart.Legend.GLabColorSource)
    SetDropDownGLabelColorSource(cbo)
    cbo = DropDownLegendUseSizeGrp
    BindComboBoxIndex(cbo, StringTable.ReadString(80116), Chart.Legend.GLabUseActualSymSize)
    DropDownLegendUseSizeGrp = cbo
    spin = GetSpinGLabelSymbolSize()
    BindSpinBox(spin, Chart.Legend.GroupLabels(0).SymbolSize)
    SpinGLabelSymbolSize = spin
    cbo = DropDownLegendDispSymGrp
    BindComboBoxIndex(cbo, StringTable.ReadString(60753), Chart.Legend.GLabSymDisplayType)
    DropDownLegendDispSymGrp = cbo

    ' The group legend list gets a SelectedIndexChanged handler and an ItemCheck handler, guarded
    ' by the same flag so a rebind does not attach them again.
    If Not _eventsWired Then
      AddHandler GetListBoxGroupLegend().SelectedIndexChanged, AddressOf OnLegendGroupCheckedChanged
      AddHandler GetListBoxGroupLegend().ItemCheck, AddressOf OnLegendItemCheck
    End If

    ' PanelNC92 is disabled before FillLegendItems is called with 0 to populate the group legend
    ' list.
    GetPanelNC92().Enabled = False
    FillLegendItems(0)
    btn = Button23
    BindButton(btn)
    Button2 = btn
    btn = Button12
    BindButton(btn)
    Button13 = btn
    chk = GetCheckGLabelCustomLabel()
    ctl = GetTextBoxGLabelText()
    ' The custom-label check box is paired with the label text box, and that text box is fetched
    ' again afterwards so SetTextBoxValue can write GroupLabels(1)'s text into it.
    BindCheckBox(chk, ctl, Chart.Legend.GroupLabels(1).CustomLabel)
    TextBoxGLabelText = ctl
    CheckGLabelCustomLabel = chk
    Dim txt As TextBoxNC = GetTextBoxGLabelText()
    SetTextBoxValue(1, txt, Chart.Legend.GroupLabels(1).TxT.Text)
    TextBoxGLabelText = txt
    chk = GetCheckGLabelCustomFont()
    ctl = GetBtnGLabelFontI()
    ' The custom-font check box is paired with the font button, and the same button is then
    ' fetched, bound as a button and stored again.
    BindCheckBox(chk, ctl, Chart.Legend.GroupLabels(1).CustomFont)
    SetBtnGLabelFontI(ctl)
    CheckGLabelCustomFont = chk
    btn = GetBtnGLabelFontI()
    BindButton(btn)
    SetBtnGLabelFontI(btn)
    ' Runs after every group-label control has been bound.
    UpdateLabelTexts()

    minText = StringTable.ReadString(59688)
    maxText = StringTable.ReadString(59763)
    cbo = GetComboBox07()
    ' Only Axis(0) gets the min and max hold combos and the scale, log base and log format combos
    ' in this method.
    BindComboBoxText(cbo, minText, Chart.Axis(0).Ref.MinHold)
    ComboBox07 = cbo
    cbo = GetComboBox06()
    BindComboBoxText(cbo, maxText, Chart.Axis(0).Ref.MaxHold)
    ComboBox06 = cbo
    scaleText = StringTable.ReadString(59565)
    logBaseText = StringTable.ReadString(59586)
    logFormatText = StringTable.ReadString(59659)
    cbo = GetComboBox03()
    ' Scale is stored starting at 1, while combo indices start at 0. For example, Scale 1 selects
    ' index 0 and Scale 2 selects index 1.
    BindComboBoxIndex(cbo, scaleText, Chart.Axis(0).Scale - 1)
    ComboBox03 = cbo
    cbo = ComboBox04
    BindComboBoxIndex(cbo, logBaseText, Chart.Axis(0).LogBaseId)
    ComboBox04 = cbo
    cbo = ComboBox05
    BindComboBoxIndex(cbo, logFormatText, Chart.Axis(0).LogFormat)
    ComboBox05 = cbo
    chk = GetCheckBox01()
    ctl = Panel01
    BindCheckBox(chk, ctl, Chart.Axis(0).Label.Active)
    Panel01 = ctl
    CheckBox01 = chk
    cbo = GetComboBox02()
    ' The axis label combos for Axis(0), Axis(1) and Axis(4) use _dataFileName as their text
    ' source, and Axis(2) and Axis(3) use _sheetName.
    BindComboBoxText(cbo, _dataFileName, Chart.Axis(0).Label.Text)
    ComboBox02 = cbo
    btn = GetButton04()
    BindButton(btn)
    Button04 = btn
    btn = Button03
    BindButton(btn)
    Button03 = btn
    chk = GetCheckBox02()
    ctl = ButtonPanel
    BindCheckBox(chk, ctl, Chart.Axis(1).Label.Active)
    ButtonPanel = ctl
    CheckBox02 = chk
    cbo = GetComboBox01()
    BindComboBoxText(cbo, _dataFileName, Chart.Axis(1).Label.Text)
    ComboBox01 = cbo
    btn = GetButton02()
    BindButton(btn)
    Button02 = btn
    btn = Button01
    BindButton(btn)
    Button01 = btn

    crossesText = StringTable.ReadString(80173)
    chk = GetShowBorderCheckBox()
    ctl = BottomPanel
    BindCheckBox(chk, ctl, Chart.Axis(0).Line.Active)
    BottomPanel = ctl
    ShowBorderCheckBox = chk
    splitBtn = ExportSplitButton
    InitializeSplitButton(splitBtn, Chart.Axis(0).Line)
    ExportSplitButton = splitBtn
    cbo = GetFontComboBox()
    Dim cbo2 As ComboBoxNC = GetChartTypeComboBox()
    ' BindComboBoxPair binds two combo boxes to one axis's CrossesAxis, with crossesText shared
    ' across all five axes. The pair is written back in reverse order of reading.
    BindComboBoxPair(cbo, cbo2, crossesText, Chart.Axis(0).CrossesAxis)
    ChartTypeComboBox = cbo2
    FontComboBox = cbo
    chk = GetShowAxesCheckBox()
    ctl = TopPanel
    BindCheckBox(chk, ctl, Chart.Axis(1).Line.Active)
    TopPanel = ctl
    ShowAxesCheckBox = chk
    splitBtn = PrintSplitButton
    InitializeSplitButton(splitBtn, Chart.Axis(1).Line)
    PrintSplitButton = splitBtn
    cbo2 = GetLayoutComboBox()
    cbo = GetColorSchemeComboBox()
    BindComboBoxPair(cbo2, cbo, crossesText, Chart.Axis(1).CrossesAxis)
    ColorSchemeComboBox = cbo
    LayoutComboBox = cbo2
    chk = GetEnableShadowCheckBox()
    ctl = GetFontButton()
    ' Each TickMajor or TickMinor check box is paired with a button through a getter/setter pair,
    ' and that button is then fetched again and bound as a button.
    BindCheckBox(chk, ctl, Chart.Axis(0).TickMajor.Active)
    SetFontButton(ctl)
    EnableShadowCheckBox = chk
    btn = GetFontButton()
    BindButton(btn)
    SetFontButton(btn)
    chk = GetShowValuesCheckBox()
    ctl = GetColorButton()
    BindCheckBox(chk, ctl, Chart.Axis(1).TickMajor.Active)
    SetColorButton(ctl)
    ShowValuesCheckBox = chk
    btn = GetColorButton()
    BindButton(btn)
    SetColorButton(btn)
    btn = GetBrowseButton()
    BindButton(btn)
    BrowseButton = btn
    chk = GetShowTitleCheckBox()
    ctl = OptionsPanel
    ' The Ref.Active check boxes for axes 0 and 1 are each paired with a panel, and the buttons
    ' bound after them sit between the pairs.
    BindCheckBox(chk, ctl, Chart.Axis(0).Ref.Active)
    OptionsPanel2 = ctl
    ShowTitleCheckBox = chk
    btn = GetPreviewButton()
    BindButton(btn)
    PreviewButton = btn
    btn = HelpButton
    BindButton(btn)
    HelpButton = btn
    btn = GetResetButton()
    BindButton(btn)
    ResetButton = btn
    chk = GetEnableGradientCheckBox()
    ctl = ToolbarPanel
    BindCheckBox(chk, ctl, Chart.Axis(1).Ref.Active)
    ToolbarPanel = ctl
    EnableGradientCheckBox = chk
    btn = GetCloseButton()
    BindButton(btn)
    CloseButton = btn
    btn = PrintButton
    BindButton(btn)
    PrintButton = btn
    btn = GetExportButton()
    BindButton(btn)
    ExportButton = btn
    chk = GetShowLegendCheckBox()
    ctl = GetCancelButton()
    BindCheckBox(chk, ctl, Chart.Axis(0).TickMinor.Active)
    SetCancelButton(ctl)
    ShowLegendCheckBox = chk
    chk = GetShowGridCheckBox()
    ctl = GetOkButton()
    BindCheckBox(chk, ctl, Chart.Axis(1).TickMinor.Active)
    SetOkButton(ctl)
    ShowGridCheckBox = chk
    btn = GetCancelButton()
    BindButton(btn)
    SetCancelButton(btn)
    btn = GetOkButton()
    BindButton(btn)
    SetOkButton(btn)
    btn = GetApplyButton()
    BindButton(btn)
    ApplyButton = btn

    ' Axes 2 and 3 repeat the pattern used for axes 0 and 1: label with text combo and two
    ' buttons, then line with split button and crosses pair, then major tick button, then
    ' reference line panel and buttons.
    chk = CheckBox03
    ctl = Panel06
    BindCheckBox(chk, ctl, Chart.Axis(2).Label.Active)
    Panel06 = ctl
    CheckBox03 = chk
    cbo2 = GetComboBox08()
    BindComboBoxText(cbo2, _sheetName, Chart.Axis(2).Label.Text)
    ComboBox08 = cbo2
    btn = GetButton06()
    BindButton(btn)
    Button06 = btn
    btn = Button05
    BindButton(btn)
    Button05 = btn
    chk = CheckBox04
    ctl = Panel07
    BindCheckBox(chk, ctl, Chart.Axis(3).Label.Active)
    Panel07 = ctl
    CheckBox04 = chk
    cbo2 = GetComboBox09()
    BindComboBoxText(cbo2, _sheetName, Chart.Axis(3).Label.Text)
    ComboBox09 = cbo2
    btn = GetButton08()
    BindButton(btn)
    Button08 = btn
    btn = Button07
    BindButton(btn)
    Button07 = btn
    chk = CheckBox06
    ctl = Panel10
    BindCheckBox(chk, ctl, Chart.Axis(2).Line.Active)
    Panel103 = ctl
    CheckBox06 = chk
    splitBtn = SplitButton02
    InitializeSplitButton(splitBtn, Chart.Axis(2).Line)
    SplitButton02 = splitBtn
    cbo2 = GetComboBox132()
    cbo = GetComboBox12()
    BindComboBoxPair(cbo2, cbo, crossesText, Chart.Axis(2).CrossesAxis)
    ComboBox12 = cbo
    ComboBox13 = cbo2
    chk = CheckBox05
    ctl = Panel09
    BindCheckBox(chk, ctl, Chart.Axis(3).Line.Active)
    Panel09 = ctl
    CheckBox05 = chk
    splitBtn = SplitButton01
    InitializeSplitButton(splitBtn, Chart.Axis(3).Line)
    SplitButton01 = splitBtn
    cbo2 = GetComboBox11()
    cbo = GetComboBox10()
    BindComboBoxPair(cbo2, cbo, crossesText, Chart.Axis(3).CrossesAxis)
    ComboBox10 = cbo
    ComboBox11 = cbo2
    chk = CheckBox4
    ctl = GetButton22()
    BindCheckBox(chk, ctl, Chart.Axis(2).TickMajor.Active)
    SetButton22(ctl)
    CheckBox4 = chk
    btn = GetButton22()
    BindButton(btn)
    SetButton22(btn)
    chk = CheckBox12
    ctl = GetButton1()
    BindCheckBox(chk, ctl, Chart.Axis(3).TickMajor.Active)
    SetButton1(ctl)
    CheckBox1 = chk
    btn = GetButton1()
    BindButton(btn)
    SetButton1(btn)
    chk = CheckBox32
    ctl = Panel32
    BindCheckBox(chk, ctl, Chart.Axis(2).Ref.Active)
    Panel3 = ctl
    CheckBox32 = chk
    btn = GetButton62()
    BindButton(btn)
    Button6 = btn
    btn = Button5
    BindButton(btn)
    Button52 = btn
    chk = CheckBox22
    ctl = Panel2
    BindCheckBox(chk, ctl, Chart.Axis(3).Ref.Active)
    Panel24 = ctl
    CheckBox22 = chk
    btn = GetButton42()
    BindButton(btn)
    Button42 = btn
    btn = Button3
    BindButton(btn)
    Button32 = btn

    ' Axis(4) gets label, line, crosses pair, major tick and reference bindings through the same
    ' sequence.
    chk = CheckBox1
    ctl = Panel24
    BindCheckBox(chk, ctl, Chart.Axis(4).Label.Active)
    Panel23 = ctl
    CheckBox12 = chk
    cbo2 = GetComboBox13()
    BindComboBoxText(cbo2, _dataFileName, Chart.Axis(4).Label.Text)
    ComboBox15 = cbo2
    btn = GetButton2()
    BindButton(btn)
    Button23 = btn
    btn = Button13
    BindButton(btn)
    Button12 = btn
    chk = Slot48
    ctl = Slot49
    BindCheckBox(chk, ctl, Chart.Axis(4).Line.Active)
    Slot49 = ctl
    Slot48 = chk
    splitBtn = Slot53
    InitializeSplitButton(splitBtn, Chart.Axis(4).Line)
    Slot53 = splitBtn
    cbo2 = GetSlot54()
    cbo = GetSlot51()
    BindComboBoxPair(cbo2, cbo, crossesText, Chart.Axis(4).CrossesAxis)
    Slot51 = cbo
    Slot54 = cbo2
    chk = Slot45
    ctl = GetSlot39()
    BindCheckBox(chk, ctl, Chart.Axis(4).TickMajor.Active)
    SetSlot39(ctl)
    Slot45 = chk
    btn = GetSlot39()
    BindButton(btn)
    SetSlot39(btn)
    chk = Slot43
    ctl = Slot40
    BindCheckBox(chk, ctl, Chart.Axis(4).Ref.Active)
    Slot40 = ctl
    Slot43 = chk
    btn = GetSlot42()
    BindButton(btn)
    Slot42 = btn
    btn = Slot41
    BindButton(btn)
    Slot41 = btn

    ' Grid lines are bound for Axis(0) major and minor, and for Axis(2) and Axis(4) major. Each
    ' grid check box is paired with the split button that is then initialised with that grid's
    ' line.
    chk = Slot25
    ctl = Slot22
    BindCheckBox(chk, ctl, Chart.Axis(0).GridMajor.Active)
    Slot22 = ctl
    Slot25 = chk
    splitBtn = Slot22
    InitializeSplitButton(splitBtn, Chart.Axis(0).GridMajor.Line)
    Slot22 = splitBtn
    chk = Slot24
    ctl = Slot21
    BindCheckBox(chk, ctl, Chart.Axis(0).GridMinor.Active)
    Slot21 = ctl
    Slot24 = chk
    splitBtn = Slot21
    InitializeSplitButton(splitBtn, Chart.Axis(0).GridMinor.Line)
    Slot21 = splitBtn
    chk = Slot20
    ctl = Slot16
    ' Fill strips 1, 0 and 2 each bind visibility with a panel, a fill split button and a
    ' transparency spin box, interleaved with the grid bindings.
    BindCheckBox(chk, ctl, Chart.FillStrip(1).Visible)
    Slot16 = ctl
    Slot20 = chk
    splitBtn = GetSlot17()
    BindSplitButton(splitBtn, Chart.FillStrip(1).FillFormat.Fill)
    SetSlot17(splitBtn)
    spin = GetSlot19()
    BindSpinBox(spin, Chart.FillStrip(1).FillFormat.Transparency)
    Slot19 = spin
    chk = Slot13
    ctl = Slot11
    BindCheckBox(chk, ctl, Chart.Axis(2).GridMajor.Active)
    Slot11 = ctl
    Slot13 = chk
    splitBtn = Slot11
    InitializeSplitButton(splitBtn, Chart.Axis(2).GridMajor.Line)
    Slot11 = splitBtn
    chk = Slot14
    ctl = Slot07
    BindCheckBox(chk, ctl, Chart.FillStrip(0).Visible)
    Slot07 = ctl
    Slot14 = chk
    splitBtn = GetSlot08()
    BindSplitButton(splitBtn, Chart.FillStrip(0).FillFormat.Fill)
    SetSlot08(splitBtn)
    spin = GetSlot10()
    BindSpinBox(spin, Chart.FillStrip(0).FillFormat.Transparency)
    Slot10 = spin
    chk = Slot34
    ctl = Slot32
    BindCheckBox(chk, ctl, Chart.Axis(4).GridMajor.Active)
    Slot32 = ctl
    Slot34 = chk
    splitBtn = Slot32
    InitializeSplitButton(splitBtn, Chart.Axis(4).GridMajor.Line)
    Slot32 = splitBtn
    chk = GetSlot31()
    ctl = Slot27
    BindCheckBox(chk, ctl, Chart.FillStrip(2).Visible)
    Slot27 = ctl
    Slot31 = chk
    splitBtn = GetSlot28()
    BindSplitButton(splitBtn, Chart.FillStrip(2).FillFormat.Fill)
    SetSlot28(splitBtn)
    spin = GetSlot30()
    BindSpinBox(spin, Chart.FillStrip(2).FillFormat.Transparency)
    Slot30 = spin

    ' The plot area has three parts: background fill with transparency, background frame with its
    ' split button, and interior fill with transparency.
    chk = Slot03
    ctl = Panel103
    BindCheckBox(chk, ctl, Chart.PD.ShowBackgroundFill)
    Panel102 = ctl
    Slot03 = chk
    splitBtn = GetSlot02()
    BindSplitButton(splitBtn, Chart.PD.BackgroundFill)
    SetSlot02(splitBtn)
    spin = GetSpinBox9()
    BindSpinBox(spin, Chart.PD.BackgroundTransparency)
    SpinBox9 = spin
    chk = Slot04
    ctl = SplitButton32
    BindCheckBox(chk, ctl, Chart.PD.ShowBackgroundFrame)
    SplitButton3 = ctl
    Slot04 = chk
    splitBtn = SplitButton32
    InitializeSplitButton(splitBtn, Chart.PD.BackgroundFrame)
    SplitButton3 = splitBtn
    chk = CheckBox62
    ctl = Panel82
    BindCheckBox(chk, ctl, Chart.PD.ShowInteriorFill)
    Panel82 = ctl
    CheckBox6 = chk
    splitBtn = GetSplitButton2()
    BindSplitButton(splitBtn, Chart.PD.InteriorFill)
    SetSplitButton2(splitBtn)
    spin = GetSpinBox8()
    BindSpinBox(spin, Chart.PD.InteriorTransparency)
    SpinBox8 = spin

    ' The lighting scheme is index-bound. The custom light color check box is paired with
    ' LightColorSplitButton, which is then bound to CustomLightColor.
    lightingText = StringTable.ReadString(80274)
    cbo2 = GetComboBox2()
    BindComboBoxIndex(cbo2, lightingText, Chart.LightingScheme)
    ComboBox2 = cbo2
    chk = CheckBox5
    ctl = LightColorSplitButton
    BindCheckBox(chk, ctl, Chart.UseCustomLightColor)
    SetSplitButton1(ctl)
    CheckBox52 = chk
    splitBtn = LightColorSplitButton
    BindSplitButton(splitBtn, Chart.CustomLightColor)
    SetSplitButton1(splitBtn)
    spin = GetSpinBox6()
    ' Data height and width come first, then the plot margins in index order 3, 2, 0, 1.
    BindSpinBox(spin, Chart.PD.DataHeight)
    SpinBox6 = spin
    spin = GetSpinBox7()
    BindSpinBox(spin, Chart.PD.DataWidth)
    SpinBox7 = spin
    spin = GetSpinBox52()
    BindSpinBox(spin, Chart.PD.Margin(3))
    SpinBox5 = spin
    spin = GetSpinBox42()
    BindSpinBox(spin, Chart.PD.Margin(2))
    SpinBox4 = spin
    spin = GetSpinBox32()
    BindSpinBox(spin, Chart.PD.Margin(0))
    SpinBox33 = spin
    spin = GetSpinBox22()
    BindSpinBox(spin, Chart.PD.Margin(1))
    SpinBox23 = spin
    spin = GetSpinBox()
    ' These spin boxes set the number of groups and subgroups for the example data.
    BindSpinBox(spin, Chart.Ex.NumGroups)
    SpinBox = spin
    BindSpinBox(SpinBoxSecond, Chart.Ex.NumSubGroups)

    If Not _eventsWired Then
      AddHandler RadioButtonSixth.CheckedChanged, AddressOf OnBarOptionChanged
      AddHandler RadioButtonFifth.CheckedChanged, AddressOf OnBarOptionChanged
    End If

    ' Ex.Custom 0 checks RadioButtonSixth and disables PanelNinth, and 1 checks RadioButtonFifth
    ' and enables it. Any other value changes neither radio nor the panel.
    Select Case Chart.Ex.Custom
      Case 0
        RadioButtonSixth.Checked = True
        PanelNinth.Enabled = False
      Case 1
        RadioButtonFifth.Checked = True
        PanelNinth.Enabled = True
    End Select

    ' CStr formats numeric YMin and YMax using the current culture. For example, 2.5 becomes "2,5"
    ' where the decimal separator is a comma.
    BindComboBoxText(ComboBoxSecond, StringTable.ReadString(80702), CStr(Chart.Ex.YMin))
    BindComboBoxText(ComboBoxThird, StringTable.ReadString(80813), CStr(Chart.Ex.YMax))

    ' collapsed is True only when PlotWidth is exactly 1. TogglePanelCollapse receives the action
    ' button, both panels and the split container, which are then stored back.
    Dim collapsed As Boolean = GlobalSettings.PlotWidth = 1
    btn = GetActionButton()
    Dim curvedPanel As Panel = Me.CurvedPanel
    Dim contentPanel As Panel = Me.ContentPanel
    Dim container As SplitContainer = GetSplitContainer()
    ChartHelpers.TogglePanelCollapse(collapsed, btn, curvedPanel, contentPanel, container)
    SetSplitContainer(container)
    ContentPanel = contentPanel
    CurvedPanel = curvedPanel
    SetActionButton(btn)

    ' The icon uses a different test from collapsed. PlotWidth 0 shows the expand image and any
    ' other value shows the collapse image, so PlotWidth 1 gives collapsed = True with the
    ' collapse image, and PlotWidth 2 gives collapsed = False with the same image.
    If GlobalSettings.PlotWidth = 0 Then
      GetActionButton().Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
    Else
      GetActionButton().Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
    End If

    ' Runs last, after every axis combo (scale, log base, log format, crosses) has been bound.
    ' UpdateAxisScale is called for axes 0 and 1 only, followed by UpdateAxisControls.
    UpdateAxisScale(0)
    UpdateAxisScale(1)
    UpdateAxisControls()
  End Sub
End Class
End Namespace
