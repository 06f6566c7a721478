' Loads the scatter plot's stored settings from _scatterPlot into the dialog's check boxes, combo
' boxes, spin boxes, text boxes and split buttons, one section at a time. Combo item lists come
' from StringTable by numeric id, and each selection or text comes from the matching _scatterPlot
' member. On the first call, while _initialized is False, it also subscribes the list, check and
' button events. Those handlers are attached before CheckedList1.SelectedIndex and the example
' radio buttons are set, so the order of the two affects which handlers run during loading. It
' ends by applying the scale of axes 0 and 1 and refreshing the grid controls' state.
Option Strict Off
Option Explicit On
Imports RenlevoControls
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form
	
	Private Sub InitializeEventHandlers()
		' Subscriptions happen only while _initialized is False, and _initialized is only read in
		' this method. AddHandler on an event that is already subscribed adds a second
		' subscription, so repeating these lines would make each handler run once per subscription
		' for a single event.
		If Not _initialized Then
			' Each checked list gets its own loader for SelectedIndexChanged. Selecting an entry
			' in one list loads that entry's settings into the related controls.
			AddHandler CheckedList6.SelectedIndexChanged, AddressOf LoadSymbolRefSettings
			AddHandler CheckedList7.SelectedIndexChanged, AddressOf LoadCommentSettings
			AddHandler CheckedList5.SelectedIndexChanged, AddressOf LoadLineSettings
			AddHandler CheckedList3.SelectedIndexChanged, AddressOf LoadVLabelSettings
			AddHandler CheckedList1.SelectedIndexChanged, AddressOf LoadLabelSettings
			AddHandler CheckedList4.SelectedIndexChanged, AddressOf LoadLegendGroupSettings
			AddHandler CheckedList2.SelectedIndexChanged, AddressOf LoadSLabelSettings
			' All seven lists share CheckItemChanged. In WinForms, ItemCheck is raised before the
			' item's check state changes, so the handler must read the new state from the event
			' arguments, not from the list.
			AddHandler CheckedList3.ItemCheck, AddressOf CheckItemChanged
			AddHandler CheckedList1.ItemCheck, AddressOf CheckItemChanged
			AddHandler CheckedList4.ItemCheck, AddressOf CheckItemChanged
			AddHandler CheckedList2.ItemCheck, AddressOf CheckItemChanged
			AddHandler CheckedList5.ItemCheck, AddressOf CheckItemChanged
			AddHandler CheckedList6.ItemCheck, AddressOf CheckItemChanged
			AddHandler CheckedList7.ItemCheck, AddressOf CheckItemChanged
			' These six buttons share OnButtonClick, which receives the clicked button as the
			' sender argument.
			AddHandler CancelButton2.Click, AddressOf OnButtonClick
			AddHandler Button063.Click, AddressOf OnButtonClick
			AddHandler Button043.Click, AddressOf OnButtonClick
			AddHandler Button072.Click, AddressOf OnButtonClick
			AddHandler Button02.Click, AddressOf OnButtonClick
			AddHandler Button082.Click, AddressOf OnButtonClick
		End If
		' Only slots 1 to 8 of _labelTexts are filled here, and slot 0 is left as it was. The
		' strings are read again on every call, not only the first.
		_labelTexts(1) = StringTable.ReadString(122350)
		_labelTexts(2) = StringTable.ReadString(58383)
		_labelTexts(3) = StringTable.ReadString(58400)
		_labelTexts(4) = StringTable.ReadString(58450)
		_labelTexts(5) = StringTable.ReadString(31968)
		_labelTexts(6) = StringTable.ReadString(58461)
		_labelTexts(7) = StringTable.ReadString(58488)
		_labelTexts(8) = StringTable.ReadString(58501)
		' All of these locals are String and start as Nothing. Several are reused for more than
		' one StringTable entry below.
		Dim legendLabelList, titleList, subtitleList, sideTitleList, scaleTypeList, logBaseList, logFormatList, groupColorList, extraColorList, textLabelList, colorSourceList, widthSourceList, symbolColorList, actualSizeList, vertSpacingList, symbolDisplayList, showSymbolsList, squaresList, labelOrderList, entryDirectionList, numColumnsList, activeOnlyList, exampleRangeList, maxList, minList, crossesList, gridLineList As String
		
		'Titles
		BindCheckBoxState(CheckBoxNC22, PanelSlot50, _scatterPlot.Labs.Title1(2).Active)
		titleList = StringTable.ReadString(122369)
		subtitleList = StringTable.ReadString(122537)
		sideTitleList = StringTable.ReadString(59350)
		' For Title1 and Title2, slots 2 and 0 take their item lists from the title and subtitle
		' strings, while slots 3 and 1 use the side-title list.
		BindComboText(ComboBoxNC31, titleList, _scatterPlot.Labs.Title1(2).Text)
		BindCheckBoxState(CheckBoxNC26, PanelSlot49, _scatterPlot.Labs.Title2(2).Active)
		BindComboText(ComboBoxNC28, subtitleList, _scatterPlot.Labs.Title2(2).Text)
		BindCheckBoxState(CheckBoxNC30, PanelSlot48, _scatterPlot.Labs.Title1(3).Active)
		BindComboText(ComboBoxNC27, sideTitleList, _scatterPlot.Labs.Title1(3).Text)
		BindCheckBoxState(CheckBoxNC29, PanelSlot47, _scatterPlot.Labs.Title2(3).Active)
		BindComboText(ComboBoxNC25, sideTitleList, _scatterPlot.Labs.Title2(3).Text)
		BindCheckBoxState(CheckSlot20, PanelSlot46, _scatterPlot.Labs.Title1(0).Active)
		BindComboText(ComboSlot18, titleList, _scatterPlot.Labs.Title1(0).Text)
		BindCheckBoxState(CheckSlot21, PanelSlot45, _scatterPlot.Labs.Title2(0).Active)
		BindComboText(ComboSlot15, subtitleList, _scatterPlot.Labs.Title2(0).Text)
		BindCheckBoxState(CheckSlot12, PanelSlot52, _scatterPlot.Labs.Title1(1).Active)
		BindComboText(ComboSlot10, sideTitleList, _scatterPlot.Labs.Title1(1).Text)
		BindCheckBoxState(CheckSlot13, PanelSlot51, _scatterPlot.Labs.Title2(1).Active)
		BindComboText(ComboSlot07, sideTitleList, _scatterPlot.Labs.Title2(1).Text)
		WireButtonClick(ButtonNC20)
		WireButtonClick(ButtonNC24)
		WireButtonClick(ButtonNC32)
		WireButtonClick(ButtonNC23)
		WireButtonClick(Button12)
		WireButtonClick(Button14)
		WireButtonClick(Button132)
		WireButtonClick(Button112)
		WireButtonClick(ButtonSlot19)
		WireButtonClick(ButtonSlot16)
		WireButtonClick(ButtonSlot11)
		WireButtonClick(ButtonSlot08)
		WireButtonClick(ButtonSlot17)
		WireButtonClick(ButtonSlot14)
		WireButtonClick(ButtonSlot09)
		WireButtonClick(ButtonSlot06)
		
		'Labels
		BindCheckBoxState(CheckBox05, Panel033, _scatterPlot.Axis(0).Label.Active)
		BindCheckBoxState(CheckBox04, Panel83, _scatterPlot.Axis(1).Label.Active)
		BindCheckBoxState(CheckBox25, Panel2A, _scatterPlot.Axis(2).Label.Active)
		BindCheckBoxState(CheckBox032, Panel72, _scatterPlot.Axis(3).Label.Active)
		' The item lists for the axis label combos come from form fields, not from StringTable.
		' Axes 0 and 1 use _outputPath, and axes 2 and 3 use _userName.
		BindComboText(ComboBox013, _outputPath, _scatterPlot.Axis(0).Label.Text)
		BindComboText(ComboBox2, _outputPath, _scatterPlot.Axis(1).Label.Text)
		BindComboText(ComboBox02, _userName, _scatterPlot.Axis(2).Label.Text)
		BindComboText(ComboBox19, _userName, _scatterPlot.Axis(3).Label.Text)
		WireButtonClick(Button01)
		WireButtonClick(Button103)
		WireButtonClick(Button15)
		WireButtonClick(Button21)
		WireButtonClick(Button20)
		WireButtonClick(Button22)
		WireButtonClick(Button022)
		WireButtonClick(Button92)
		WireButtonClick(Button242)
		WireButtonClick(Button19)
		WireButtonClick(Button18)
		WireButtonClick(Button162)
		WireButtonClick(Button03)
		
		'Comments
		FillCommentList(0)
		' Only the comment entry at index 1 is loaded. Its position, rotation and shifts are
		' arrays indexed by its own LayType, so the values shown belong to the entry's current
		' layout type.
		With _scatterPlot.Labs.Comments(1)
			SetTextBoxValue(0, TextBox01, .Text)
			SetTextBoxValue(0, TextBox03, .LocationV(.LayType))
			SetTextBoxValue(0, TextBox02, .LocationH(.LayType))
			SetSpinBoxValue(SpinBox01, .Rotation(.LayType))
			SetSpinBoxValue(SpinBox02, .ShiftV(.LayType))
			SetSpinBoxValue(SpinBox03, .ShiftH(.LayType))
		End With
		
		'Scales
		scaleTypeList = StringTable.ReadString(59565)
		logBaseList = StringTable.ReadString(59586)
		logFormatList = StringTable.ReadString(59659)
		' Axis.Scale is stored one higher than the combo index, so a stored Scale of 1 selects
		' item 0 and a Scale of 3 selects item 2. LogFormat and LogBaseId are used as indexes
		' without an offset.
		BindComboIndex(ComboBox12, scaleTypeList, _scatterPlot.Axis(2).Scale - 1)
		BindComboIndex(ComboBox03, scaleTypeList, _scatterPlot.Axis(0).Scale - 1)
		BindComboIndex(ComboBox022, logFormatList, _scatterPlot.Axis(2).LogFormat)
		BindComboIndex(ComboBox05, logFormatList, _scatterPlot.Axis(0).LogFormat)
		BindComboIndex(ComboBox01, logBaseList, _scatterPlot.Axis(2).LogBaseId)
		BindComboIndex(ComboBox04, logBaseList, _scatterPlot.Axis(0).LogBaseId)
		' minList and maxList are reassigned to other StringTable entries below. .NET strings are
		' immutable, so the lists already passed to ComboBox07, ComboBox09, ComboBox06 and
		' ComboBox08 keep their first values.
		minList = StringTable.ReadString(59688)
		BindComboText(ComboBox07, minList, _scatterPlot.Axis(3).Ref.MinHold)
		BindComboText(ComboBox09, minList, _scatterPlot.Axis(0).Ref.MinHold)
		maxList = StringTable.ReadString(59763)
		BindComboText(ComboBox06, maxList, _scatterPlot.Axis(3).Ref.MaxHold)
		BindComboText(ComboBox08, maxList, _scatterPlot.Axis(0).Ref.MaxHold)
		minList = StringTable.ReadString(59840)
		BindComboText(ComboBox11, minList, _scatterPlot.Axis(3).Ref.MinLineStr)
		BindComboText(ComboBox13, minList, _scatterPlot.Axis(0).Ref.MinLineStr)
		maxList = StringTable.ReadString(59925)
		BindComboText(ComboBox10, maxList, _scatterPlot.Axis(3).Ref.MaxLineStr)
		BindComboText(ComboBox122, maxList, _scatterPlot.Axis(0).Ref.MaxLineStr)
		crossesList = StringTable.ReadString(60012)
		BindComboText(ComboBox14, crossesList, _scatterPlot.Axis(0).CrossesAxis)
		BindComboText(ComboBox15, crossesList, _scatterPlot.Axis(1).CrossesAxis)
		BindComboText(ComboBox17, crossesList, _scatterPlot.Axis(3).CrossesAxis)
		BindComboText(ComboBox16, crossesList, _scatterPlot.Axis(2).CrossesAxis)
		' The same grid-line list feeds all four GridLine combos. The two GridLine arrays and
		' their 0 and 1 entries are also the objects passed to BuildExtraLines on the next line.
		gridLineList = StringTable.ReadString(60067)
		BindComboText(SelectionBox3, gridLineList, _scatterPlot.GridLine1(0).Txt)
		BindComboText(ComboBox18, gridLineList, _scatterPlot.GridLine2(0).Txt)
		BindComboText(SelectionBox2, gridLineList, _scatterPlot.GridLine1(1).Txt)
		BindComboText(SelectionBox1, gridLineList, _scatterPlot.GridLine2(1).Txt)
		' The extra-line count, lines and end flags are passed together with all four grid-line
		' objects. This runs after their text combos are bound and before RebuildLegend.
		PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
		RebuildLegend()
		
		'Line
		BindCheckBoxState(CheckBox07, Panel04, _scatterPlot.Axis(0).Line.Active)
		BindCheckBoxState(CheckBox06, Panel9A, _scatterPlot.Axis(1).Line.Active)
		BindCheckBoxState(CheckBox18, PanelNcSlot05, _scatterPlot.Axis(2).Line.Active)
		BindCheckBoxState(CheckBox17, PanelNcSlot04, _scatterPlot.Axis(3).Line.Active)
		' Each axis Line object, indexes 0 to 3, goes to its own split button. The Plot Dimension,
		' Legend, fit-line and grid sections below use the same helper for their line settings.
		InitializeLineGroupsButton(SplitButton01, _scatterPlot.Axis(0).Line)
		InitializeLineGroupsButton(SplitButton4, _scatterPlot.Axis(1).Line)
		InitializeLineGroupsButton(SplitButton5, _scatterPlot.Axis(2).Line)
		InitializeLineGroupsButton(SplitButton02, _scatterPlot.Axis(3).Line)
		WireButtonClick(Button113)
		WireButtonClick(Button105)
		'Other lines
		BindCheckBoxState(CheckBox16, Panel053, _scatterPlot.Axis(0).Ref.Active)
		BindCheckBoxState(CheckBox15, Panel102, _scatterPlot.Axis(1).Ref.Active)
		BindCheckBoxState(CheckBox20, Panel11A, _scatterPlot.Axis(2).Ref.Active)
		BindCheckBoxState(CheckBox19, Panel12A, _scatterPlot.Axis(3).Ref.Active)
		WireButtonClick(Button07)
		WireButtonClick(Button23)
		WireButtonClick(Button25)
		WireButtonClick(Button08)
		WireButtonClick(SaveButton)
		WireButtonClick(CancelButton)
		WireButtonClick(BrowseButton)
		WireButtonClick(ClearButton)
		'Ticks
		BindCheckBoxState(CheckBox12, PanelNcSlot01, _scatterPlot.Axis(0).TickMajor.Active)
		BindCheckBoxState(CheckBox11, PanelSlot54, _scatterPlot.Axis(1).TickMajor.Active)
		BindCheckBoxState(CheckBox14, PanelSlot55, _scatterPlot.Axis(0).TickMinor.Active)
		BindCheckBoxState(CheckBox132, PanelSlot53, _scatterPlot.Axis(1).TickMinor.Active)
		BindCheckBoxState(CheckBox22, PanelNcSlot09, _scatterPlot.Axis(2).TickMajor.Active)
		BindCheckBoxState(CheckBox21, PanelNcSlot07, _scatterPlot.Axis(3).TickMajor.Active)
		BindCheckBoxState(CheckBox24, PanelNcSlot08, _scatterPlot.Axis(2).TickMinor.Active)
		BindCheckBoxState(CheckBox23, PanelNcSlot06, _scatterPlot.Axis(3).TickMinor.Active)
		WireButtonClick(Button052)
		WireButtonClick(Button06)
		WireButtonClick(ButtonSlot03)
		WireButtonClick(ButtonSlot02)
		WireButtonClick(Button04)
		WireButtonClick(Button032)
		WireButtonClick(ButtonSlot05)
		WireButtonClick(ButtonSlot04)
		WireButtonClick(Button8A)
		WireButtonClick(Button9A)
		WireButtonClick(Button122)
		WireButtonClick(Button012)
		
		'Symbols
		BindCheckBoxState(CheckBox1A, ResetButton, _scatterPlot.Symbols.ShowSymbols)
		WireButtonClick(ResetButton)
		' Only the extra-symbol reference at index 1 is loaded into the X and Y location boxes.
		' Group(1) is the group given to the symbol split button.
		With _scatterPlot.ExtraSymbols.Ref(1)
			SetTextBoxValue(0, TextBox05, .LocationX)
			SetTextBoxValue(0, TextBox04, .LocationY)
		End With
		InitializeSymbolButton(SplitButton012, _scatterPlot.ExtraSymbols.Group(1))
		FillExtraGroupList(0)
		' DataLine, DataTick and DataBar each have entries 0 to 3, and each entry has its own
		' check box and panel.
		BindCheckBoxState(CheckBoxNC48, Panel12, _scatterPlot.DataLine(0).Active)
		BindCheckBoxState(CheckBox012, Panel13, _scatterPlot.DataLine(1).Active)
		BindCheckBoxState(CheckBoxNC49, Panel11, _scatterPlot.DataLine(2).Active)
		BindCheckBoxState(CheckBox02, Panel10, _scatterPlot.DataLine(3).Active)
		BindCheckBoxState(CheckBoxNC47, Panel14, _scatterPlot.DataTick(0).Active)
		BindCheckBoxState(CheckBox09, Panel17, _scatterPlot.DataTick(1).Active)
		BindCheckBoxState(CheckBox08, Panel16, _scatterPlot.DataTick(2).Active)
		BindCheckBoxState(CheckBox10, Panel15, _scatterPlot.DataTick(3).Active)
		BindCheckBoxState(CheckBoxNC43, Panel32, _scatterPlot.DataBar(0).Active)
		BindCheckBoxState(CheckBoxNC44, Panel4A, _scatterPlot.DataBar(1).Active)
		BindCheckBoxState(CheckBoxNC45, Panel23, _scatterPlot.DataBar(2).Active)
		BindCheckBoxState(CheckBoxNC46, Panel13A, _scatterPlot.DataBar(3).Active)
		WireButtonClick(Button62)
		WireButtonClick(Button72)
		WireButtonClick(Button52)
		WireButtonClick(Button4A)
		WireButtonClick(Button102)
		WireButtonClick(Button10)
		WireButtonClick(Button093)
		WireButtonClick(Button9)
		WireButtonClick(Button33)
		WireButtonClick(Button1A)
		WireButtonClick(Button24)
		WireButtonClick(Button11)
		WireButtonClick(Button033)
		WireButtonClick(Button023)
		WireButtonClick(Button05)
		WireButtonClick(Button042)
		WireButtonClick(Button10A)
		WireButtonClick(Button09)
		WireButtonClick(Button123)
		WireButtonClick(Button11A)
		FillLegendEntryList(0)
		FillPaintListBox(0)
		
		'Plot Dimension
		BindCheckBoxState(OptionCheckBox1, ContentPanel3, _scatterPlot.PD.ShowBackgroundFrame)
		BindCheckBoxState(OptionCheckBox2, ContentPanel6, _scatterPlot.PD.ShowBackgroundFill)
		BindCheckBoxState(OptionCheckBox3, ContentPanel5, _scatterPlot.PD.ShowInteriorFill)
		InitializeLineGroupsButton(SplitActionButton1, _scatterPlot.PD.BackgroundFrame)
		InitializeFillSplitButton(SplitButton34, _scatterPlot.PD.BackgroundFill)
		InitializeFillSplitButton(SplitButton33, _scatterPlot.PD.InteriorFill)
		SetSpinBoxValue(SpinBoxSlot52, _scatterPlot.PD.BackgroundTransparency)
		SetSpinBoxValue(SpinBoxSlot51, _scatterPlot.PD.InteriorTransparency)
		SetSpinBoxValue(SpinSlot28, _scatterPlot.PD.Margin(2))
		SetSpinBoxValue(SpinSlot29, _scatterPlot.PD.Margin(3))
		SetSpinBoxValue(SpinSlot31, _scatterPlot.PD.Margin(0))
		SetSpinBoxValue(SpinSlot30, _scatterPlot.PD.Margin(1))
		SetSpinBoxValue(HeightSpinBox, _scatterPlot.PD.DataHeight)
		SetSpinBoxValue(WidthSpinBox, _scatterPlot.PD.DataWidth)
		' These five panels are disabled on every call, whatever the stored settings are.
		Panel50.Enabled = False
		Panel35.Enabled = False
		Panel36.Enabled = False
		Panel4.Enabled = False
		Panel63.Enabled = False
		FillGroupLabelList(0)
		FillExtraSymbolList(0)
		FillLegendVerticalLabels(0)
		' The guard is needed because setting SelectedIndex to 0 on an empty list throws
		' ArgumentOutOfRangeException. When the index actually changes, SelectedIndexChanged
		' fires, and the handler attached above runs LoadLabelSettings for the first entry.
		If CheckedList1.Items.Count > 0 Then
			CheckedList1.SelectedIndex = 0
		End If
		WireButtonClick(Button17)
		WireButtonClick(ButtonOne)
		SyncLegendRadioButtons()
		
		'Legend
		BindCheckBoxState(CheckBoxEight, PanelFive, _scatterPlot.Legend.Label.Active)
		BindCheckBoxState(CheckBoxSeven, PanelSix, _scatterPlot.Legend.Label2.Active)
		' This check box is bound to Legend.Active without a paired panel. CheckBoxFour, below, is
		' passed several controls to go with Legend.ShowGroups.
		BindCheckBoxState(CheckBoxNC21, _scatterPlot.Legend.Active)
		BindCheckBoxState(GridCheckBox2, PlotPanel, _scatterPlot.Legend.ShowFrame)
		BindCheckBoxState(LegendCheckBox, ToolPanel, _scatterPlot.Legend.ShowFill)
		BindCheckBoxState(CheckBoxFour, FooterPanel2, Panel5, PreviewPanel, _scatterPlot.Legend.ShowGroups)
		BindCheckBoxState(CheckBoxSix, _scatterPlot.Legend.GroupLabels(1).NewColumn)
		BindCheckBoxState(CheckBoxNine, _scatterPlot.Legend.TextLabels(1).NewColumn)
		BindCheckBoxState(CheckBoxTwo, _scatterPlot.Legend.ValueLabels2(1).NewColumn)
		BindCheckBoxState(CheckBoxThree, _scatterPlot.Legend.SymbolLabels(1).NewColumn)
		BindCheckBoxState(CheckBox1, PanelSeven, _scatterPlot.Legend.GroupLabels(1).ShowVertSpace)
		BindCheckBoxState(CheckBox2, Panel1, _scatterPlot.Legend.TextLabels(1).ShowVertSpace)
		BindCheckBoxState(CheckBox3, Panel2, _scatterPlot.Legend.ValueLabels2(1).ShowVertSpace)
		BindCheckBoxState(CheckBox4, Panel3, _scatterPlot.Legend.SymbolLabels(1).ShowVertSpace)
		BindCheckBoxState(CheckBox5, Panel6, _scatterPlot.Legend.GroupLabels(1).CustomTitle)
		BindCheckBoxState(CheckBox6, Panel7, _scatterPlot.Legend.TextLabels(1).CustomTitle)
		BindCheckBoxState(CheckBox7, Panel8, _scatterPlot.Legend.ValueLabels2(1).CustomTitle)
		BindCheckBoxState(CheckBox8, Panel9, _scatterPlot.Legend.SymbolLabels(1).CustomTitle)
		legendLabelList = StringTable.ReadString(60160)
		BindComboText(ComboBoxNC18, legendLabelList, _scatterPlot.Legend.Label.Text)
		BindComboText(ComboBoxTen, legendLabelList, _scatterPlot.Legend.Label2.Text)
		InitializeFillSplitButton(PrintSplitButton, _scatterPlot.Legend.Fill)
		InitializeLineGroupsButton(ExportSplitButton2, _scatterPlot.Legend.Frame)
		WireButtonClick(ButtonNC19)
		WireButtonClick(ButtonTwo)
		WireButtonClick(Button053)
		WireButtonClick(ApplyButton)
		WireButtonClick(Button073)
		WireButtonClick(Button062)
		WireButtonClick(Button104)
		WireButtonClick(Button142)
		WireButtonClick(Button092)
		WireButtonClick(Button133)
		WireButtonClick(Button41)
		WireButtonClick(Button2A)
		WireButtonClick(Button40)
		WireButtonClick(Button13)
		WireButtonClick(Button47)
		WireButtonClick(Button43)
		WireButtonClick(Button46)
		WireButtonClick(Button32)
		
		'Extra symbols
		SetSpinBoxValue(MinimumSpinBox2, _scatterPlot.Ex.NumGroups)
		SetSpinBoxValue(NumberSpinner1, _scatterPlot.Ex.NumPointsPerGroup)
		exampleRangeList = StringTable.ReadString(60213)
		' The numeric example range values are converted with CStr, so their text follows the
		' current culture's number format.
		BindComboText(SelectionBox5, exampleRangeList, CStr(_scatterPlot.Ex.XMin))
		BindComboText(SelectionBox4, exampleRangeList, CStr(_scatterPlot.Ex.XMax))
		BindComboText(SelectionBox7, exampleRangeList, CStr(_scatterPlot.Ex.YMin))
		BindComboText(SelectionBox6, exampleRangeList, CStr(_scatterPlot.Ex.YMax))
		WireButtonClick(ActionButton1)
		' The radio button is set before OnCustomChanged is attached, so this setup does not raise
		' that handler. A Custom value other than 0 or 1 leaves both radio buttons and PanelNC6
		' unchanged.
		If Not _initialized Then
			Select Case _scatterPlot.Ex.Custom
				Case 0
					RadioExampleAuto.Checked = True
					PanelNC6.Enabled = False
				Case 1
					RadioExampleCustom.Checked = True
					PanelNC6.Enabled = True
			End Select
			AddHandler RadioExampleAuto.CheckedChanged, AddressOf OnCustomChanged
		End If
		WireButtonClick(Button2)
		WireButtonClick(Button1)
		WireButtonClick(Button4)
		WireButtonClick(Button3)
		WireButtonClick(Button6)
		WireButtonClick(Button5)
		WireButtonClick(Button8)
		WireButtonClick(Button7)
		SetSpinBoxValue(MinSpinBox, _scatterPlot.Legend.Transparency)
		
		'Legend layout
		groupColorList = StringTable.ReadString(60260)
		extraColorList = StringTable.ReadString(60321)
		colorSourceList = StringTable.ReadString(60469)
		' The width-source list is _currentLabel followed by a StringTable entry, so its contents
		' depend on _currentLabel when this runs. ComboBox062 and ComboBox1 share this list.
		widthSourceList = _currentLabel & StringTable.ReadString(60512)
		symbolColorList = StringTable.ReadString(60539)
		actualSizeList = StringTable.ReadString(60687)
		vertSpacingList = StringTable.ReadString(60730)
		symbolDisplayList = StringTable.ReadString(60753)
		showSymbolsList = StringTable.ReadString(60810)
		squaresList = StringTable.ReadString(60919)
		' The label-order list depends on the current sheet option. For any value other than Off
		' or On, labelOrderList stays Nothing when it is passed to ComboBoxSeven.
		Select Case GlobalSettings.CurrentSheetOptions
			Case GlobalSettings.GlobalSettingsRecord.Off
				labelOrderList = StringTable.ReadString(60966)
			Case GlobalSettings.GlobalSettingsRecord.[On]
				labelOrderList = StringTable.ReadString(61061)
		End Select
		entryDirectionList = StringTable.ReadString(61168)
		numColumnsList = StringTable.ReadString(61201)
		activeOnlyList = StringTable.ReadString(61312)
		BindComboIndex(ComboBoxThree, symbolDisplayList, _scatterPlot.Legend.GLabSymDisplayType)
		BindComboIndex(ComboBoxTwo, actualSizeList, _scatterPlot.Legend.GLabUseActualSymSize)
		BindComboIndex(ComboBoxFour, squaresList, _scatterPlot.Legend.SLabDisplayAsSquares)
		BindComboIndex(ComboBoxFive, actualSizeList, _scatterPlot.Legend.SLabUseActualSymSize)
		BindComboIndex(ComboBoxSeven, labelOrderList, _scatterPlot.Legend.TextLabels(1).LabelOrder)
		SetTextBoxValue(1, TextBoxOne, _scatterPlot.Legend.TextLabels(1).CombiningText)
		BindComboIndex(ComboBoxEight, numColumnsList, _scatterPlot.Legend.NumColumns)
		BindComboIndex(ComboBoxNine, entryDirectionList, _scatterPlot.Legend.EntryDirection)
		' All four fill-direction combos read the same StringTable entry separately, each paired
		' with a different fill object.
		BindComboIndex(FontComboBox, StringTable.ReadString(61369), _scatterPlot.ConnLine.Option1)
		BindComboIndex(DropDownFillToConnect, StringTable.ReadString(61444), _scatterPlot.ConnFill.FillDirection)
		BindComboIndex(DropDownFillToLinReg, StringTable.ReadString(61444), _scatterPlot.RegFill.FillDirection)
		BindComboIndex(DropDownFillToLoess, StringTable.ReadString(61444), _scatterPlot.LoessFill.FillDirection)
		BindComboIndex(DropDownFillToSpline, StringTable.ReadString(61444), _scatterPlot.SplineFill.FillDirection)
		'Spline and Loess
		SetSpinBoxValue(SpinSplineDerivatives, _scatterPlot.Spline.Option1 + 1)
		SetSpinBoxValue(StepSpinBox2, _scatterPlot.Loess.Option1)
		SetSpinBoxValue(SpinLoessPolyOrder, _scatterPlot.Loess.Option2 + 1)
		SetSpinBoxValue(MaximumSpinBox, _scatterPlot.Loess.Option3)
		SetSpinBoxValue(DecimalSpinBox, _scatterPlot.Loess.NumCalcs)
		BindComboIndex(ComboBoxOne, vertSpacingList, _scatterPlot.Legend.VertSpacingType)
		BindComboIndex(ComboBox012, groupColorList, _scatterPlot.Legend.GLabColorSource)
		BindComboIndex(ComboBox082, colorSourceList, _scatterPlot.Legend.TLabColorSource)
		BindComboIndex(ComboBox062, widthSourceList, _scatterPlot.Legend.TLabWidthSource)
		BindComboIndex(ComboBoxSix, showSymbolsList, _scatterPlot.Legend.TextLabels(1).ShowSymbols)
		BindComboIndex(ComboBox39, colorSourceList, _scatterPlot.Legend.VLabColorSource)
		BindComboIndex(ComboBox1, widthSourceList, _scatterPlot.Legend.VLabWidthSource)
		BindComboIndex(ComboBox45, symbolColorList, _scatterPlot.Legend.SLabColorSource)
		BindComboIndex(PlotTypeComboBox, activeOnlyList, _scatterPlot.Legend.ActiveOnlyIfMultiGroups)
		' The panel is enabled only for a nonzero text-label width source, so the stored value 0
		' disables it. The same rule applies to Panel43 with VLabWidthSource.
		If _scatterPlot.Legend.TLabWidthSource = 0 Then
			Panel21.Enabled = False
		Else
			Panel21.Enabled = True
		End If
		If _scatterPlot.Legend.VLabWidthSource = 0 Then
			Panel43.Enabled = False
		Else
			Panel43.Enabled = True
		End If
		SetSpinBoxValue(SpinBoxTen, _scatterPlot.Legend.GroupLabels(1).VerticalSpace)
		SetSpinBoxValue(SpinBox1, _scatterPlot.Legend.TextLabels(1).VerticalSpace)
		SetSpinBoxValue(SpinBox2, _scatterPlot.Legend.ValueLabels2(1).VerticalSpace)
		SetSpinBoxValue(SpinBox3, _scatterPlot.Legend.SymbolLabels(1).VerticalSpace)
		' Symbol sizes, widths and lengths read both entry 0 and entry 1 of the label arrays. The
		' title, text and custom flags read only entry 1.
		SetSpinBoxValue(SpinBox04, _scatterPlot.Legend.GroupLabels(0).SymbolSize)
		SetSpinBoxValue(MaximumSpinBox2, _scatterPlot.Legend.GroupLabels(1).SymbolSize)
		SetSpinBoxValue(SpinBoxEight, _scatterPlot.Legend.SymbolLabels(0).SymbolSize)
		SetSpinBoxValue(SpinBoxSeven, _scatterPlot.Legend.SymbolLabels(1).SymbolSize)
		SetSpinBoxValue(SpinBox20, _scatterPlot.Legend.TextLabels(0).Width)
		SetSpinBoxValue(SpinBox12, _scatterPlot.Legend.TextLabels(1).Width)
		SetSpinBoxValue(SpinBox18, _scatterPlot.Legend.TextLabels(0).Length)
		SetSpinBoxValue(SpinBox15, _scatterPlot.Legend.TextLabels(1).Length)
		SetSpinBoxValue(SpinBox2A, _scatterPlot.Legend.ValueLabels2(0).Width)
		SetSpinBoxValue(SpinBox3A, _scatterPlot.Legend.ValueLabels2(0).Length)
		SetSpinBoxValue(SpinBox54, _scatterPlot.Legend.ValueLabels2(1).Width)
		SetSpinBoxValue(SpinBox52, _scatterPlot.Legend.ValueLabels2(1).Length)
		SetTextBoxValue(1, TextBox1, _scatterPlot.Legend.GroupLabels(1).Title.Text)
		SetTextBoxValue(1, TextBox2, _scatterPlot.Legend.TextLabels(1).Title.Text)
		SetTextBoxValue(1, TextBox3, _scatterPlot.Legend.ValueLabels2(1).Title.Text)
		SetTextBoxValue(1, TextBox4, _scatterPlot.Legend.SymbolLabels(1).Title.Text)
		SetTextBoxValue(1, TextBox06, _scatterPlot.Legend.GroupLabels(1).TxT.Text)
		textLabelList = StringTable.ReadString(122590)
		BindComboText(ComboBox22, textLabelList, _scatterPlot.Legend.TextLabels(1).TxT.Text)
		SetTextBoxValue(1, TextBox1A, _scatterPlot.Legend.ValueLabels2(1).TxT.Text)
		SetTextBoxValue(1, TextBox2A, _scatterPlot.Legend.SymbolLabels(1).TxT.Text)
		
		'Group-row label
		BindCheckBoxState(CheckBox022, Panel29, _scatterPlot.Legend.GroupLabels(1).CustomFont)
		BindCheckBoxState(CheckBox01, Panel30, _scatterPlot.Legend.GroupLabels(1).CustomLabel)
		BindCheckBoxState(CheckBox03, Panel28, _scatterPlot.Legend.GroupLabels(1).CustomLayout)
		BindCheckBoxState(CheckBoxOne, PanelOne, _scatterPlot.Legend.GroupLabels(1).CustomSize)
		'Col Label
		BindCheckBoxState(CheckBox7A, PanelFour, _scatterPlot.Legend.TextLabels(1).ShowByGroups)
		BindCheckBoxState(CheckBox052, Panel34, _scatterPlot.Legend.TextLabels(1).CustomFont)
		BindCheckBoxState(CheckBox042, Panel33, _scatterPlot.Legend.TextLabels(1).CustomLayout)
		BindCheckBoxState(CheckBox172, Panel322, _scatterPlot.Legend.TextLabels(1).CustomWidth)
		BindCheckBoxState(CheckBox162, Panel31, _scatterPlot.Legend.TextLabels(1).CustomLength)
		'Vertical Label
		BindCheckBoxState(CheckBox4A, Panel22, _scatterPlot.Legend.ValueLabels2(1).CustomFont)
		BindCheckBoxState(CheckBox3A, Panel1A, _scatterPlot.Legend.ValueLabels2(1).CustomLayout)
		BindCheckBoxState(CheckBox2A, Panel532, _scatterPlot.Legend.ValueLabels2(1).CustomWidth)
		BindCheckBoxState(CheckBox13, Panel51, _scatterPlot.Legend.ValueLabels2(1).CustomLength)
		'Size Label
		BindCheckBoxState(CheckBox6A, Panel82, _scatterPlot.Legend.SymbolLabels(1).CustomFont)
		BindCheckBoxState(CheckBox5A, Panel7A, _scatterPlot.Legend.SymbolLabels(1).CustomLayout)
		BindCheckBoxState(CheckBoxFive, PanelThree, _scatterPlot.Legend.SymbolLabels(1).CustomSize)
		'Margins
		SetSpinBoxValue(SpinBoxSix, _scatterPlot.Legend.MarginInside(0))
		SetSpinBoxValue(SpinBoxFive, _scatterPlot.Legend.MarginInside(1))
		SetSpinBoxValue(SpinBoxFour, _scatterPlot.Legend.MarginInside(2))
		SetSpinBoxValue(SpinBoxThree, _scatterPlot.Legend.MarginInside(3))
		SetSpinBoxValue(SpinBoxTwo, _scatterPlot.Legend.MarginInsideBetweenColumns)
		SetSpinBoxValue(SpinBoxNine, _scatterPlot.Legend.MarginInsideBetweenSymText)
		SetSpinBoxValue(SpinBox4, _scatterPlot.Legend.MarginBetweenRowSections)
		SetSpinBoxValue(ValueSpinBox, _scatterPlot.Legend.Margin(0))
		SetSpinBoxValue(SpinBox6, _scatterPlot.Legend.Margin(1))
		SetSpinBoxValue(SpinBox7, _scatterPlot.Legend.Margin(2))
		SetSpinBoxValue(SpinBoxOne, _scatterPlot.Legend.Margin(3))
		SetSpinBoxValue(SpinBox4A, _scatterPlot.Legend.SpacingAfter)
		SetSpinBoxValue(SpinBox5, _scatterPlot.Legend.SpacingBefore)
		SetSpinBoxValue(StepSpinBox, _scatterPlot.Legend.ShiftV)
		SetSpinBoxValue(MaxSpinBox, _scatterPlot.Legend.ShiftH)
		PopulateSeriesList()
		ApplyLegendSymbols()
		
		'Fit lines
		SetSpinBoxValue(MinimumSpinBox, _scatterPlot.CLInd.NumCalcs)
		SetSpinBoxValue(SpinAlphaPL, _scatterPlot.CLInd.Alpha)
		BindCheckBoxState(ShowGridCheck, Button16, _scatterPlot.RegLine.Active)
		BindCheckBoxState(CheckLinRegYXFill, PanelNC169, _scatterPlot.RegFill.Active)
		BindCheckBoxState(ShowPointsCheck, Button82, _scatterPlot.ResidLine.Active)
		'Confidence interval individual
		BindCheckBoxState(ShowFitCheck, GridCheckBox, Button7A, ExportButton, SpinAlphaPL, _scatterPlot.CLInd.Active, _scatterPlot.CLIndFill.Active)
		' Only for the ReferencePlot subtype are the check box caption and Tag replaced, so other
		' subtypes keep the designer's text and tag.
		If _scatterPlot.PlotSubType = Enums._PlotSubType.ReferencePlot Then
			ShowFitCheck.Text = StringTable.ReadString(122623)
			ShowFitCheck.Tag = 1314
		End If
		'Loess
		BindCheckBoxState(LogScaleCheck, CheckLoessFill, Panel023, PanelNC171, PanelNC162, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
		'Spline
		BindCheckBoxState(ShowAxesCheck, CheckSplineFill, Panel01, PanelNC172, PanelNC164, _scatterPlot.Spline.Active, _scatterPlot.SplineFill.Active)
		'ByLine
		BindCheckBoxState(ShowLegendCheck, CheckConnectFill, PanelNC54, PanelNC174, PanelNC168, _scatterPlot.ConnLine.Active, _scatterPlot.ConnFill.Active)
		'Spec lines
		BindCheckBoxState(CheckBoxNC51, PanelNC53, _scatterPlot.MeanLineVert.Active)
		BindCheckBoxState(CheckBoxNC50, PanelNC52, _scatterPlot.MeanLineHort.Active)
		WireButtonClick(Button16)
		WireButtonClick(Button82)
		WireButtonClick(Button7A)
		WireButtonClick(Button6A)
		WireButtonClick(Button5A)
		WireButtonClick(Button42)
		WireButtonClick(Button3A)
		WireButtonClick(Button26)
		WireButtonClick(ExportButton)
		WireButtonClick(BtnLinRegYXFillFmt)
		WireButtonClick(BtnLoessFill)
		WireButtonClick(BtnSplineFill)
		WireButtonClick(BtnConnectFill)
		' These four text boxes are reset to empty text on every call rather than loaded from
		' _scatterPlot.
		SetTextBoxValue(0, RangeTextBox, "")
		SetTextBoxValue(0, XAxisTextBox, "")
		SetTextBoxValue(0, YAxisTextBox, "")
		SetTextBoxValue(0, TitleTextBox, "")
		FillLineList(0)
		InitializeLineGroupsButton(ExportSplitButton, _scatterPlot.Line(1).Line)
		
		'Grids
		BindCheckBoxState(CheckBoxNC39, PanelNcSlot03, _scatterPlot.Axis(0).GridMajor.Active)
		BindCheckBoxState(CheckBoxNC41, PanelNcSlot02, _scatterPlot.Axis(0).GridMinor.Active)
		BindCheckBoxState(CheckBoxNC40, PanelNcSlot15, _scatterPlot.GridLine1(1).Active)
		BindCheckBoxState(CheckBoxNC38, PanelNcSlot14, _scatterPlot.GridLine2(1).Active)
		BindCheckBoxState(CheckBoxNC35, PanelNcSlot11, _scatterPlot.Axis(3).GridMajor.Active)
		BindCheckBoxState(CheckBoxNC36, PanelNcSlot10, _scatterPlot.Axis(3).GridMinor.Active)
		BindCheckBoxState(CheckBoxNC37, PanelNcSlot13, _scatterPlot.GridLine1(0).Active)
		BindCheckBoxState(CheckBoxNC42, PanelNcSlot16, _scatterPlot.GridLine2(0).Active)
		InitializeLineGroupsButton(SplitButton06, _scatterPlot.Axis(0).GridMajor.Line)
		InitializeLineGroupsButton(SplitButton05, _scatterPlot.Axis(0).GridMinor.Line)
		InitializeLineGroupsButton(SplitButton04, _scatterPlot.GridLine1(1).Line)
		InitializeLineGroupsButton(SplitButton03, _scatterPlot.GridLine2(1).Line)
		InitializeLineGroupsButton(SplitButton3, _scatterPlot.Axis(3).GridMajor.Line)
		InitializeLineGroupsButton(SplitButton2, _scatterPlot.Axis(3).GridMinor.Line)
		InitializeLineGroupsButton(SplitButton1, _scatterPlot.GridLine1(0).Line)
		InitializeLineGroupsButton(SplitButton07, _scatterPlot.GridLine2(0).Line)
		
		' The collapse state is passed as True only when PlotWidth is 1. The icon uses Expand for
		' 0 and Collapse for any other value.
		ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, ActionButton2, CurvedPanel1, ContentPanel9, SplitLayout)
		If GlobalSettings.PlotWidth = 0 Then
			ActionButton2.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
		Else
			ActionButton2.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
		End If
		' Axis scales are applied only after every scale, log and range combo above has been
		' bound. Grid control state is updated last.
		ApplyAxisScale(0)
		ApplyAxisScale(1)
		UpdateGridControlsState()
	End Sub
	
End Class
End Namespace
