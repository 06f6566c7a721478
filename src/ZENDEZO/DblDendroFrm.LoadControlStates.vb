' Copies the settings held in _dendroStructure into the controls of the double-dendrogram options
' form. On a first pass it also gives the eight layout preview panels their images and attaches
' the form's event handlers. LoadControlStates first forces orientation and distance direction to
' 0 and resets the axis label layouts. It then works section by section: layout, heatmap gradient,
' titles, gradient legend, axes, comments, reference and grid lines, background, cluster styles,
' legend and extents. Most settings go through a few helpers that take a control and the stored
' value. It ends by matching the panel collapse state to GlobalSettings.PlotWidth and refreshing
' the grid controls.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Pushes model values into controls and never writes them back, except for the two fields zeroed
  ''' at the start. Control events may fire while it runs, because some handlers are attached before
  ''' the values they react to are set.
  ''' </summary>
  Private Sub LoadControlStates()
    ' Orientation and DistanceDirection are set to 0 on every load, whatever was stored, so the
    ' controls below always start from that state.
    _dendroStructure.PlotData.Orientation = 0
    _dendroStructure.Parms.DistanceDirection = 0

    ' Runs before any axis control is filled, so the axis values read further down come after the
    ' layout reset rather than before it.
    AxisScaling2.ResetAxisLabelLayouts(_dendroStructure)

    ' Only this block depends on _isInitialized, and this method only reads the flag. AddHandler
    ' attaches a new delegate on every call. If the block ran twice, each event would invoke its
    ' handler twice.
    If Not _isInitialized Then

      ' Each of the eight panels previews one placement of the variable dendrogram (left, right,
      ' top or bottom) paired with one placement of the row dendrogram. Every panel starts with
      ' its light image at scale 1.0.
      GetPanel07.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsLeft_RowsTop_Light, 1.0, True)
      GetPanel06.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsLeft_RowsBottom_Light, 1.0, True)

      GetPanel03.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsRight_RowsTop_Light, 1.0, True)
      GetPanel02.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsRight_RowsBottom_Light, 1.0, True)

      GetPanel082.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsTop_RowsLeft_Light, 1.0, True)
      GetPanel042.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsTop_RowsRight_Light, 1.0, True)

      GetPanel052.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsBottom_RowsLeft_Light, 1.0, True)
      GetPanel012.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsBottom_RowsRight_Light, 1.0, True)

      ' All eight panels share one Click handler, so the handler has to tell them apart by its
      ' sender.
      AddHandler GetPanel07.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel06.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel03.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel02.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel082.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel042.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel052.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel012.Click, AddressOf SelectRadioForPanel

      ' MouseEnter and MouseLeave on the same eight panels go to two different handlers, which
      ' gives the previews a hover state that is entered and left in pairs.
      AddHandler GetPanel07.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel06.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel03.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel02.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel082.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel042.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel052.MouseEnter, AddressOf SetPanelBackground
      AddHandler GetPanel012.MouseEnter, AddressOf SetPanelBackground

      AddHandler GetPanel07.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel06.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel03.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel02.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel082.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel042.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel052.MouseLeave, AddressOf SetPanelLightBackground
      AddHandler GetPanel012.MouseLeave, AddressOf SetPanelLightBackground

      ' These handlers are attached before the iLayOut block below sets Checked. On the first
      ' load, checking a button raises CheckedChanged, so LayoutChanged already runs while the
      ' form is still being filled.
      AddHandler GetRadioButton05.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton07.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton02.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton03.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton06.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton04.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButtonNC1.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButtonNC2.CheckedChanged, AddressOf LayoutChanged

      ' These two handlers run on hover over the eight layout radio buttons, not on check changes,
      ' despite the names they carry.
      AddHandler GetRadioButton05.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButton07.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButton02.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButton03.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButton06.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButton04.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButtonNC1.MouseEnter, AddressOf OnRadioCheckedChanged
      AddHandler GetRadioButtonNC2.MouseEnter, AddressOf OnRadioCheckedChanged

      AddHandler GetRadioButton05.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButton07.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButton02.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButton03.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButton06.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButton04.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButtonNC1.MouseLeave, AddressOf DendroOptionChanged
      AddHandler GetRadioButtonNC2.MouseLeave, AddressOf DendroOptionChanged

      ' Each list has its own selection handler, but all six share one ItemCheck handler. WinForms
      ' raises ItemCheck before the item's check state is updated, so the handler must read the
      ' new state from the event arguments rather than from the list.
      AddHandler GetCheckedListBox24.SelectedIndexChanged, AddressOf OnExtraSymbolSelected
      AddHandler GetCheckedListBox25.SelectedIndexChanged, AddressOf OnCommentSelected
      AddHandler GetCheckedListBox23.SelectedIndexChanged, AddressOf OnLineSelected
      AddHandler GetCheckedListBox20.SelectedIndexChanged, AddressOf OnVLegendItemChecked
      AddHandler GetCheckedListBox21.SelectedIndexChanged, AddressOf OnLegendGroupSelected
      AddHandler GetCheckedListBox19.SelectedIndexChanged, AddressOf OnSLegendItemChecked

      AddHandler GetCheckedListBox20.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox21.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox19.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox23.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox24.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox25.ItemCheck, AddressOf OnItemCheckChanged

      ' Six buttons share OnButtonClick, so the sender decides which action runs.
      AddHandler ToolButton.Click, AddressOf OnButtonClick
      AddHandler BrowseButton.Click, AddressOf OnButtonClick
      AddHandler Button342.Click, AddressOf OnButtonClick
      AddHandler ZoomInButton.Click, AddressOf OnButtonClick
      AddHandler Button12.Click, AddressOf OnButtonClick
      AddHandler ZoomOutButton.Click, AddressOf OnButtonClick

    End If

    ' iLayOut values 0 to 7 each map to one of the eight layout radio buttons; for example, 3
    ' checks GetRadioButton03. Any other value touches no radio button, so the buttons keep
    ' whatever state they already had.
    If _dendroStructure.Parms.iLayOut = 0 Then
      GetRadioButton05.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 1 Then
      GetRadioButton07.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 2 Then
      GetRadioButton02.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 3 Then
      GetRadioButton03.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 4 Then
      GetRadioButton06.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 5 Then
      GetRadioButton04.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 6 Then
      GetRadioButtonNC1.Checked = True
    ElseIf _dendroStructure.Parms.iLayOut = 7 Then
      GetRadioButtonNC2.Checked = True
    End If

    ' GradientRangeType 0 and 1 pick a built-in range and disable the custom min/max panel. Every
    ' other value, 2 or even -1, selects RadioButton08 and enables GetPanel09 so the custom bounds
    ' loaded next can be edited.
    If _dendroStructure.GradientRangeType = 0 Then
      GetPanel09.Enabled = False
      RadioButton10.Checked = True
    ElseIf _dendroStructure.GradientRangeType = 1 Then
      GetPanel09.Enabled = False
      RadioButton09.Checked = True
    Else
      GetPanel09.Enabled = True
      RadioButton08.Checked = True
    End If

    ' The custom bounds are loaded into their text boxes whatever the range type, so they are
    ' already filled if the user switches to the custom range later.
    SetTextBoxText(0, TextBox02, _dendroStructure.GradientRangeCustomMin)

    SetTextBoxText(0, TextBox01, _dendroStructure.GradientRangeCustomMax)

    WireSplitButton(SplitButton32, _dendroStructure.HeatmapFill)

    SetSpinValue(SpinBoxNc2, _dendroStructure.HeatmapTransparency)

    ApplyFillStyle(SplitButton01, _dendroStructure.MissingValueFill)

    SetSpinValue(SpinBox02, _dendroStructure.MissingValueTransparency)

    SetCheckAndControlEnabled(Check_HeatMapFrame, Btn_HeatMapFrame, _dendroStructure.ShowHeatMapFrame)

    ApplyLineGroups(Btn_HeatMapFrame, _dendroStructure.HeatMapFrame)

    ' Four title slots, indices 0 to 3, each have a Title1 and a Title2 entry. Each entry gets an
    ' Active check box, with its panel, and a combo. Slots 2 and 0 use the Ttl1 and Ttl2 item
    ' lists, while slots 3 and 1 use Ttl20 for both entries.
    SetCheckAndPanelEnabled(CheckBox162, PanelNC8, _dendroStructure.Labs.Title1(2).Active)
    Dim Ttl1 As String = StringTable.ReadString(153928)

    Dim Ttl2 As String = StringTable.ReadString(154062)

    Dim Ttl20 As String = StringTable.ReadString(59350)

    SetComboTextAndValue(GetComboBox25, Ttl1, _dendroStructure.Labs.Title1(2).Text)

    SetCheckAndPanelEnabled(CheckBox20, PanelNC7, _dendroStructure.Labs.Title2(2).Active)

    SetComboTextAndValue(ComboBox22, Ttl2, _dendroStructure.Labs.Title2(2).Text)

    SetCheckAndPanelEnabled(CheckBox24, PanelNC6, _dendroStructure.Labs.Title1(3).Active)

    SetComboTextAndValue(ComboBox21, Ttl20, _dendroStructure.Labs.Title1(3).Text)
    SetCheckAndPanelEnabled(CheckBox23, PanelNC5, _dendroStructure.Labs.Title2(3).Active)

    SetComboTextAndValue(ComboBox19, Ttl20, _dendroStructure.Labs.Title2(3).Text)

    SetCheckAndPanelEnabled(CheckBoxNc3, PanelNC4, _dendroStructure.Labs.Title1(0).Active)

    SetComboTextAndValue(ComboBoxNC4, Ttl1, _dendroStructure.Labs.Title1(0).Text)

    SetCheckAndPanelEnabled(CheckBoxNc4, PanelNC3, _dendroStructure.Labs.Title2(0).Active)

    SetComboTextAndValue(ComboBoxNc3, Ttl2, _dendroStructure.Labs.Title2(0).Text)

    SetCheckAndPanelEnabled(CheckBoxNc1, PanelNC10, _dendroStructure.Labs.Title1(1).Active)

    SetComboTextAndValue(_comboTitleTop2, Ttl20, _dendroStructure.Labs.Title1(1).Text)

    SetCheckAndPanelEnabled(CheckBoxNc2, PanelNC9, _dendroStructure.Labs.Title2(1).Active)

    SetComboTextAndValue(_comboTitleBottom2, Ttl20, _dendroStructure.Labs.Title2(1).Text)

    ' The WireButtonClick calls sit outside the _isInitialized block, so they run on every load,
    ' and several buttons are passed more than once in this method.
    WireButtonClick(Button14)

    WireButtonClick(Button18)
    WireButtonClick(Button26)

    WireButtonClick(Button17)

    WireButtonClick(ButtonNc4)
    WireButtonClick(ButtonNC6)
    WireButtonClick(ButtonNc5)
    WireButtonClick(ButtonNc3)
    WireButtonClick(ButtonNc24)
    WireButtonClick(ButtonNc22)
    WireButtonClick(ButtonNc20)
    WireButtonClick(ButtonNc18)
    WireButtonClick(ButtonNc23)
    WireButtonClick(ButtonNc21)
    WireButtonClick(ButtonNc19)
    WireButtonClick(ButtonNc17)

    ' The gradient-legend section. Each GL flag drives its check box and the panel or split button
    ' holding that option's detail controls.
    SetCheckAndPanelEnabled(CheckBox03, PanelNc24, _dendroStructure.GL.ShowGradientLegend)

    SetCheckAndControlEnabled(CheckBox01, SplitButton25, _dendroStructure.GL.ShowFrame)


    SetCheckAndPanelEnabled(CheckBoxNc46, PanelNc47, _dendroStructure.GL.ShowTitle)
    SetCheckAndPanelEnabled(CheckBox02, PanelNc30, _dendroStructure.GL.ShowLabels)


    Dim GLLtt As String = StringTable.ReadString(154214)

    ' Location is stored as a number and mapped to a combo position through the item list read
    ' just above.
    SetComboIndex(ComboBox04, GLLtt, _dendroStructure.GL.Location)

    Dim GLTtt As String = StringTable.ReadString(138577)

    SetComboIndex(GetComboBox02, GLTtt, _dendroStructure.GL.TitleOrientation)

    ' Locations 0 and 1 show the title-orientation combo and its label, and 2 and 3 hide them. For
    ' example, Location 2 hides GetComboBox02. Any other value leaves their visibility as it was.
    Select Case _dendroStructure.GL.Location
      Case 0, 1
        GetComboBox02.Visible = True
        GetLabel032.Visible = True
      Case 2, 3
        GetComboBox02.Visible = False
        GetLabel032.Visible = False
    End Select

    ' The title-location and label-location combos read the same string-table entry, so both offer
    ' the same item list.
    Dim GLTL As String = StringTable.ReadString(154257)

    SetComboIndex(ComboBox01, GLTL, _dendroStructure.GL.TitleLocation)

    Dim GLLL As String = StringTable.ReadString(154257)

    SetComboIndex(ComboBoxNc34, GLLL, _dendroStructure.GL.LabelLocation)

    SetSpinValue(SpinBox012, _dendroStructure.GL.Width)

    SetSpinValue(SpinBoxNc39, _dendroStructure.GL.LabelNumber)

    ApplyLineGroups(SplitButton25, _dendroStructure.GL.Line)

    Dim GLT As String = StringTable.ReadString(154296)

    SetComboTextAndValue(ComboBox03, GLT, _dendroStructure.GL.Title.Text)

    WireButtonClick(Button01)

    WireButtonClick(ButtonNc36)

    ' Min, max and list are loaded before LabelType is examined, so the disabled fields still show
    ' their stored values when the user switches label type.
    SetTextBoxText(0, TextBoxNc42, _dendroStructure.GL.LabelNumberMin)

    SetTextBoxText(0, TextBoxNc40, _dendroStructure.GL.LabelNumberMax)

    SetTextBoxText(0, TextBoxNc45, _dendroStructure.GL.LabelList)

    ' LabelType 0 (auto) disables both the range panel and the list box; 1 enables only PanelNc38;
    ' 3 enables only TextBoxNc45. For LabelType 1, the range panel becomes editable while the list
    ' stays greyed. Value 2 and any other value match no branch and change neither the radios nor
    ' the enabled states.
    If _dendroStructure.GL.LabelType = 0 Then
      Radio_GradientLegendLabelAuto.Checked = True
      PanelNc38.Enabled = False
      TextBoxNc45.Enabled = False
    ElseIf _dendroStructure.GL.LabelType = 1 Then
      RadioButtonNc37.Checked = True
      PanelNc38.Enabled = True
      TextBoxNc45.Enabled = False
    ElseIf _dendroStructure.GL.LabelType = 3 Then
      RadioButtonNc44.Checked = True
      PanelNc38.Enabled = False
      TextBoxNc45.Enabled = True
    End If

    SetSpinValue(SpinBoxNc28, _dendroStructure.GL.MarginInside)

    SetSpinValue(SpinBoxNc26, _dendroStructure.GL.MarginOutside)

    SetSpinValue(SpinBoxNc48, _dendroStructure.GL.MarginTitle)

    SetSpinValue(SpinBox1, _dendroStructure.GL.TitleRightMargin)

    SetSpinValue(SpinBoxNc32, _dendroStructure.GL.MarginTickLabels)

    SetSpinValue(SpinBox2, _dendroStructure.GL.LabelRightMargin)

    WireButtonClick(ButtonNc31)

    ' The four axes are indexed 0 to 3. Each axis label's Active flag drives its check box and
    ' panel, and the label text fills a combo.
    SetCheckAndPanelEnabled(CheckBox34, Panel29, _dendroStructure.Axis(1).Label.Active)

    SetCheckAndPanelEnabled(checkBox33, PanelNC6, _dendroStructure.Axis(0).Label.Active)

    SetCheckAndPanelEnabled(CheckBox54, PanelNC3, _dendroStructure.Axis(3).Label.Active)

    SetCheckAndPanelEnabled(CheckBox32, PanelNC5, _dendroStructure.Axis(2).Label.Active)
    ' These combos are given fixed text where other calls pass an item list from the string table.
    SetComboTextAndValue(ComboBox05, "Engagement in Problem Solving", _dendroStructure.Axis(1).Label.Text)
    SetComboTextAndValue(ComboBox06, "Components of Environmental Design", _dendroStructure.Axis(0).Label.Text)
    SetComboTextAndValue(ComboBoxNC2, "Components of Environmental Design", _dendroStructure.Axis(3).Label.Text)
    SetComboTextAndValue(ComboBoxNC1, "Ethnic Groups", _dendroStructure.Axis(2).Label.Text)
    WireButtonClick(Button302)

    WireButtonClick(ButtonNC2)

    WireButtonClick(ButtonNc12)

    WireButtonClick(ButtonNc11)

    WireButtonClick(ButtonNc21)
    WireButtonClick(ButtonNc20)
    WireButtonClick(Button31)
    WireButtonClick(ButtonNC1)
    WireButtonClick(ButtonNc14)
    WireButtonClick(ButtonNc10)
    WireButtonClick(ButtonNc9)
    WireButtonClick(ButtonNc7)
    WireButtonClick(Button16)

    ' Fills the comment list from index 0, and the fields below then show comment entry 1.
    FillCommentList(0)

    ' Location, rotation and shift are arrays indexed by the comment's own LayType, so the values
    ' shown belong to its current layout. With LayType 2, for instance, GetTextBox22 shows
    ' LocationV(2).
    With _dendroStructure.Labs.Comments(1)
      SetTextBoxText(0, GetTextBox18, .Text)
      SetTextBoxText(0, GetTextBox22, .LocationV(.LayType))
      SetTextBoxText(0, GetTextBox20, .LocationH(.LayType))
      SetSpinValue(GetSpinBox24, .Rotation(.LayType))
      SetSpinValue(GetSpinBox28, .ShiftV(.LayType))
      SetSpinValue(GetSpinBox30, .ShiftH(.LayType))
    End With

    ' minItems and maxItems are reassigned further down for the line-strength combos, and each
    ' list is shared by the Axis(3) and Axis(0) reference controls.
    Dim minItems As String = StringTable.ReadString(59688)
    SetComboTextAndValue(ComboBox2, minItems, _dendroStructure.Axis(3).Ref.MinHold)
    SetComboTextAndValue(ComboBox3, minItems, _dendroStructure.Axis(0).Ref.MinHold)

    Dim maxItems As String = StringTable.ReadString(59763)
    SetComboTextAndValue(FilterCombo, maxItems, _dendroStructure.Axis(3).Ref.MaxHold)
    SetComboTextAndValue(SortCombo, maxItems, _dendroStructure.Axis(0).Ref.MaxHold)

    minItems = StringTable.ReadString(59840)
    SetComboTextAndValue(ComboBox13, minItems, _dendroStructure.Axis(3).Ref.MinLineStr)
    SetComboTextAndValue(ComboBox10, minItems, _dendroStructure.Axis(0).Ref.MinLineStr)

    maxItems = StringTable.ReadString(59925)
    SetComboTextAndValue(ComboBox11, maxItems, _dendroStructure.Axis(3).Ref.MaxLineStr)
    SetComboTextAndValue(ComboBox8, maxItems, _dendroStructure.Axis(0).Ref.MaxLineStr)

    ' All four axes use the same crossing list, and each combo shows that axis's CrossesAxis
    ' value.
    Dim crossItems As String = StringTable.ReadString(60012)
    SetComboTextAndValue(ComboBox9, crossItems, _dendroStructure.Axis(0).CrossesAxis)
    SetComboTextAndValue(ComboBox7, crossItems, _dendroStructure.Axis(1).CrossesAxis)
    SetComboTextAndValue(ComboBox12, crossItems, _dendroStructure.Axis(3).CrossesAxis)
    SetComboTextAndValue(ComboBox14, crossItems, _dendroStructure.Axis(2).CrossesAxis)

    ' GridLine1 and GridLine2 each have index 0 and index 1 entries, giving four grid-line combos
    ' that share one item list.
    Dim gridItems As String = StringTable.ReadString(60067)
    SetComboTextAndValue(ComboBox08, gridItems, _dendroStructure.GridLine1(0).Txt)

    SetComboTextAndValue(ComboBox07, gridItems, _dendroStructure.GridLine2(0).Txt)

    SetComboTextAndValue(ComboBox1, gridItems, _dendroStructure.GridLine1(1).Txt)

    SetComboTextAndValue(ComboBox09, gridItems, _dendroStructure.GridLine2(1).Txt)

    ' Gets the extra-line count, array and end flag together with all four grid-line entries. It
    ' runs after the grid-line combos are filled and before the legend labels are rebuilt.
    PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))
    RebuildLegendLabels()

    SetCheckAndPanelEnabled(CheckBox37, Panel35, _dendroStructure.Axis(0).Line.Active)

    SetCheckAndPanelEnabled(CheckBox36, PanelNC7, _dendroStructure.Axis(1).Line.Active)

    SetCheckAndPanelEnabled(CheckBox50, PanelNC13, _dendroStructure.Axis(2).Line.Active)

    SetCheckAndPanelEnabled(CheckBox49, PanelNC12, _dendroStructure.Axis(3).Line.Active)

    ' Non-cluster line styles for rows and for variables go to separate split buttons, ahead of
    ' the four axis line styles.
    ApplyLineGroups(SplitButton2, _dendroStructure.Parms.NonClusterLineRows)

    ApplyLineGroups(SplitButton02, _dendroStructure.Parms.NonClusterLineVars)

    ApplyLineGroups(SplitButton1, _dendroStructure.Axis(0).Line)
    ApplyLineGroups(SplitButton3, _dendroStructure.Axis(1).Line)
    ApplyLineGroups(SplitButton4, _dendroStructure.Axis(2).Line)
    ApplyLineGroups(SplitButton22, _dendroStructure.Axis(3).Line)

    WireButtonClick(CancelButton)

    WireButtonClick(OkButton)

    SetCheckAndPanelEnabled(CheckBox47, PanelNC8, _dendroStructure.Axis(0).Ref.Active)

    SetCheckAndPanelEnabled(CheckBox48, PanelNC1, _dendroStructure.Axis(1).Ref.Active)

    SetCheckAndPanelEnabled(CheckBox52, panelNc9, _dendroStructure.Axis(3).Ref.Active)

    SetCheckAndPanelEnabled(CheckBox51, PanelNC2, _dendroStructure.Axis(2).Ref.Active)

    WireButtonClick(Button39)

    WireButtonClick(ButtonNc13)

    WireButtonClick(ButtonNc15)
    WireButtonClick(Button40)

    WireButtonClick(ButtonNc7)

    WireButtonClick(Button05)

    ' Runs after the axis label, line and reference settings above have been loaded, and
    ' counterparts the layout reset done at the start.
    ApplyAxisLabelLayout()

    ' Major tick flags are loaded for all four axes, but minor tick flags only for axes 0 and 1.
    SetCheckAndPanelEnabled(CheckBox46, PanelNC11, _dendroStructure.Axis(0).TickMajor.Active)

    SetCheckAndPanelEnabled(CheckBox6, Panel7, _dendroStructure.Axis(1).TickMajor.Active)

    SetCheckAndPanelEnabled(CheckBoxNc2, PanelNC2, _dendroStructure.Axis(0).TickMinor.Active)

    SetCheckAndPanelEnabled(CheckBoxNc1, Panel10, _dendroStructure.Axis(1).TickMinor.Active)

    SetCheckAndPanelEnabled(CheckBox7, Panel8, _dendroStructure.Axis(2).TickMajor.Active)

    SetCheckAndPanelEnabled(CheckBox53, PanelNC14, _dendroStructure.Axis(3).TickMajor.Active)

    WireButtonClick(Button382)

    WireButtonClick(ButtonNc3)

    WireButtonClick(Button1)

    WireButtonClick(ButtonNC1)

    WireButtonClick(Button2)

    WireButtonClick(ButtonNc16)

    WireButtonClick(GetButton042)

    WireButtonClick(GetButtonNC6)

    WireButtonClick(GetButtonNC2)

    ' Only extra-symbol entry 1 is shown here: its X/Y location and the image of its group.
    With _dendroStructure.ExtraSymbols.Ref(1)
      SetTextBoxText(0, GetTextBox46, .LocationX)

      SetTextBoxText(0, GetTextBox42, .LocationY)
    End With

    ApplySymbolImage(GetSplitButton54, _dendroStructure.ExtraSymbols.Group(1))

    ' The list fills below all start from index 0.
    FillSymbolGroupList(0)
    WireButtonClick(RefreshButton)

    WireButtonClick(ApplyButton)

    WireButtonClick(ExportButton)

    WireButtonClick(PrintButton)

    WireButtonClick(CloseButton)

    WireButtonClick(HelpButton)

    WireButtonClick(PreviousButton)

    WireButtonClick(NextButton)

    FillLegendEntryList(0)

    FillOrderList(0)

    ' The background frame, background fill and interior fill flags each enable their own panel,
    ' and their styles and transparencies follow.
    SetCheckAndPanelEnabled(EnableCheck, ContentPanel, _dendroStructure.PlotData.ShowBackgroundFrame)

    SetCheckAndPanelEnabled(ShowCheck, MainPanel, _dendroStructure.PlotData.ShowBackgroundFill)

    SetCheckAndPanelEnabled(FirstCheckBox, SidePanel2, _dendroStructure.PlotData.ShowInteriorFill)

    ApplyLineGroups(SplitAction, _dendroStructure.PlotData.BackgroundFrame)

    ApplyFillStyle(SplitButton28, _dendroStructure.PlotData.BackgroundFill)

    ApplyFillStyle(SplitButton12, _dendroStructure.Parms.NonClusterFillRows)

    ApplyFillStyle(SplitButton012, _dendroStructure.Parms.NonClusterFillVars)

    ApplyFillStyle(SplitButton27, _dendroStructure.PlotData.InteriorFill)

    SetSpinValue(SpinBox3, _dendroStructure.PlotData.BackgroundTransparency)

    SetSpinValue(SpinBox22, _dendroStructure.PlotData.InteriorTransparency)

    SetSpinValue(SpinBoxNc1, _dendroStructure.Parms.NonClusterTransparencyRows)

    SetSpinValue(SpinBox022, _dendroStructure.Parms.NonClusterTransparencyVars)

    ' The four PlotData.Margin entries are loaded in the order 2, 3, 0, 1 into four spin boxes.
    SetSpinValue(SpinBoxNc1, _dendroStructure.PlotData.Margin(2))
    SetSpinValue(SpinBoxNc2, _dendroStructure.PlotData.Margin(3))

    SetSpinValue(SpinBox12, _dendroStructure.PlotData.Margin(0))

    SetSpinValue(SpinBoxNc3, _dendroStructure.PlotData.Margin(1))

    SetSpinValue(SpinBoxNC4, _dendroStructure.Parms.SpaceRows)

    SetSpinValue(SpinBoxNc3, _dendroStructure.Parms.SpaceVars)

    WireButtonClick(ButtonNc5)

    WireButtonClick(ButtonNc4)

    WireButtonClick(Button03)

    WireButtonClick(Button02)

    ' Cluster and non-cluster fill and line flags exist once for rows and once for variables,
    ' eight check-and-panel pairs in all.
    SetCheckAndPanelEnabled(CheckBoxNc4, PanelNC5, _dendroStructure.Parms.ShowClusterFillRows)

    SetCheckAndPanelEnabled(CheckBoxNC6, PanelNC8, _dendroStructure.Parms.ShowClusterLineRows)

    SetCheckAndPanelEnabled(CheckBoxNC5, PanelNC7, _dendroStructure.Parms.ShowNonClusterLineRows)

    SetCheckAndPanelEnabled(CheckBoxNc3, PanelNC4, _dendroStructure.Parms.ShowNonClusterFillRows)

    SetCheckAndPanelEnabled(CheckBox05, Panel033, _dendroStructure.Parms.ShowClusterFillVars)

    SetCheckAndPanelEnabled(CheckBox072, Panel062, _dendroStructure.Parms.ShowClusterLineVars)

    SetCheckAndPanelEnabled(CheckBox06, Panel05, _dendroStructure.Parms.ShowNonClusterLineVars)

    SetCheckAndPanelEnabled(CheckBox04, Panel022, _dendroStructure.Parms.ShowNonClusterFillVars)

    ' The trunk flags only set their check boxes and enable no panel.
    SetCheckOnly(CheckBox022, _dendroStructure.Parms.TrunkVars)

    SetCheckOnly(CheckBox012, _dendroStructure.Parms.TrunkRows)

    SetSpinValue(SpinBoxNcFifth, _dendroStructure.PlotData.DataHeight)

    SetSpinValue(SpinBoxNcFourth, _dendroStructure.PlotData.DataWidth)

    ' These three panels are disabled on every load, regardless of any stored value.
    GetPanel3.Enabled = False

    GetPanel104.Enabled = False

    GetPanel112.Enabled = False


    FillGroupList(0)

    FillSymbolRefList(0)

    FillLegendLabels(0)
    WireButtonClick(ButtonNc8)

    WireButtonClick(Button04)

    ' Runs before the legend check boxes below are set.
    SyncLegendRadioButtons()
    SetCheckAndPanelEnabled(CheckBox07, PanelSlot54, _dendroStructure.Legend.Label.Active)

    SetCheckAndPanelEnabled(CheckBox023, Panel032, _dendroStructure.Legend.Label2.Active)

    SetCheckOnly(CheckBox15, _dendroStructure.Legend.Active)

    SetCheckAndPanelEnabled(CheckBoxNc, PanelNc, _dendroStructure.Legend.ShowFrame)

    SetCheckAndPanelEnabled(CheckBoxNcSecond, PanelNcSecond, _dendroStructure.Legend.ShowFill)

    ' ShowGroups enables two panels from one check box.
    SetCheckAndTwoPanelsEnabled(CheckBoxSlot33, PanelSlot34, Panel26, _dendroStructure.Legend.ShowGroups)

    ' Index 1 of GroupLabels, ValueLabels2 and SymbolLabels holds the per-section options loaded
    ' here; index 0 is read only for symbol size, width and length further down.
    SetCheckOnly(CheckBoxSlot52, _dendroStructure.Legend.GroupLabels(1).NewColumn)

    SetCheckOnly(CheckBoxSlot31, _dendroStructure.Legend.ValueLabels2(1).NewColumn)

    SetCheckOnly(CheckBoxSlot32, _dendroStructure.Legend.SymbolLabels(1).NewColumn)

    SetCheckAndPanelEnabled(CheckBox10, Panel08, _dendroStructure.Legend.GroupLabels(1).ShowVertSpace)

    SetCheckAndPanelEnabled(CheckBox13, Panel11, _dendroStructure.Legend.ValueLabels2(1).ShowVertSpace)

    SetCheckAndPanelEnabled(CheckBox16, Panel14, _dendroStructure.Legend.SymbolLabels(1).ShowVertSpace)

    SetCheckAndPanelEnabled(CheckBox29, Panel27, _dendroStructure.Legend.GroupLabels(1).CustomTitle)

    SetCheckAndPanelEnabled(CheckBox362, Panel32, _dendroStructure.Legend.ValueLabels2(1).CustomTitle)

    SetCheckAndPanelEnabled(CheckBox41, Panel37, _dendroStructure.Legend.SymbolLabels(1).CustomTitle)

    Dim Lab12 As String = StringTable.ReadString(60160)

    SetComboTextAndValue(_comboLegend, Lab12, _dendroStructure.Legend.Label.Text)

    SetComboTextAndValue(ComboBox052, Lab12, _dendroStructure.Legend.Label2.Text)

    ApplyFillStyle(SplitButtonSecond, _dendroStructure.Legend.Fill)

    ApplyLineGroups(SplitButton, _dendroStructure.Legend.Frame)

    WireButtonClick(Button13)

    WireButtonClick(Button06)

    WireButtonClick(Button622)

    WireButtonClick(LegendFormatButton)

    WireButtonClick(Button72)

    WireButtonClick(Button64)

    WireButtonClick(Button2)

    WireButtonClick(Button6)

    WireButtonClick(Button1)

    WireButtonClick(Button5)

    WireButtonClick(Button4)

    WireButtonClick(Button8)

    WireButtonClick(Button3)

    WireButtonClick(Button7)

    OnCleanupEmpty()

    SetSpinValue(Spin_NumVars, _dendroStructure.Extents.NumVars)

    SetSpinValue(SpinBox03, _dendroStructure.Extents.MaxVariableClusters)

    SetSpinValue(Spin_NumRows, _dendroStructure.Extents.NumRows)

    SetSpinValue(SpinBoxNc05, _dendroStructure.Extents.MaxRowClusters)

    WireButtonClick(CopyButton)

    WireButtonClick(Button312)

    WireButtonClick(Button30)

    WireButtonClick(GetButton34)

    WireButtonClick(Button33)

    WireButtonClick(Button392)

    WireButtonClick(Button38)

    SetSpinValue(SpinBoxNc, _dendroStructure.Legend.Transparency)

    ' The legend item lists are read once here and reused; widthSourceItems has the current
    ' _exportPath value placed in front of its string-table text.
    Dim groupColorItems As String = StringTable.ReadString(155239)
    Dim widthSourceItems As String = _exportPath & StringTable.ReadString(60512)
    Dim symColorItems As String = StringTable.ReadString(60539)
    Dim symSizeItems As String = StringTable.ReadString(60687)
    Dim vertSpacingItems As String = StringTable.ReadString(60730)
    Dim symDisplayItems As String = StringTable.ReadString(118324)
    Dim squaresItems As String = StringTable.ReadString(60919)
    Dim directionItems As String = StringTable.ReadString(61168)
    Dim columnItems As String = StringTable.ReadString(61201)

    ' These legend settings are stored as numbers and set by combo position, while the text-valued
    ' settings earlier go through SetComboTextAndValue.
    SetComboIndex(ComboBoxSlot27, symDisplayItems, _dendroStructure.Legend.GLabSymDisplayType)

    SetComboIndex(ComboBoxSlot25, symSizeItems, _dendroStructure.Legend.GLabUseActualSymSize)

    SetComboIndex(ComboBoxSlot39, squaresItems, _dendroStructure.Legend.SLabDisplayAsSquares)

    SetComboIndex(ComboBoxSlot41, symSizeItems, _dendroStructure.Legend.SLabUseActualSymSize)

    SetComboIndex(ComboBoxSlot48, columnItems, _dendroStructure.Legend.NumColumns)

    SetComboIndex(ComboBoxSlot51, directionItems, _dendroStructure.Legend.EntryDirection)

    SetComboIndex(ComboBoxSlot23, vertSpacingItems, _dendroStructure.Legend.VertSpacingType)

    SetComboIndex(ComboBox92, groupColorItems, _dendroStructure.Legend.GLabColorSource)

    SetComboIndex(ComboBox1, StringTable.ReadString(60469), _dendroStructure.Legend.VLabColorSource)

    SetComboIndex(ComboBox3, widthSourceItems, _dendroStructure.Legend.VLabWidthSource)

    SetComboIndex(ComboBox2, symColorItems, _dendroStructure.Legend.SLabColorSource)

    SetComboIndex(SelectorComboBox, StringTable.ReadString(155379), _dendroStructure.Legend.ActiveOnlyIfMultiGroups)

    OnFormLoadEmpty()

    ' Width source 0 disables GetPanel9. Any nonzero value, 1 or 5 for example, enables it.
    If _dendroStructure.Legend.VLabWidthSource = 0 Then
      GetPanel9.Enabled = False
    Else
      GetPanel9.Enabled = True
    End If

    SetSpinValue(GetSpinBox09, _dendroStructure.Legend.GroupLabels(1).VerticalSpace)

    SetSpinValue(GetSpinBox12, _dendroStructure.Legend.ValueLabels2(1).VerticalSpace)

    SetSpinValue(GetSpinBox15, _dendroStructure.Legend.SymbolLabels(1).VerticalSpace)

    SetSpinValue(SpinBox86, _dendroStructure.Legend.GroupLabels(0).SymbolSize)

    SetSpinValue(SpinGroupSymbolSize, _dendroStructure.Legend.GroupLabels(1).SymbolSize)

    SetSpinValue(SpinBoxSlot45, _dendroStructure.Legend.SymbolLabels(0).SymbolSize)

    SetSpinValue(GetSpinBoxSlot36, _dendroStructure.Legend.SymbolLabels(1).SymbolSize)

    SetSpinValue(SpinBox3, _dendroStructure.Legend.ValueLabels2(0).Width)

    SetSpinValue(SpinBox4, _dendroStructure.Legend.ValueLabels2(0).Length)

    SetSpinValue(GetSpinBox2, _dendroStructure.Legend.ValueLabels2(1).Width)

    SetSpinValue(GetSpinBox1, _dendroStructure.Legend.ValueLabels2(1).Length)

    ' Legend title and label text use 1 as the first SetTextBoxText argument, where all other
    ' calls in this method pass 0.
    SetTextBoxText(1, GetTextBox28, _dendroStructure.Legend.GroupLabels(1).Title.Text)

    SetTextBoxText(1, GetTextBox35, _dendroStructure.Legend.ValueLabels2(1).Title.Text)

    SetTextBoxText(1, GetTextBox40, _dendroStructure.Legend.SymbolLabels(1).Title.Text)

    SetTextBoxText(1, GetTextBox60, _dendroStructure.Legend.GroupLabels(1).TxT.Text)

    SetTextBoxText(1, GetTextBox1, _dendroStructure.Legend.ValueLabels2(1).TxT.Text)

    SetTextBoxText(1, GetTextBox2, _dendroStructure.Legend.SymbolLabels(1).TxT.Text)

    SetCheckAndPanelEnabled(CheckBox76, Panel100, _dendroStructure.Legend.GroupLabels(1).CustomFont)

    SetCheckAndPanelEnabled(CheckBox74, Panel1022, _dendroStructure.Legend.GroupLabels(1).CustomLabel)

    SetCheckAndPanelEnabled(CheckBox78, Panel98, _dendroStructure.Legend.GroupLabels(1).CustomLayout)

    SetCheckAndPanelEnabled(CheckBoxSlot29, PanelSlot30, _dendroStructure.Legend.GroupLabels(1).CustomSize)

    SetCheckAndPanelEnabled(CheckBox42, Panel7, _dendroStructure.Legend.ValueLabels2(1).CustomFont)

    SetCheckAndPanelEnabled(CheckBox35, Panel6, _dendroStructure.Legend.ValueLabels2(1).CustomLayout)

    SetCheckAndPanelEnabled(CheckBox2, panel5, _dendroStructure.Legend.ValueLabels2(1).CustomWidth)

    SetCheckAndPanelEnabled(CheckBox1, Panel4, _dendroStructure.Legend.ValueLabels2(1).CustomLength)

    SetCheckAndPanelEnabled(CheckBox6, panel13, _dendroStructure.Legend.SymbolLabels(1).CustomFont)

    SetCheckAndPanelEnabled(CheckBox5, Panel122, _dendroStructure.Legend.SymbolLabels(1).CustomLayout)

    SetCheckAndPanelEnabled(CheckBoxSlot38, PanelSlot35, _dendroStructure.Legend.SymbolLabels(1).CustomSize)

    ' The four inside-margin entries 0 to 3 and the four outer Margin entries each get their own
    ' spin box.
    SetSpinValue(SpinBoxSlot22, _dendroStructure.Legend.MarginInside(0))

    SetSpinValue(SpinBoxSlot21, _dendroStructure.Legend.MarginInside(1))

    SetSpinValue(SpinBoxSlot20, _dendroStructure.Legend.MarginInside(2))

    SetSpinValue(SpinBoxSlot19, _dendroStructure.Legend.MarginInside(3))

    SetSpinValue(SpinBoxSlot18, _dendroStructure.Legend.MarginInsideBetweenColumns)

    SetSpinValue(SpinBoxSlot47, _dendroStructure.Legend.MarginInsideBetweenSymText)

    SetSpinValue(SpinBox17, _dendroStructure.Legend.MarginBetweenRowSections)

    SetSpinValue(SpinLegendMarginLeft, _dendroStructure.Legend.Margin(0))

    SetSpinValue(SpinBoxSlot10, _dendroStructure.Legend.Margin(1))

    SetSpinValue(SpinBoxSlot13, _dendroStructure.Legend.Margin(2))

    SetSpinValue(SpinBoxSlot16, _dendroStructure.Legend.Margin(3))

    SetSpinValue(SpinBoxSlot1, _dendroStructure.Legend.SpacingAfter)

    SetSpinValue(SpinBoxSlot3, _dendroStructure.Legend.SpacingBefore)

    SetSpinValue(SpinBoxNcThird, _dendroStructure.Legend.ShiftV)

    SetSpinValue(SpinBoxNcSecond, _dendroStructure.Legend.ShiftH)
    ResetLayoutEmpty()
    ClearPendingStateEmpty()
    ApplyExtraSymbolLegend()

    ' These four text boxes are reset on every load rather than loaded from _dendroStructure.
    SetTextBoxText(0, LegFill_1, "")

    SetTextBoxText(0, LegFrameFill_1, "")

    SetTextBoxText(0, LegLineColor_1, "")

    SetTextBoxText(0, LegFill2_1, "")

    ' Fills the line list from index 0, and line entry 1 supplies the style shown on GridLineZero.
    FillLineList(0)

    ApplyLineGroups(GridLineZero, _dendroStructure.Line(1).Line)

    ' Major and minor grids are loaded for axes 0 and 3 only, followed by the four GridLine
    ' entries.
    SetCheckAndPanelEnabled(CheckBox1, Panel2, _dendroStructure.Axis(0).GridMajor.Active)

    SetCheckAndPanelEnabled(CheckBox4, Panel3, _dendroStructure.Axis(0).GridMinor.Active)

    SetCheckAndPanelEnabled(CheckBox2, Panel132, _dendroStructure.GridLine1(1).Active)

    SetCheckAndPanelEnabled(CheckBox3, panel12, _dendroStructure.GridLine2(1).Active)

    SetCheckAndPanelEnabled(CheckBox09, Panel10, _dendroStructure.Axis(3).GridMajor.Active)

    SetCheckAndPanelEnabled(CheckBox5, Panel4, _dendroStructure.Axis(3).GridMinor.Active)

    SetCheckAndPanelEnabled(CheckBox08, Panel092, _dendroStructure.GridLine1(0).Active)

    SetCheckAndPanelEnabled(CheckBox102, Panel083, _dendroStructure.GridLine2(0).Active)

    ApplyLineGroups(SplitButton2, _dendroStructure.Axis(0).GridMajor.Line)

    ApplyLineGroups(SplitButton3, _dendroStructure.Axis(0).GridMinor.Line)

    ApplyLineGroups(SplitButton1, _dendroStructure.GridLine1(1).Line)

    ApplyLineGroups(SplitButton06, _dendroStructure.GridLine2(1).Line)

    ApplyLineGroups(SplitButton05, _dendroStructure.Axis(3).GridMajor.Line)

    ApplyLineGroups(SplitButton4, _dendroStructure.Axis(3).GridMinor.Line)

    ApplyLineGroups(SplitButton04, _dendroStructure.GridLine1(0).Line)

    ApplyLineGroups(SplitButton03, _dendroStructure.GridLine2(0).Line)

    ' The flag is True only when PlotWidth is 1; it is passed with the button and the three layout
    ' controls whose collapse state it sets.
    Dim SplitBtnBool1 As Boolean = (GlobalSettings.PlotWidth = 1)

    ChartHelpers.TogglePanelCollapse(SplitBtnBool1, GetActionButton, CurvedPanel, HeaderPanel, GetContentSplitter)

    ' PlotWidth 0 shows the expand icon, and every other value shows the collapse icon; so 1 pairs
    ' a True collapse flag with the collapse icon.
    If GlobalSettings.PlotWidth = 0 Then
      GetActionButton.Image = ImageFactory.Resize_Image(ImageResources.Panel_Expand_Dark, 1.0, True)
    Else
      GetActionButton.Image = ImageFactory.Resize_Image(ImageResources.Panel_Collapse_Dark, 1.0, True)
    End If


    ' Runs last, after every grid check box and line style has been set, so it sees the final
    ' loaded values.
    UpdateGridControlStates()

  End Sub


End Class
End Namespace
