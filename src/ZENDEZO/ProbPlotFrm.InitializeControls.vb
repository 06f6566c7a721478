' Fills the probability plot form's editor controls from the _probPlot settings object when the
' form is initialized. Event handlers for the seven checked list boxes and the six buttons that
' share ButtonClick are attached only while _flagThree is False, and the same flag keeps the
' distribution panel from being moved twice. Choice lists are read with StringTable.ReadString and
' passed to BindComboBoxText or BindComboBoxIndex along with the current setting. Check boxes,
' spin boxes, split buttons and text boxes go through their own Bind and SetTextBoxValue helpers.
' ProbPlotSubType decides which data-label and distribution panels stay visible, and the method
' ends by setting the side panel's collapse state and applying the axis scale selections.
Imports Reporting

Namespace ZENDEZO
Partial Public Class ProbPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Initialization runs top to bottom, and later steps rely on earlier ones. The handlers are
	''' attached first, so any selection change made further down, such as selecting the first
	''' legend text entry, already reaches its handler on the first load.
	''' </summary>
	Private Sub InitializeControls()

		' AddHandler appends another delegate on each call. Without this guard, a second run would
		' fire each handler twice for one event.
		If Not _flagThree Then 'only assign handles first time form is loaded
			AddHandler CheckedListBox6.SelectedIndexChanged, AddressOf LoadSymbolRefSettings
			AddHandler CheckedListBox7.SelectedIndexChanged, AddressOf LoadCommentSettings
			AddHandler CheckedListBox5.SelectedIndexChanged, AddressOf LoadLineSettings
			AddHandler CheckedListBox3.SelectedIndexChanged, AddressOf LoadVerticalLabelSettings
			AddHandler CheckedListBox1.SelectedIndexChanged, AddressOf LoadLegendTextSettings
			AddHandler CheckedListBox4.SelectedIndexChanged, AddressOf LoadLegendGroupSettings
			AddHandler CheckedListBox2.SelectedIndexChanged, AddressOf LoadSymbolLabelSettings
			' All seven checked list boxes share OnItemCheck for check changes, while each keeps
			' its own SelectedIndexChanged handler to load the settings of the selected entry.
			AddHandler CheckedListBox3.ItemCheck, AddressOf OnItemCheck
			AddHandler CheckedListBox1.ItemCheck, AddressOf OnItemCheck
			AddHandler CheckedListBox4.ItemCheck, AddressOf OnItemCheck
			AddHandler CheckedListBox2.ItemCheck, AddressOf OnItemCheck
			AddHandler CheckedListBox5.ItemCheck, AddressOf OnItemCheck
			AddHandler CheckedListBox6.ItemCheck, AddressOf OnItemCheck
			AddHandler CheckedListBox7.ItemCheck, AddressOf OnItemCheck
			' These six buttons share ButtonClick, so that handler has to tell them apart by the
			' sender.
			AddHandler Button02.Click, AddressOf ButtonClick
			AddHandler ButtonSlot42.Click, AddressOf ButtonClick
			AddHandler Button053.Click, AddressOf ButtonClick
			AddHandler ButtonSlot43.Click, AddressOf ButtonClick
			AddHandler Button03.Click, AddressOf ButtonClick
			AddHandler ButtonSlot44.Click, AddressOf ButtonClick
		End If

		' Only slots 1 to 4 of _labelTexts4 are filled here; slot 0 is left as it is.
		_labelTexts4(1) = StringTable.ReadString(58354)
		_labelTexts4(2) = StringTable.ReadString(58383)
		_labelTexts4(3) = StringTable.ReadString(58425)
		_labelTexts4(4) = StringTable.ReadString(58461)

		' In VB.NET the single As String at the end types every name in this list as String.
		Dim legendLabelList, title1List, title2List, subTitleList, scaleList, logBaseList, confLevelList, verticalLabelList, horizontalLabelList, logFormatList, gLabColorList, sizeList, tLabTextList, colorSourceList, widthSourceList, sLabColorList, actualSizeList, vertSpacingList, symDisplayList, showSymbolsList, squaresList, labelOrderList, entryDirectionList, numColumnsList, activeOnlyList, regLineList, rangeList, maxList, minList, crossesList, gridTextList, shapeList, distributionList As String

		' Each title list string is read once and reused. Indices 0 and 2 of Title1 and Title2 use
		' the title lists, and indices 1 and 3 use the subtitle list.
		Call BindCheckBox(CheckBoxControl19, PanelNCSlot36, _probPlot.Labs.Title1(2).Active)
		title1List = StringTable.ReadString(319251)
		title2List = StringTable.ReadString(319455)
		subTitleList = StringTable.ReadString(59350)
		Call BindComboBoxText(ComboBoxControl28, title1List, _probPlot.Labs.Title1(2).Text)

		Call BindCheckBox(CheckBoxControl23, PanelNCSlot34, _probPlot.Labs.Title2(2).Active)
		Call BindComboBoxText(ComboBoxControl25, title2List, _probPlot.Labs.Title2(2).Text)

		Call BindCheckBox(CheckBoxControl27, PanelNCSlot32, _probPlot.Labs.Title1(3).Active)
		Call BindComboBoxText(ComboBoxControl24, subTitleList, _probPlot.Labs.Title1(3).Text)

		Call BindCheckBox(CheckBoxControl26, PanelNCSlot30, _probPlot.Labs.Title2(3).Active)
		Call BindComboBoxText(ComboBoxControl22, subTitleList, _probPlot.Labs.Title2(3).Text)

		Call BindCheckBox(CheckBox032, PanelNCSlot28, _probPlot.Labs.Title1(0).Active)
		Call BindComboBoxText(ComboBox06, title1List, _probPlot.Labs.Title1(0).Text)

		Call BindCheckBox(CheckBox04, PanelNCSlot26, _probPlot.Labs.Title2(0).Active)
		Call BindComboBoxText(ComboBox052, title2List, _probPlot.Labs.Title2(0).Text)

		Call BindCheckBox(CheckBox01, PanelNCSlot40, _probPlot.Labs.Title1(1).Active)
		Call BindComboBoxText(ComboBox042, subTitleList, _probPlot.Labs.Title1(1).Text)

		Call BindCheckBox(CheckBox02, PanelNCSlot38, _probPlot.Labs.Title2(1).Active)
		Call BindComboBoxText(ComboBox032, subTitleList, _probPlot.Labs.Title2(1).Text)
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		Call BindButton(ButtonControl17)
		Call BindButton(ButtonControl21)
		Call BindButton(ButtonControl29)
		Call BindButton(ButtonControl20)
		Call BindButton(PlotButton13)
		Call BindButton(PlotButton15)
		Call BindButton(PlotButton14)
		Call BindButton(PlotButton12)
		Call BindButton(Button223)
		Call BindButton(Button20)
		Call BindButton(Button18)
		Call BindButton(Button16)
		Call BindButton(Button21)
		Call BindButton(Button192)
		Call BindButton(Button172)
		Call BindButton(Button15)

		' Axes 0 and 1 take the horizontal label list and axes 2 and 3 the vertical one, which is
		' why both lists are read before any label combo box is bound.
		Call BindCheckBox(CheckBoxControl54, PanelControl47, _probPlot.Axis(0).Label.Active)
		Call BindCheckBox(CheckBoxControl53, Panel034, _probPlot.Axis(1).Label.Active)
		Call BindCheckBox(PlotCheckBox17, PlotPanel04, _probPlot.Axis(2).Label.Active)
		Call BindCheckBox(CheckBoxControl52, Panel023, _probPlot.Axis(3).Label.Active)

		verticalLabelList = StringTable.ReadString(163444)
		horizontalLabelList = StringTable.ReadString(116651)
		Call BindComboBoxText(ComboBoxControl49, horizontalLabelList, _probPlot.Axis(0).Label.Text)
		Call BindComboBoxText(ComboBox022, horizontalLabelList, _probPlot.Axis(1).Label.Text)
		Call BindComboBoxText(ComboBoxControl51, verticalLabelList, _probPlot.Axis(2).Label.Text)
		Call BindComboBoxText(ComboBox01, verticalLabelList, _probPlot.Axis(3).Label.Text)
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		Call BindButton(ButtonControl48)
		Call BindButton(PlotButton11)
		Call BindButton(PlotButton16)
		Call BindButton(Button06)
		Call BindButton(Button05)
		Call BindButton(Button07)
		Call BindButton(ButtonControl50)
		Call BindButton(PlotButton10)
		Call BindButton(Button092)
		Call BindButton(Button042)
		Call BindButton(Button032)
		Call BindButton(PlotButton17)

		' The data label controls are bound only for subtype 3 or any subtype of 20 and above. For
		' example, subtype 5 takes the Else branch and subtype 22 binds them. Or evaluates both
		' comparisons, which is harmless here.
		If _probPlot.ProbPlotSubType = 3 Or _probPlot.ProbPlotSubType >= 20 Then
			Call BindCheckBox(CheckDataLabels, PanelNC125, _probPlot.DataLabel.Active)
			Call BindButton(BtnDataLabelFont)
			Call BindButton(BtnDataLabelLayout)
			' DataLabelPosition is passed straight through as the list index, with no offset,
			' unlike the axis scale below.
			Call BindComboBoxIndex(DropDownDataLabelPosition, StringTable.ReadString(59413), _probPlot.DataLabelPosition)
			' This overload takes no panel, so only the check box and the flag are passed.
			Call BindCheckBox(CheckDataLabelColorOverride, _probPlot.DataLabelOverrideColor)
			Call BindCheckBox(CheckDataLabelSizeOverride, _probPlot.DataLabelOverrideSize)
		Else
			' The data label panel is hidden, and PanelPositionShift takes its top position. This
			' is an absolute assignment, so repeated runs leave the layout unchanged.
			PanelDataLabels.Visible = False : PanelPositionShift.Top = PanelDataLabels.Top
		End If
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		Call BindButton(Button04)
		' The comment list is populated first. Location, rotation and shift are then read through
		' .LayType, so the boxes show the values for comment 1's current layout type.
		Call PopulateCommentList(0)
		With _probPlot.Labs.Comments(1)
			Call SetTextBoxValue(0, TextBox05, .Text)
			Call SetTextBoxValue(0, TextBox07, .LocationV(.LayType))
			Call SetTextBoxValue(0, TextBox06, .LocationH(.LayType))
			Call BindSpinBox(SpinBox02, .Rotation(.LayType))
			Call BindSpinBox(SpinBox03, .ShiftV(.LayType))
			Call BindSpinBox(SpinBox04, .ShiftH(.LayType))
		End With

		scaleList = StringTable.ReadString(59565)
		logBaseList = StringTable.ReadString(59586)
		logFormatList = StringTable.ReadString(59659)
		' Scale is stored 1-based while the list index is 0-based. A stored Scale of 1 selects
		' entry 0. LogFormat and LogBaseId are used as indices directly.
		Call BindComboBoxIndex(DropDownScaleY, scaleList, _probPlot.Axis(0).Scale - 1)
		Call BindComboBoxIndex(DropDownLogFormatY, logFormatList, _probPlot.Axis(0).LogFormat)
		Call BindComboBoxIndex(DropDownLogBaseY, logBaseList, _probPlot.Axis(0).LogBaseId)

		' The scales of axes 2 and 3 and the probability axis scale are forced to 1 on every run.
		' This overwrites any stored value before ApplyAxisScaleSelection and
		' UpdateAxisControlsEnabled run at the end.
		_probPlot.Axis(2).Scale = 1
		_probPlot.Axis(3).Scale = 1
		_probPlot.ProbParams.AxisScale = 1

		' Subtype 3 falls into the Else branch here, so it gets both the data label controls and
		' the distribution controls.
		If _probPlot.ProbPlotSubType >= 20 Then
			' The panels are moved with -=, so the guard stops them from rising by another
			' PanelDistribution.Height on each reload. With a height of 40, a third run would
			' otherwise leave them 120 pixels higher.
			If Not _flagThree Then
				PanelDistribution.Visible = False
				PanelSymbols.Top -= PanelDistribution.Height
				NcPanelFour.Top -= PanelDistribution.Height
				PanelDataLabels.Top -= PanelDistribution.Height
				PanelPositionShift.Top -= PanelDistribution.Height
			End If
		Else
			distributionList = StringTable.ReadString(319715)
			' Distribution is 1-based like Scale: a stored 1 selects list entry 0.
			Call BindComboBoxIndex(MethodComboBox, distributionList, _probPlot.ProbParams.Distribution - 1)
			' Only distributions 5 and 6 enable SummaryPanel, each with its own status text. Every
			' other value, including 0, disables the panel and shows a shared text.
			Select Case _probPlot.ProbParams.Distribution
				Case 5
					SummaryPanel.Enabled = True
					StatusLabel.Text = StringTable.ReadString(318884)
				Case 6
					SummaryPanel.Enabled = True
					StatusLabel.Text = StringTable.ReadString(318925)
				Case Else
					StatusLabel.Text = StringTable.ReadString(318423)
					SummaryPanel.Enabled = False
			End Select
			shapeList = StringTable.ReadString(319842) 'shape parm
			Call BindComboBoxText(ScaleComboBox, shapeList, _probPlot.ProbParams.ShapeParm)
		End If

		regLineList = StringTable.ReadString(320018) 'reg line is option1
		Call BindComboBoxIndex(DropDownRegLineType, regLineList, _probPlot.RegLine.Option1)

		confLevelList = StringTable.ReadString(320152) 'con level
		Call BindComboBoxText(SortComboBox, confLevelList, _probPlot.ProbParams.Prcntc)

		' minList and maxList are reassigned further down for the line string lists. Axes 3 and 0
		' share the same list in each pair.
		minList = StringTable.ReadString(59688)
		Call BindComboBoxText(ComboBoxSlot55, minList, _probPlot.Axis(3).Ref.MinHold)
		Call BindComboBoxText(ComboBox03, minList, _probPlot.Axis(0).Ref.MinHold)

		maxList = StringTable.ReadString(59763)
		Call BindComboBoxText(ComboBoxSlot54, maxList, _probPlot.Axis(3).Ref.MaxHold)
		Call BindComboBoxText(ComboBox02, maxList, _probPlot.Axis(0).Ref.MaxHold)

		minList = StringTable.ReadString(59840)
		Call BindComboBoxText(ComboBox05, minList, _probPlot.Axis(3).Ref.MinLineStr)
		Call BindComboBoxText(ComboBox07, minList, _probPlot.Axis(0).Ref.MinLineStr)
		maxList = StringTable.ReadString(59925)
		Call BindComboBoxText(ComboBox04, maxList, _probPlot.Axis(3).Ref.MaxLineStr)
		Call BindComboBoxText(ComboBox062, maxList, _probPlot.Axis(0).Ref.MaxLineStr)

		' All four axes bind CrossesAxis against one shared list.
		crossesList = StringTable.ReadString(60012)
		Call BindComboBoxText(ComboBox08, crossesList, _probPlot.Axis(0).CrossesAxis)
		Call BindComboBoxText(ComboBox09, crossesList, _probPlot.Axis(1).CrossesAxis)
		Call BindComboBoxText(ComboBox11, crossesList, _probPlot.Axis(3).CrossesAxis)
		Call BindComboBoxText(ComboBox10, crossesList, _probPlot.Axis(2).CrossesAxis)

		gridTextList = StringTable.ReadString(60067)
		' GridLine1 and GridLine2 at indices 0 and 1 share one text list.
		Call BindComboBoxText(ComboBox15, gridTextList, _probPlot.GridLine1(0).Txt)
		Call BindComboBoxText(ComboBox12, gridTextList, _probPlot.GridLine2(0).Txt)
		Call BindComboBoxText(ComboBox14, gridTextList, _probPlot.GridLine1(1).Txt)
		Call BindComboBoxText(ComboBox13, gridTextList, _probPlot.GridLine2(1).Txt)

		' This runs after all axis and grid-line combo boxes are bound. It receives the extra line
		' count, the arrays and the four grid-line entries, and the legend labels are rebuilt only
		' after it returns.
		PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
		Call RebuildLegendLabels()

		Call BindCheckBox(PlotCheckBox02, PlotPanel01, _probPlot.Axis(0).Line.Active)
		Call BindCheckBox(PlotCheckBox01, Panel04, _probPlot.Axis(1).Line.Active)
		Call BindCheckBox(PlotCheckBox10, PanelNCSlot56, _probPlot.Axis(2).Line.Active)
		Call BindCheckBox(PlotCheckBox09, PanelNCSlot54, _probPlot.Axis(3).Line.Active)

		' Each axis line split button is handed the same Line object whose Active flag was bound
		' just above.
		Call BindLineGroupsButton(PlotSplitButton01, _probPlot.Axis(0).Line)
		Call BindLineGroupsButton(SplitButton01, _probPlot.Axis(1).Line)
		Call BindLineGroupsButton(SplitButton02, _probPlot.Axis(2).Line)
		Call BindLineGroupsButton(PlotSplitButton02, _probPlot.Axis(3).Line)

		Call BindButton(ButtonSlot20)
		Call BindButton(ButtonSlot19)

		Call BindCheckBox(PlotCheckBox08, PlotPanel02, _probPlot.Axis(0).Ref.Active)
		Call BindCheckBox(PlotCheckBox07, Panel053, _probPlot.Axis(1).Ref.Active)
		Call BindCheckBox(PlotCheckBox12, Panel062, _probPlot.Axis(2).Ref.Active)
		Call BindCheckBox(PlotCheckBox11, PlotPanel03, _probPlot.Axis(3).Ref.Active)

		Call BindButton(PlotButton05)
		Call BindButton(Button08)
		Call BindButton(Button10)
		Call BindButton(PlotButton06)
		Call BindButton(NextButton)
		Call BindButton(PreviousButton)
		Call BindButton(ApplyButton)
		Call BindButton(ResetButton)

		Call BindCheckBox(PlotCheckBox04, PanelNCSlot48, _probPlot.Axis(0).TickMajor.Active)
		Call BindCheckBox(PlotCheckBox03, PanelNCSlot44, _probPlot.Axis(1).TickMajor.Active)
		Call BindCheckBox(PlotCheckBox06, PanelNCSlot46, _probPlot.Axis(0).TickMinor.Active)
		Call BindCheckBox(PlotCheckBox05, PanelNCSlot42, _probPlot.Axis(1).TickMinor.Active)

		Call BindCheckBox(PlotCheckBox14, PanelNCSlot64, _probPlot.Axis(2).TickMajor.Active)
		Call BindCheckBox(PlotCheckBox13, PanelNCSlot60, _probPlot.Axis(3).TickMajor.Active)
		Call BindCheckBox(PlotCheckBox16, PanelNCSlot62, _probPlot.Axis(2).TickMinor.Active)
		Call BindCheckBox(PlotCheckBox15, PanelNCSlot58, _probPlot.Axis(3).TickMinor.Active)

		Call BindButton(PlotButton03)
		Call BindButton(PlotButton04)
		Call BindButton(Button12)
		Call BindButton(Button11)
		Call BindButton(PlotButton02)
		Call BindButton(PlotButton01)
		Call BindButton(Button142)
		Call BindButton(Button132)
		Call BindButton(ButtonSlot17)
		Call BindButton(ButtonSlot18)
		Call BindButton(ButtonSlot29)
		Call BindButton(ButtonSlot34)

		' ShowSymbols is passed with CloseButton in the slot that the other calls use for a panel,
		' and CloseButton is then bound as a button as well.
		Call BindCheckBox(CheckBox45, CloseButton, _probPlot.Symbols.ShowSymbols)
		Call BindButton(CloseButton)
		' Only entry 1 of ExtraSymbols.Ref and of ExtraSymbols.Group is loaded into the controls
		' here.
		With _probPlot.ExtraSymbols.Ref(1)
			Call SetTextBoxValue(0, TextBox09, .LocationX)
			Call SetTextBoxValue(0, TextBox08, .LocationY)
		End With
		Call BindSymbolButton(SplitButton022, _probPlot.ExtraSymbols.Group(1))
		Call PopulateSymbolGroupList(0)

		Call BindButton(ButtonSlot37)
		Call BindButton(ButtonSlot36)
		Call BindButton(Button432)
		Call BindButton(Button42)
		Call BindButton(Button38)
		Call BindButton(Button37)
		Call BindButton(ButtonSlot40)
		Call BindButton(ButtonSlot39)
		Call BindButton(ButtonSlot47)
		Call BindButton(ButtonSlot46)
		Call BindButton(ButtonSlot52)
		Call BindButton(ButtonSlot51)

		' The border, legend entry and order lists are filled before the border check boxes below
		' are bound.
		Call FillHorizontalBorderList(0)
		Call FillVerticalBorderList(0)
		Call FillLegendEntryList(0)
		Call FillOrderList(0)

		Call BindCheckBox(CheckBoxControl33, Panel28, _probPlot.BorderBoxVert.Active)
		Call BindCheckBox(CheckBoxControl32, Panel27, _probPlot.BorderBoxHort.Active)
		Call BindCheckBox(CheckBoxControl43, Panel26, _probPlot.BorderDotVert.Active)
		Call BindCheckBox(CheckBoxControl42, Panel25, _probPlot.BorderDotHort.Active)
		Call BindCheckBox(CheckBox332, Panel31, _probPlot.BorderDTraceVert.Active)
		Call BindCheckBox(CheckBox34, Panel29, _probPlot.BorderDTraceHort.Active)
		Call BindCheckBox(CheckBox20, Panel24, _probPlot.BorderHistoVert.Active)
		Call BindCheckBox(CheckBox21, Panel232, _probPlot.BorderHistoHort.Active)

		' The spin boxes take margins in the order 2, 3, 0, 1, so the margin index does not follow
		' the control names.
		Call BindCheckBox(CheckBox03, Panel03, _probPlot.PlotData.ShowBackgroundFrame)
		Call BindCheckBox(CheckBox042, Panel063, _probPlot.PlotData.ShowBackgroundFill)
		Call BindCheckBox(CheckBox05, Panel052, _probPlot.PlotData.ShowInteriorFill)
		Call BindLineGroupsButton(SplitButton013, _probPlot.PlotData.BackgroundFrame)
		Call BindFillSplitButton(SplitButtonControl31, _probPlot.PlotData.BackgroundFill)
		Call BindFillSplitButton(SplitButtonControl30, _probPlot.PlotData.InteriorFill)
		Call BindSpinBox(SpinBoxNcSlot21, _probPlot.PlotData.BackgroundTransparency)
		Call BindSpinBox(SpinBoxNcSlot20, _probPlot.PlotData.InteriorTransparency)
		Call BindSpinBox(SpinBox012, _probPlot.PlotData.Margin(2))
		Call BindSpinBox(SpinBox022, _probPlot.PlotData.Margin(3))
		Call BindSpinBox(SpinBox042, _probPlot.PlotData.Margin(0))
		Call BindSpinBox(SpinBox032, _probPlot.PlotData.Margin(1))
		Call BindSpinBox(SpinBox4, _probPlot.PlotData.DataHeight)
		Call BindSpinBox(SpinBox32, _probPlot.PlotData.DataWidth)

		' These five panels start disabled on every initialization, whatever the stored settings
		' are.
		Panel09.Enabled = False
		Panel04B.Enabled = False
		Panel05.Enabled = False
		Panel8.Enabled = False
		Panel17.Enabled = False

		Call PopulateGroupList(0)
		Call PopulateRefSymbolList(0)
		Call PopulateLegendLabels(0)
		' Setting SelectedIndex to 0 on an empty list would throw ArgumentOutOfRangeException.
		' When the index changes, LoadLegendTextSettings, attached at the top, loads the first
		' entry.
		If CheckedListBox1.Items.Count > 0 Then
			CheckedListBox1.SelectedIndex = 0
		End If

		Call BindButton(Button01)
		Call BindButton(Button1)
		Call InitializeLegendRadioButtons()

		Call BindCheckBox(CheckBox3, Panel22, _probPlot.Legend.Label.Active)
		Call BindCheckBox(CheckBox22, Panel32, _probPlot.Legend.Label2.Active)
		Call BindCheckBox(CheckBoxControl18, _probPlot.Legend.Active)
		Call BindCheckBox(CheckBoxNcSlot27, PanelNcSlot28B, _probPlot.Legend.ShowFrame)
		Call BindCheckBox(CheckBoxNcSlot33, PanelNcSlot34B, _probPlot.Legend.ShowFill)
		' This overload takes three dependent controls ahead of the ShowGroups flag.
		Call BindCheckBox(CheckBox63, Panel02, Panel92, ToolbarPanel, _probPlot.Legend.ShowGroups)

		' Entry 1 of each legend label array holds the options bound here. Entry 0 is used only
		' for the size, width and length spin boxes below.
		Call BindCheckBox(CheckBox12, _probPlot.Legend.GroupLabels(1).NewColumn)
		Call BindCheckBox(CheckBox42, _probPlot.Legend.TextLabels(1).NewColumn)
		Call BindCheckBox(CheckBox4, _probPlot.Legend.ValueLabels2(1).NewColumn)
		Call BindCheckBox(CheckBox52, _probPlot.Legend.SymbolLabels(1).NewColumn)

		Call BindCheckBox(CheckBox5, Panel4, _probPlot.Legend.GroupLabels(1).ShowVertSpace)
		Call BindCheckBox(CheckBox6, Panel53, _probPlot.Legend.TextLabels(1).ShowVertSpace)
		Call BindCheckBox(CheckBox7, Panel62, _probPlot.Legend.ValueLabels2(1).ShowVertSpace)
		Call BindCheckBox(CheckBox8, Panel72, _probPlot.Legend.SymbolLabels(1).ShowVertSpace)

		Call BindCheckBox(CheckBox9, Panel10, _probPlot.Legend.GroupLabels(1).CustomTitle)
		Call BindCheckBox(CheckBox023, Panel112, _probPlot.Legend.TextLabels(1).CustomTitle)
		Call BindCheckBox(CheckBox07, Panel033, _probPlot.Legend.ValueLabels2(1).CustomTitle)
		Call BindCheckBox(CheckBox122, Panel082, _probPlot.Legend.SymbolLabels(1).CustomTitle)

		legendLabelList = StringTable.ReadString(60160)
		Call BindComboBoxText(ComboBoxControl15, legendLabelList, _probPlot.Legend.Label.Text)
		Call BindComboBoxText(ComboBox52, legendLabelList, _probPlot.Legend.Label2.Text)
		Call BindFillSplitButton(SplitButtonSlot32, _probPlot.Legend.Fill)
		Call BindLineGroupsButton(SplitButtonSlot29, _probPlot.Legend.Frame)

		Call BindButton(ButtonControl16)
		Call BindButton(Button22)
		Call BindButton(Button17)
		Call BindButton(Button012)
		Call BindButton(Button33)
		Call BindButton(Button2)
		Call BindButton(Button52)
		Call BindButton(Button7)
		Call BindButton(Button43)
		Call BindButton(Button62)
		Call BindButton(Button02B)
		Call BindButton(Button06B)
		Call BindButton(Button01B)
		Call BindButton(Button05B)
		Call BindButton(Button04B)
		Call BindButton(Button08B)
		Call BindButton(Button03B)
		Call BindButton(Button07B)

		Call BindSpinBox(SpinBox63, _probPlot.ExLimits.NumGroups)
		Call BindSpinBox(SpinBox01, _probPlot.ExLimits.NumPointsPerGroup)
		rangeList = StringTable.ReadString(60213)
		' YMin and YMax are converted with CStr because BindComboBoxText takes the current value
		' as text.
		Call BindComboBoxText(ComboBox19, rangeList, CStr(_probPlot.ExLimits.YMin))
		Call BindComboBoxText(ComboBox18, rangeList, CStr(_probPlot.ExLimits.YMax))
		Call BindCheckBox(CheckBox022, _probPlot.ExLimits.YIntsOnly)

		Call BindButton(Button013)
		Call BindButton(Button4)
		Call BindButton(Button3)
		Call BindButton(Button6)
		Call BindButton(Button5)
		Call BindButton(Button052)
		Call BindButton(Button043)
		Call BindButton(Button102)
		Call BindButton(Button09)

		Call BindSpinBox(SpinBoxNcSlot30, _probPlot.Legend.Transparency)

		gLabColorList = StringTable.ReadString(60260)
		sizeList = StringTable.ReadString(60321)
		colorSourceList = StringTable.ReadString(60469)
		' widthSourceList is built by putting _captionText in front of the string read from the
		' table. TLabWidthSource and VLabWidthSource are then used as indices into that combined
		' list.
		widthSourceList = _captionText & StringTable.ReadString(60512)
		sLabColorList = StringTable.ReadString(60539)
		actualSizeList = StringTable.ReadString(60687)
		vertSpacingList = StringTable.ReadString(60730)
		symDisplayList = StringTable.ReadString(60753)
		showSymbolsList = StringTable.ReadString(139079)
		squaresList = StringTable.ReadString(60919)
		' The label order list depends on the current sheet option. On and Off each read a
		' different string.
		Select Case GlobalSettings.CurrentSheetOptions
			Case GlobalSettings.GlobalSettingsRecord.Off
				labelOrderList = StringTable.ReadString(60966)
			Case GlobalSettings.GlobalSettingsRecord.On
				labelOrderList = StringTable.ReadString(61061)
		End Select
		entryDirectionList = StringTable.ReadString(61168)
		numColumnsList = StringTable.ReadString(61201)

		' Each Legend property here is used directly as the selected index of its list.
		Call BindComboBoxIndex(ComboBox32, symDisplayList, _probPlot.Legend.GLabSymDisplayType)
		Call BindComboBoxIndex(ComboBox2, actualSizeList, _probPlot.Legend.GLabUseActualSymSize)

		Call BindComboBoxIndex(ComboBox42, squaresList, _probPlot.Legend.SLabDisplayAsSquares)
		Call BindComboBoxIndex(ComboBox5, actualSizeList, _probPlot.Legend.SLabUseActualSymSize)

		Call BindComboBoxIndex(ComboBox22, labelOrderList, _probPlot.Legend.TextLabels(1).LabelOrder)
		Call SetTextBoxValue(1, TextBox12, _probPlot.Legend.TextLabels(1).CombiningText)

		Call BindComboBoxIndex(ComboBox3, numColumnsList, _probPlot.Legend.NumColumns)
		Call BindComboBoxIndex(ComboBox43, entryDirectionList, _probPlot.Legend.EntryDirection)

		Call BindComboBoxIndex(ComboBox1, vertSpacingList, _probPlot.Legend.VertSpacingType)

		Call BindComboBoxIndex(ComboBox33, colorSourceList, _probPlot.Legend.TLabColorSource)
		Call BindComboBoxIndex(ComboBox23, widthSourceList, _probPlot.Legend.TLabWidthSource)
		Call BindComboBoxIndex(ComboBox17, gLabColorList, _probPlot.Legend.GLabColorSource)
		Call BindComboBoxIndex(ComboBox16, showSymbolsList, _probPlot.Legend.TextLabels(1).ShowSymbols)

		Call BindComboBoxIndex(ComboBox01B, colorSourceList, _probPlot.Legend.VLabColorSource)
		Call BindComboBoxIndex(ComboBox03B, widthSourceList, _probPlot.Legend.VLabWidthSource)

		Call BindComboBoxIndex(ComboBox02B, sLabColorList, _probPlot.Legend.SLabColorSource)

		activeOnlyList = StringTable.ReadString(61312)
		Call BindComboBoxIndex(DistributionComboBox, activeOnlyList, _probPlot.Legend.ActiveOnlyIfMultiGroups)

		' The text label width panel is enabled only when TLabWidthSource is not 0. For example, 0
		' disables Panel7 and 2 enables it. Panel15 follows VLabWidthSource in the same way.
		If _probPlot.Legend.TLabWidthSource = 0 Then
			Panel7.Enabled = False
		Else : Panel7.Enabled = True
		End If
		If _probPlot.Legend.VLabWidthSource = 0 Then
			Panel15.Enabled = False
		Else : Panel15.Enabled = True
		End If
		'''''''
		Call BindSpinBox(SpinBox1, _probPlot.Legend.GroupLabels(1).VerticalSpace)
		Call BindSpinBox(SpinBox34, _probPlot.Legend.TextLabels(1).VerticalSpace)
		Call BindSpinBox(SpinBox43, _probPlot.Legend.ValueLabels2(1).VerticalSpace)
		Call BindSpinBox(SpinBox53, _probPlot.Legend.SymbolLabels(1).VerticalSpace)
		' Index 0 and index 1 of GroupLabels, SymbolLabels, TextLabels and ValueLabels2 each get
		' their own spin box, so both entries are editable.
		Call BindSpinBox(SpinBox13, _probPlot.Legend.GroupLabels(0).SymbolSize)
		Call BindSpinBox(SpinBox013, _probPlot.Legend.GroupLabels(1).SymbolSize)
		Call BindSpinBox(SpinBox122, _probPlot.Legend.SymbolLabels(0).SymbolSize)
		Call BindSpinBox(SpinBox11, _probPlot.Legend.SymbolLabels(1).SymbolSize)
		Call BindSpinBox(SpinBox5, _probPlot.Legend.TextLabels(0).Width)
		Call BindSpinBox(SpinBox23, _probPlot.Legend.TextLabels(1).Width)
		Call BindSpinBox(SpinBox42, _probPlot.Legend.TextLabels(0).Length)
		Call BindSpinBox(SpinBox33, _probPlot.Legend.TextLabels(1).Length)
		Call BindSpinBox(SpinBox03B, _probPlot.Legend.ValueLabels2(0).Width)
		Call BindSpinBox(SpinBox04B, _probPlot.Legend.ValueLabels2(0).Length)
		Call BindSpinBox(SpinBox02B, _probPlot.Legend.ValueLabels2(1).Width)
		Call BindSpinBox(SpinBox01B, _probPlot.Legend.ValueLabels2(1).Length)
		Call SetTextBoxValue(1, TextBox22, _probPlot.Legend.GroupLabels(1).Title.Text)
		Call SetTextBoxValue(1, TextBox3, _probPlot.Legend.TextLabels(1).Title.Text)
		Call SetTextBoxValue(1, TextBox062, _probPlot.Legend.ValueLabels2(1).Title.Text)
		Call SetTextBoxValue(1, TextBox11, _probPlot.Legend.SymbolLabels(1).Title.Text)
		Call SetTextBoxValue(1, TextBox1, _probPlot.Legend.GroupLabels(1).TxT.Text)
		' The text label list depends on the sheet option, as the label order list does above, but
		' the On and Off cases are listed in reverse order.
		Select Case GlobalSettings.CurrentSheetOptions
			Case GlobalSettings.GlobalSettingsRecord.On
				tLabTextList = StringTable.ReadString(61540)
			Case GlobalSettings.GlobalSettingsRecord.Off
				tLabTextList = StringTable.ReadString(61786)
		End Select
		Call BindComboBoxText(ComboBox4, tLabTextList, _probPlot.Legend.TextLabels(1).TxT.Text)
		Call SetTextBoxValue(1, TextBox01B, _probPlot.Legend.ValueLabels2(1).TxT.Text)
		Call SetTextBoxValue(1, TextBox2, _probPlot.Legend.SymbolLabels(1).TxT.Text)

		Call BindCheckBox(CheckBox2, Panel11, _probPlot.Legend.GroupLabels(1).CustomFont)
		Call BindCheckBox(CheckBox13, Panel122, _probPlot.Legend.GroupLabels(1).CustomLabel)
		Call BindCheckBox(CheckBox33, Panel102, _probPlot.Legend.GroupLabels(1).CustomLayout)
		Call BindCheckBox(CheckBox32, Panel42, _probPlot.Legend.GroupLabels(1).CustomSize)

		Call BindCheckBox(CheckBox1, Panel1, _probPlot.Legend.TextLabels(1).ShowByGroups)
		Call BindCheckBox(CheckBox53, Panel03B, _probPlot.Legend.TextLabels(1).CustomFont)
		Call BindCheckBox(CheckBox43, Panel02B, _probPlot.Legend.TextLabels(1).CustomLayout)
		Call BindCheckBox(CheckBox72, Panel14, _probPlot.Legend.TextLabels(1).CustomWidth)
		Call BindCheckBox(CheckBox62, Panel132, _probPlot.Legend.TextLabels(1).CustomLength)

		Call BindCheckBox(CheckBox04B, Panel13, _probPlot.Legend.ValueLabels2(1).CustomFont)
		Call BindCheckBox(CheckBox03B, Panel12, _probPlot.Legend.ValueLabels2(1).CustomLayout)
		Call BindCheckBox(CheckBox02B, Panel11B, _probPlot.Legend.ValueLabels2(1).CustomWidth)
		Call BindCheckBox(CheckBox01B, Panel10B, _probPlot.Legend.ValueLabels2(1).CustomLength)

		Call BindCheckBox(CheckBox06, Panel19, _probPlot.Legend.SymbolLabels(1).CustomFont)
		Call BindCheckBox(CheckBox05B, Panel18, _probPlot.Legend.SymbolLabels(1).CustomLayout)
		Call BindCheckBox(CheckBox73, Panel63, _probPlot.Legend.SymbolLabels(1).CustomSize)

		' MarginInside and Margin are bound in index order 0 to 3, unlike the plot data margins
		' above.
		Call BindSpinBox(SpinBox10, _probPlot.Legend.MarginInside(0))
		Call BindSpinBox(SpinBox9, _probPlot.Legend.MarginInside(1))
		Call BindSpinBox(SpinBox8, _probPlot.Legend.MarginInside(2))
		Call BindSpinBox(SpinBox7, _probPlot.Legend.MarginInside(3))
		Call BindSpinBox(SpinBox62, _probPlot.Legend.MarginInsideBetweenColumns)
		Call BindSpinBox(SpinBox132, _probPlot.Legend.MarginInsideBetweenSymText)
		Call BindSpinBox(SpinBox6, _probPlot.Legend.MarginBetweenRowSections)
		Call BindSpinBox(SpinBox52, _probPlot.Legend.Margin(0))
		Call BindSpinBox(SpinBox3, _probPlot.Legend.Margin(1))
		Call BindSpinBox(SpinBox44, _probPlot.Legend.Margin(2))
		Call BindSpinBox(SpinBox54, _probPlot.Legend.Margin(3))
		Call BindSpinBox(SpinBox14, _probPlot.Legend.SpacingAfter)
		Call BindSpinBox(SpinBox22, _probPlot.Legend.SpacingBefore)
		Call BindSpinBox(SpinBox2, _probPlot.Legend.ShiftV)
		Call BindSpinBox(SpinBox12, _probPlot.Legend.ShiftH)

		' Alpha and NumCalcs are bound here, and the Active flag of the same ConfLineIndicator
		' object is bound further down.
		Call BindSpinBox(SpinAlphaPL, _probPlot.ConfLineIndicator.Alpha)
		Call BindSpinBox(SpinNumCalc, _probPlot.ConfLineIndicator.NumCalcs)

		' These two calls run only after every legend binding above, so the legend values they may
		' read are already on the controls.
		Call FillLineItems()
		Call ApplyLegendSymbolCount()

		Call BindButton(Button14)
		Call BindButton(Button13)
		Call BindButton(Button152)
		Call BindButton(Button162)
		Call BindButton(Button30)
		Call BindButton(Button32)
		Call BindButton(Button19)
		Call BindButton(Button222)

		Call BindCheckBox(NcCheckBoxOne, PanelControl46, _probPlot.RegLine.Active)
		Call BindCheckBox(NcCheckBoxThree, PanelControl45, _probPlot.ResidLine.Active)

		Call BindCheckBox(NcCheckBoxTwo, PanelControl44, _probPlot.ConfLineIndicator.Active)

		Call BindButton(PlotButton07)
		Call BindButton(PlotButton09)
		Call BindButton(PlotButton08)

		' The four text boxes are blanked before PopulateLineList(0) fills the line list. The
		' split button then takes the Line of entry 1.
		Call SetTextBoxValue(0, TextBox04, "")
		Call SetTextBoxValue(0, TextBox02, "")
		Call SetTextBoxValue(0, TextBox03, "")
		Call SetTextBoxValue(0, TextBox01, "")
		Call PopulateLineList(0)
		Call BindLineGroupsButton(SplitButton012, _probPlot.Line(1).Line)

		' Axis 0 grids are grouped with GridLine1(1) and GridLine2(1), and axis 3 grids with
		' GridLine1(0) and GridLine2(0). The split buttons below follow the same pairing.
		Call BindCheckBox(CheckBoxControl38, PanelNCSlot52, _probPlot.Axis(0).GridMajor.Active)
		Call BindCheckBox(CheckBoxControl40, PanelNCSlot50, _probPlot.Axis(0).GridMinor.Active)
		Call BindCheckBox(CheckBoxControl39, PanelNCSlot76, _probPlot.GridLine1(1).Active)
		Call BindCheckBox(CheckBoxControl37, PanelNCSlot74, _probPlot.GridLine2(1).Active)

		Call BindCheckBox(CheckBoxControl34, PanelNCSlot68, _probPlot.Axis(3).GridMajor.Active)
		Call BindCheckBox(CheckBoxControl35, PanelNCSlot66, _probPlot.Axis(3).GridMinor.Active)
		Call BindCheckBox(CheckBoxControl36, PanelNCSlot72, _probPlot.GridLine1(0).Active)
		Call BindCheckBox(CheckBoxControl41, PanelNCSlot78, _probPlot.GridLine2(0).Active)

		Call BindLineGroupsButton(PlotSplitButton06, _probPlot.Axis(0).GridMajor.Line)
		Call BindLineGroupsButton(PlotSplitButton05, _probPlot.Axis(0).GridMinor.Line)
		Call BindLineGroupsButton(PlotSplitButton04, _probPlot.GridLine1(1).Line)
		Call BindLineGroupsButton(PlotSplitButton03, _probPlot.GridLine2(1).Line)
		Call BindLineGroupsButton(PlotSplitButton10, _probPlot.Axis(3).GridMajor.Line)
		Call BindLineGroupsButton(PlotSplitButton09, _probPlot.Axis(3).GridMinor.Line)
		Call BindLineGroupsButton(PlotSplitButton08, _probPlot.GridLine1(0).Line)
		Call BindLineGroupsButton(PlotSplitButton07, _probPlot.GridLine2(0).Line)

		' TogglePanelCollapse receives True only when PlotWidth is 1. The image that follows uses
		' the collapse icon for any nonzero PlotWidth and the expand icon only for 0. For example,
		' PlotWidth 1 passes True and shows the collapse icon.
		Call ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, HoverButton, CurvedPanel, ContentPanel, SplitContainer01)
		If GlobalSettings.PlotWidth = 0 Then
			HoverButton.Image = ImageFactory.ImageStretch(ImageResources.Panel_Expand_Dark, 1.0, True)
		Else
			HoverButton.Image = ImageFactory.ImageStretch(ImageResources.Panel_Collapse_Dark, 1.0, True)
		End If

		' These run last so that they see the forced Scale of 1 on axes 2 and 3 and all bound
		' controls. UpdateAxisControlsEnabled comes after both axis selections are applied.
		Call ApplyAxisScaleSelection(0)
		Call ApplyAxisScaleSelection(1)
		Call UpdateAxisControlsEnabled()

	End Sub

End Class
End Namespace
