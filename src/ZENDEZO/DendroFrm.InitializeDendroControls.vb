' Loads the dendrogram options form from the settings object _dendro: orientation, titles, axes,
' grid and extra lines, plot area, cluster fills and lines, legend and extents.
' InitializeDendroControls does all the work in one fixed sequence. Stored values go into controls
' through shared helpers such as SetCheckBoxState, SetComboBoxValueText, InitComboBoxIndex,
' SetSpinBoxValue, SetTextBoxValue, ApplyLineGroups and ApplyFillSettings, with combo item lists
' read from Reporting.StringTable. Between groups of controls it calls the form's own
' list-population and refresh routines, and it ends with layout and grid-button refreshes. With
' Option Strict Off, narrowing conversions in these calls happen implicitly at run time instead of
' being rejected at compile time.
Option Strict Off
Option Explicit On
Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
	Inherits Form

	''' <summary>
	''' Reads _dendro top to bottom and pushes each setting into its control. Each combo's item list
	''' is read from the string table just before the combos that use it. The list and section
	''' refresh routines are called between the groups of controls they follow, so later steps see
	''' the controls already filled.
	''' </summary>
	Private Sub InitializeDendroControls()
		' Orientation and DistanceDirection together pick one of four radio buttons. Orientation 1
		' with direction 0 checks FourthRadio, and with any other direction it checks FirstRadio.
		' Any other orientation with direction 0 checks ThirdRadio, otherwise SecondRadio. Only
		' the values 1 and 0 are tested, so Orientation 2 with direction 5 lands on SecondRadio.
		If _dendro.PlotData.Orientation = 1 Then
			If _dendro.Dendro.DistanceDirection = 0 Then
				FourthRadio.Checked = True
			Else
				FirstRadio.Checked = True
			End If
		Else
			If _dendro.Dendro.DistanceDirection = 0 Then
				ThirdRadio.Checked = True
			Else
				SecondRadio.Checked = True
			End If
		End If

		' Runs on the settings object before any label, legend or list control below is filled
		' from it.
		Call Reporting.DendrogramRenderer.SetLabelTypes(_dendro)

		' AddHandler attaches a handler again each time it runs, so without this guard a second
		' pass would make every event fire its handler twice. On the first pass, the radios above
		' are checked before OnOrientationChanged is attached, so that initial selection does not
		' raise it.
		If Not _isInitialized Then
			AddHandler SecondRadio.CheckedChanged, AddressOf OnOrientationChanged
			AddHandler ThirdRadio.CheckedChanged, AddressOf OnOrientationChanged
			AddHandler FourthRadio.CheckedChanged, AddressOf OnOrientationChanged
			AddHandler FirstRadio.CheckedChanged, AddressOf OnOrientationChanged
			' Each checked list gets its own SelectedIndexChanged handler. CheckedListThird is the
			' only one not also sent to OnLegendItemCheckChanged for ItemCheck.
			AddHandler CheckedListFifth.SelectedIndexChanged, AddressOf ExtraSymbolSelected
			AddHandler CheckedListSixth.SelectedIndexChanged, AddressOf LoadCommentSettings
			AddHandler CheckedListFourth.SelectedIndexChanged, AddressOf LoadLineSettings
			AddHandler CheckedListSecond.SelectedIndexChanged, AddressOf VLabItemChecked
			AddHandler CheckedListThird.SelectedIndexChanged, AddressOf LoadLegendGroupSettings
			AddHandler CheckedListFirst.SelectedIndexChanged, AddressOf SLabItemChecked
			AddHandler CheckedListSecond.ItemCheck, AddressOf OnLegendItemCheckChanged
			AddHandler CheckedListFirst.ItemCheck, AddressOf OnLegendItemCheckChanged
			AddHandler CheckedListFourth.ItemCheck, AddressOf OnLegendItemCheckChanged
			AddHandler CheckedListFifth.ItemCheck, AddressOf OnLegendItemCheckChanged
			AddHandler CheckedListSixth.ItemCheck, AddressOf OnLegendItemCheckChanged
			' These six buttons share one click handler inside the guard. The remaining buttons go
			' through WireButtonClick, which is called on every pass, outside the guard.
			AddHandler ButtonB.Click, AddressOf OnOptionButtonClick
			AddHandler ButtonSlot09.Click, AddressOf OnOptionButtonClick
			AddHandler Button3.Click, AddressOf OnOptionButtonClick
			AddHandler ButtonSlot10.Click, AddressOf OnOptionButtonClick
			AddHandler ButtonC.Click, AddressOf OnOptionButtonClick
			AddHandler ButtonSlot11.Click, AddressOf OnOptionButtonClick
		End If

		' Title1 and Title2 each have entries 0 to 3. Each entry is a checkbox and panel pair plus
		' a text combo. Entries 0 and 2 use title item lists, while entries 1 and 3 share the
		' DefaultAxis list.
		Call SetCheckBoxState(CheckBoxNc6, NcPanel09, _dendro.Labs.Title1(2).Active)

		Dim GraphTitleName As String
		' GraphTitleName feeds the Title1 combos at indices 0 and 2, and GraphTitle2Name feeds the
		' matching Title2 combos.
		GraphTitleName = Reporting.StringTable.ReadString(163423)
		Dim GraphTitle2Name As String
		GraphTitle2Name = ""
		Dim DefaultAxis As String
		DefaultAxis = Reporting.StringTable.ReadString(59350)

		Call SetComboBoxValueText(ComboBoxNc7, GraphTitleName, _dendro.Labs.Title1(2).Text)
		Call SetCheckBoxState(CheckBoxNc7, NcPanel08, _dendro.Labs.Title2(2).Active)
		Call SetComboBoxValueText(ComboBoxNc6, GraphTitle2Name, _dendro.Labs.Title2(2).Text)
		Call SetCheckBoxState(CheckBoxNc9, NcPanel07, _dendro.Labs.Title1(3).Active)
		Call SetComboBoxValueText(ComboBoxNc5, DefaultAxis, _dendro.Labs.Title1(3).Text)
		Call SetCheckBoxState(CheckBoxNc8, NcPanel06, _dendro.Labs.Title2(3).Active)
		Call SetComboBoxValueText(ComboBoxNc4, DefaultAxis, _dendro.Labs.Title2(3).Text)
		Call SetCheckBoxState(NcCheckBox03, NcPanel05, _dendro.Labs.Title1(0).Active)
		Call SetComboBoxValueText(NcComboBox04, GraphTitleName, _dendro.Labs.Title1(0).Text)
		Call SetCheckBoxState(NcCheckBox04, NcPanel04, _dendro.Labs.Title2(0).Active)
		Call SetComboBoxValueText(NcComboBox03, GraphTitle2Name, _dendro.Labs.Title2(0).Text)
		Call SetCheckBoxState(NcCheckBox01, NcPanel11, _dendro.Labs.Title1(1).Active)
		Call SetComboBoxValueText(NcComboBox02, DefaultAxis, _dendro.Labs.Title1(1).Text)
		Call SetCheckBoxState(NcCheckBox02, NcPanel10, _dendro.Labs.Title2(1).Active)
		Call SetComboBoxValueText(NcComboBox01, DefaultAxis, _dendro.Labs.Title2(1).Text)

		Call WireButtonClick(ButtonNc4)
		Call WireButtonClick(ButtonNc6)
		Call WireButtonClick(ButtonNc7)
		Call WireButtonClick(ButtonNc5)
		Call WireButtonClick(Button04)
		Call WireButtonClick(Button06)
		Call WireButtonClick(Button05)
		Call WireButtonClick(Button03)
		Call WireButtonClick(NcButton11)
		Call WireButtonClick(NcButton09)
		Call WireButtonClick(NcButton07)
		Call WireButtonClick(NcButton05)
		Call WireButtonClick(NcButton10)
		Call WireButtonClick(NcButton08)
		Call WireButtonClick(NcButton06)
		Call WireButtonClick(NcButton04)

		' Axis indices 0 and 1 take their label combos from the YAxisName list, and indices 2 and
		' 3 take theirs from the XAxisName list.
		Call SetCheckBoxState(CheckBoxNc19, PanelNc3, _dendro.Axis(0).Label.Active)
		Call SetCheckBoxState(CheckBoxNc18, Panel06, _dendro.Axis(1).Label.Active)
		Call SetCheckBoxState(CheckBox13, Panel03, _dendro.Axis(2).Label.Active)
		Call SetCheckBoxState(CheckBoxNc17, Panel05, _dendro.Axis(3).Label.Active)

		Dim XAxisName As String
		XAxisName = Reporting.StringTable.ReadString(163444)
		Dim YAxisName As String
		YAxisName = Reporting.StringTable.ReadString(116651)

		Call SetComboBoxValueText(ComboBoxNc8, YAxisName, _dendro.Axis(0).Label.Text)
		Call SetComboBoxValueText(ComboBox02, YAxisName, _dendro.Axis(1).Label.Text)
		Call SetComboBoxValueText(ComboBoxNc9, XAxisName, _dendro.Axis(2).Label.Text)
		Call SetComboBoxValueText(ComboBox01, XAxisName, _dendro.Axis(3).Label.Text)

		Call WireButtonClick(ButtonNc8)
		Call WireButtonClick(Button02)
		Call WireButtonClick(Button07)
		Call WireButtonClick(Button13)
		Call WireButtonClick(Button12)
		Call WireButtonClick(Button14)
		Call WireButtonClick(ButtonNc9)
		Call WireButtonClick(Button01)
		Call WireButtonClick(Button16)
		Call WireButtonClick(Button11)
		Call WireButtonClick(Button10)
		Call WireButtonClick(Button08)
		Call WireButtonClick(Button2)

		' The comment list is populated before the entry fields are filled from Comments(1).
		' Location, rotation and shift are each indexed by that comment's LayType, so the fields
		' show values for its current layout type.
		Call PopulateCommentList(0)

		With _dendro.Labs.Comments(1)
			Call SetTextBoxValue(0, TextBox1, .Text)
			Call SetTextBoxValue(0, TextBox3, .LocationV(.LayType))
			Call SetTextBoxValue(0, TextBox2, .LocationH(.LayType))
			Call SetSpinBoxValue(SpinBox1, .Rotation(.LayType))
			Call SetSpinBoxValue(SpinBox2, .ShiftV(.LayType))
			Call SetSpinBoxValue(SpinBox3, .ShiftH(.LayType))
		End With

		Dim ScaleItems As String
		ScaleItems = Reporting.StringTable.ReadString(59565)
		Dim LogBaseItems As String
		LogBaseItems = Reporting.StringTable.ReadString(59586)
		Dim LogFormatItems As String
		LogFormatItems = Reporting.StringTable.ReadString(59659)

		' Only Axis(0) drives these three combos. Scale is stored one higher than the combo index:
		' Scale 1 selects index 0 and Scale 3 selects index 2. LogFormat and LogBaseId are used as
		' indices unchanged.
		Call InitComboBoxIndex(ComboSlot01, ScaleItems, _dendro.Axis(0).Scale - 1)
		Call InitComboBoxIndex(ComboSlot03, LogFormatItems, _dendro.Axis(0).LogFormat)
		Call InitComboBoxIndex(ComboSlot02, LogBaseItems, _dendro.Axis(0).LogBaseId)

		Dim AxisMinStr As String
		AxisMinStr = Reporting.StringTable.ReadString(59688)
		' Min and max hold combos exist only for Axis(3) and Axis(0), and both axes share the same
		' item list.
		Call SetComboBoxValueText(ComboSlot05, AxisMinStr, _dendro.Axis(3).Ref.MinHold)
		Call SetComboBoxValueText(ComboSlot07, AxisMinStr, _dendro.Axis(0).Ref.MinHold)

		Dim AxisMaxStr As String
		AxisMaxStr = Reporting.StringTable.ReadString(59763)
		Call SetComboBoxValueText(ComboSlot04, AxisMaxStr, _dendro.Axis(3).Ref.MaxHold)
		Call SetComboBoxValueText(ComboSlot06, AxisMaxStr, _dendro.Axis(0).Ref.MaxHold)

		' AxisMinStr and AxisMaxStr are reassigned here to different string-table lists for the
		' min and max line combos. The hold combos above keep the lists they were given.
		AxisMinStr = Reporting.StringTable.ReadString(59840)
		Call SetComboBoxValueText(ComboSlot09, AxisMinStr, _dendro.Axis(3).Ref.MinLineStr)
		Call SetComboBoxValueText(Axis0MinLineComboBox, AxisMinStr, _dendro.Axis(0).Ref.MinLineStr)

		AxisMaxStr = Reporting.StringTable.ReadString(59925)
		Call SetComboBoxValueText(ComboSlot08, AxisMaxStr, _dendro.Axis(3).Ref.MaxLineStr)
		Call SetComboBoxValueText(Axis0MaxLineComboBox, AxisMaxStr, _dendro.Axis(0).Ref.MaxLineStr)

		Dim axstr As String
		axstr = Reporting.StringTable.ReadString(60012)
		' All four crossing combos share one item list, one combo per axis index.
		Call SetComboBoxValueText(Axis0CrossComboBox, axstr, _dendro.Axis(0).CrossesAxis)
		Call SetComboBoxValueText(Axis1CrossComboBox, axstr, _dendro.Axis(1).CrossesAxis)
		Call SetComboBoxValueText(Axis3CrossComboBox, axstr, _dendro.Axis(3).CrossesAxis)
		Call SetComboBoxValueText(Axis2CrossComboBox, axstr, _dendro.Axis(2).CrossesAxis)

		Dim extstr As String
		extstr = Reporting.StringTable.ReadString(60067)
		' GridLine1 and GridLine2 each have entries 0 and 1, and all four text combos use the same
		' list.
		Call SetComboBoxValueText(ExtraGridLineComboBox1, extstr, _dendro.GridLine1(0).Txt)
		Call SetComboBoxValueText(ExtraGridLineComboBox2, extstr, _dendro.GridLine2(0).Txt)
		Call SetComboBoxValueText(ExtraGridLineComboBox3, extstr, _dendro.GridLine1(1).Txt)
		Call SetComboBoxValueText(ExtraGridLineComboBox4, extstr, _dendro.GridLine2(1).Txt)

		' Receives the extra-line count, the lines, the add-ends setting and all four grid lines.
		' It runs after the grid-line text combos are filled, and the legend-line refresh follows
		' it.
		Call Reporting.PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))
		Call pUpdateLegendLines()

		Call SetCheckBoxState(CheckBoxNc21, PanelNc4, _dendro.Axis(0).Line.Active)
		Call SetCheckBoxState(CheckBoxNc20, Panel07, _dendro.Axis(1).Line.Active)
		Call SetCheckBoxState(CheckBox08, Panel062, _dendro.Axis(2).Line.Active)
		Call SetCheckBoxState(CheckBox07, Panel04, _dendro.Axis(3).Line.Active)

		' The non-cluster line and each axis line are shown on their own split buttons.
		Call ApplyLineGroups(SplitAction, _dendro.Dendro.NonClusterLine)
		Call ApplyLineGroups(SplitButton01, _dendro.Axis(0).Line)
		Call ApplyLineGroups(SplitButton10, _dendro.Axis(1).Line)
		Call ApplyLineGroups(SplitButton11, _dendro.Axis(2).Line)
		Call ApplyLineGroups(SplitButton02, _dendro.Axis(3).Line)

		Call WireButtonClick(ButtonSlot03)
		Call WireButtonClick(ButtonSlot02)

		' Reference enable flags for all four axes, each paired with its own panel.
		Call SetCheckBoxState(CheckBox06, Panel01, _dendro.Axis(0).Ref.Active)
		Call SetCheckBoxState(CheckBox05, Panel082, _dendro.Axis(1).Ref.Active)
		Call SetCheckBoxState(CheckBox10, Panel09, _dendro.Axis(2).Ref.Active)
		Call SetCheckBoxState(CheckBox09, Panel022, _dendro.Axis(3).Ref.Active)

		Call WireButtonClick(ButtonNc13)
		Call WireButtonClick(Button15)
		Call WireButtonClick(Button17)
		Call WireButtonClick(ButtonNc14)
		Call WireButtonClick(CancelNcButton)
		Call WireButtonClick(OkButton)

		' Axis 0 and 1 get both major and minor tick checkboxes. Axis 2 and 3 get only major ticks
		' here.
		Call SetCheckBoxState(CheckBox02, NcPanel15, _dendro.Axis(0).TickMajor.Active)
		Call SetCheckBoxState(CheckBox01, NcPanel13, _dendro.Axis(1).TickMajor.Active)
		Call SetCheckBoxState(CheckBox04, NcPanel14, _dendro.Axis(0).TickMinor.Active)
		Call SetCheckBoxState(CheckBox03, NcPanel12, _dendro.Axis(1).TickMinor.Active)
		Call SetCheckBoxState(CheckBox12, Panel10, _dendro.Axis(2).TickMajor.Active)
		Call SetCheckBoxState(CheckBox11, Panel08, _dendro.Axis(3).TickMajor.Active)

		Call WireButtonClick(ButtonNc11)
		Call WireButtonClick(ButtonNc12)
		Call WireButtonClick(NcButton02)
		Call WireButtonClick(Button18)
		Call WireButtonClick(ButtonNc10)
		Call WireButtonClick(NcButton03)
		Call WireButtonClick(ButtonSlot01)
		Call WireButtonClick(ButtonSlot04)

		' The extra-symbol location fields come from Ref(1), and the symbol image from Group(1),
		' before the reference list is populated.
		With _dendro.ExtraSymbols.Ref(1)
			Call SetTextBoxValue(0, TextBox5, .LocationX)
			Call SetTextBoxValue(0, TextBox4, .LocationY)
		End With

		Call ApplySymbolImage(SplitButton1, _dendro.ExtraSymbols.Group(1))
		Call PopulateRefList(0)

		Call WireButtonClick(ButtonSlot06)
		Call WireButtonClick(ButtonSlot05)
		Call WireButtonClick(ButtonSlot08)
		Call WireButtonClick(ButtonSlot07)
		Call WireButtonClick(ButtonSlot13)
		Call WireButtonClick(ButtonSlot12)
		Call WireButtonClick(ButtonSlot15)
		Call WireButtonClick(ButtonSlot14)

		' The legends and graphs tabs are refreshed before the plot-area controls are loaded.
		Call pUpdateLegendsTab(0)
		Call pUpdateGraphsTab(0)

		Call SetCheckBoxState(PlotAreaFrameCheck, PlotAreaFramePanel, _dendro.PlotData.ShowBackgroundFrame)
		Call SetCheckBoxState(PlotAreaFillCheck, PlotAreaFillPanel, _dendro.PlotData.ShowBackgroundFill)
		Call SetCheckBoxState(DataWindowFillCheck, DataWindowFillPanel, _dendro.PlotData.ShowInteriorFill)

		Call ApplyLineGroups(PlotAreaFrameBut, _dendro.PlotData.BackgroundFrame)
		Call ApplyFillSettings(SplitButton2, _dendro.PlotData.BackgroundFill)
		Call ApplyFillSettings(PrintSplitButton, _dendro.Dendro.NonClusterFill)
		Call ApplyFillSettings(SplitButton12, _dendro.PlotData.InteriorFill)

		' The spin boxes receive margin indices in the order 2, 3, 0, 1, so each control maps to a
		' fixed margin index rather than to its position here.
		Call SetSpinBoxValue(SpinBoxNC03, _dendro.PlotData.BackgroundTransparency)
		Call SetSpinBoxValue(SpinBoxNC01, _dendro.PlotData.InteriorTransparency)
		Call SetSpinBoxValue(CountSpinBox, _dendro.Dendro.NonClusterTransparency)
		Call SetSpinBoxValue(NcSpinBox01, _dendro.PlotData.Margin(2))
		Call SetSpinBoxValue(NcSpinBox02, _dendro.PlotData.Margin(3))
		Call SetSpinBoxValue(NcSpinBox04, _dendro.PlotData.Margin(0))
		Call SetSpinBoxValue(NcSpinBox03, _dendro.PlotData.Margin(1))

		Call WireButtonClick(ExitButton)
		Call WireButtonClick(BrowseButton)

		' Show flags for cluster fill, cluster line, non-cluster line and non-cluster fill, each
		' paired with its panel.
		Call SetCheckBoxState(ColorCheckBox, ResultPanel, _dendro.Dendro.ShowClusterFill)
		Call SetCheckBoxState(GridCheckBox, MainPanel, _dendro.Dendro.ShowClusterLine)
		Call SetCheckBoxState(ShowCheckBox, SidePanel, _dendro.Dendro.ShowNonClusterLine)
		Call SetCheckBoxState(EnableCheckBox, FooterPanel, _dendro.Dendro.ShowNonClusterFill)

		Call SetSpinBoxValue(StepSpinBox, _dendro.PlotData.DataHeight)
		Call SetSpinBoxValue(MaxValueSpinBox, _dendro.PlotData.DataWidth)

		' These three panels are disabled on every pass, whatever the settings hold.
		PanelThree.Enabled = False
		Panel102.Enabled = False
		PanelEleven.Enabled = False

		Call PopulateGroupList(0)
		Call PopulateSymbolList(0)
		Call PopulateVerticalLabelList(0)

		Call WireButtonClick(Button09)
		Call WireButtonClick(ButtonControl1)

		' Legend radio buttons are synced before the legend checkboxes and combos are loaded.
		Call SyncLegendRadioButtons()

		Call SetCheckBoxState(CheckBoxFirst, PanelControl7, _dendro.Legend.Label.Active)
		Call SetCheckBoxState(CheckBoxControl7, PanelControl8, _dendro.Legend.Label2.Active)
		Call SetCheckBoxState(CheckBoxNc5, _dendro.Legend.Active)
		Call SetCheckBoxState(CheckBoxNC01, Panel42, _dendro.Legend.ShowFrame)
		Call SetCheckBoxState(ShowLabelsCheckBox2, ChartPanel2, _dendro.Legend.ShowFill)
		Call SetCheckBoxState(CheckBoxControl4, PanelControl5, PanelFourth, _dendro.Legend.ShowGroups)
		Call SetCheckBoxState(CheckBoxControl6, _dendro.Legend.GroupLabels(1).NewColumn)
		Call SetCheckBoxState(CheckBoxControl2, _dendro.Legend.ValueLabels2(1).NewColumn)
		Call SetCheckBoxState(CheckBoxControl3, _dendro.Legend.SymbolLabels(1).NewColumn)
		Call SetCheckBoxState(CheckBoxSecond, PanelFirst, _dendro.Legend.GroupLabels(1).ShowVertSpace)
		Call SetCheckBoxState(CheckBoxThird, PanelSecond, _dendro.Legend.ValueLabels2(1).ShowVertSpace)
		Call SetCheckBoxState(CheckBoxFourth, PanelThird, _dendro.Legend.SymbolLabels(1).ShowVertSpace)
		Call SetCheckBoxState(CheckBoxFifth, PanelFifth, _dendro.Legend.GroupLabels(1).CustomTitle)
		Call SetCheckBoxState(CheckBoxSixth, PanelSixth, _dendro.Legend.ValueLabels2(1).CustomTitle)
		Call SetCheckBoxState(CheckBoxSeventh, PanelSeventh, _dendro.Legend.SymbolLabels(1).CustomTitle)

		Dim TitleStr1 As String
		TitleStr1 = Reporting.StringTable.ReadString(60160)

		Call SetComboBoxValueText(ComboBoxNc3, TitleStr1, _dendro.Legend.Label.Text)
		Call SetComboBoxValueText(ComboBoxControl8, TitleStr1, _dendro.Legend.Label2.Text)

		Call ApplyFillSettings(SecondarySplitButton, _dendro.Legend.Fill)
		Call ApplyLineGroups(PrimarySplitButton, _dendro.Legend.Frame)

		Call WireButtonClick(ButtonNc3)
		Call WireButtonClick(ButtonFirst)
		Call WireButtonClick(Button4)
		Call WireButtonClick(ButtonA)
		Call WireButtonClick(Button6)
		Call WireButtonClick(Button5)
		Call WireButtonClick(Button8)
		Call WireButtonClick(ButtonFour)
		Call WireButtonClick(Button7)
		Call WireButtonClick(ButtonThree)
		Call WireButtonClick(ButtonTwo)
		Call WireButtonClick(ButtonSix)
		Call WireButtonClick(ButtonOne)
		Call WireButtonClick(ButtonFive)

		' Runs after both legend title combos and the legend fill and frame buttons are loaded.
		Call pCheckDefaultCaptions()

		' Extents.Cutoff and Extents.NumRows go into spin boxes, and Extents.LinkType goes into a
		' combo further down.
		Call SetSpinBoxValue(DepthSpinBox, _dendro.Extents.Cutoff)
		Call SetSpinBoxValue(FontSizeSpinBox, _dendro.Extents.NumRows)

		Call WireButtonClick(ExtraLegendButton)
		Call WireButtonClick(ButtonThird)
		Call WireButtonClick(ButtonSecond)
		Call WireButtonClick(ButtonFifth)
		Call WireButtonClick(ButtonFourth)
		Call WireButtonClick(ButtonSeventh)
		Call WireButtonClick(ButtonSixth)

		Call SetSpinBoxValue(DepthSpinBox2, _dendro.Legend.Transparency)

		Dim LinkTypeItems As String
		LinkTypeItems = Reporting.StringTable.ReadString(154739)
		Dim GroupColorItems As String
		GroupColorItems = Reporting.StringTable.ReadString(155239)
		Dim WidthSourceItems As String
		' The width-source list is _dendroName joined directly to the string-table text, with no
		' separator added here.
		WidthSourceItems = _dendroName & Reporting.StringTable.ReadString(60512)
		Dim SymbolColorItems As String
		SymbolColorItems = Reporting.StringTable.ReadString(60539)
		Dim ActualSizeItems As String
		ActualSizeItems = Reporting.StringTable.ReadString(60687)
		Dim VertSpacingItems As String
		VertSpacingItems = Reporting.StringTable.ReadString(60730)
		Dim SymDisplayItems As String
		SymDisplayItems = Reporting.StringTable.ReadString(118324)
		Dim SquaresItems As String
		SquaresItems = Reporting.StringTable.ReadString(60919)
		Dim DirectionItems As String
		DirectionItems = Reporting.StringTable.ReadString(61168)
		Dim ColumnItems As String
		ColumnItems = Reporting.StringTable.ReadString(61201)

		' LinkType is stored one higher than its combo index: LinkType 2 selects index 1. Every
		' other legend value below is used as its index unchanged.
		Call InitComboBoxIndex(ModeComboBox, LinkTypeItems, _dendro.Extents.LinkType - 1)
		Call InitComboBoxIndex(ComboBoxControl3, SymDisplayItems, _dendro.Legend.GLabSymDisplayType)
		Call InitComboBoxIndex(ComboBoxControl2, ActualSizeItems, _dendro.Legend.GLabUseActualSymSize)
		Call InitComboBoxIndex(ComboBoxControl4, SquaresItems, _dendro.Legend.SLabDisplayAsSquares)
		Call InitComboBoxIndex(ComboBoxControl5, ActualSizeItems, _dendro.Legend.SLabUseActualSymSize)
		Call InitComboBoxIndex(ComboBoxControl6, ColumnItems, _dendro.Legend.NumColumns)
		Call InitComboBoxIndex(ComboBoxControl7, DirectionItems, _dendro.Legend.EntryDirection)
		Call InitComboBoxIndex(ComboBoxControl1, VertSpacingItems, _dendro.Legend.VertSpacingType)
		Call InitComboBoxIndex(ComboBox1, GroupColorItems, _dendro.Legend.GLabColorSource)
		Call InitComboBoxIndex(ComboBox2, Reporting.StringTable.ReadString(60469), _dendro.Legend.VLabColorSource)
		Call InitComboBoxIndex(ComboBoxTwo, WidthSourceItems, _dendro.Legend.VLabWidthSource)
		Call InitComboBoxIndex(ComboBoxOne, SymbolColorItems, _dendro.Legend.SLabColorSource)
		Call InitComboBoxIndex(ActiveOnlyComboBox, Reporting.StringTable.ReadString(155379), _dendro.Legend.ActiveOnlyIfMultiGroups)

		' Runs only after every legend combo has been given its item list and selected index.
		Call pFontsEverywhere()

		' A width source of 0 disables PanelNine. Any other value, including a negative one,
		' enables it.
		If _dendro.Legend.VLabWidthSource = 0 Then
			PanelNine.Enabled = False
		Else
			PanelNine.Enabled = True
		End If

		' Vertical spacing is read only from entry 1 of each label set, while symbol size and
		' value-label width and length are read from both entries 0 and 1.
		Call SetSpinBoxValue(SpinBoxFirst, _dendro.Legend.GroupLabels(1).VerticalSpace)
		Call SetSpinBoxValue(SpinBoxSecond, _dendro.Legend.ValueLabels2(1).VerticalSpace)
		Call SetSpinBoxValue(SpinBoxThird, _dendro.Legend.SymbolLabels(1).VerticalSpace)
		Call SetSpinBoxValue(SpinBox4, _dendro.Legend.GroupLabels(0).SymbolSize)
		Call SetSpinBoxValue(SpinBoxB, _dendro.Legend.GroupLabels(1).SymbolSize)
		Call SetSpinBoxValue(SpinBoxControl10, _dendro.Legend.SymbolLabels(0).SymbolSize)
		Call SetSpinBoxValue(SpinBoxControl9, _dendro.Legend.SymbolLabels(1).SymbolSize)
		Call SetSpinBoxValue(SpinBoxThree, _dendro.Legend.ValueLabels2(0).Width)
		Call SetSpinBoxValue(SpinBoxFour, _dendro.Legend.ValueLabels2(0).Length)
		Call SetSpinBoxValue(SpinBoxTwo, _dendro.Legend.ValueLabels2(1).Width)
		Call SetSpinBoxValue(SpinBoxOne, _dendro.Legend.ValueLabels2(1).Length)

		' The legend title and text fields use mode 1, while the location fields and the cleared
		' boxes below use mode 0.
		Call SetTextBoxValue(1, TextBoxFirst, _dendro.Legend.GroupLabels(1).Title.Text)
		Call SetTextBoxValue(1, TextBoxSecond, _dendro.Legend.ValueLabels2(1).Title.Text)
		Call SetTextBoxValue(1, TextBoxThird, _dendro.Legend.SymbolLabels(1).Title.Text)
		Call SetTextBoxValue(1, TextBox6, _dendro.Legend.GroupLabels(1).TxT.Text)
		Call SetTextBoxValue(1, TextBoxOne, _dendro.Legend.ValueLabels2(1).TxT.Text)
		Call SetTextBoxValue(1, TextBoxTwo, _dendro.Legend.SymbolLabels(1).TxT.Text)

		Call SetCheckBoxState(CheckBox2, Panel8, _dendro.Legend.GroupLabels(1).CustomFont)
		Call SetCheckBoxState(CheckBox1, Panel9, _dendro.Legend.GroupLabels(1).CustomLabel)
		Call SetCheckBoxState(CheckBox3, Panel7, _dendro.Legend.GroupLabels(1).CustomLayout)
		Call SetCheckBoxState(CheckBoxControl1, PanelControl4, _dendro.Legend.GroupLabels(1).CustomSize)
		Call SetCheckBoxState(CheckBoxFour, PanelSeven, _dendro.Legend.ValueLabels2(1).CustomFont)
		Call SetCheckBoxState(CheckBoxThree, PanelSix, _dendro.Legend.ValueLabels2(1).CustomLayout)
		Call SetCheckBoxState(CheckBoxTwo, PanelFive, _dendro.Legend.ValueLabels2(1).CustomWidth)
		Call SetCheckBoxState(CheckBoxOne, PanelFour, _dendro.Legend.ValueLabels2(1).CustomLength)
		Call SetCheckBoxState(CheckBoxSix, PanelThirteen, _dendro.Legend.SymbolLabels(1).CustomFont)
		Call SetCheckBoxState(CheckBoxFive, PanelTwelve, _dendro.Legend.SymbolLabels(1).CustomLayout)
		Call SetCheckBoxState(CheckBoxControl5, PanelControl6, _dendro.Legend.SymbolLabels(1).CustomSize)

		' MarginInside entries 0 to 3 and the outer Margin entries 0 to 3 are each spread over
		' four separate spin boxes.
		Call SetSpinBoxValue(SpinBoxControl8, _dendro.Legend.MarginInside(0))
		Call SetSpinBoxValue(SpinBoxControl7, _dendro.Legend.MarginInside(1))
		Call SetSpinBoxValue(SpinBoxControl6, _dendro.Legend.MarginInside(2))
		Call SetSpinBoxValue(SpinBoxControl5, _dendro.Legend.MarginInside(3))
		Call SetSpinBoxValue(SpinBoxControl4, _dendro.Legend.MarginInsideBetweenColumns)
		Call SetSpinBoxValue(SpinBoxControl11, _dendro.Legend.MarginInsideBetweenSymText)
		Call SetSpinBoxValue(SpinBoxFourth, _dendro.Legend.MarginBetweenRowSections)
		Call SetSpinBoxValue(LeafSpacingSpinBox, _dendro.Legend.Margin(0))
		Call SetSpinBoxValue(SpinBoxControl1, _dendro.Legend.Margin(1))
		Call SetSpinBoxValue(SpinBoxControl2, _dendro.Legend.Margin(2))
		Call SetSpinBoxValue(SpinBoxControl3, _dendro.Legend.Margin(3))
		Call SetSpinBoxValue(SpinBoxFive, _dendro.Legend.SpacingAfter)
		Call SetSpinBoxValue(SpinBoxSix, _dendro.Legend.SpacingBefore)
		Call SetSpinBoxValue(MinValueSpinBox, _dendro.Legend.ShiftV)
		Call SetSpinBoxValue(ScaleSpinBox, _dendro.Legend.ShiftH)

		' These three routines run in this order after all legend controls are filled.
		Call pUpdateMainLines()
		Call pInitialize()
		Call pExtraSymbols()

		' These four text boxes are cleared on every pass instead of being filled from _dendro.
		Call SetTextBoxValue(0, TextBoxD, "")
		Call SetTextBoxValue(0, TextBoxB, "")
		Call SetTextBoxValue(0, TextBoxC, "")
		Call SetTextBoxValue(0, TextBoxA, "")

		' The line list is populated before the line split button shows the style of Line(1).
		Call PopulateLineList(0)

		Call ApplyLineGroups(SplitButtonA, _dendro.Line(1).Line)

		' Grid visibility covers major and minor grids of Axis(0) and Axis(3), plus GridLine1 and
		' GridLine2 at entries 0 and 1. Each is then paired below with its line-style split
		' button.
		Call SetCheckBoxState(CheckBoxNc13, Panel02, _dendro.Axis(0).GridMajor.Active)
		Call SetCheckBoxState(CheckBoxNc15, NcPanel16, _dendro.Axis(0).GridMinor.Active)
		Call SetCheckBoxState(CheckBoxNc14, Panel20, _dendro.GridLine1(1).Active)
		Call SetCheckBoxState(CheckBoxNc12, Panel18, _dendro.GridLine2(1).Active)
		Call SetCheckBoxState(CheckBoxNc10, Panel12, _dendro.Axis(3).GridMajor.Active)
		Call SetCheckBoxState(ShowLabelsCheckBox, ChartPanel, _dendro.Axis(3).GridMinor.Active)
		Call SetCheckBoxState(CheckBoxNc11, Panel16, _dendro.GridLine1(0).Active)
		Call SetCheckBoxState(CheckBoxNc16, Panel22, _dendro.GridLine2(0).Active)

		Call ApplyLineGroups(SplitButton06, _dendro.Axis(0).GridMajor.Line)
		Call ApplyLineGroups(SplitButton05, _dendro.Axis(0).GridMinor.Line)
		Call ApplyLineGroups(SplitButton04, _dendro.GridLine1(1).Line)
		Call ApplyLineGroups(SplitButton03, _dendro.GridLine2(1).Line)
		Call ApplyLineGroups(SplitButton09, _dendro.Axis(3).GridMajor.Line)
		Call ApplyLineGroups(OptionsSplitButton, _dendro.Axis(3).GridMinor.Line)
		Call ApplyLineGroups(SplitButton08, _dendro.GridLine1(0).Line)
		Call ApplyLineGroups(SplitButton07, _dendro.GridLine2(0).Line)

		' Only a PlotWidth of exactly 1 passes True to the collapse toggle, and every other value
		' passes False.
		Call Reporting.ChartHelpers.TogglePanelCollapse(Reporting.GlobalSettings.PlotWidth = 1, CollapseButton, OptionsPanel, PreviewPanel, MainSplitContainer)

		' The button image is chosen separately from the toggle above. A PlotWidth of 0 shows the
		' expand image, and any other value shows the collapse image. So PlotWidth 2 passes False
		' to the toggle yet still shows the collapse image.
		Select Case Reporting.GlobalSettings.PlotWidth
			Case 0
				CollapseButton.Image = Reporting.ImageFactory.GetScaledImage(Reporting.ImageResources.Panel_Expand_Dark, 1.0, True)
			Case Else
				CollapseButton.Image = Reporting.ImageFactory.GetScaledImage(Reporting.ImageResources.Panel_Collapse_Dark, 1.0, True)
		End Select

		' Both layout sections are updated, and then the grid buttons are refreshed last, after
		' every control has its value.
		Call UpdateLayoutSection(0)
		Call UpdateLayoutSection(1)
		Call RefreshGridButtons()
	End Sub

End Class
End Namespace
