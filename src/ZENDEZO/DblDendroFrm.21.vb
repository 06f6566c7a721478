Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Copies the saved chart settings in _dendroStructure into the form's controls. While
  ''' _isInitialized is False, it also sets the layout preview images and attaches the event
  ''' handlers; otherwise it only refreshes values.
  ''' </summary>
  Private Sub LoadControlStates()
    ' Every load forces these two values to 0, whatever was saved. This happens before
    ' ResetAxisLabelLayouts receives the structure, so that call sees the zeroed values.
    _dendroStructure.PlotData.Orientation = 0
    _dendroStructure.Parms.DistanceDirection = 0

    ' Runs before any control is filled. The axis label layout is applied again by
    ' ApplyAxisLabelLayout further down.
    AxisScaling2.ResetAxisLabelLayouts(_dendroStructure)

    ' The images and every AddHandler below sit behind this guard. A handler added twice runs
    ' twice per event, so this block must not run again once _isInitialized is True.
    If Not _isInitialized Then

      ' Each preview panel gets the light image for its layout. The panels and radios below are
      ' wired in matching groups of eight.
      GetPanel07.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsLeft_RowsTop_Light, 1.0, True)
      GetPanel06.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsLeft_RowsBottom_Light, 1.0, True)

      GetPanel03.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsRight_RowsTop_Light, 1.0, True)
      GetPanel02.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsRight_RowsBottom_Light, 1.0, True)

      GetPanel082.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsTop_RowsLeft_Light, 1.0, True)
      GetPanel042.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsTop_RowsRight_Light, 1.0, True)

      GetPanel052.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsBottom_RowsLeft_Light, 1.0, True)
      GetPanel012.BackgroundImage = ImageFactory.Resize_Image(ImageResources.DoubleDendrogram_VarsBottom_RowsRight_Light, 1.0, True)

      ' All eight panels share one handler per event, so the handler can tell them apart only by
      ' sender.
      AddHandler GetPanel07.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel06.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel03.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel02.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel082.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel042.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel052.Click, AddressOf SelectRadioForPanel
      AddHandler GetPanel012.Click, AddressOf SelectRadioForPanel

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

      ' These CheckedChanged handlers are attached before the saved layout is applied further
      ' down. On the first load, checking the matching radio therefore raises LayoutChanged. On
      ' later loads it is raised only when the saved layout differs from the radio already
      ' checked, because setting Checked raises the event only on a real change.
      AddHandler GetRadioButton05.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton07.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton02.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton03.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton06.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButton04.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButtonNC1.CheckedChanged, AddressOf LayoutChanged
      AddHandler GetRadioButtonNC2.CheckedChanged, AddressOf LayoutChanged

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

      ' SelectedIndexChanged follows the selection only; check changes on the same lists arrive
      ' through ItemCheck below.
      AddHandler GetCheckedListBox24.SelectedIndexChanged, AddressOf OnExtraSymbolSelected
      AddHandler GetCheckedListBox25.SelectedIndexChanged, AddressOf OnCommentSelected
      AddHandler GetCheckedListBox23.SelectedIndexChanged, AddressOf OnLineSelected
      AddHandler GetCheckedListBox20.SelectedIndexChanged, AddressOf OnVLegendItemChecked
      AddHandler GetCheckedListBox21.SelectedIndexChanged, AddressOf OnLegendGroupSelected
      AddHandler GetCheckedListBox19.SelectedIndexChanged, AddressOf OnSLegendItemChecked

      ' One handler serves all six lists. ItemCheck fires before the item's check state changes,
      ' so the new state is in the event arguments, not yet in the list.
      AddHandler GetCheckedListBox20.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox21.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox19.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox23.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox24.ItemCheck, AddressOf OnItemCheckChanged
      AddHandler GetCheckedListBox25.ItemCheck, AddressOf OnItemCheckChanged

      ' These six buttons share OnButtonClick and likewise differ only by sender.
      AddHandler ToolButton.Click, AddressOf OnButtonClick
      AddHandler GetBrowseButton.Click, AddressOf OnButtonClick
      AddHandler GetButton342.Click, AddressOf OnButtonClick
      AddHandler GetZoomInButton.Click, AddressOf OnButtonClick
      AddHandler GetButton12.Click, AddressOf OnButtonClick
      AddHandler GetZoomOutButton.Click, AddressOf OnButtonClick

    End If

    ' iLayOut 0 to 7 maps one-to-one onto the eight layout radios. Any other value leaves the
    ' radios as they were.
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

    ' Only a GradientRangeType other than 0 or 1 selects the third radio and enables GetPanel09;
    ' both 0 and 1 disable it.
    If _dendroStructure.GradientRangeType = 0 Then
      GetPanel09.Enabled = False
      GetRadioButton10.Checked = True
    ElseIf _dendroStructure.GradientRangeType = 1 Then
      GetPanel09.Enabled = False
      GetRadioButton09.Checked = True
    Else
      GetPanel09.Enabled = True
      GetRadioButton08.Checked = True
    End If

    SetTextBoxText(0, GetTextBox02, _dendroStructure.GradientRangeCustomMin)

    SetTextBoxText(0, GetTextBox01, _dendroStructure.GradientRangeCustomMax)

    WireSplitButton(GetSplitButton32, _dendroStructure.HeatmapFill)

    SetSpinValue(GetSpinBoxNC2, _dendroStructure.HeatmapTransparency)

    ApplyFillStyle(GetSplitButton01, _dendroStructure.MissingValueFill)

    SetSpinValue(GetSpinBox02, _dendroStructure.MissingValueTransparency)

    SetCheckAndControlEnabled(Check_HeatMapFrame, Btn_HeatMapFrame, _dendroStructure.ShowHeatMapFrame)

    ApplyLineGroups(Btn_HeatMapFrame, _dendroStructure.HeatMapFrame)

    ' Title slots 0 and 2 use separate item lists for Title1 and Title2 (Ttl1 and Ttl2). Slots 1
    ' and 3 give both titles the shared Ttl20 list.
    SetCheckAndPanelEnabled(GetCheckBox162, PanelNC8, _dendroStructure.Labs.Title1(2).Active)
    Dim Ttl1 As String = StringTable.ReadString(153928)

    Dim Ttl2 As String = StringTable.ReadString(154062)

    Dim Ttl20 As String = StringTable.ReadString(59350)

    SetComboTextAndValue(GetComboBox25, Ttl1, _dendroStructure.Labs.Title1(2).Text)

    SetCheckAndPanelEnabled(GetCheckBox20, PanelNC7, _dendroStructure.Labs.Title2(2).Active)

    SetComboTextAndValue(GetComboBox22, Ttl2, _dendroStructure.Labs.Title2(2).Text)

    SetCheckAndPanelEnabled(GetCheckBox24, PanelNC6, _dendroStructure.Labs.Title1(3).Active)

    SetComboTextAndValue(GetComboBox21, Ttl20, _dendroStructure.Labs.Title1(3).Text)
    SetCheckAndPanelEnabled(GetCheckBox23, PanelNC5, _dendroStructure.Labs.Title2(3).Active)

    SetComboTextAndValue(GetComboBox19, Ttl20, _dendroStructure.Labs.Title2(3).Text)

    SetCheckAndPanelEnabled(GetCheckBoxNc3, PanelNC4, _dendroStructure.Labs.Title1(0).Active)

    SetComboTextAndValue(GetComboBoxNc4, Ttl1, _dendroStructure.Labs.Title1(0).Text)

    SetCheckAndPanelEnabled(GetCheckBoxNc4, PanelNC3, _dendroStructure.Labs.Title2(0).Active)

    SetComboTextAndValue(GetComboBoxNc3, Ttl2, _dendroStructure.Labs.Title2(0).Text)

    SetCheckAndPanelEnabled(GetCheckBoxNc1, PanelNC10, _dendroStructure.Labs.Title1(1).Active)

    SetComboTextAndValue(GetComboBoxNc2, Ttl20, _dendroStructure.Labs.Title1(1).Text)

    SetCheckAndPanelEnabled(GetCheckBoxNc2, PanelNC9, _dendroStructure.Labs.Title2(1).Active)

    SetComboTextAndValue(GetComboBoxNc1, Ttl20, _dendroStructure.Labs.Title2(1).Text)

    WireButtonClick(GetButton14)

    WireButtonClick(GetButton18)
    WireButtonClick(GetButton26)

    WireButtonClick(GetButton17)

    WireButtonClick(GetButtonNc4)
    WireButtonClick(GetButtonNc6)
    WireButtonClick(GetButtonNc5)
    WireButtonClick(GetButtonNc3)
    WireButtonClick(GetButtonNc24)
    WireButtonClick(GetButtonNc22)
    WireButtonClick(GetButtonNc20)
    WireButtonClick(GetButtonNc18)
    WireButtonClick(GetButtonNc23)
    WireButtonClick(GetButtonNc21)
    WireButtonClick(GetButtonNc19)
    WireButtonClick(GetButtonNc17)

    SetCheckAndPanelEnabled(GetCheckBox03, PanelNc24, _dendroStructure.GL.ShowGradientLegend)

    SetCheckAndControlEnabled(GetCheckBox01, SplitButton25, _dendroStructure.GL.ShowFrame)


    SetCheckAndPanelEnabled(CheckBoxNc46, PanelNc47, _dendroStructure.GL.ShowTitle)
    SetCheckAndPanelEnabled(GetCheckBox02, PanelNc30, _dendroStructure.GL.ShowLabels)


    Dim GLLtt As String = StringTable.ReadString(154214)

    SetComboIndex(GetComboBox04, GLLtt, _dendroStructure.GL.Location)

    Dim GLTtt As String = StringTable.ReadString(138577)

    SetComboIndex(GetComboBox02, GLTtt, _dendroStructure.GL.TitleOrientation)

    ' Locations 0 and 1 show the title orientation combo and its label, and 2 and 3 hide them. Any
    ' other value leaves their visibility unchanged. The combo's index is set above in every case.
    Select Case _dendroStructure.GL.Location
      Case 0, 1
        GetComboBox02.Visible = True
        GetLabel032.Visible = True
      Case 2, 3
        GetComboBox02.Visible = False
        GetLabel032.Visible = False
    End Select

    ' Title location and label location read the same string entry, so both combos get identical
    ' items.
    Dim GLTL As String = StringTable.ReadString(154257)

    SetComboIndex(GetComboBox01, GLTL, _dendroStructure.GL.TitleLocation)

    Dim GLLL As String = StringTable.ReadString(154257)

    SetComboIndex(ComboBoxNc34, GLLL, _dendroStructure.GL.LabelLocation)

    SetSpinValue(GetSpinBox012, _dendroStructure.GL.Width)

    SetSpinValue(SpinBoxNc39, _dendroStructure.GL.LabelNumber)

    ApplyLineGroups(SplitButton25, _dendroStructure.GL.Line)

    Dim GLT As String = StringTable.ReadString(154296)

    SetComboTextAndValue(GetComboBox03, GLT, _dendroStructure.GL.Title.Text)

    WireButtonClick(GetButton01)

    WireButtonClick(ButtonNc36)

    SetTextBoxText(0, TextBoxNc42, _dendroStructure.GL.LabelNumberMin)

    SetTextBoxText(0, TextBoxNc40, _dendroStructure.GL.LabelNumberMax)

    SetTextBoxText(0, TextBoxNc45, _dendroStructure.GL.LabelList)

    ' LabelType 1 is the only case that enables PanelNc38, and 3 the only one that enables
    ' TextBoxNc45. A value of 2, or anything else, matches no branch and leaves the radios and
    ' enablement unchanged. The three text boxes above are filled first, so they hold the saved
    ' values even while disabled.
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

    SetCheckAndPanelEnabled(GetCheckBox34, GetPanel29, _dendroStructure.Axis(1).Label.Active)

    SetCheckAndPanelEnabled(GetCheckBox33, GetPanelNc6, _dendroStructure.Axis(0).Label.Active)

    SetCheckAndPanelEnabled(GetCheckBox54, GetPanelNc3, _dendroStructure.Axis(3).Label.Active)

    SetCheckAndPanelEnabled(GetCheckBox32, GetPanelNc5, _dendroStructure.Axis(2).Label.Active)
    SetComboTextAndValue(GetComboBox05, "Engagement in Problem Solving", _dendroStructure.Axis(1).Label.Text)
    SetComboTextAndValue(GetComboBox06, "Components of Environmental Design", _dendroStructure.Axis(0).Label.Text)
    SetComboTextAndValue(GetComboBoxNC2, "Components of Environmental Design", _dendroStructure.Axis(3).Label.Text)
    SetComboTextAndValue(GetComboBoxNC1, "Ethnic Groups", _dendroStructure.Axis(2).Label.Text)
    WireButtonClick(GetButton302)

    WireButtonClick(GetButtonNc2)

    WireButtonClick(GetButtonNc12)

    WireButtonClick(GetButtonNc11)

    WireButtonClick(ButtonNc21)
    WireButtonClick(ButtonNc20)
    WireButtonClick(GetButton31)
    WireButtonClick(GetButtonNc1)
    WireButtonClick(GetButtonNc14)
    WireButtonClick(GetButtonNc10)
    WireButtonClick(GetButtonNc9)
    WireButtonClick(GetButtonNc7)
    WireButtonClick(GetButton16)

    FillCommentList(0)

    ' Position, rotation and shift are stored per layout type, and only the entry at this
    ' comment's own LayType is shown. Slot 1 is the one loaded into the edit controls.
    With _dendroStructure.Labs.Comments(1)
      SetTextBoxText(0, GetTextBox18, .Text)
      SetTextBoxText(0, GetTextBox22, .LocationV(.LayType))
      SetTextBoxText(0, GetTextBox20, .LocationH(.LayType))
      SetSpinValue(GetSpinBox24, .Rotation(.LayType))
      SetSpinValue(GetSpinBox28, .ShiftV(.LayType))
      SetSpinValue(GetSpinBox30, .ShiftH(.LayType))
    End With

    ' Hold and line string combos exist only for axes 3 and 0, and each min or max item string is
    ' shared by both axes. The crossing combos below cover all four axes.
    Dim minItems As String = StringTable.ReadString(59688)
    SetComboTextAndValue(ComboBox2, minItems, _dendroStructure.Axis(3).Ref.MinHold)
    SetComboTextAndValue(ComboBox3, minItems, _dendroStructure.Axis(0).Ref.MinHold)

    Dim maxItems As String = StringTable.ReadString(59763)
    SetComboTextAndValue(GetFilterCombo, maxItems, _dendroStructure.Axis(3).Ref.MaxHold)
    SetComboTextAndValue(GetSortCombo, maxItems, _dendroStructure.Axis(0).Ref.MaxHold)

    minItems = StringTable.ReadString(59840)
    SetComboTextAndValue(ComboBox13, minItems, _dendroStructure.Axis(3).Ref.MinLineStr)
    SetComboTextAndValue(ComboBox10, minItems, _dendroStructure.Axis(0).Ref.MinLineStr)

    maxItems = StringTable.ReadString(59925)
    SetComboTextAndValue(ComboBox11, maxItems, _dendroStructure.Axis(3).Ref.MaxLineStr)
    SetComboTextAndValue(ComboBox8, maxItems, _dendroStructure.Axis(0).Ref.MaxLineStr)

    Dim crossItems As String = StringTable.ReadString(60012)
    SetComboTextAndValue(ComboBox9, crossItems, _dendroStructure.Axis(0).CrossesAxis)
    SetComboTextAndValue(ComboBox7, crossItems, _dendroStructure.Axis(1).CrossesAxis)
    SetComboTextAndValue(ComboBox12, crossItems, _dendroStructure.Axis(3).CrossesAxis)
    SetComboTextAndValue(ComboBox14, crossItems, _dendroStructure.Axis(2).CrossesAxis)

    Dim gridItems As String = StringTable.ReadString(60067)
    SetComboTextAndValue(GetComboBox08, gridItems, _dendroStructure.GridLine1(0).Txt)

    SetComboTextAndValue(GetComboBox07, gridItems, _dendroStructure.GridLine2(0).Txt)

    SetComboTextAndValue(ComboBox1, gridItems, _dendroStructure.GridLine1(1).Txt)

    SetComboTextAndValue(GetComboBox09, gridItems, _dendroStructure.GridLine2(1).Txt)

    ' The extra lines are built from the count, the array and the end flags, together with both
    ' GridLine1 and GridLine2 entries at index 0 and 1. The legend labels are rebuilt right after.
    PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))
    RebuildLegendLabels()

    SetCheckAndPanelEnabled(GetCheckBox37, GetPanel35, _dendroStructure.Axis(0).Line.Active)

    SetCheckAndPanelEnabled(GetCheckBox36, GetPanelNc7, _dendroStructure.Axis(1).Line.Active)

    SetCheckAndPanelEnabled(GetCheckBox50, PanelNC13, _dendroStructure.Axis(2).Line.Active)

    SetCheckAndPanelEnabled(GetCheckBox49, PanelNC12, _dendroStructure.Axis(3).Line.Active)

    ApplyLineGroups(GetSplitButton2, _dendroStructure.Parms.NonClusterLineRows)

    ApplyLineGroups(GetSplitButton02, _dendroStructure.Parms.NonClusterLineVars)

    ApplyLineGroups(GetSplitButton1, _dendroStructure.Axis(0).Line)
    ApplyLineGroups(GetSplitButton3, _dendroStructure.Axis(1).Line)
    ApplyLineGroups(GetSplitButton4, _dendroStructure.Axis(2).Line)
    ApplyLineGroups(GetSplitButton22, _dendroStructure.Axis(3).Line)

    WireButtonClick(GetCancelButton)

    WireButtonClick(GetOkButton)

    SetCheckAndPanelEnabled(GetCheckBox47, GetPanelNc8, _dendroStructure.Axis(0).Ref.Active)

    SetCheckAndPanelEnabled(GetCheckBox48, GetPanelNc1, _dendroStructure.Axis(1).Ref.Active)

    SetCheckAndPanelEnabled(GetCheckBox52, GetPanelNc9, _dendroStructure.Axis(3).Ref.Active)

    SetCheckAndPanelEnabled(GetCheckBox51, GetPanelNc2, _dendroStructure.Axis(2).Ref.Active)

    WireButtonClick(GetButton39)

    WireButtonClick(GetButtonNc13)

    WireButtonClick(GetButtonNc15)
    WireButtonClick(GetButton40)

    WireButtonClick(GetButtonNC7)

    WireButtonClick(GetButton05)

    ApplyAxisLabelLayout()

    SetCheckAndPanelEnabled(GetCheckBox46, PanelNC11, _dendroStructure.Axis(0).TickMajor.Active)

    SetCheckAndPanelEnabled(CheckBox6, Panel7, _dendroStructure.Axis(1).TickMajor.Active)

    SetCheckAndPanelEnabled(GetCheckBoxNC2, GetPanelNC2, _dendroStructure.Axis(0).TickMinor.Active)

    SetCheckAndPanelEnabled(GetCheckBoxNC1, Panel10, _dendroStructure.Axis(1).TickMinor.Active)

    SetCheckAndPanelEnabled(CheckBox7, Panel8, _dendroStructure.Axis(2).TickMajor.Active)

    SetCheckAndPanelEnabled(GetCheckBox53, PanelNC14, _dendroStructure.Axis(3).TickMajor.Active)

    WireButtonClick(GetButton382)

    WireButtonClick(GetButtonNC3)

    WireButtonClick(Button1)

    WireButtonClick(GetButtonNC1)

    WireButtonClick(Button2)

    WireButtonClick(GetButtonNc16)

    WireButtonClick(GetButton042)

    WireButtonClick(GetButtonNC6)

    WireButtonClick(GetButtonNC2)

    ' Only symbol reference 1 and group 1 are loaded into the edit controls.
    With _dendroStructure.ExtraSymbols.Ref(1)
      SetTextBoxText(0, GetTextBox46, .LocationX)

      SetTextBoxText(0, GetTextBox42, .LocationY)
    End With

    ApplySymbolImage(GetSplitButton54, _dendroStructure.ExtraSymbols.Group(1))

    FillSymbolGroupList(0)
    WireButtonClick(GetRefreshButton)

    WireButtonClick(GetApplyButton)

    WireButtonClick(GetExportButton)

    WireButtonClick(GetPrintButton)

    WireButtonClick(GetCloseButton)

    WireButtonClick(GetHelpButton)

    WireButtonClick(GetPreviousButton)

    WireButtonClick(GetNextButton)

    FillLegendEntryList(0)

    FillOrderList(0)

    SetCheckAndPanelEnabled(GetEnableCheck, GetContentPanel, _dendroStructure.PlotData.ShowBackgroundFrame)

    SetCheckAndPanelEnabled(GetShowCheck, GetMainPanel, _dendroStructure.PlotData.ShowBackgroundFill)

    SetCheckAndPanelEnabled(GetFirstCheckBox, GetSidePanel2, _dendroStructure.PlotData.ShowInteriorFill)

    ApplyLineGroups(GetSplitAction, _dendroStructure.PlotData.BackgroundFrame)

    ApplyFillStyle(GetSplitButton28, _dendroStructure.PlotData.BackgroundFill)

    ApplyFillStyle(GetSplitButton12, _dendroStructure.Parms.NonClusterFillRows)

    ApplyFillStyle(GetSplitButton012, _dendroStructure.Parms.NonClusterFillVars)

    ApplyFillStyle(GetSplitButton27, _dendroStructure.PlotData.InteriorFill)

    SetSpinValue(SpinBox3, _dendroStructure.PlotData.BackgroundTransparency)

    SetSpinValue(SpinBox22, _dendroStructure.PlotData.InteriorTransparency)

    SetSpinValue(GetSpinBoxNC1, _dendroStructure.Parms.NonClusterTransparencyRows)

    SetSpinValue(GetSpinBox022, _dendroStructure.Parms.NonClusterTransparencyVars)

    SetSpinValue(GetSpinBoxNc1, _dendroStructure.PlotData.Margin(2))
    SetSpinValue(GetSpinBoxNc2, _dendroStructure.PlotData.Margin(3))

    SetSpinValue(SpinBox12, _dendroStructure.PlotData.Margin(0))

    SetSpinValue(GetSpinBoxNc3, _dendroStructure.PlotData.Margin(1))

    SetSpinValue(GetSpinBoxNC4, _dendroStructure.Parms.SpaceRows)

    SetSpinValue(GetSpinBoxNC3, _dendroStructure.Parms.SpaceVars)

    WireButtonClick(GetButtonNC5)

    WireButtonClick(GetButtonNC4)

    WireButtonClick(GetButton03)

    WireButtonClick(GetButton02)

    SetCheckAndPanelEnabled(GetCheckBoxNC4, GetPanelNC5, _dendroStructure.Parms.ShowClusterFillRows)

    SetCheckAndPanelEnabled(GetCheckBoxNC6, GetPanelNC8, _dendroStructure.Parms.ShowClusterLineRows)

    SetCheckAndPanelEnabled(GetCheckBoxNC5, GetPanelNC7, _dendroStructure.Parms.ShowNonClusterLineRows)

    SetCheckAndPanelEnabled(GetCheckBoxNC3, GetPanelNC4, _dendroStructure.Parms.ShowNonClusterFillRows)

    SetCheckAndPanelEnabled(GetCheckBox05, GetPanel033, _dendroStructure.Parms.ShowClusterFillVars)

    SetCheckAndPanelEnabled(GetCheckBox072, GetPanel062, _dendroStructure.Parms.ShowClusterLineVars)

    SetCheckAndPanelEnabled(GetCheckBox06, GetPanel05, _dendroStructure.Parms.ShowNonClusterLineVars)

    SetCheckAndPanelEnabled(GetCheckBox04, GetPanel022, _dendroStructure.Parms.ShowNonClusterFillVars)

    SetCheckOnly(GetCheckBox022, _dendroStructure.Parms.TrunkVars)

    SetCheckOnly(GetCheckBox012, _dendroStructure.Parms.TrunkRows)

    SetSpinValue(GetSpinBoxNcFifth, _dendroStructure.PlotData.DataHeight)

    SetSpinValue(GetSpinBoxNcFourth, _dendroStructure.PlotData.DataWidth)

    ' These three panels are disabled on every load, whatever the saved settings hold.
    GetPanel3.Enabled = False

    GetPanel104.Enabled = False

    GetPanel112.Enabled = False


    FillGroupList(0)

    FillSymbolRefList(0)

    FillLegendLabels(0)
    WireButtonClick(GetButtonNc8)

    WireButtonClick(GetButton04)

    SyncLegendRadioButtons()
    SetCheckAndPanelEnabled(GetCheckBox07, GetPanelSlot54, _dendroStructure.Legend.Label.Active)

    SetCheckAndPanelEnabled(GetCheckBox023, GetPanel032, _dendroStructure.Legend.Label2.Active)

    SetCheckOnly(GetCheckBox15, _dendroStructure.Legend.Active)

    SetCheckAndPanelEnabled(GetCheckBoxNc, GetPanelNc, _dendroStructure.Legend.ShowFrame)

    SetCheckAndPanelEnabled(GetCheckBoxNcSecond, GetPanelNcSecond, _dendroStructure.Legend.ShowFill)

    ' ShowGroups drives both the check box and two panels at once.
    SetCheckAndTwoPanelsEnabled(GetCheckBoxSlot33, GetPanelSlot34, GetPanel26, _dendroStructure.Legend.ShowGroups)

    ' The legend controls show entry 1 of GLab, VLab and SLab. Entry 0 is read only for symbol
    ' size, width and length further down.
    SetCheckOnly(GetCheckBoxSlot52, _dendroStructure.Legend.GroupLabels(1).NewColumn)

    SetCheckOnly(GetCheckBoxSlot31, _dendroStructure.Legend.ValueLabels2(1).NewColumn)

    SetCheckOnly(GetCheckBoxSlot32, _dendroStructure.Legend.SymbolLabels(1).NewColumn)

    SetCheckAndPanelEnabled(GetCheckBox10, GetPanel08, _dendroStructure.Legend.GroupLabels(1).ShowVertSpace)

    SetCheckAndPanelEnabled(GetCheckBox13, GetPanel11, _dendroStructure.Legend.ValueLabels2(1).ShowVertSpace)

    SetCheckAndPanelEnabled(GetCheckBox16, GetPanel14, _dendroStructure.Legend.SymbolLabels(1).ShowVertSpace)

    SetCheckAndPanelEnabled(GetCheckBox29, GetPanel27, _dendroStructure.Legend.GroupLabels(1).CustomTitle)

    SetCheckAndPanelEnabled(GetCheckBox362, GetPanel32, _dendroStructure.Legend.ValueLabels2(1).CustomTitle)

    SetCheckAndPanelEnabled(GetCheckBox41, GetPanel37, _dendroStructure.Legend.SymbolLabels(1).CustomTitle)

    Dim Lab12 As String = StringTable.ReadString(60160)

    SetComboTextAndValue(GetComboBox12, Lab12, _dendroStructure.Legend.Label.Text)

    SetComboTextAndValue(GetComboBox052, Lab12, _dendroStructure.Legend.Label2.Text)

    ApplyFillStyle(GetSplitButtonSecond, _dendroStructure.Legend.Fill)

    ApplyLineGroups(GetSplitButton, _dendroStructure.Legend.Frame)

    WireButtonClick(GetButton13)

    WireButtonClick(GetButton06)

    WireButtonClick(GetButton622)

    WireButtonClick(LegendFormatButton)

    WireButtonClick(GetButton72)

    WireButtonClick(GetButton64)

    WireButtonClick(GetButton2)

    WireButtonClick(GetButton6)

    WireButtonClick(GetButton1)

    WireButtonClick(GetButton5)

    WireButtonClick(GetButton4)

    WireButtonClick(GetButton8)

    WireButtonClick(GetButton3)

    WireButtonClick(GetButton7)

    OnCleanupEmpty()

    SetSpinValue(Spin_NumVars, _dendroStructure.Extents.NumVars)

    SetSpinValue(GetSpinBox03, _dendroStructure.Extents.MaxVariableClusters)

    SetSpinValue(Spin_NumRows, _dendroStructure.Extents.NumRows)

    SetSpinValue(SpinBoxNc05, _dendroStructure.Extents.MaxRowClusters)

    WireButtonClick(GetCopyButton)

    WireButtonClick(GetButton312)

    WireButtonClick(GetButton30)

    WireButtonClick(GetButton34)

    WireButtonClick(GetButton33)

    WireButtonClick(GetButton392)

    WireButtonClick(GetButton38)

    SetSpinValue(GetSpinBoxNc, _dendroStructure.Legend.Transparency)

    Dim groupColorItems As String = StringTable.ReadString(155239)
    Dim widthSourceItems As String = _exportPath & StringTable.ReadString(60512)
    Dim symColorItems As String = StringTable.ReadString(60539)
    Dim symSizeItems As String = StringTable.ReadString(60687)
    Dim vertSpacingItems As String = StringTable.ReadString(60730)
    Dim symDisplayItems As String = StringTable.ReadString(118324)
    Dim squaresItems As String = StringTable.ReadString(60919)
    Dim directionItems As String = StringTable.ReadString(61168)
    Dim columnItems As String = StringTable.ReadString(61201)

    SetComboIndex(GetComboBoxSlot27, symDisplayItems, _dendroStructure.Legend.GLabSymDisplayType)

    SetComboIndex(GetComboBoxSlot25, symSizeItems, _dendroStructure.Legend.GLabUseActualSymSize)

    SetComboIndex(GetComboBoxSlot39, squaresItems, _dendroStructure.Legend.SLabDisplayAsSquares)

    SetComboIndex(GetComboBoxSlot41, symSizeItems, _dendroStructure.Legend.SLabUseActualSymSize)

    SetComboIndex(GetComboBoxSlot48, columnItems, _dendroStructure.Legend.NumColumns)

    SetComboIndex(GetComboBoxSlot51, directionItems, _dendroStructure.Legend.EntryDirection)

    SetComboIndex(GetComboBoxSlot23, vertSpacingItems, _dendroStructure.Legend.VertSpacingType)

    SetComboIndex(GetComboBox92, groupColorItems, _dendroStructure.Legend.GLabColorSource)

    SetComboIndex(GetComboBox1, StringTable.ReadString(60469), _dendroStructure.Legend.VLabColorSource)

    SetComboIndex(GetComboBox3, widthSourceItems, _dendroStructure.Legend.VLabWidthSource)

    SetComboIndex(GetComboBox2, symColorItems, _dendroStructure.Legend.SLabColorSource)

    SetComboIndex(GetSelectorComboBox, StringTable.ReadString(155379), _dendroStructure.Legend.ActiveOnlyIfMultiGroups)

    OnFormLoadEmpty()

    ' VLabWidthSource 0 disables GetPanel9; any other value enables it.
    If _dendroStructure.Legend.VLabWidthSource = 0 Then
      GetPanel9.Enabled = False
    Else
      GetPanel9.Enabled = True
    End If

    SetSpinValue(GetSpinBox09, _dendroStructure.Legend.GroupLabels(1).VerticalSpace)

    SetSpinValue(GetSpinBox12, _dendroStructure.Legend.ValueLabels2(1).VerticalSpace)

    SetSpinValue(GetSpinBox15, _dendroStructure.Legend.SymbolLabels(1).VerticalSpace)

    ' Symbol sizes, widths and lengths are loaded for both entry 0 and entry 1 of the legend label
    ' arrays.
    SetSpinValue(GetSpinBox86, _dendroStructure.Legend.GroupLabels(0).SymbolSize)

    SetSpinValue(SpinGroupSymbolSize, _dendroStructure.Legend.GroupLabels(1).SymbolSize)

    SetSpinValue(GetSpinBoxSlot45, _dendroStructure.Legend.SymbolLabels(0).SymbolSize)

    SetSpinValue(GetSpinBoxSlot36, _dendroStructure.Legend.SymbolLabels(1).SymbolSize)

    SetSpinValue(GetSpinBox3, _dendroStructure.Legend.ValueLabels2(0).Width)

    SetSpinValue(GetSpinBox4, _dendroStructure.Legend.ValueLabels2(0).Length)

    SetSpinValue(GetSpinBox2, _dendroStructure.Legend.ValueLabels2(1).Width)

    SetSpinValue(GetSpinBox1, _dendroStructure.Legend.ValueLabels2(1).Length)

    ' These six legend text boxes pass 1 as the first argument of SetTextBoxText, where every
    ' other call in this method passes 0.
    SetTextBoxText(1, GetTextBox28, _dendroStructure.Legend.GroupLabels(1).Title.Text)

    SetTextBoxText(1, GetTextBox35, _dendroStructure.Legend.ValueLabels2(1).Title.Text)

    SetTextBoxText(1, GetTextBox40, _dendroStructure.Legend.SymbolLabels(1).Title.Text)

    SetTextBoxText(1, GetTextBox60, _dendroStructure.Legend.GroupLabels(1).TxT.Text)

    SetTextBoxText(1, GetTextBox1, _dendroStructure.Legend.ValueLabels2(1).TxT.Text)

    SetTextBoxText(1, GetTextBox2, _dendroStructure.Legend.SymbolLabels(1).TxT.Text)

    SetCheckAndPanelEnabled(GetCheckBox76, GetPanel100, _dendroStructure.Legend.GroupLabels(1).CustomFont)

    SetCheckAndPanelEnabled(GetCheckBox74, GetPanel1022, _dendroStructure.Legend.GroupLabels(1).CustomLabel)

    SetCheckAndPanelEnabled(GetCheckBox78, GetPanel98, _dendroStructure.Legend.GroupLabels(1).CustomLayout)

    SetCheckAndPanelEnabled(GetCheckBoxSlot29, GetPanelSlot30, _dendroStructure.Legend.GroupLabels(1).CustomSize)

    SetCheckAndPanelEnabled(GetCheckBox42, GetPanel7, _dendroStructure.Legend.ValueLabels2(1).CustomFont)

    SetCheckAndPanelEnabled(GetCheckBox35, GetPanel6, _dendroStructure.Legend.ValueLabels2(1).CustomLayout)

    SetCheckAndPanelEnabled(GetCheckBox2, GetPanel5, _dendroStructure.Legend.ValueLabels2(1).CustomWidth)

    SetCheckAndPanelEnabled(GetCheckBox1, GetPanel4, _dendroStructure.Legend.ValueLabels2(1).CustomLength)

    SetCheckAndPanelEnabled(GetCheckBox6, GetPanel13, _dendroStructure.Legend.SymbolLabels(1).CustomFont)

    SetCheckAndPanelEnabled(GetCheckBox5, GetPanel122, _dendroStructure.Legend.SymbolLabels(1).CustomLayout)

    SetCheckAndPanelEnabled(GetCheckBoxSlot38, GetPanelSlot35, _dendroStructure.Legend.SymbolLabels(1).CustomSize)

    SetSpinValue(GetSpinBoxSlot22, _dendroStructure.Legend.MarginInside(0))

    SetSpinValue(GetSpinBoxSlot21, _dendroStructure.Legend.MarginInside(1))

    SetSpinValue(GetSpinBoxSlot20, _dendroStructure.Legend.MarginInside(2))

    SetSpinValue(GetSpinBoxSlot19, _dendroStructure.Legend.MarginInside(3))

    SetSpinValue(GetSpinBoxSlot18, _dendroStructure.Legend.MarginInsideBetweenColumns)

    SetSpinValue(GetSpinBoxSlot47, _dendroStructure.Legend.MarginInsideBetweenSymText)

    SetSpinValue(GetSpinBox17, _dendroStructure.Legend.MarginBetweenRowSections)

    SetSpinValue(SpinLegendMarginLeft, _dendroStructure.Legend.Margin(0))

    SetSpinValue(GetSpinBoxSlot10, _dendroStructure.Legend.Margin(1))

    SetSpinValue(GetSpinBoxSlot13, _dendroStructure.Legend.Margin(2))

    SetSpinValue(GetSpinBoxSlot16, _dendroStructure.Legend.Margin(3))

    SetSpinValue(GetSpinBoxSlot1, _dendroStructure.Legend.SpacingAfter)

    SetSpinValue(GetSpinBoxSlot3, _dendroStructure.Legend.SpacingBefore)

    SetSpinValue(GetSpinBoxNcThird, _dendroStructure.Legend.ShiftV)

    SetSpinValue(GetSpinBoxNcSecond, _dendroStructure.Legend.ShiftH)
    ResetLayoutEmpty()
    ClearPendingStateEmpty()
    ApplyExtraSymbolLegend()

    ' These four text boxes are reset on every load rather than read from the settings.
    SetTextBoxText(0, LegFill_1, "")

    SetTextBoxText(0, LegFrameFill_1, "")

    SetTextBoxText(0, LegLineColor_1, "")

    SetTextBoxText(0, LegFill2_1, "")

    FillLineList(0)

    ApplyLineGroups(GridLineZero, _dendroStructure.Line(1).Line)

    SetCheckAndPanelEnabled(CheckBox1, Panel2, _dendroStructure.Axis(0).GridMajor.Active)

    SetCheckAndPanelEnabled(CheckBox4, Panel3, _dendroStructure.Axis(0).GridMinor.Active)

    SetCheckAndPanelEnabled(CheckBox2, GetPanel132, _dendroStructure.GridLine1(1).Active)

    SetCheckAndPanelEnabled(CheckBox3, GetPanel12, _dendroStructure.GridLine2(1).Active)

    SetCheckAndPanelEnabled(GetCheckBox09, GetPanel10, _dendroStructure.Axis(3).GridMajor.Active)

    SetCheckAndPanelEnabled(CheckBox5, Panel4, _dendroStructure.Axis(3).GridMinor.Active)

    SetCheckAndPanelEnabled(GetCheckBox08, GetPanel092, _dendroStructure.GridLine1(0).Active)

    SetCheckAndPanelEnabled(GetCheckBox102, GetPanel083, _dendroStructure.GridLine2(0).Active)

    ApplyLineGroups(SplitButton2, _dendroStructure.Axis(0).GridMajor.Line)

    ApplyLineGroups(SplitButton3, _dendroStructure.Axis(0).GridMinor.Line)

    ApplyLineGroups(SplitButton1, _dendroStructure.GridLine1(1).Line)

    ApplyLineGroups(GetSplitButton06, _dendroStructure.GridLine2(1).Line)

    ApplyLineGroups(GetSplitButton05, _dendroStructure.Axis(3).GridMajor.Line)

    ApplyLineGroups(SplitButton4, _dendroStructure.Axis(3).GridMinor.Line)

    ApplyLineGroups(GetSplitButton04, _dendroStructure.GridLine1(0).Line)

    ApplyLineGroups(GetSplitButton03, _dendroStructure.GridLine2(0).Line)

    ' TogglePanelCollapse gets True only when PlotWidth is exactly 1.
    Dim SplitBtnBool1 As Boolean = (GlobalSettings.PlotWidth = 1)

    ChartHelpers.TogglePanelCollapse(SplitBtnBool1, GetActionButton, GetCurvedPanel, GetHeaderPanel, GetContentSplitter)

    ' The expand icon is used only for PlotWidth 0; every other value gets the collapse icon.
    If GlobalSettings.PlotWidth = 0 Then
      GetActionButton.Image = ImageFactory.Resize_Image(ImageResources.Panel_Expand_Dark, 1.0, True)
    Else
      GetActionButton.Image = ImageFactory.Resize_Image(ImageResources.Panel_Collapse_Dark, 1.0, True)
    End If


    ' Runs last, after every grid check box and grid line button above has been loaded.
    UpdateGridControlStates()

  End Sub


End Class
End Namespace
