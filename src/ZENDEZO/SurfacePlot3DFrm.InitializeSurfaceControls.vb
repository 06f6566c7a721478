' Loads the stored settings of SurfacePlot into this form's editing controls, one section at a
' time: gradient and zones, surface lines, symbols, contour projection, titles, axes, comments,
' legend, contour limits, grids, walls, lighting and fill strips. Nearly every control follows one
' pattern: read the field into a local, pass the local and the setting to a helper, then assign
' the local back to the field. The handlers for the checked list boxes, the HistoryClick buttons
' and the zone radios are attached first, so later assignments can already raise them. Legend, 3D
' layout, axis scale and axis option updates run only after their controls hold values.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Class SurfacePlot3DFrm
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Runs the whole loading sequence in one pass with no early exit, so each call rewrites every
   ''' listed control from the current SurfacePlot values.
   ''' </summary>
   Private Sub InitializeSurfaceControls()
      ' Handlers are attached only while _eventsEnabled is False, and this method never changes
      ' that flag. AddHandler does not check for an existing subscription, so a second call with
      ' the flag still False attaches every handler again, and each would then run twice per
      ' event.
      If Not _eventsEnabled Then
         ' Each of the five checked list boxes gets its own SelectedIndexChanged handler. All five
         ' share LegendItemChecked for ItemCheck, so that one handler receives events from every
         ' list, and only its sender argument shows which list raised the event.
         AddHandler GetCheckedListBox47().SelectedIndexChanged, AddressOf OnExtraSymbolSelected
         AddHandler GetCheckedListBox48().SelectedIndexChanged, AddressOf OnCommentSelected
         AddHandler GetCheckedListBox46().SelectedIndexChanged, AddressOf OnLineItemCheckChanged
         AddHandler GetCheckedListBox45().SelectedIndexChanged, AddressOf OnVerticalLabelChecked
         AddHandler GetCheckedListBox44().SelectedIndexChanged, AddressOf OnSymbolLabelChecked
         AddHandler GetCheckedListBox45().ItemCheck, AddressOf LegendItemChecked
         AddHandler GetCheckedListBox44().ItemCheck, AddressOf LegendItemChecked
         AddHandler GetCheckedListBox46().ItemCheck, AddressOf LegendItemChecked
         AddHandler GetCheckedListBox47().ItemCheck, AddressOf LegendItemChecked
         AddHandler GetCheckedListBox48().ItemCheck, AddressOf LegendItemChecked
         ' Six buttons share HistoryClick, so inside that handler the sender is the only thing
         ' that tells them apart.
         AddHandler ButtonSlot1.Click, AddressOf HistoryClick
         AddHandler Button023.Click, AddressOf HistoryClick
         AddHandler ButtonSlot4.Click, AddressOf HistoryClick
         AddHandler Button032.Click, AddressOf HistoryClick
         AddHandler ButtonSlot2.Click, AddressOf HistoryClick
         AddHandler Button043.Click, AddressOf HistoryClick
         ' The three zone radios share OnSurfaceZoneChanged. Because they are attached here,
         ' before the Select Case below sets Checked, that handler can run during this method
         ' whenever an assignment changes a radio's state.
         AddHandler Radio05.CheckedChanged, AddressOf OnSurfaceZoneChanged
         AddHandler Radio03.CheckedChanged, AddressOf OnSurfaceZoneChanged
         AddHandler Radio04.CheckedChanged, AddressOf OnSurfaceZoneChanged
      End If

      ' The block pattern works like this: the field is copied into a local of a general type
      ' (CheckBox, Control, Button), passed to the helper, then assigned back with CType to the
      ' field's own type. Whatever reference the local holds after the call ends up in the field.
      ' If that reference were a control of another type, the CType would throw
      ' InvalidCastException. This overload also takes a companion control. The overload used at
      ' CheckBox03 takes only the flag.
      Dim chk As CheckBox = CheckBox022
      Dim ctl As Control = Panel063
      SyncCheckBoxState(chk, ctl, SurfacePlot.ShowGradientFill)
      Panel063 = CType(ctl, PanelNC)
      CheckBox022 = CType(chk, CheckBoxNC)
      Dim split As SplitButton = Split01
      InitGradientSplitButton(split, SurfacePlot.GradientFill)
      Split01 = split
      ' Every spin box in the method, from transparency to margins, goes through SetSpinBoxValue
      ' with the stored value and the same write-back.
      Dim spin As SpinBoxNC = SpinBox09
      SetSpinBoxValue(spin, SurfacePlot.GradientTransparency)
      SpinBox09 = spin
      ' The locals chk, ctl, spin, combo, split and btn are reused from block to block, and each
      ' block reassigns them from its own field before use. A block that is moved or copied must
      ' keep that first read, or it will act on the previous block's control.
      chk = CheckBox03
      SyncCheckBoxState(chk, SurfacePlot.SmoothGradient)
      CheckBox03 = CType(chk, CheckBoxNC)
      chk = CheckBox042
      SyncCheckBoxState(chk, SurfacePlot.SmoothShading)
      CheckBox042 = CType(chk, CheckBoxNC)

      ' The zone kind sets both the active radio and whether the zone-count spin box is editable.
      ' None checks Radio04 and enables the spin box. Flat checks Radio03 and Stepped checks
      ' Radio05, and both disable it. A value outside these three cases changes neither, so the
      ' radios and the spin box's Enabled state stay as they were.
      Select Case SurfacePlot.SurfaceZonesType
         Case SurfacePlotBuilder.SurfaceZonesKind.None
            GetSpinBoxNC().Enabled = True
            Radio04.Checked = True
         Case SurfacePlotBuilder.SurfaceZonesKind.Flat
            GetSpinBoxNC().Enabled = False
            Radio03.Checked = True
         Case SurfacePlotBuilder.SurfaceZonesKind.Stepped
            GetSpinBoxNC().Enabled = False
            Radio05.Checked = True
      End Select
      ' NumZones is loaded whatever the zone kind, so a spin box that was just disabled still
      ' shows the stored count.
      spin = GetSpinBoxNC()
      SetSpinBoxValue(spin, SurfacePlot.NumZones)
      SpinBoxNC = spin

      chk = OverlayCheckBox
      ctl = PlotPanel2
      SyncCheckBoxState(chk, ctl, SurfacePlot.ShowSurfaceLines)
      PlotPanel2 = CType(ctl, PanelNC)
      OverlayCheckBox = CType(chk, CheckBoxNC)
      Dim combo As ComboBoxNC = ComboBoxNC
      ' The combo index is the numeric value of the SurfaceLineType enum, so the items in the
      ' string read from StringTable must follow the enum's order. For example, an enum value of 2
      ' selects the third item.
      SetComboSelectedIndex(combo, StringTable.ReadString(495829), CInt(SurfacePlot.SurfaceLineType))
      ComboBoxNC = combo
      split = GetSplitButton()
      ' The surface line split button is initialized from SurfacePlot.SurfaceLine. The checkbox
      ' after it binds SurfaceLineColorFromGradient and has no companion.
      InitLineGroupsSplitButton(split, SurfacePlot.SurfaceLine)
      SplitButton = split
      chk = SurfaceCheckBox
      SyncCheckBoxState(chk, SurfacePlot.SurfaceLineColorFromGradient)
      SurfaceCheckBox = CType(chk, CheckBoxNC)

      chk = LabelCheckBox
      ctl = OptionsSplitButton
      ' The symbol checkbox's companion is OptionsSplitButton, which is then filled from the first
      ' symbol group, Group(1). Collections are read from index 1 here and at
      ' ExtraSymbols.Group(1), Comments(1) and Line(1).
      SyncCheckBoxState(chk, ctl, SurfacePlot.DataSymbols.ShowSymbols)
      OptionsSplitButton = CType(ctl, SplitButton)
      LabelCheckBox = CType(chk, CheckBoxNC)
      split = OptionsSplitButton
      InitSymbolSplitButton(split, SurfacePlot.DataSymbols.Group(1))
      OptionsSplitButton = split

      chk = GridCheckBox
      ctl = GetLegendComboBox()
      ' ShowContourProjection drives GridCheckBox, with the legend combo as companion.
      ' ContourProjectionType then sets that same combo's index through CInt, the same
      ' enum-as-index rule as the surface line type.
      SyncCheckBoxState(chk, ctl, SurfacePlot.ShowContourProjection)
      LegendComboBox = CType(ctl, ComboBoxNC)
      GridCheckBox = CType(chk, CheckBoxNC)
      combo = GetLegendComboBox()
      SetComboSelectedIndex(combo, StringTable.ReadString(495914), CInt(SurfacePlot.ContourProjectionType))
      LegendComboBox = combo
      ' GradientResolution is loaded here with the contour projection section, not with the other
      ' gradient values at the top.
      spin = SpinBox10
      SetSpinBoxValue(spin, SurfacePlot.GradientResolution)
      SpinBox10 = spin

      ' Both item lists are read once. The current numbers are converted with CStr, which formats
      ' by the current culture, so a SmoothFactor of 0.5 appears as "0.5" or "0,5" depending on
      ' regional settings. Reading these combos back needs the same culture.
      Dim obsPerGridItems As String = StringTable.ReadString(138465)
      Dim smoothFactorItems As String = StringTable.ReadString(117720)
      combo = Combo02
      SetComboText(combo, obsPerGridItems, CStr(SurfacePlot.ObsPerGridPt))
      Combo02 = combo
      combo = Combo01
      SetComboText(combo, smoothFactorItems, CStr(SurfacePlot.SmoothFactor))
      Combo01 = combo

      ' The title blocks use index 3 and then index 2 of Title1 and Title2. Each pairs a checkbox
      ' and panel, driven by the title's Active flag, with a combo that gets its own item list
      ' (titleItems1 to titleItems4) and the title's Text.
      chk = CheckBox043
      ctl = PanelNC5
      SyncCheckBoxState(chk, ctl, SurfacePlot.Labs.Title1(3).Active)
      PanelNC5 = CType(ctl, PanelNC)
      CheckBox043 = CType(chk, CheckBoxNC)
      Dim titleItems1 As String = StringTable.ReadString(495993)
      Dim titleItems2 As String = StringTable.ReadString(496333)
      Dim titleItems3 As String = StringTable.ReadString(496394)
      Dim titleItems4 As String = StringTable.ReadString(349969)
      combo = ComboBox06
      SetComboText(combo, titleItems1, SurfacePlot.Labs.Title1(3).Text)
      ComboBox06 = combo
      chk = CheckBox052
      ctl = panelNC4
      SyncCheckBoxState(chk, ctl, SurfacePlot.Labs.Title2(3).Active)
      panelNC4 = CType(ctl, PanelNC)
      CheckBox052 = CType(chk, CheckBoxNC)
      combo = ComboBox052
      SetComboText(combo, titleItems2, SurfacePlot.Labs.Title2(3).Text)
      ComboBox052 = combo
      chk = CheckBox07
      ctl = PanelNC3
      SyncCheckBoxState(chk, ctl, SurfacePlot.Labs.Title1(2).Active)
      PanelNC3 = CType(ctl, PanelNC)
      CheckBox07 = CType(chk, CheckBoxNC)
      combo = ComboBox042
      SetComboText(combo, titleItems3, SurfacePlot.Labs.Title1(2).Text)
      ComboBox042 = combo
      chk = CheckBox06
      ctl = PanelNC2
      SyncCheckBoxState(chk, ctl, SurfacePlot.Labs.Title2(2).Active)
      PanelNC2 = CType(ctl, PanelNC)
      CheckBox06 = CType(chk, CheckBoxNC)
      combo = ComboBox032
      SetComboText(combo, titleItems4, SurfacePlot.Labs.Title2(2).Text)
      ComboBox032 = combo

      ' WireButtonClick runs for every listed button on each call. These calls sit outside the
      ' _eventsEnabled check that guards the AddHandler block above.
      Dim btn As Button = Button03
      WireButtonClick(btn)
      Button03 = CType(btn, ButtonNC)
      btn = Button05
      WireButtonClick(btn)
      Button05 = CType(btn, ButtonNC)
      btn = Button062
      WireButtonClick(btn)
      Button062 = CType(btn, ButtonNC)
      btn = Button04
      WireButtonClick(btn)
      Button04 = CType(btn, ButtonNC)
      btn = Button4
      WireButtonClick(btn)
      Button4 = CType(btn, ButtonNC)
      btn = Button6
      WireButtonClick(btn)
      Button6 = CType(btn, ButtonNC)
      btn = Button5
      WireButtonClick(btn)
      Button5 = CType(btn, ButtonNC)
      btn = Button3
      WireButtonClick(btn)
      Button3 = CType(btn, ButtonNC)

      ' Axes are indexed 0 to 4, but the label blocks visit them as 0, 1, 3, 2, 4. When editing
      ' one axis, check the Axis index rather than the block's position.
      chk = CheckBox14
      ctl = Panel014
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).Label.Active)
      Panel014 = CType(ctl, PanelNC)
      CheckBox14 = CType(chk, CheckBoxNC)
      chk = CheckBox132
      ctl = Panel5
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(1).Label.Active)
      Panel5 = CType(ctl, PanelNC)
      CheckBox132 = CType(chk, CheckBoxNC)
      chk = CheckBox7
      ctl = Panel3
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(3).Label.Active)
      Panel3 = CType(ctl, PanelNC)
      CheckBox7 = CType(chk, CheckBoxNC)
      chk = CheckBox12
      ctl = Panel4
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).Label.Active)
      Panel4 = CType(ctl, PanelNC)
      CheckBox12 = CType(chk, CheckBoxNC)
      chk = Axis4LabelCheckBox
      ctl = Axis4LabelPanel
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).Label.Active)
      Axis4LabelPanel = CType(ctl, PanelNC)
      Axis4LabelCheckBox = CType(chk, CheckBoxNC)
      ' Label combos share an item list per axis group: axes 0 and 1 use _textC, axes 2 and 3 use
      ' _textB, and axis 4 uses _textD.
      combo = ComboBox07
      SetComboText(combo, _textC, SurfacePlot.Axis(0).Label.Text)
      ComboBox07 = combo
      combo = ComboBox2
      SetComboText(combo, _textC, SurfacePlot.Axis(1).Label.Text)
      ComboBox2 = combo
      combo = ComboBox08
      SetComboText(combo, _textB, SurfacePlot.Axis(3).Label.Text)
      ComboBox08 = combo
      combo = ComboBox1
      SetComboText(combo, _textB, SurfacePlot.Axis(2).Label.Text)
      ComboBox1 = combo
      combo = Axis4LabelCombo
      SetComboText(combo, _textD, SurfacePlot.Axis(4).Label.Text)
      Axis4LabelCombo = combo

      btn = Button072
      WireButtonClick(btn)
      Button072 = CType(btn, ButtonNC)
      btn = Button2
      WireButtonClick(btn)
      Button2 = CType(btn, ButtonNC)
      btn = Button7
      WireButtonClick(btn)
      Button7 = CType(btn, ButtonNC)
      btn = Button13
      WireButtonClick(btn)
      Button13 = CType(btn, ButtonNC)
      btn = Button122
      WireButtonClick(btn)
      Button122 = CType(btn, ButtonNC)
      btn = Button142
      WireButtonClick(btn)
      Button142 = CType(btn, ButtonNC)
      btn = Button08
      WireButtonClick(btn)
      Button08 = CType(btn, ButtonNC)
      btn = Button1
      WireButtonClick(btn)
      Button1 = CType(btn, ButtonNC)
      btn = Button16
      WireButtonClick(btn)
      Button16 = CType(btn, ButtonNC)
      btn = Button11
      WireButtonClick(btn)
      Button11 = CType(btn, ButtonNC)
      btn = Button103
      WireButtonClick(btn)
      Button103 = CType(btn, ButtonNC)
      btn = Button8
      WireButtonClick(btn)
      Button8 = CType(btn, ButtonNC)
      btn = Axis4Button1
      WireButtonClick(btn)
      Axis4Button1 = CType(btn, ButtonNC)
      btn = Axis4Button2
      WireButtonClick(btn)
      Axis4Button2 = CType(btn, ButtonNC)
      btn = Axis4Button3
      WireButtonClick(btn)
      Axis4Button3 = CType(btn, ButtonNC)
      btn = ButtonSlot3
      WireButtonClick(btn)
      ButtonSlot3 = CType(btn, ButtonNC)

      ' PopulateCommentList(0) runs before the With block, which then shows Comments(1). The
      ' location, rotation and shift arrays are all indexed by that comment's LayType, so a
      ' different LayType would show a different set of stored values.
      PopulateCommentList(0)
      Dim txt As TextBoxNC
      With SurfacePlot.Labs.Comments(1)
         txt = GetTextBoxSlot5()
         ' The first argument, 0, is the mode passed for every slot text box. The legend text
         ' boxes further down pass 1 instead.
         SetTextBoxValue(0, txt, .Text)
         TextBoxSlot5 = txt
         txt = GetTextBoxSlot7()
         SetTextBoxValue(0, txt, .LocationV(.LayType))
         TextBoxSlot7 = txt
         txt = GetTextBoxSlot6()
         SetTextBoxValue(0, txt, .LocationH(.LayType))
         TextBoxSlot6 = txt
         spin = GetSpinBoxSlot1()
         SetSpinBoxValue(spin, .Rotation(.LayType))
         SpinBoxSlot1 = spin
         spin = GetSpinBoxSlot2()
         SetSpinBoxValue(spin, .ShiftV(.LayType))
         SpinBoxSlot2 = spin
         spin = GetSpinBoxSlot3()
         SetSpinBoxValue(spin, .ShiftH(.LayType))
         SpinBoxSlot3 = spin
      End With

      ' Scale, log format and log base combos are loaded for axes 3, 0 and 4. Scale is stored
      ' one-based and the combo index is zero-based, so Scale 1 selects the first item and Scale 3
      ' selects index 2. LogFormat and LogBaseId are used as indexes unchanged.
      Dim scaleItems As String = StringTable.ReadString(59565)
      Dim logBaseItems As String = StringTable.ReadString(59586)
      Dim logFormatItems As String = StringTable.ReadString(59659)
      combo = GetComboBoxA()
      SetComboSelectedIndex(combo, scaleItems, SurfacePlot.Axis(3).Scale - 1)
      ComboBoxA = combo
      combo = GetComboBoxD()
      SetComboSelectedIndex(combo, scaleItems, SurfacePlot.Axis(0).Scale - 1)
      ComboBoxD = combo
      combo = Axis4ScaleCombo
      SetComboSelectedIndex(combo, scaleItems, SurfacePlot.Axis(4).Scale - 1)
      Axis4ScaleCombo = combo
      combo = ComboBoxC
      SetComboSelectedIndex(combo, logFormatItems, SurfacePlot.Axis(3).LogFormat)
      ComboBoxC = combo
      combo = ComboBoxF
      SetComboSelectedIndex(combo, logFormatItems, SurfacePlot.Axis(0).LogFormat)
      ComboBoxF = combo
      combo = Axis4LogFormatCombo
      SetComboSelectedIndex(combo, logFormatItems, SurfacePlot.Axis(4).LogFormat)
      Axis4LogFormatCombo = combo
      combo = ComboBoxB
      SetComboSelectedIndex(combo, logBaseItems, SurfacePlot.Axis(3).LogBaseId)
      ComboBoxB = combo
      combo = ComboBoxE
      SetComboSelectedIndex(combo, logBaseItems, SurfacePlot.Axis(0).LogBaseId)
      ComboBoxE = combo
      combo = Axis4LogBaseCombo
      SetComboSelectedIndex(combo, logBaseItems, SurfacePlot.Axis(4).LogBaseId)
      Axis4LogBaseCombo = combo

      ' The min and max combos cover axes 2, 0 and 4 and show the MinHold and MaxHold of each
      ' axis's Ref as stored. All the mins share one item list and all the maxes share another.
      Dim minItems As String = StringTable.ReadString(59688)
      combo = ComboBox02
      SetComboText(combo, minItems, SurfacePlot.Axis(2).Ref.MinHold)
      ComboBox02 = combo
      combo = ComboBox04
      SetComboText(combo, minItems, SurfacePlot.Axis(0).Ref.MinHold)
      ComboBox04 = combo
      combo = Axis4MinCombo
      SetComboText(combo, minItems, SurfacePlot.Axis(4).Ref.MinHold)
      Axis4MinCombo = combo
      Dim maxItems As String = StringTable.ReadString(59763)
      combo = ComboBox012
      SetComboText(combo, maxItems, SurfacePlot.Axis(2).Ref.MaxHold)
      ComboBox012 = combo
      combo = ComboBox03
      SetComboText(combo, maxItems, SurfacePlot.Axis(0).Ref.MaxHold)
      ComboBox03 = combo
      combo = Axis4MaxCombo
      SetComboText(combo, maxItems, SurfacePlot.Axis(4).Ref.MaxHold)
      Axis4MaxCombo = combo

      ' SplitComboTexts fills two combos from one CrossesAxis value. The locals combo and combo2
      ' swap roles between blocks, so go by argument position. For axes 2, 3, 0, 1 and 4, the
      ' first combo is ComboBox082, ComboBox072, ComboBox05, ComboBox062 and Axis4CrossesCombo,
      ' and the second is ComboBox84, ComboBox82, ComboBox88, ComboBox92 and ComboBox78.
      Dim crossesItems As String = StringTable.ReadString(80173)
      combo = GetComboBox082()
      Dim combo2 As ComboBoxNC = GetComboBox84()
      SplitComboTexts(combo, combo2, crossesItems, SurfacePlot.Axis(2).CrossesAxis)
      ComboBox84 = combo2
      ComboBox082 = combo
      combo2 = ComboBox072
      combo = ComboBox82
      SplitComboTexts(combo2, combo, crossesItems, SurfacePlot.Axis(3).CrossesAxis)
      ComboBox82 = combo
      ComboBox072 = combo2
      combo2 = GetComboBox05()
      combo = GetComboBox88()
      SplitComboTexts(combo2, combo, crossesItems, SurfacePlot.Axis(0).CrossesAxis)
      ComboBox88 = combo
      ComboBox05 = combo2
      combo2 = ComboBox062
      combo = ComboBox92
      SplitComboTexts(combo2, combo, crossesItems, SurfacePlot.Axis(1).CrossesAxis)
      ComboBox92 = combo
      ComboBox062 = combo2
      combo2 = Axis4CrossesCombo
      combo = GetComboBox78()
      SplitComboTexts(combo2, combo, crossesItems, SurfacePlot.Axis(4).CrossesAxis)
      ComboBox78 = combo
      Axis4CrossesCombo = combo2
      ' RebuildLegend runs once here: after all axis label, scale and crossing combos are set, and
      ' before the axis line, reference and tick sections.
      RebuildLegend()

      ' The axis line blocks follow the same axis order, 0, 1, 3, 2, 4. Each Line object is then
      ' passed to a line split button, and three more buttons are wired at the end of the section.
      chk = CheckBox162
      ctl = Panel02
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).Line.Active)
      Panel02 = CType(ctl, PanelNC)
      CheckBox162 = CType(chk, CheckBoxNC)
      chk = CheckBox15
      ctl = Panel6
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(1).Line.Active)
      Panel6 = CType(ctl, PanelNC)
      CheckBox15 = CType(chk, CheckBoxNC)
      chk = CheckBox24
      ctl = PanelNC7
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(3).Line.Active)
      PanelNC7 = CType(ctl, PanelNC)
      CheckBox24 = CType(chk, CheckBoxNC)
      chk = CheckBox23
      ctl = panelNC6
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).Line.Active)
      panelNC6 = CType(ctl, PanelNC)
      CheckBox23 = CType(chk, CheckBoxNC)
      chk = Axis4LineCheckBox
      ctl = Axis4LinePanel
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).Line.Active)
      Axis4LinePanel = CType(ctl, PanelNC)
      Axis4LineCheckBox = CType(chk, CheckBoxNC)
      split = GetSplitButton1()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(0).Line)
      SplitButton1 = split
      split = GetSplitButton7()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(1).Line)
      SplitButton7 = split
      split = GetSplitButton8()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(3).Line)
      SplitButton8 = split
      split = GetSplitButton22()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(2).Line)
      SplitButton22 = split
      split = Axis4LineSplitButton
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(4).Line)
      Axis4LineSplitButton = split
      btn = ButtonF
      WireButtonClick(btn)
      ButtonF = CType(btn, ButtonNC)
      btn = ButtonE
      WireButtonClick(btn)
      ButtonE = CType(btn, ButtonNC)
      btn = Axis4Button4
      WireButtonClick(btn)
      Axis4Button4 = CType(btn, ButtonNC)

      ' Reference checkboxes bind each axis's Ref.Active. The min and max combos filled earlier
      ' read these same Ref objects.
      chk = CheckBox22
      ctl = Panel1
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).Ref.Active)
      Panel1 = CType(ctl, PanelNC)
      CheckBox22 = CType(chk, CheckBoxNC)
      chk = CheckBox21
      ctl = Panel72
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(1).Ref.Active)
      Panel72 = CType(ctl, PanelNC)
      CheckBox21 = CType(chk, CheckBoxNC)
      chk = CheckBox26
      ctl = panel8
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(3).Ref.Active)
      panel8 = CType(ctl, PanelNC)
      CheckBox26 = CType(chk, CheckBoxNC)
      chk = CheckBox25
      ctl = Panel2
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).Ref.Active)
      Panel2 = CType(ctl, PanelNC)
      CheckBox25 = CType(chk, CheckBoxNC)
      chk = Axis4RefCheckBox
      ctl = Axis4RefPanel
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).Ref.Active)
      Axis4RefPanel = CType(ctl, PanelNC)
      Axis4RefCheckBox = CType(chk, CheckBoxNC)
      btn = Button132
      WireButtonClick(btn)
      Button132 = CType(btn, ButtonNC)
      btn = Button15
      WireButtonClick(btn)
      Button15 = CType(btn, ButtonNC)
      btn = Button17
      WireButtonClick(btn)
      Button17 = CType(btn, ButtonNC)
      btn = Button14
      WireButtonClick(btn)
      Button14 = CType(btn, ButtonNC)
      btn = Axis4Button5
      WireButtonClick(btn)
      Axis4Button5 = CType(btn, ButtonNC)
      btn = CalculateButton()
      WireButtonClick(btn)
      CalculateButton = CType(btn, ButtonNC)
      btn = ClearButton()
      WireButtonClick(btn)
      ClearButton = CType(btn, ButtonNC)
      btn = PlotButton()
      WireButtonClick(btn)
      PlotButton = CType(btn, ButtonNC)
      btn = SaveButton()
      WireButtonClick(btn)
      SaveButton = CType(btn, ButtonNC)
      btn = ExtraActionButton
      WireButtonClick(btn)
      ExtraActionButton = CType(btn, ButtonNC)

      ' The tick checkboxes take buttons as companions, and those same buttons go to
      ' WireButtonClick in the next section. Each button is therefore synced with its checkbox
      ' before it is wired.
      chk = CheckBox18
      ctl = Button112
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).TickMajor.Active)
      Button112 = CType(ctl, ButtonNC)
      CheckBox18 = CType(chk, CheckBoxNC)
      chk = CheckBox17
      ctl = Button19
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(1).TickMajor.Active)
      Button19 = CType(ctl, ButtonNC)
      CheckBox17 = CType(chk, CheckBoxNC)
      chk = CheckBox20
      ctl = Button12
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).TickMinor.Active)
      Button12 = CType(ctl, ButtonNC)
      CheckBox20 = CType(chk, CheckBoxNC)
      chk = CheckBox192
      ctl = Button18
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(1).TickMinor.Active)
      Button18 = CType(ctl, ButtonNC)
      CheckBox192 = CType(chk, CheckBoxNC)
      chk = CheckBox4
      ctl = Button10
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(3).TickMajor.Active)
      Button10 = CType(ctl, ButtonNC)
      CheckBox4 = CType(chk, CheckBoxNC)
      chk = CheckBox3
      ctl = Button21
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).TickMajor.Active)
      Button21 = CType(ctl, ButtonNC)
      CheckBox3 = CType(chk, CheckBoxNC)
      chk = CheckBox6
      ctl = Button09
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(3).TickMinor.Active)
      Button09 = CType(ctl, ButtonNC)
      CheckBox6 = CType(chk, CheckBoxNC)
      chk = CheckBox5
      ctl = Button20
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).TickMinor.Active)
      Button20 = CType(ctl, ButtonNC)
      CheckBox5 = CType(chk, CheckBoxNC)
      chk = Axis4TickMajorCheckBox
      ctl = Axis4TickMajorButton
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).TickMajor.Active)
      Axis4TickMajorButton = CType(ctl, ButtonNC)
      Axis4TickMajorCheckBox = CType(chk, CheckBoxNC)
      chk = Axis4TickMinorCheckBox
      ctl = Axis4TickMinorButton
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).TickMinor.Active)
      Axis4TickMinorButton = CType(ctl, ButtonNC)
      Axis4TickMinorCheckBox = CType(chk, CheckBoxNC)

      ' Wires the ten tick buttons synced just above plus six more, each assigned back to its
      ' field after the call.
      btn = Button112
      WireButtonClick(btn)
      Button112 = CType(btn, ButtonNC)
      btn = Button12
      WireButtonClick(btn)
      Button12 = CType(btn, ButtonNC)
      btn = Button19
      WireButtonClick(btn)
      Button19 = CType(btn, ButtonNC)
      btn = Button18
      WireButtonClick(btn)
      Button18 = CType(btn, ButtonNC)
      btn = Button10
      WireButtonClick(btn)
      Button10 = CType(btn, ButtonNC)
      btn = Button09
      WireButtonClick(btn)
      Button09 = CType(btn, ButtonNC)
      btn = Button21
      WireButtonClick(btn)
      Button21 = CType(btn, ButtonNC)
      btn = Button20
      WireButtonClick(btn)
      Button20 = CType(btn, ButtonNC)
      btn = Axis4TickMajorButton
      WireButtonClick(btn)
      Axis4TickMajorButton = CType(btn, ButtonNC)
      btn = Axis4TickMinorButton
      WireButtonClick(btn)
      Axis4TickMinorButton = CType(btn, ButtonNC)
      btn = ButtonC
      WireButtonClick(btn)
      ButtonC = CType(btn, ButtonNC)
      btn = ButtonG
      WireButtonClick(btn)
      ButtonG = CType(btn, ButtonNC)
      btn = ButtonD
      WireButtonClick(btn)
      ButtonD = CType(btn, ButtonNC)
      btn = Button014
      WireButtonClick(btn)
      Button014 = CType(btn, ButtonNC)
      btn = Axis4TickButton1
      WireButtonClick(btn)
      Axis4TickButton1 = CType(btn, ButtonNC)
      btn = Axis4TickButton2
      WireButtonClick(btn)
      Axis4TickButton2 = CType(btn, ButtonNC)

      ' The extra symbol's X and Y locations come from the first Ref entry, and its symbol split
      ' button from Group(1). PopulateGroupList(0) runs only after these are set.
      With SurfacePlot.ExtraSymbols.Ref(1)
         txt = GetTextBoxSlot9()
         SetTextBoxValue(0, txt, .LocationX)
         TextBoxSlot9 = txt
         txt = GetTextBoxSlot8()
         SetTextBoxValue(0, txt, .LocationY)
         TextBoxSlot8 = txt
      End With
      split = SplitButtonSlot2
      InitSymbolSplitButton(split, SurfacePlot.ExtraSymbols.Group(1))
      SplitButtonSlot2 = split
      PopulateGroupList(0)
      btn = Button06
      WireButtonClick(btn)
      Button06 = CType(btn, ButtonNC)
      btn = Button052
      WireButtonClick(btn)
      Button052 = CType(btn, ButtonNC)
      btn = Button082
      WireButtonClick(btn)
      Button082 = CType(btn, ButtonNC)
      btn = Button07
      WireButtonClick(btn)
      Button07 = CType(btn, ButtonNC)
      FillPaintListBox(0)

      ' Check03's companion is the Split02 split button, which is then initialized with the
      ' background frame line. The two fill checkboxes use panels, and their fill split buttons
      ' are Split03 and Split012.
      chk = Check03
      ctl = GetSplit02()
      SyncCheckBoxState(chk, ctl, SurfacePlot.PlotData.ShowBackgroundFrame)
      Split02 = CType(ctl, SplitButton)
      Check03 = CType(chk, CheckBoxNC)
      chk = Check02
      ctl = Panel043
      SyncCheckBoxState(chk, ctl, SurfacePlot.PlotData.ShowBackgroundFill)
      Panel043 = CType(ctl, PanelNC)
      Check02 = CType(chk, CheckBoxNC)
      chk = Check01
      ctl = Panel023
      SyncCheckBoxState(chk, ctl, SurfacePlot.PlotData.ShowInteriorFill)
      Panel023 = CType(ctl, PanelNC)
      Check01 = CType(chk, CheckBoxNC)
      split = GetSplit02()
      InitLineGroupsSplitButton(split, SurfacePlot.PlotData.BackgroundFrame)
      Split02 = split
      split = Split03
      InitFillSplitButton(split, SurfacePlot.PlotData.BackgroundFill)
      Split03 = split
      split = Split012
      InitFillSplitButton(split, SurfacePlot.PlotData.InteriorFill)
      Split012 = split
      spin = Spin11
      SetSpinBoxValue(spin, SurfacePlot.PlotData.BackgroundTransparency)
      Spin11 = spin
      spin = Spin10
      SetSpinBoxValue(spin, SurfacePlot.PlotData.InteriorTransparency)
      Spin10 = spin
      spin = Spin17
      ' Plot margins are loaded in index order 3, 2, 0, 1 into Spin17, Spin16, Spin15 and Spin14.
      ' Reading the spin boxes back must use the same mapping.
      SetSpinBoxValue(spin, SurfacePlot.PlotData.Margin(3))
      Spin17 = spin
      spin = Spin16
      SetSpinBoxValue(spin, SurfacePlot.PlotData.Margin(2))
      Spin16 = spin
      spin = Spin15
      SetSpinBoxValue(spin, SurfacePlot.PlotData.Margin(0))
      Spin15 = spin
      spin = Spin14
      SetSpinBoxValue(spin, SurfacePlot.PlotData.Margin(1))
      Spin14 = spin
      spin = Spin12
      SetSpinBoxValue(spin, SurfacePlot.PlotData.DataHeight)
      Spin12 = spin
      spin = Spin13
      SetSpinBoxValue(spin, SurfacePlot.PlotData.DataWidth)
      Spin13 = spin
      ' PanelControl23 and PanelControl48 are disabled here whatever SurfacePlot contains.
      GetPanelControl23().Enabled = False
      GetPanelControl48().Enabled = False
      ' PopulateRefList and PopulateLegendList both receive 0 and run before
      ' InitializeLegendOptions.
      PopulateRefList(0)
      PopulateLegendList(0)
      btn = Button9
      WireButtonClick(btn)
      Button9 = CType(btn, ButtonNC)
      btn = Button34
      WireButtonClick(btn)
      Button34 = CType(btn, ButtonNC)
      InitializeLegendOptions()

      ' The legend section loads the title checkboxes, then frame and fill, then per-label
      ' settings. ValueLabels2 and SymbolLabels are read at index 1 for their flags, and at both 0
      ' and 1 for sizes further down.
      chk = CheckBox37
      ctl = Panel31
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.Label.Active)
      Panel31 = CType(ctl, PanelNC)
      CheckBox37 = CType(chk, CheckBoxNC)
      chk = CheckBox32
      ctl = Panel33
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.Label2.Active)
      Panel33 = CType(ctl, PanelNC)
      CheckBox32 = CType(chk, CheckBoxNC)
      chk = CheckBox032
      ' Legend.Active has no companion control, so this overload sets only the checkbox.
      SyncCheckBoxState(chk, SurfacePlot.Legend.Active)
      CheckBox032 = CType(chk, CheckBoxNC)
      chk = CheckBox1
      ctl = GetSplitButton13()
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ShowFrame)
      SplitButton13 = CType(ctl, SplitButton)
      CheckBox1 = CType(chk, CheckBoxNC)
      chk = CheckBox2
      ctl = PanelNC17
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ShowFill)
      PanelNC17 = CType(ctl, PanelNC)
      CheckBox2 = CType(chk, CheckBoxNC)
      chk = CheckBox13
      SyncCheckBoxState(chk, SurfacePlot.Legend.ValueLabels2(1).NewColumn)
      CheckBox13 = CType(chk, CheckBoxNC)
      chk = CheckBox142
      SyncCheckBoxState(chk, SurfacePlot.Legend.SymbolLabels(1).NewColumn)
      CheckBox142 = CType(chk, CheckBoxNC)
      chk = CheckBox40
      ctl = Panel38
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ValueLabels2(1).ShowVertSpace)
      Panel38 = CType(ctl, PanelNC)
      CheckBox40 = CType(chk, CheckBoxNC)
      chk = CheckBox43
      ctl = Panel41
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.SymbolLabels(1).ShowVertSpace)
      Panel41 = CType(ctl, PanelNC)
      CheckBox43 = CType(chk, CheckBoxNC)
      chk = CheckBox53
      ctl = Panel49
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ValueLabels2(1).CustomTitle)
      Panel49 = CType(ctl, PanelNC)
      CheckBox53 = CType(chk, CheckBoxNC)
      chk = CheckBoxA
      ctl = Panel542
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.SymbolLabels(1).CustomTitle)
      Panel542 = CType(ctl, PanelNC)
      CheckBoxA = CType(chk, CheckBoxNC)
      ' Both legend titles share one item list, and Label and Label2 each supply their own Text.
      Dim legendTitleItems As String = StringTable.ReadString(60160)
      combo2 = ComboBox022
      SetComboText(combo2, legendTitleItems, SurfacePlot.Legend.Label.Text)
      ComboBox022 = combo2
      combo2 = ComboBox35
      SetComboText(combo2, legendTitleItems, SurfacePlot.Legend.Label2.Text)
      ComboBox35 = combo2
      split = SplitButton2
      InitFillSplitButton(split, SurfacePlot.Legend.Fill)
      SplitButton2 = split
      ' SplitButton13 was already the frame checkbox's companion above. Here it is initialized
      ' with Legend.Frame, after the fill split button.
      split = GetSplitButton13()
      InitLineGroupsSplitButton(split, SurfacePlot.Legend.Frame)
      SplitButton13 = split
      btn = Button02
      WireButtonClick(btn)
      Button02 = CType(btn, ButtonNC)
      btn = Button36
      WireButtonClick(btn)
      Button36 = CType(btn, ButtonNC)
      btn = Button013
      WireButtonClick(btn)
      Button013 = CType(btn, ButtonNC)
      btn = ButtonControl14
      WireButtonClick(btn)
      ButtonControl14 = CType(btn, ButtonNC)
      btn = ButtonControl31
      WireButtonClick(btn)
      ButtonControl31 = CType(btn, ButtonNC)
      btn = ButtonControl13
      WireButtonClick(btn)
      ButtonControl13 = CType(btn, ButtonNC)
      btn = ButtonControl29
      WireButtonClick(btn)
      ButtonControl29 = CType(btn, ButtonNC)
      btn = ButtonControl20
      WireButtonClick(btn)
      ButtonControl20 = CType(btn, ButtonNC)
      btn = ButtonControl52
      WireButtonClick(btn)
      ButtonControl52 = CType(btn, ButtonNC)
      btn = ButtonControl19
      WireButtonClick(btn)
      ButtonControl19 = CType(btn, ButtonNC)
      btn = ButtonControl50
      WireButtonClick(btn)
      ButtonControl50 = CType(btn, ButtonNC)

      ' The contour limit combos show XMin through ZMax as CStr text, which depends on culture
      ' just like ObsPerGridPt and SmoothFactor. Each of the three integer-only flags has its own
      ' checkbox with no companion.
      spin = SpinBox012
      SetSpinBoxValue(spin, SurfacePlot.ContourLimits.NumPoints)
      SpinBox012 = spin
      Dim rangeItems As String = StringTable.ReadString(60213)
      combo2 = ComboBox10
      SetComboText(combo2, rangeItems, CStr(SurfacePlot.ContourLimits.XMin))
      ComboBox10 = combo2
      combo2 = ComboBox09
      SetComboText(combo2, rangeItems, CStr(SurfacePlot.ContourLimits.XMax))
      ComboBox09 = combo2
      combo2 = ComboBox12
      SetComboText(combo2, rangeItems, CStr(SurfacePlot.ContourLimits.YMin))
      ComboBox12 = combo2
      combo2 = ComboBox112
      SetComboText(combo2, rangeItems, CStr(SurfacePlot.ContourLimits.YMax))
      ComboBox112 = combo2
      combo2 = ComboBox01
      SetComboText(combo2, rangeItems, CStr(SurfacePlot.ContourLimits.ZMin))
      ComboBox01 = combo2
      combo2 = ZMaxCombo
      SetComboText(combo2, rangeItems, CStr(SurfacePlot.ContourLimits.ZMax))
      ZMaxCombo = combo2
      chk = CheckBox013
      SyncCheckBoxState(chk, SurfacePlot.ContourLimits.XIntsOnly)
      CheckBox013 = CType(chk, CheckBoxNC)
      chk = CheckBox024
      SyncCheckBoxState(chk, SurfacePlot.ContourLimits.YIntsOnly)
      CheckBox024 = CType(chk, CheckBoxNC)
      chk = Check04
      SyncCheckBoxState(chk, SurfacePlot.ContourLimits.ZIntsOnly)
      Check04 = CType(chk, CheckBoxNC)
      btn = Button092
      WireButtonClick(btn)
      Button092 = CType(btn, ButtonNC)
      btn = Button51
      WireButtonClick(btn)
      Button51 = CType(btn, ButtonNC)
      btn = Button50
      WireButtonClick(btn)
      Button50 = CType(btn, ButtonNC)
      btn = ButtonB
      WireButtonClick(btn)
      ButtonB = CType(btn, ButtonNC)
      btn = ButtonA
      WireButtonClick(btn)
      ButtonA = CType(btn, ButtonNC)
      ' Legend.Transparency is loaded here, after the contour limits, rather than with the other
      ' legend values.
      spin = SpinBox1
      SetSpinBoxValue(spin, SurfacePlot.Legend.Transparency)
      SpinBox1 = spin

      ' All seven item lists are read before any combo is set. Each legend value is used directly
      ' as a zero-based index, so a NumColumns of 2 selects the third item in the column list.
      Dim vlabColorItems As String = StringTable.ReadString(60469)
      Dim slabColorItems As String = StringTable.ReadString(60539)
      Dim symSizeItems As String = StringTable.ReadString(80116)
      Dim symDisplayItems As String = StringTable.ReadString(496499)
      Dim squaresItems As String = StringTable.ReadString(60919)
      Dim directionItems As String = StringTable.ReadString(61168)
      Dim columnItems As String = StringTable.ReadString(61201)
      combo2 = ComboBox11
      SetComboSelectedIndex(combo2, symDisplayItems, SurfacePlot.Legend.GLabSymDisplayType)
      ComboBox11 = combo2
      combo2 = ComboBox9
      SetComboSelectedIndex(combo2, symSizeItems, SurfacePlot.Legend.GLabUseActualSymSize)
      ComboBox9 = combo2
      combo2 = ComboBox20
      SetComboSelectedIndex(combo2, squaresItems, SurfacePlot.Legend.SLabDisplayAsSquares)
      ComboBox20 = combo2
      combo2 = ComboBox22
      SetComboSelectedIndex(combo2, symSizeItems, SurfacePlot.Legend.SLabUseActualSymSize)
      ComboBox22 = combo2
      combo2 = ComboBox27
      SetComboSelectedIndex(combo2, columnItems, SurfacePlot.Legend.NumColumns)
      ComboBox27 = combo2
      combo2 = ComboBox30
      SetComboSelectedIndex(combo2, directionItems, SurfacePlot.Legend.EntryDirection)
      ComboBox30 = combo2
      combo2 = ComboBoxControl12
      SetComboSelectedIndex(combo2, vlabColorItems, SurfacePlot.Legend.VLabColorSource)
      ComboBoxControl12 = combo2
      combo2 = ComboBoxControl45
      SetComboSelectedIndex(combo2, StringTable.ReadString(61481), SurfacePlot.Legend.VLabWidthSource)
      ComboBoxControl45 = combo2
      combo2 = ComboBoxControl18
      SetComboSelectedIndex(combo2, slabColorItems, SurfacePlot.Legend.SLabColorSource)
      ComboBoxControl18 = combo2
      ' A VLabWidthSource of 0 disables PanelControl39, and any other value, such as 1, enables
      ' it. This is the same value just used as ComboBoxControl45's index, so the first item is
      ' the only choice that leaves the panel disabled.
      If SurfacePlot.Legend.VLabWidthSource = 0 Then
         GetPanelControl39().Enabled = False
      Else
         GetPanelControl39().Enabled = True
      End If

      spin = GetSpinBox39()
      SetSpinBoxValue(spin, SurfacePlot.Legend.ValueLabels2(1).VerticalSpace)
      SpinBox39 = spin
      spin = GetSpinBox42()
      SetSpinBoxValue(spin, SurfacePlot.Legend.SymbolLabels(1).VerticalSpace)
      SpinBox42 = spin
      ' Symbol sizes come from GroupLabels(0), SymbolLabels(0) and SymbolLabels(1). Widths and
      ' lengths come from ValueLabels2 at both 0 and 1, each into its own spin box.
      spin = SpinBoxControl06
      SetSpinBoxValue(spin, SurfacePlot.Legend.GroupLabels(0).SymbolSize)
      SpinBoxControl06 = spin
      spin = SpinBox262
      SetSpinBoxValue(spin, SurfacePlot.Legend.SymbolLabels(0).SymbolSize)
      SpinBox262 = spin
      spin = GetSpinBox17()
      SetSpinBoxValue(spin, SurfacePlot.Legend.SymbolLabels(1).SymbolSize)
      SpinBox17 = spin
      spin = SpinBoxControl40
      SetSpinBoxValue(spin, SurfacePlot.Legend.ValueLabels2(0).Width)
      SpinBoxControl40 = spin
      spin = SpinBoxControl42
      SetSpinBoxValue(spin, SurfacePlot.Legend.ValueLabels2(0).Length)
      SpinBoxControl42 = spin
      spin = GetSpinBoxControl27()
      SetSpinBoxValue(spin, SurfacePlot.Legend.ValueLabels2(1).Width)
      SpinBoxControl27 = spin
      spin = GetSpinBoxControl25()
      SetSpinBoxValue(spin, SurfacePlot.Legend.ValueLabels2(1).Length)
      SpinBoxControl25 = spin
      ' The legend text boxes pass 1 as the first argument, unlike the slot text boxes. They take
      ' the Title and TxT text of the index 1 label sets.
      txt = GetTextBox52()
      SetTextBoxValue(1, txt, SurfacePlot.Legend.ValueLabels2(1).Title.Text)
      TextBox52 = txt
      txt = GetTextBoxA()
      SetTextBoxValue(1, txt, SurfacePlot.Legend.SymbolLabels(1).Title.Text)
      TextBoxA = txt
      txt = GetTextBox4()
      SetTextBoxValue(1, txt, SurfacePlot.Legend.ValueLabels2(1).TxT.Text)
      TextBox4 = txt
      txt = GetTextBox5()
      SetTextBoxValue(1, txt, SurfacePlot.Legend.SymbolLabels(1).TxT.Text)
      TextBox5 = txt

      ' Each custom flag of the index 1 label sets pairs a checkbox with a panel. ValueLabels2 has
      ' font, layout, width and length pairs, while SymbolLabels has font, layout and CustomSize.
      chk = CheckBoxControl36
      ctl = PanelControl30
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ValueLabels2(1).CustomFont)
      PanelControl30 = CType(ctl, PanelNC)
      CheckBoxControl36 = CType(chk, CheckBoxNC)
      chk = CheckBoxControl35
      ctl = PanelControl28
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ValueLabels2(1).CustomLayout)
      PanelControl28 = CType(ctl, PanelNC)
      CheckBoxControl35 = CType(chk, CheckBoxNC)
      chk = CheckBoxControl34
      ctl = PanelControl26
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ValueLabels2(1).CustomWidth)
      PanelControl26 = CType(ctl, PanelNC)
      CheckBoxControl34 = CType(chk, CheckBoxNC)
      chk = CheckBoxControl33
      ctl = PanelControl24
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.ValueLabels2(1).CustomLength)
      PanelControl24 = CType(ctl, PanelNC)
      CheckBoxControl33 = CType(chk, CheckBoxNC)
      chk = CheckBoxControl55
      ctl = PanelControl51
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.SymbolLabels(1).CustomFont)
      PanelControl51 = CType(ctl, PanelNC)
      CheckBoxControl55 = CType(chk, CheckBoxNC)
      chk = CheckBoxControl54
      ctl = PanelControl49
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.SymbolLabels(1).CustomLayout)
      PanelControl49 = CType(ctl, PanelNC)
      CheckBoxControl54 = CType(chk, CheckBoxNC)
      chk = CheckBox19
      ctl = Panel16
      SyncCheckBoxState(chk, ctl, SurfacePlot.Legend.SymbolLabels(1).CustomSize)
      Panel16 = CType(ctl, PanelNC)
      CheckBox19 = CType(chk, CheckBoxNC)

      ' Inner margins map indexes 0, 1, 3, 2 to Spin07, Spin05, Spin06 and Spin04. Outer margins
      ' map 0, 1, 3, 2 to Spin02, Spin01, ZoomSpinBox and Spin03, so index 3 of the outer margin
      ' lives in ZoomSpinBox.
      spin = Spin07
      SetSpinBoxValue(spin, SurfacePlot.Legend.MarginInside(0))
      Spin07 = spin
      spin = Spin05
      SetSpinBoxValue(spin, SurfacePlot.Legend.MarginInside(1))
      Spin05 = spin
      spin = Spin06
      SetSpinBoxValue(spin, SurfacePlot.Legend.MarginInside(3))
      Spin06 = spin
      spin = Spin04
      SetSpinBoxValue(spin, SurfacePlot.Legend.MarginInside(2))
      Spin04 = spin
      spin = Spin08
      SetSpinBoxValue(spin, SurfacePlot.Legend.MarginInsideBetweenColumns)
      Spin08 = spin
      spin = Spin09
      SetSpinBoxValue(spin, SurfacePlot.Legend.MarginInsideBetweenSymText)
      Spin09 = spin
      spin = Spin02
      SetSpinBoxValue(spin, SurfacePlot.Legend.Margin(0))
      Spin02 = spin
      spin = Spin01
      SetSpinBoxValue(spin, SurfacePlot.Legend.Margin(1))
      Spin01 = spin
      spin = ZoomSpinBox()
      SetSpinBoxValue(spin, SurfacePlot.Legend.Margin(3))
      ZoomSpinBox = spin
      spin = Spin03
      SetSpinBoxValue(spin, SurfacePlot.Legend.Margin(2))
      Spin03 = spin
      ' ApplyLegendSettings runs only after every legend control above holds its value.
      ApplyLegendSettings()

      ' The four slot text boxes are cleared to empty strings instead of being loaded from
      ' SurfacePlot. The line list is then populated, and the split button shows Line(1).
      txt = TextBoxSlot4
      SetTextBoxValue(0, txt, "")
      TextBoxSlot4 = txt
      txt = TextBoxSlot2
      SetTextBoxValue(0, txt, "")
      TextBoxSlot2 = txt
      txt = TextBoxSlot3
      SetTextBoxValue(0, txt, "")
      TextBoxSlot3 = txt
      txt = TextBoxSlot1
      SetTextBoxValue(0, txt, "")
      TextBoxSlot1 = txt
      PopulateLineList(0)
      split = SplitButtonSlot1
      InitLineGroupsSplitButton(split, SurfacePlot.Line(1).Line)
      SplitButtonSlot1 = split

      ' Grid lines are loaded only for axes 2, 0 and 4. Each axis has a major and a minor
      ' checkbox, and each checkbox's companion split button is then initialized with the matching
      ' grid Line.
      chk = CheckBox08
      ctl = GetSplitButton6()
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).GridMajor.Active)
      SplitButton6 = CType(ctl, SplitButton)
      CheckBox08 = CType(chk, CheckBoxNC)
      chk = CheckBox09
      ctl = GetSplitButton5()
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(2).GridMinor.Active)
      SplitButton5 = CType(ctl, SplitButton)
      CheckBox09 = CType(chk, CheckBoxNC)
      chk = CheckBox10
      ctl = GetSplitButton4()
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).GridMajor.Active)
      SplitButton4 = CType(ctl, SplitButton)
      CheckBox10 = CType(chk, CheckBoxNC)
      chk = CheckBox11
      ctl = GetSplitButton3()
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(0).GridMinor.Active)
      SplitButton3 = CType(ctl, SplitButton)
      CheckBox11 = CType(chk, CheckBoxNC)
      chk = CheckBox02
      ctl = Axis4GridMajorSplitButton
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).GridMajor.Active)
      Axis4GridMajorSplitButton = CType(ctl, SplitButton)
      CheckBox02 = CType(chk, CheckBoxNC)
      chk = Axis4GridMinorCheckBox
      ctl = Axis4GridMinorSplitButton
      SyncCheckBoxState(chk, ctl, SurfacePlot.Axis(4).GridMinor.Active)
      Axis4GridMinorSplitButton = CType(ctl, SplitButton)
      Axis4GridMinorCheckBox = CType(chk, CheckBoxNC)
      split = GetSplitButton4()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(0).GridMajor.Line)
      SplitButton4 = split
      split = GetSplitButton3()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(0).GridMinor.Line)
      SplitButton3 = split
      split = GetSplitButton6()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(2).GridMajor.Line)
      SplitButton6 = split
      split = GetSplitButton5()
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(2).GridMinor.Line)
      SplitButton5 = split
      split = Axis4GridMajorSplitButton
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(4).GridMajor.Line)
      Axis4GridMajorSplitButton = split
      split = Axis4GridMinorSplitButton
      InitLineGroupsSplitButton(split, SurfacePlot.Axis(4).GridMinor.Line)
      Axis4GridMinorSplitButton = split

      ' A PlotWidth of 1 gives collapsed = True, and any other value gives False. The toggle
      ' button, both panels and the splitter go to the helper, and whatever the four locals hold
      ' afterwards is written back. The image then depends on PlotWidth: 0 shows the expand image,
      ' while 1 and every other value show the collapse image.
      Dim collapsed As Boolean = GlobalSettings.PlotWidth = 1
      btn = GetButton102()
      Dim sidePanel As Panel = PanelCurved01
      Dim mainPanel As Panel = ContentPanel()
      Dim splitter As SplitContainer = SplitContainer01
      ChartHelpers.TogglePanelCollapse(collapsed, btn, sidePanel, mainPanel, splitter)
      SplitContainer01 = splitter
      ContentPanel = CType(mainPanel, PanelNC)
      PanelCurved01 = CType(sidePanel, PanelCurvedNC)
      Button102 = CType(btn, ButtonNC)
      Select Case GlobalSettings.PlotWidth
         Case 0
            GetButton102().Image = ImageFactory.GetImage(ImageResources.Panel_Expand_Dark, 1.0, True)
         Case Else
            GetButton102().Image = ImageFactory.GetImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
      End Select

      ' Walls are indexed 0 to 5 and visited as 5, 4, 0, 1, 2, 3. Each wall has a visibility
      ' checkbox and panel, a line split button, a fill split button and two spin boxes.
      chk = CheckBox182
      ctl = Panel09
      SyncCheckBoxState(chk, ctl, SurfacePlot.Wall(5).Visible)
      Panel09 = CType(ctl, PanelNC)
      CheckBox182 = CType(chk, CheckBoxNC)
      chk = CheckBox16
      ctl = Panel08
      SyncCheckBoxState(chk, ctl, SurfacePlot.Wall(4).Visible)
      Panel08 = CType(ctl, PanelNC)
      CheckBox16 = CType(chk, CheckBoxNC)
      chk = CheckBox05
      ctl = Panel062
      SyncCheckBoxState(chk, ctl, SurfacePlot.Wall(0).Visible)
      Panel062 = CType(ctl, PanelNC)
      CheckBox05 = CType(chk, CheckBoxNC)
      chk = CheckBox062
      ctl = Panel052
      SyncCheckBoxState(chk, ctl, SurfacePlot.Wall(1).Visible)
      Panel052 = CType(ctl, PanelNC)
      CheckBox062 = CType(chk, CheckBoxNC)
      chk = CheckBox033
      ctl = Panel03
      SyncCheckBoxState(chk, ctl, SurfacePlot.Wall(2).Visible)
      Panel03 = CType(ctl, PanelNC)
      CheckBox033 = CType(chk, CheckBoxNC)
      chk = CheckBox04
      ctl = Panel025
      SyncCheckBoxState(chk, ctl, SurfacePlot.Wall(3).Visible)
      Panel025 = CType(ctl, PanelNC)
      CheckBox04 = CType(chk, CheckBoxNC)

      split = GetSplitButton12()
      InitLineGroupsSplitButton(split, SurfacePlot.Wall(5).LineGroups)
      SplitButton12 = split
      split = GetSplitButton10()
      InitLineGroupsSplitButton(split, SurfacePlot.Wall(4).LineGroups)
      SplitButton10 = split
      split = GetSplitButton08()
      InitLineGroupsSplitButton(split, SurfacePlot.Wall(0).LineGroups)
      SplitButton08 = split
      split = GetSplitButton06()
      InitLineGroupsSplitButton(split, SurfacePlot.Wall(1).LineGroups)
      SplitButton06 = split
      split = GetSplitButton04()
      InitLineGroupsSplitButton(split, SurfacePlot.Wall(2).LineGroups)
      SplitButton04 = split
      split = GetSplitButton02()
      InitLineGroupsSplitButton(split, SurfacePlot.Wall(3).LineGroups)
      SplitButton02 = split
      split = SplitButton082
      InitFillSplitButton(split, SurfacePlot.Wall(5).FillFormat.Fill)
      SplitButton082 = split
      split = SplitButton09
      InitFillSplitButton(split, SurfacePlot.Wall(4).FillFormat.Fill)
      SplitButton09 = split
      split = SplitButton07
      InitFillSplitButton(split, SurfacePlot.Wall(0).FillFormat.Fill)
      SplitButton07 = split
      split = SplitButton05
      InitFillSplitButton(split, SurfacePlot.Wall(1).FillFormat.Fill)
      SplitButton05 = split
      split = SplitButton03
      InitFillSplitButton(split, SurfacePlot.Wall(2).FillFormat.Fill)
      SplitButton03 = split
      split = SplitButton01
      InitFillSplitButton(split, SurfacePlot.Wall(3).FillFormat.Fill)
      SplitButton01 = split
      ' The first six spin boxes take each wall's own Transparency, and the next six take its
      ' FillFormat.Transparency. The two values are stored and shown separately.
      spin = SpinBox22
      SetSpinBoxValue(spin, SurfacePlot.Wall(5).Transparency)
      SpinBox22 = spin
      spin = SpinBox32
      SetSpinBoxValue(spin, SurfacePlot.Wall(4).Transparency)
      SpinBox32 = spin
      spin = SpinBox30
      SetSpinBoxValue(spin, SurfacePlot.Wall(0).Transparency)
      SpinBox30 = spin
      spin = SpinBox28
      SetSpinBoxValue(spin, SurfacePlot.Wall(1).Transparency)
      SpinBox28 = spin
      spin = SpinBox26
      SetSpinBoxValue(spin, SurfacePlot.Wall(2).Transparency)
      SpinBox26 = spin
      spin = SpinBox24
      SetSpinBoxValue(spin, SurfacePlot.Wall(3).Transparency)
      SpinBox24 = spin
      spin = SpinBox04
      SetSpinBoxValue(spin, SurfacePlot.Wall(5).FillFormat.Transparency)
      SpinBox04 = spin
      spin = SpinBox05
      SetSpinBoxValue(spin, SurfacePlot.Wall(4).FillFormat.Transparency)
      SpinBox05 = spin
      spin = SpinBox043
      SetSpinBoxValue(spin, SurfacePlot.Wall(0).FillFormat.Transparency)
      SpinBox043 = spin
      spin = SpinBox03
      SetSpinBoxValue(spin, SurfacePlot.Wall(1).FillFormat.Transparency)
      SpinBox03 = spin
      spin = SpinBox022
      SetSpinBoxValue(spin, SurfacePlot.Wall(2).FillFormat.Transparency)
      SpinBox022 = spin
      spin = SpinBox01
      SetSpinBoxValue(spin, SurfacePlot.Wall(3).FillFormat.Transparency)
      SpinBox01 = spin

      ' LightingScheme is an enum used as the combo index through CInt, so the lighting item list
      ' must follow the enum's order. CheckBox44's companion, SplitButton36, is synced before it
      ' is filled with CustomLightColor.
      Dim lightingItems As String = StringTable.ReadString(80274)
      combo2 = ComboBox42
      SetComboSelectedIndex(combo2, lightingItems, CInt(SurfacePlot.LightingScheme))
      ComboBox42 = combo2
      chk = CheckBox44
      ctl = SplitButton36
      SyncCheckBoxState(chk, ctl, SurfacePlot.UseCustomLightColor)
      SplitButton36 = CType(ctl, SplitButton)
      CheckBox44 = CType(chk, CheckBoxNC)
      split = SplitButton36
      InitFillSplitButton(split, SurfacePlot.CustomLightColor)
      SplitButton36 = split

      ' Fill strips 0 to 2 each get a visibility checkbox and panel, a fill split button and a
      ' spin box for FillFormat.Transparency.
      chk = CheckBox50
      ctl = Panel54
      SyncCheckBoxState(chk, ctl, SurfacePlot.FillStrip(0).Visible)
      Panel54 = CType(ctl, PanelNC)
      CheckBox50 = CType(chk, CheckBoxNC)
      chk = CheckBox52
      ctl = Panel68
      SyncCheckBoxState(chk, ctl, SurfacePlot.FillStrip(1).Visible)
      Panel68 = CType(ctl, PanelNC)
      CheckBox52 = CType(chk, CheckBoxNC)
      chk = CheckBox46
      ctl = Panel60
      SyncCheckBoxState(chk, ctl, SurfacePlot.FillStrip(2).Visible)
      Panel60 = CType(ctl, PanelNC)
      CheckBox46 = CType(chk, CheckBoxNC)
      split = SplitButton48
      InitFillSplitButton(split, SurfacePlot.FillStrip(0).FillFormat.Fill)
      SplitButton48 = split
      split = SplitButton70
      InitFillSplitButton(split, SurfacePlot.FillStrip(1).FillFormat.Fill)
      SplitButton70 = split
      split = SplitButton62
      InitFillSplitButton(split, SurfacePlot.FillStrip(2).FillFormat.Fill)
      SplitButton62 = split
      spin = SpinBox58
      SetSpinBoxValue(spin, SurfacePlot.FillStrip(0).FillFormat.Transparency)
      SpinBox58 = spin
      spin = SpinBox74
      SetSpinBoxValue(spin, SurfacePlot.FillStrip(1).FillFormat.Transparency)
      SpinBox74 = spin
      spin = SpinBox66
      SetSpinBoxValue(spin, SurfacePlot.FillStrip(2).FillFormat.Transparency)
      SpinBox66 = spin
      ' ApplyLayout3DSettings runs after the walls, lighting and fill strips are loaded.
      ApplyLayout3DSettings()

      btn = Button042
      WireButtonClick(btn)
      Button042 = CType(btn, ButtonNC)
      btn = Button01
      WireButtonClick(btn)
      Button01 = CType(btn, ButtonNC)
      btn = Button022
      WireButtonClick(btn)
      Button022 = CType(btn, ButtonNC)
      btn = Button033
      WireButtonClick(btn)
      Button033 = CType(btn, ButtonNC)
      ' Axis scale is applied to axes 0, 1 and 2 only. UpdateAxisOptions runs last, after every
      ' axis control in the method holds its value.
      ApplyAxisScale(0)
      ApplyAxisScale(1)
      ApplyAxisScale(2)
      UpdateAxisOptions()
   End Sub
End Class
End Namespace
