' Copies a Pareto bar chart's saved settings from _barChart into the controls of the settings form
' in one pass, in a fixed order: color sources, gap and orientation, then titles, axes, comments,
' lines, data labels, ticks, symbols, background, bars, legend and grid lines. Event handlers are
' attached once, behind the _eventsWired flag, after the gap and orientation controls have been
' set. Combo boxes get their choice lists from StringTable.ReadString and are then set either by
' text or by an index taken from the chart. The method ends by setting the collapse state of the
' side panel and applying both axis scales.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Reads _barChart and writes only to controls, apart from the CheckDefaults call and the
	''' helper calls it makes; nothing here copies control values back into the chart.
	''' </summary>
	Private Sub LoadChartSettings()
		' Runs before any control is filled, so the color sources are in place before the rest of
		' the method.
		LoadColorSources()
		' A GapGroup of zero or less leaves the spin box at whatever value it already holds; for
		' example, 3 is copied, but 0 and -1 are skipped.
		If _barChart.GapGroup > 0 Then
			SpinBoxNC1.Value = _barChart.GapGroup
		End If
		' An orientation of 1 checks RadioButtonNC1 and 0 checks RadioButtonNC2; any other value
		' leaves both radio buttons unchanged.
		Select Case _barChart.PlotData.Orientation
			Case 1
				RadioButtonNC1.Checked = True
			Case 0
				RadioButtonNC2.Checked = True
		End Select
		' CheckDefaults is called after GapGroup and Orientation are read, so those two come from
		' the chart as it was before the call, while everything below reads the chart after it.
		_barChart.CheckDefaults()

		' AddHandler adds another subscription every time it runs, so if this block ran twice,
		' each handler would fire twice per event. On a pass where these handlers were not
		' attached before, the gap and orientation values set above do not raise OnGapChanged or
		' OnOrientationChanged, because the handlers are attached only here.
		If Not _eventsWired Then
			AddHandler RadioButtonNC1.CheckedChanged, AddressOf OnOrientationChanged
			AddHandler RadioButtonNC2.CheckedChanged, AddressOf OnOrientationChanged
			AddHandler ParetoCheckedList05.SelectedIndexChanged, AddressOf OnSymbolRefSelected
			AddHandler ParetoCheckedList06.SelectedIndexChanged, AddressOf OnCommentSelected
			AddHandler ParetoCheckedList04.SelectedIndexChanged, AddressOf OnLineChecked
			AddHandler ParetoCheckedList02.SelectedIndexChanged, AddressOf OnVerticalLabelChecked
			AddHandler ParetoCheckedList03.SelectedIndexChanged, AddressOf OnLegendGroupChecked
			AddHandler ParetoCheckedList01.SelectedIndexChanged, AddressOf OnSecondaryLabelChecked
			' ParetoCheckedList03 gets only a SelectedIndexChanged handler and no ItemCheck
			' handler; the other five lists get both kinds where listed.
			AddHandler ParetoCheckedList02.ItemCheck, AddressOf OnItemCheckChanged
			AddHandler ParetoCheckedList01.ItemCheck, AddressOf OnItemCheckChanged
			AddHandler ParetoCheckedList04.ItemCheck, AddressOf OnItemCheckChanged
			AddHandler ParetoCheckedList05.ItemCheck, AddressOf OnItemCheckChanged
			AddHandler ParetoCheckedList06.ItemCheck, AddressOf OnItemCheckChanged
			' The six buttons share HandleOptionClick, so that handler must tell them apart by its
			' sender.
			AddHandler Button23.Click, AddressOf HandleOptionClick
			AddHandler Button073.Click, AddressOf HandleOptionClick
			AddHandler Button52.Click, AddressOf HandleOptionClick
			AddHandler Button083.Click, AddressOf HandleOptionClick
			AddHandler Button3.Click, AddressOf HandleOptionClick
			AddHandler Button092.Click, AddressOf HandleOptionClick
			AddHandler SpinBoxNC1.ValueChanged, AddressOf OnGapChanged
		End If

		' Several of these names are reassigned later (minList and maxList each hold two different
		' tables in turn), so each one is valid only until its next ReadString.
		Dim legendTitleList, title1List, title2List, subtitleList, symbolList, scaleList, logBaseList, sideAxisLabelList, axisLabelList, logFormatList, colorList, widthSourceList, widthList, symSizeList, spacingList, layoutList, squaresList, frameList, directionList, columnList, maxList, minList, crossesList, gridTextList As String

		'Titles
		SetCheckBoxState(CheckBox012, PanelNc9, _barChart.Labs.Title1(2).Active)
		' Title slots 0 and 2 use title1List or title2List according to which title array they
		' belong to, while slots 1 and 3 of both arrays share subtitleList.
		title1List = StringTable.ReadString(183086)
		title2List = StringTable.ReadString(183147)
		subtitleList = StringTable.ReadString(59350)
		' Each title slot is handled as a pair: the check box, with its panel, gets Active, and
		' the combo box gets Text matched against the slot's list.
		SetComboBoxText(ComboBox04, title1List, _barChart.Labs.Title1(2).Text)
		SetCheckBoxState(CheckBox022, PanelNc8, _barChart.Labs.Title2(2).Active)
		SetComboBoxText(ComboBox032, title2List, _barChart.Labs.Title2(2).Text)
		SetCheckBoxState(CheckBox04, PanelNc7, _barChart.Labs.Title1(3).Active)
		SetComboBoxText(ComboBox022, subtitleList, _barChart.Labs.Title1(3).Text)
		SetCheckBoxState(CheckBox03, PanelNc6, _barChart.Labs.Title2(3).Active)
		SetComboBoxText(ComboBox012, subtitleList, _barChart.Labs.Title2(3).Text)
		SetCheckBoxState(CheckBoxNc1, PanelNc5, _barChart.Labs.Title1(0).Active)
		SetComboBoxText(ComboBoxNc, title1List, _barChart.Labs.Title1(0).Text)
		SetCheckBoxState(CheckBoxNc2, PanelNc4, _barChart.Labs.Title2(0).Active)
		SetComboBoxText(ComboBox5, title2List, _barChart.Labs.Title2(0).Text)
		SetCheckBoxState(CheckBox1, PanelNc11, _barChart.Labs.Title1(1).Active)
		SetComboBoxText(ComboBox4, subtitleList, _barChart.Labs.Title1(1).Text)
		SetCheckBoxState(CheckBox2, PanelNc10, _barChart.Labs.Title2(1).Active)
		SetComboBoxText(ComboBox32, subtitleList, _barChart.Labs.Title2(1).Text)
		' SetButtonEvents is called once per button on every run of this method, unlike the
		' AddHandler block above, which is guarded by _eventsWired.
		SetButtonEvents(RefreshButton)
		SetButtonEvents(Button02)
		SetButtonEvents(Button032)
		SetButtonEvents(Button01)
		SetButtonEvents(Button42)
		SetButtonEvents(Button6)
		SetButtonEvents(Button5)
		SetButtonEvents(Button32)
		SetButtonEvents(ButtonNc)
		SetButtonEvents(Button26)
		SetButtonEvents(Button24)
		SetButtonEvents(Button22)
		SetButtonEvents(Button27)
		SetButtonEvents(Button25)
		SetButtonEvents(Button232)
		SetButtonEvents(Button21)

		'Axis Labels
		SetCheckBoxState(CheckBox14, Panel012, _barChart.Axis(0).Label.Active)
		SetCheckBoxState(CheckBox13, Panel63, _barChart.Axis(1).Label.Active)
		SetCheckBoxState(CheckBox29, Panel3, _barChart.Axis(2).Label.Active)
		SetCheckBoxState(CheckBox122, Panel53, _barChart.Axis(3).Label.Active)
		sideAxisLabelList = StringTable.ReadString(163444)
		axisLabelList = StringTable.ReadString(116651)
		SetComboBoxText(ComboBox05, axisLabelList, _barChart.Axis(0).Label.Text)
		SetComboBoxText(ComboBox22, axisLabelList, _barChart.Axis(1).Label.Text)
		SetComboBoxText(ComboBox06, sideAxisLabelList, _barChart.Axis(2).Label.Text)
		SetComboBoxText(ComboBox12, sideAxisLabelList, _barChart.Axis(3).Label.Text)
		SetButtonEvents(Button042)
		SetButtonEvents(Button2)
		SetButtonEvents(Button72)
		SetButtonEvents(Button13)
		SetButtonEvents(Button122)
		SetButtonEvents(Button14)
		SetButtonEvents(ButtonNC1)
		SetButtonEvents(ButtonNC3)
		SetButtonEvents(Button05)
		SetButtonEvents(Button1)
		SetButtonEvents(Button16)
		SetButtonEvents(Button11)
		SetButtonEvents(Button10)
		SetButtonEvents(Button8)
		SetButtonEvents(Button4)

		'Comments
		FillCommentList(0)
		With _barChart.Labs.Comments(1)
			' Location, rotation and shift are arrays indexed by the comment's own LayType, so the
			' boxes show the values for the layout type currently in use; if LayType changes,
			' these six controls must be reloaded.
			SetTextBoxText(0, TextBox5, .Text)
			SetTextBoxText(0, TextBox7, .LocationV(.LayType))
			SetTextBoxText(0, TextBox6, .LocationH(.LayType))
			SetSpinBoxValue(SpinBox2, .Rotation(.LayType))
			SetSpinBoxValue(SpinBox32, .ShiftV(.LayType))
			SetSpinBoxValue(SpinBox4, .ShiftH(.LayType))
		End With

		'Axis Scale
		scaleList = StringTable.ReadString(59565)
		logBaseList = StringTable.ReadString(59586)
		logFormatList = StringTable.ReadString(59659)
		' Scale is stored starting at 1 while the combo index starts at 0, so Scale 1 selects
		' index 0 and Scale 3 selects index 2; LogFormat and LogBaseId are used as indexes
		' unchanged.
		SetComboBoxIndex(ComboBox013, scaleList, _barChart.Axis(0).Scale - 1)
		SetComboBoxIndex(ComboBox033, logFormatList, _barChart.Axis(0).LogFormat)
		SetComboBoxIndex(ComboBox02, logBaseList, _barChart.Axis(0).LogBaseId)
		' minList and maxList are read here for the hold values of axis 0 and then overwritten at
		' the next reads; moving those reads above these calls would fill FilterCombo and
		' SortCombo from the wrong tables.
		minList = StringTable.ReadString(59688)
		SetComboBoxText(FilterCombo, minList, _barChart.Axis(0).Ref.MinHold)
		maxList = StringTable.ReadString(59763)
		SetComboBoxText(SortCombo, maxList, _barChart.Axis(0).Ref.MaxHold)
		' The second min/max tables are shared by axes 3 and 0, so Region/Group and Month/Year
		' show the same choices.
		minList = StringTable.ReadString(59840)
		SetComboBoxText(RegionCombo, minList, _barChart.Axis(3).Ref.MinLineStr)
		SetComboBoxText(MonthCombo, minList, _barChart.Axis(0).Ref.MinLineStr)
		maxList = StringTable.ReadString(59925)
		SetComboBoxText(GroupCombo, maxList, _barChart.Axis(3).Ref.MaxLineStr)
		SetComboBoxText(YearCombo, maxList, _barChart.Axis(0).Ref.MaxLineStr)
		' All four axes share one crosses list; DayCombo, StartCombo, EndCombo and LevelCombo map
		' to axes 0, 1, 2 and 3 in that order.
		crossesList = StringTable.ReadString(60012)
		SetComboBoxText(DayCombo, crossesList, _barChart.Axis(0).CrossesAxis)
		SetComboBoxText(StartCombo, crossesList, _barChart.Axis(1).CrossesAxis)
		SetComboBoxText(LevelCombo, crossesList, _barChart.Axis(3).CrossesAxis)
		SetComboBoxText(EndCombo, crossesList, _barChart.Axis(2).CrossesAxis)

		'Grid Line Text
		gridTextList = StringTable.ReadString(298677)
		' The four grid-line text combos cover GridLine1 and GridLine2 at indexes 0 and 1, and all
		' of them are set from the same table.
		SetComboBoxText(ModeCombo, gridTextList, _barChart.GridLine1(0).Txt)
		SetComboBoxText(TypeCombo, gridTextList, _barChart.GridLine2(0).Txt)
		SetComboBoxText(OrderCombo, gridTextList, _barChart.GridLine1(1).Txt)
		SetComboBoxText(KindCombo, gridTextList, _barChart.GridLine2(1).Txt)

		'Other Lines
		SetCheckBoxState(CheckBoxNC4, PanelNC2, _barChart.OtherActive)
		' These tables are read inline because their text is needed only by this one combo box
		' each.
		SetComboBoxText(ComboBoxNC1, StringTable.ReadString(298764), _barChart.OtherValue)
		SetComboBoxText(ComboBoxNC3, StringTable.ReadString(298879), _barChart.OtherLabel)

		'Extra Lines
		PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
		RebuildVerticalLabels()

		'Axis Lines
		SetCheckBoxState(CheckBox16, Panel022, _barChart.Axis(0).Line.Active)
		SetCheckBoxState(CheckBox15, Panel7, _barChart.Axis(1).Line.Active)
		SetCheckBoxState(CheckBox24, PanelNc13, _barChart.Axis(2).Line.Active)
		SetCheckBoxState(CheckBox23, PanelNc12, _barChart.Axis(3).Line.Active)
		' Each axis line gets an Active flag on its check box and the whole line object on a split
		' button, both for the same axis index.
		SetLineGroupsButton(SplitButton1, _barChart.Axis(0).Line)
		SetLineGroupsButton(SplitButton10, _barChart.Axis(1).Line)
		SetLineGroupsButton(SplitButton11, _barChart.Axis(2).Line)
		SetLineGroupsButton(SplitButton2, _barChart.Axis(3).Line)
		SetButtonEvents(Button03)
		SetButtonEvents(Button023)

		'Axis Ref Lines
		SetCheckBoxState(CheckBox22, Panel032, _barChart.Axis(0).Ref.Active)
		SetCheckBoxState(CheckBox21, Panel82, _barChart.Axis(1).Ref.Active)
		SetCheckBoxState(CheckBox26, Panel9, _barChart.Axis(2).Ref.Active)
		SetCheckBoxState(CheckBox25, Panel23, _barChart.Axis(3).Ref.Active)
		SetButtonEvents(Button09)
		SetButtonEvents(Button15)
		SetButtonEvents(Button17)
		SetButtonEvents(Button102)
		SetButtonEvents(ButtonNC2)
		SetButtonEvents(ButtonNC4)
		' symbolList is read here, in the middle of the reference-line button setup.
		symbolList = StringTable.ReadString(298928)
		SetButtonEvents(ButtonNC6)
		SetButtonEvents(ButtonNC5)
		SetButtonEvents(ButtonNC8)
		SetButtonEvents(ButtonNC7)

		'Data Labels and Scale
		SetComboBoxIndex(ComboBoxNC2, StringTable.ReadString(89569), _barChart.DataLabelPosition)
		SetComboBoxIndex(ComboBoxNC4, StringTable.ReadString(298983), _barChart.AxisScale)
		' Only the Cumulative scale enables CheckBoxNC3; every other AxisScale value disables it.
		' Its checked state is still set further down from BarS.Stack, whether it is enabled or
		' not.
		If _barChart.AxisScale = Enums._ParetoScale.Cumulative Then
			CheckBoxNC3.Enabled = True
		Else
			CheckBoxNC3.Enabled = False
		End If
		SetComboBoxIndex(ComboBoxNC5, StringTable.ReadString(299054), _barChart.SortOrder)

		'Ticks
		SetCheckBoxState(CheckBox18, Button072, _barChart.Axis(0).TickMajor.Active)
		SetCheckBoxState(CheckBox17, Button19, _barChart.Axis(1).TickMajor.Active)
		SetCheckBoxState(CheckBox20, Button08, _barChart.Axis(0).TickMinor.Active)
		SetCheckBoxState(CheckBox19, Button18, _barChart.Axis(1).TickMinor.Active)
		SetCheckBoxState(CheckBox282, Button062, _barChart.Axis(2).TickMajor.Active)
		SetCheckBoxState(CheckBox27, Button20, _barChart.Axis(3).TickMajor.Active)
		SetButtonEvents(Button072)
		SetButtonEvents(Button08)
		SetButtonEvents(Button19)
		SetButtonEvents(Button18)
		SetButtonEvents(Button062)
		SetButtonEvents(Button20)
		SetButtonEvents(Button012)

		'Extra Symbols
		With _barChart.ExtraSymbols.Ref(1)
			SetTextBoxText(0, TextBox9, .LocationX)
			SetTextBoxText(0, TextBox8, .LocationY)
		End With
		SetSymbolButton(SplitButton22, _barChart.ExtraSymbols.Group(1))
		FillSymbolGroupList(0)
		SetButtonEvents(ButtonNC10)
		SetButtonEvents(ButtonNC9)
		SetButtonEvents(Button06)
		SetButtonEvents(Button052)
		SetButtonEvents(ButtonNC14)
		SetButtonEvents(ButtonNC13)
		SetButtonEvents(ButtonNC12)
		SetButtonEvents(ButtonNC11)
		' The legend-entry and order lists are both filled with argument 0 before the background
		' and legend sections.
		FillLegendEntryList(0)
		FillNumOrderList(0)

		'Background
		SetCheckBoxState(ShowCheck, ExportSplit, _barChart.PlotData.ShowBackgroundFrame)
		SetCheckBoxState(DetailCheck, FooterPanel3, _barChart.PlotData.ShowBackgroundFill)
		SetCheckBoxState(CompareCheck, FilterPanel, _barChart.PlotData.ShowInteriorFill)
		SetLineGroupsButton(ExportSplit, _barChart.PlotData.BackgroundFrame)
		SetFillButton(SplitButton02, _barChart.PlotData.BackgroundFill)
		SetFillButton(SplitButton01, _barChart.PlotData.InteriorFill)
		SetSpinBoxValue(SpinBoxSecond, _barChart.PlotData.BackgroundTransparency)
		SetSpinBoxValue(SpinBoxFirst, _barChart.PlotData.InteriorTransparency)
		' The margin indexes are not taken in control order: Margin 2, 3, 0 and 1 go to
		' SpinBoxNc1, Nc2, Nc4 and Nc3 in that order.
		SetSpinBoxValue(SpinBoxNc1, _barChart.PlotData.Margin(2))
		SetSpinBoxValue(SpinBoxNc2, _barChart.PlotData.Margin(3))
		SetSpinBoxValue(SpinBoxNc4, _barChart.PlotData.Margin(0))
		SetSpinBoxValue(SpinBoxNc3, _barChart.PlotData.Margin(1))

		'Bars
		SetCheckBoxState(CheckBoxNC1, SplitButton13, _barChart.BarS.ShowConnectBetweenMeans)
		SetButtonEvents(CancelButton)
		SetButtonEvents(ResetButton2)
		SetButtonEvents(ConfirmButton2)
		SetCheckBoxState(CheckBoxNC3, _barChart.BarS.Stack)
		SetCheckBoxState(CheckBoxNC2, PanelNC4, _barChart.DataLabel.Active)
		SetCheckBoxState(CheckBoxNC5, PanelNC6, _barChart.DataLabelPct.Active)
		SetCheckBoxState(AutoSaveCheckBox, ResetButton2, _barChart.BarS.ShowSymbol)
		SetCheckBoxState(PreviewCheckBox, ConfirmButton2, _barChart.BarS.ShowFill)
		SetCheckBoxState(ShowGridCheckBox, CancelButton, _barChart.BarS.ShowBorder)
		SetCheckBoxState(DetailCheckBox, SplitButton23, _barChart.BarS.ShowLine)
		SetSpinBoxValue(SecondarySpinBox, _barChart.PlotData.DataHeight)
		SetSpinBoxValue(PrimarySpinBox, _barChart.PlotData.DataWidth)
		' These three panels are disabled every time, whatever the chart values are.
		Panel09.Enabled = False
		Panel05.Enabled = False
		Panel13.Enabled = False
		FillGroupList(0)
		FillExtraSymbolList(0)
		FillLegendList(0)
		SetButtonEvents(Button9)
		SetButtonEvents(ParetoButton01)
		' InitializeLegendOptions runs before the legend section, after the group, extra-symbol
		' and legend lists have been filled.
		InitializeLegendOptions()

		'Legend
		SetCheckBoxState(ParetoCheckBox03, ParetoPanel01, _barChart.Legend.Label.Active)
		SetCheckBoxState(ParetoCheckBox02, ParetoPanel02, _barChart.Legend.Label2.Active)
		SetCheckBoxState(LegendCheck, _barChart.Legend.Active)
		SetCheckBoxState(CheckBoxFirst, SplitButtonFirst, _barChart.Legend.ShowFrame)
		SetCheckBoxState(CheckBoxSecond, PanelEighth, _barChart.Legend.ShowFill)
		' ShowGroups controls three controls at once: SelectionComboBox, Panel62 and
		' ParetoPanel03.
		SetCheckBoxState(CheckBox7, SelectionComboBox, Panel62, ParetoPanel03, _barChart.Legend.ShowGroups)
		' Per-section legend options use entry 1 of GroupLabels, ValueLabels2 and SymbolLabels;
		' entry 0 is used only for the size and width values further down.
		SetCheckBoxState(ParetoCheckBox01, _barChart.Legend.GroupLabels(1).NewColumn)
		SetCheckBoxState(CheckBox5, _barChart.Legend.ValueLabels2(1).NewColumn)
		SetCheckBoxState(CheckBox6, _barChart.Legend.SymbolLabels(1).NewColumn)
		SetCheckBoxState(ParetoCheckBox04, ParetoSpinBox03, _barChart.Legend.GroupLabels(1).ShowVertSpace)
		SetCheckBoxState(ParetoCheckBox05, ParetoSpinBox04, _barChart.Legend.ValueLabels2(1).ShowVertSpace)
		SetCheckBoxState(ParetoCheckBox06, ParetoSpinBox05, _barChart.Legend.SymbolLabels(1).ShowVertSpace)
		SetCheckBoxState(ParetoCheckBox07, ParetoPanel04, _barChart.Legend.GroupLabels(1).CustomTitle)
		SetCheckBoxState(ParetoCheckBox08, ParetoPanel05, _barChart.Legend.ValueLabels2(1).CustomTitle)
		SetCheckBoxState(ParetoCheckBox09, ParetoPanel06, _barChart.Legend.SymbolLabels(1).CustomTitle)
		legendTitleList = StringTable.ReadString(299119)
		SetComboBoxText(FilterComboBox, legendTitleList, _barChart.Legend.Label.Text)
		SetComboBoxText(ParetoComboBox04, legendTitleList, _barChart.Legend.Label2.Text)
		SetFillButton(SplitButtonSecond, _barChart.Legend.Fill)
		SetLineGroupsButton(SplitButtonFirst, _barChart.Legend.Frame)
		SetButtonEvents(PrintButton)
		SetButtonEvents(ParetoButton02)
		SetButtonEvents(Button62)
		SetButtonEvents(Button12)
		SetButtonEvents(Button013)
		SetButtonEvents(Button7)
		SetButtonEvents(Button033)
		SetButtonEvents(Button07)
		SetButtonEvents(Button022)
		SetButtonEvents(Button063)
		SetButtonEvents(Button053)
		SetButtonEvents(Button093)
		SetButtonEvents(Button04)
		SetButtonEvents(Button082)
		SetSpinBoxValue(ThresholdSpinBox, _barChart.AxisLimits.NumGroups)
		' CStr formats YMin and YMax with the current culture before they are matched against the
		' table text, so a value such as 0.5 can appear as "0,5" under a culture that uses a
		' decimal comma.
		SetComboBoxText(PeriodCombo, StringTable.ReadString(299180), CStr(_barChart.AxisLimits.YMin))
		SetComboBoxText(UnitCombo, StringTable.ReadString(80813), CStr(_barChart.AxisLimits.YMax))
		SetButtonEvents(RunButton)
		SetButtonEvents(ParetoButton04)
		SetButtonEvents(ParetoButton03)
		SetButtonEvents(ParetoButton06)
		SetButtonEvents(ParetoButton05)
		SetButtonEvents(ParetoButton08)
		SetButtonEvents(ParetoButton07)
		SetSpinBoxValue(SpinBoxThird, _barChart.Legend.Transparency)

		'Legend Layout
		colorList = StringTable.ReadString(60321)
		' _caption is joined in front of the table text before the list is used, so
		' VLabWidthSource at the index call below indexes into that combined text and not into the
		' table alone.
		widthSourceList = _caption & StringTable.ReadString(60512)
		widthList = StringTable.ReadString(299231)
		symSizeList = StringTable.ReadString(60687)
		spacingList = StringTable.ReadString(60730)
		layoutList = StringTable.ReadString(118030)
		squaresList = StringTable.ReadString(60919)
		frameList = StringTable.ReadString(118081)
		directionList = StringTable.ReadString(61168)
		columnList = StringTable.ReadString(61201)
		SetComboBoxIndex(ComboBox2, symSizeList, _barChart.Legend.GLabUseActualSymSize)
		SetComboBoxIndex(ComboBox42, squaresList, _barChart.Legend.SLabDisplayAsSquares)
		SetComboBoxIndex(ComboBox52, symSizeList, _barChart.Legend.SLabUseActualSymSize)
		SetComboBoxIndex(ParetoComboBox02, columnList, _barChart.Legend.NumColumns)
		SetComboBoxIndex(ParetoComboBox03, directionList, _barChart.Legend.EntryDirection)
		SetComboBoxIndex(ComboBox1, spacingList, _barChart.Legend.VertSpacingType)
		SetComboBoxIndex(ComboBox023, StringTable.ReadString(60469), _barChart.Legend.VLabColorSource)
		SetComboBoxIndex(ComboBox042, widthSourceList, _barChart.Legend.VLabWidthSource)
		SetComboBoxIndex(SelectionComboBox, StringTable.ReadString(61312), _barChart.Legend.ActiveOnlyIfMultiGroups)
		' Panel11 is disabled only when VLabWidthSource is 0; any other index enables it.
		If _barChart.Legend.VLabWidthSource = 0 Then
			Panel11.Enabled = False
		Else
			Panel11.Enabled = True
		End If

		SetSpinBoxValue(ParetoSpinBox03, _barChart.Legend.GroupLabels(1).VerticalSpace)
		SetSpinBoxValue(ParetoSpinBox04, _barChart.Legend.ValueLabels2(1).VerticalSpace)
		SetSpinBoxValue(ParetoSpinBox05, _barChart.Legend.SymbolLabels(1).VerticalSpace)
		' Symbol size is loaded for entries 0 and 1 of both group and symbol labels, and width and
		' length for entries 0 and 1 of ValueLabels2.
		SetSpinBoxValue(SpinBox01, _barChart.Legend.GroupLabels(0).SymbolSize)
		SetSpinBoxValue(SpinBox12, _barChart.Legend.GroupLabels(1).SymbolSize)
		SetSpinBoxValue(ParetoSpinBox01, _barChart.Legend.SymbolLabels(0).SymbolSize)
		SetSpinBoxValue(SpinBox11, _barChart.Legend.SymbolLabels(1).SymbolSize)
		SetSpinBoxValue(SpinBox04, _barChart.Legend.ValueLabels2(0).Width)
		SetSpinBoxValue(SpinBox05, _barChart.Legend.ValueLabels2(0).Length)
		SetSpinBoxValue(SpinBox03, _barChart.Legend.ValueLabels2(1).Width)
		SetSpinBoxValue(SpinBox02, _barChart.Legend.ValueLabels2(1).Length)

		' These calls pass 1 as the first argument, where the comment and symbol text boxes above
		' pass 0.
		SetTextBoxText(1, ParetoTextBox01, _barChart.Legend.GroupLabels(1).Title.Text)
		SetTextBoxText(1, ParetoTextBox02, _barChart.Legend.ValueLabels2(1).Title.Text)
		SetTextBoxText(1, ParetoTextBox03, _barChart.Legend.SymbolLabels(1).Title.Text)
		SetTextBoxText(1, TextBox10, _barChart.Legend.GroupLabels(1).TxT.Text)
		SetTextBoxText(1, TextBox1, _barChart.Legend.ValueLabels2(1).TxT.Text)
		SetTextBoxText(1, TextBox2, _barChart.Legend.SymbolLabels(1).TxT.Text)

		' Each Custom flag is paired with the control it governs, such as CustomLabel with
		' TextBox10 and CustomWidth with SpinBox03.
		SetCheckBoxState(CheckBox02, Button12, _barChart.Legend.GroupLabels(1).CustomFont)
		SetCheckBoxState(CheckBox01, TextBox10, _barChart.Legend.GroupLabels(1).CustomLabel)
		SetCheckBoxState(CheckBox032, Button7, _barChart.Legend.GroupLabels(1).CustomLayout)
		SetCheckBoxState(CheckBox4, Panel52, _barChart.Legend.GroupLabels(1).CustomSize)
		SetCheckBoxState(CheckBox072, Button07, _barChart.Legend.ValueLabels2(1).CustomFont)
		SetCheckBoxState(CheckBox06, Button063, _barChart.Legend.ValueLabels2(1).CustomLayout)
		SetCheckBoxState(CheckBox052, SpinBox03, _barChart.Legend.ValueLabels2(1).CustomWidth)
		SetCheckBoxState(CheckBox042, SpinBox02, _barChart.Legend.ValueLabels2(1).CustomLength)
		SetCheckBoxState(CheckBox28, Button093, _barChart.Legend.SymbolLabels(1).CustomFont)
		SetCheckBoxState(CheckBox12, Button082, _barChart.Legend.SymbolLabels(1).CustomLayout)
		SetCheckBoxState(CheckBox8, Panel73, _barChart.Legend.SymbolLabels(1).CustomSize)

		'Legend Margins
		SetSpinBoxValue(SpinBox10, _barChart.Legend.MarginInside(0))
		SetSpinBoxValue(SpinBox9, _barChart.Legend.MarginInside(1))
		SetSpinBoxValue(SpinBox8, _barChart.Legend.MarginInside(2))
		SetSpinBoxValue(SpinBox7, _barChart.Legend.MarginInside(3))
		SetSpinBoxValue(SpinBox6, _barChart.Legend.MarginInsideBetweenColumns)
		SetSpinBoxValue(ParetoSpinBox02, _barChart.Legend.MarginInsideBetweenSymText)
		SetSpinBoxValue(ParetoSpinBox06, _barChart.Legend.MarginBetweenRowSections)
		SetSpinBoxValue(TotalSpinBox, _barChart.Legend.Margin(0))
		SetSpinBoxValue(SpinBox3, _barChart.Legend.Margin(1))
		SetSpinBoxValue(SpinBox42, _barChart.Legend.Margin(2))
		SetSpinBoxValue(SpinBox5, _barChart.Legend.Margin(3))
		SetSpinBoxValue(SpinBox1, _barChart.Legend.SpacingAfter)
		SetSpinBoxValue(SpinBox22, _barChart.Legend.SpacingBefore)
		SetSpinBoxValue(SpinBoxFifth, _barChart.Legend.ShiftV)
		SetSpinBoxValue(SpinBoxFourth, _barChart.Legend.ShiftH)
		' EmptyHandler and ApplyLegendSymbols run only after every legend value above has been
		' copied into its control.
		EmptyHandler()
		ApplyLegendSymbols()

		SetLineGroupsButton(SplitButton13, _barChart.BarS.ConnectBetweenMeans.Line)
		' These four text boxes are cleared rather than loaded from the chart, so they start empty
		' on every load.
		SetTextBoxText(0, TextBox4, "")
		SetTextBoxText(0, TextBox22, "")
		SetTextBoxText(0, TextBox3, "")
		SetTextBoxText(0, TextBox12, "")
		' FillLineList(0) runs before entry 1 of Line is put on SplitButton12.
		FillLineList(0)
		SetLineGroupsButton(SplitButton12, _barChart.Line(1).Line)
		SetLineGroupsButton(SplitButton23, _barChart.CumLine.Line)

		'Grid Lines
		SetCheckBoxState(CheckBox08, SplitButton6, _barChart.Axis(0).GridMajor.Active)
		SetCheckBoxState(CheckBox10, SplitButton5, _barChart.Axis(0).GridMinor.Active)
		SetCheckBoxState(CheckBox09, PanelNc17, _barChart.GridLine1(1).Active)
		SetCheckBoxState(CheckBox07, PanelNc16, _barChart.GridLine2(1).Active)
		SetCheckBoxState(CheckBox05, SplitButton9, _barChart.Axis(3).GridMajor.Active)
		SetCheckBoxState(EnableCheckBox, SplitButton, _barChart.Axis(3).GridMinor.Active)
		SetCheckBoxState(CheckBox062, PanelNc15, _barChart.GridLine1(0).Active)
		SetCheckBoxState(CheckBox11, PanelNc18, _barChart.GridLine2(0).Active)
		SetLineGroupsButton(SplitButton6, _barChart.Axis(0).GridMajor.Line)
		SetLineGroupsButton(SplitButton5, _barChart.Axis(0).GridMinor.Line)
		SetLineGroupsButton(SplitButton4, _barChart.GridLine1(1).Line)
		SetLineGroupsButton(SplitButton3, _barChart.GridLine2(1).Line)
		SetLineGroupsButton(SplitButton9, _barChart.Axis(3).GridMajor.Line)
		SetLineGroupsButton(SplitButton, _barChart.Axis(3).GridMinor.Line)
		SetLineGroupsButton(SplitButton8, _barChart.GridLine1(0).Line)
		SetLineGroupsButton(SplitButton7, _barChart.GridLine2(0).Line)

		' Only a PlotWidth of 1 passes True to TogglePanelCollapse. The image choice below is
		' based on 0 instead, so 1 gives True and the collapse image, 0 gives False and the expand
		' image, and 2 gives False with the collapse image.
		ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, HelpButton, CurvedPanel, MainPanel, MainSplit)
		Select Case GlobalSettings.PlotWidth
			Case 0
				HelpButton.Image = ImageFactory.GetImage(ImageResources.Panel_Expand_Dark, 1.0, True)
			Case Else
				HelpButton.Image = ImageFactory.GetImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
		End Select
		' Axis scales 0 and 1 are applied after all controls are filled, and
		' UpdateAxisOptionStates runs last so that it sees their final values.
		ApplyAxisScale(0)
		ApplyAxisScale(1)
		UpdateAxisOptionStates()
	End Sub

End Class
End Namespace
