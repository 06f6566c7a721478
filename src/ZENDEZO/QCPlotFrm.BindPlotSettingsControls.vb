' Copies the settings held in the form's Plot object into the options controls, one section at a
' time: symbols and data labels, line value labels, plot lines, titles, the legend sections, axes,
' grid, background, extra items and the panel collapse state. Nearly every step passes one or more
' controls and one Plot value to a binder helper, and each combo box list is read from StringTable
' by number. A few steps write into Plot or PlotInput instead, so the method changes state as well
' as reading it. List and radio handlers are attached only while _initialized is False, and each
' group of list handlers is attached just before the fill call that follows it. The axis helpers
' at the end run after every control has been loaded.
Imports RENLEVO1
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form

#Region "'Load Plot Settings Into Controls'"
	''' <summary>
	''' Reads Plot and PlotInput from the first statement on, including nested members such as
	''' Plot.PlotLines(n), Plot.Legend.GroupLabels(n) and PlotInput.SPL.Labels, with no null checks,
	''' so both must be fully built before the call. The _initialized checks below let a second call
	''' rebind every control without attaching the event handlers again.
	''' </summary>
	Private Sub BindPlotSettingsControls()

		' Symbols and data labels
		SetCheckBoxState(GridCheckBox, AxisPanel, CheckBox18, Panel4, CheckBox62, Panel15, Plot.ShowMeanSymbols)
		BindSymbolButton(PrintSplitButton, Plot.InControlSymbol)
		BindSymbolButton(ExportSplitButton, Plot.OutofControlSymbol)
		SetCheckBoxState(CheckBox18, Panel4, Plot.DataLabel.Active)
		SetCheckBoxState(CheckBox17, Plot.ShowLabelOutsideLimits)
		SetCheckBoxState(CheckBox162, Plot.ShowLabelRuns)
		BindButton(Button6)
		' Both label position combos take the same StringTable entry 326057 as their item list, so
		' DataLabelPosition and DataPointLabelPosition index into one shared list of positions.
		BindComboBoxIndex(ComboBox13, StringTable.ReadString(326057), Plot.DataLabelPosition)
		BindButton(Button14)
		SetCheckBoxState(CheckBox62, Panel15, Plot.DataPointLabel.Active)
		BindButton(Button6)
		BindComboBoxIndex(ComboBox3, StringTable.ReadString(326057), Plot.DataPointLabelPosition)
		BindButton(Button53)
		SetCheckBoxState(AxisCheckBox, ThemeSplitButton, Plot.ShowRawDataSymbols)
		BindSymbolButton(ThemeSplitButton, Plot.RawDataSymbol)

		' Line value labels
		Plot.LineValLabs.Format.VarNo = PlotInput.SPL.Labels.YVarNo
		Plot.LineValLabs.Format.VarDataType = PlotInput.SPL.Labels.YVarDataType
		Plot.LineValLabs.Format.VarValueLabel = PlotInput.SPL.Labels.YVarValueLabel
		Plot.LineValLabs.Format.VarFormat = PlotInput.SPL.Labels.YVarFormat
		' CheckBox42 is passed with Panel11, the same checkbox-then-dependent-control shape used
		' by most SetCheckBoxState calls here.
		SetCheckBoxState(CheckBox42, Panel11, Plot.LineValLabs.Active)
		BindComboBoxIndex(ComboBox23, StringTable.ReadString(326205), Plot.LineValLabs.RefType)
		BindButton(Button1)
		BindButton(Button35)
		BindButton(Button2)

		' Plot lines
		SetCheckBoxState(LegendCheckBox, SaveSplitButton, Plot.PlotLines(1).PlotLine.Active)
		' The blocks run through PlotLines indices 1, 2, 4, 5, 9, 3, 6, 7, 8 in that order, and
		' index 0 is never bound. Each index has its own fixed set of controls, so the order of
		' the blocks does not matter but the pairing of index to controls does.
		BindLineGroupsButton(SaveSplitButton, Plot.PlotLines(1).PlotLine.Line)
		' This is the three-control form of SetCheckBoxState: the shade checkbox comes first,
		' followed by both the fill split button and the transparency spin box, with the Active
		' value last.
		SetCheckBoxState(LabelCheckBox, ZoomSplitButton, MinSpinBox, Plot.PlotLines(1).PlotLineShade.Active)
		BindFillSplitButton(ZoomSplitButton, Plot.PlotLines(1).PlotLineShade.Group(0).Fill)
		BindSpinBox(MinSpinBox, Plot.PlotLines(1).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox8, SplitButton142, Plot.PlotLines(2).PlotLine.Active)
		BindLineGroupsButton(SplitButton142, Plot.PlotLines(2).PlotLine.Line)
		SetCheckBoxState(CheckBox72, SplitButton7, SpinBox12, Plot.PlotLines(2).PlotLineShade.Active)
		BindFillSplitButton(SplitButton7, Plot.PlotLines(2).PlotLineShade.Group(0).Fill)
		BindSpinBox(SpinBox12, Plot.PlotLines(2).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox14, SplitButton13, Plot.PlotLines(4).PlotLine.Active)
		BindLineGroupsButton(SplitButton13, Plot.PlotLines(4).PlotLine.Line)
		SetCheckBoxState(CheckBox13, SplitButton6, PrecisionSpinBox, Plot.PlotLines(4).PlotLineShade.Active)
		BindFillSplitButton(SplitButton6, Plot.PlotLines(4).PlotLineShade.Group(0).Fill)
		BindSpinBox(PrecisionSpinBox, Plot.PlotLines(4).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox122, SplitButton12, Plot.PlotLines(5).PlotLine.Active)
		BindLineGroupsButton(SplitButton12, Plot.PlotLines(5).PlotLine.Line)
		SetCheckBoxState(CheckBox11, SplitButton5, OffsetSpinBox, Plot.PlotLines(5).PlotLineShade.Active)
		BindFillSplitButton(SplitButton5, Plot.PlotLines(5).PlotLineShade.Group(0).Fill)
		BindSpinBox(OffsetSpinBox, Plot.PlotLines(5).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox2, SplitButton14, Plot.PlotLines(9).PlotLine.Active)
		BindLineGroupsButton(SplitButton14, Plot.PlotLines(9).PlotLine.Line)
		SetCheckBoxState(CheckBox3, SplitButton23, SpinBox13, Plot.PlotLines(9).PlotLineShade.Active)
		BindFillSplitButton(SplitButton23, Plot.PlotLines(9).PlotLineShade.Group(0).Fill)
		BindSpinBox(SpinBox13, Plot.PlotLines(9).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox10, SplitButton11, Plot.PlotLines(3).PlotLine.Active)
		BindLineGroupsButton(SplitButton11, Plot.PlotLines(3).PlotLine.Line)
		SetCheckBoxState(CheckBox9, SplitButton4, HeightSpinBox, Plot.PlotLines(3).PlotLineShade.Active)
		BindFillSplitButton(SplitButton4, Plot.PlotLines(3).PlotLineShade.Group(0).Fill)
		BindSpinBox(HeightSpinBox, Plot.PlotLines(3).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox6, SplitButton10, Plot.PlotLines(6).PlotLine.Active)
		BindLineGroupsButton(SplitButton10, Plot.PlotLines(6).PlotLine.Line)
		SetCheckBoxState(CheckBox5, SplitButton32, WidthSpinBox, Plot.PlotLines(6).PlotLineShade.Active)
		BindFillSplitButton(SplitButton32, Plot.PlotLines(6).PlotLineShade.Group(0).Fill)
		BindSpinBox(WidthSpinBox, Plot.PlotLines(6).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox4, SplitButton9, Plot.PlotLines(7).PlotLine.Active)
		BindLineGroupsButton(SplitButton9, Plot.PlotLines(7).PlotLine.Line)
		SetCheckBoxState(CheckBox33, SplitButton2, StepSpinBox, Plot.PlotLines(7).PlotLineShade.Active)
		BindFillSplitButton(SplitButton2, Plot.PlotLines(7).PlotLineShade.Group(0).Fill)
		BindSpinBox(StepSpinBox, Plot.PlotLines(7).PlotLineShade.Group(0).Transparency)

		SetCheckBoxState(CheckBox29, SplitButton8, Plot.PlotLines(8).PlotLine.Active)
		BindLineGroupsButton(SplitButton8, Plot.PlotLines(8).PlotLine.Line)
		SetCheckBoxState(CheckBox1, SplitButton1, MaxSpinBox, Plot.PlotLines(8).PlotLineShade.Active)
		BindFillSplitButton(SplitButton1, Plot.PlotLines(8).PlotLineShade.Group(0).Fill)
		BindSpinBox(MaxSpinBox, Plot.PlotLines(8).PlotLineShade.Group(0).Transparency)

		' Titles
		Dim titleList As String = StringTable.ReadString(326226)
		' Titles are bound in index order 2, 3, 0, 1. Each item gets a checkbox and panel for
		' Active, a text combo and two buttons.
		SetCheckBoxState(CheckBox08, NcPanel40, Plot.Labs.Title1(2).Active)
		BindComboBoxText(ComboBox17, _footnoteText, Plot.Labs.Title1(2).Text)
		BindButton(Button06)
		BindButton(Title1Item2Button)
		SetCheckBoxState(CheckBox123, NcPanel39, Plot.Labs.Title2(2).Active)
		BindComboBoxText(ComboBox14, _fileName, Plot.Labs.Title2(2).Text)
		BindButton(Button10)
		BindButton(Title2Item2Button)
		SetCheckBoxState(CheckBox16, NcPanel38, Plot.Labs.Title1(3).Active)
		BindComboBoxText(ComboBox132, titleList, Plot.Labs.Title1(3).Text)
		BindButton(Button18)
		BindButton(Title1Item3Button)
		SetCheckBoxState(CheckBox152, NcPanel37, Plot.Labs.Title2(3).Active)
		BindComboBoxText(ComboBox112, titleList, Plot.Labs.Title2(3).Text)
		BindButton(Button09)
		BindButton(Title2Item3Button)
		SetCheckBoxState(NcCheckBox20, NcPanel36, Plot.Labs.Title1(0).Active)
		BindComboBoxText(NcComboBox18, _footnoteText, Plot.Labs.Title1(0).Text)
		BindButton(NcButton19)
		BindButton(NcButton17)
		SetCheckBoxState(NcCheckBox21, NcPanel35, Plot.Labs.Title2(0).Active)
		BindComboBoxText(NcComboBox15, _fileName, Plot.Labs.Title2(0).Text)
		BindButton(NcButton16)
		BindButton(NcButton14)
		SetCheckBoxState(NcCheckBox12, NcPanel42, Plot.Labs.Title1(1).Active)
		BindComboBoxText(NcComboBox10, titleList, Plot.Labs.Title1(1).Text)
		BindButton(NcButton11)
		BindButton(NcButton09)
		SetCheckBoxState(NcCheckBox13, NcPanel41, Plot.Labs.Title2(1).Active)
		BindComboBoxText(NcComboBox07, titleList, Plot.Labs.Title2(1).Text)
		BindButton(NcButton08)
		BindButton(NcButton06)

		' Legend
		SetCheckBoxState(CheckBox07, Plot.Legend.Active)
		' InitializeLegendRadios runs right after the legend Active checkbox and before the margin
		' spin boxes. Margin(0..3) and MarginInside(0..3) are bound one element per spin box.
		InitializeLegendRadios()
		BindSpinBox(LineWidthSpinBox, Plot.Legend.Margin(0))
		BindSpinBox(SpinBoxNC13, Plot.Legend.Margin(1))
		BindSpinBox(SpinBoxNC15, Plot.Legend.Margin(2))
		BindSpinBox(SpinBoxNC1, Plot.Legend.Margin(3))
		BindSpinBox(LegendShiftVSpinBox, Plot.Legend.ShiftV)
		BindSpinBox(ZoomSpinBox, Plot.Legend.ShiftH)
		SetCheckBoxState(CheckBoxNC6, PanelNC4, Plot.Legend.Label.Active)
		SetCheckBoxState(CheckBoxNC52, PanelNC52, Plot.Legend.Label2.Active)
		' The same list (entry 326345) feeds both legend label combos, so Label and Label2 offer
		' identical choices.
		Dim legendLabelList As String = StringTable.ReadString(326345)
		BindComboBoxText(ComboBox04, legendLabelList, Plot.Legend.Label.Text)
		BindComboBoxText(ComboBoxNC7, legendLabelList, Plot.Legend.Label2.Text)
		BindButton(Button05)
		BindButton(ButtonNC2)
		BindButton(LegendLabelButton3)
		BindButton(ButtonNC1)
		SetCheckBoxState(CheckBoxSlot31, SplitButtonSlot32, Plot.Legend.ShowFrame)
		BindLineGroupsButton(SplitButtonSlot32, Plot.Legend.Frame)
		SetCheckBoxState(CheckBoxSlot36, PanelSlot37, Plot.Legend.ShowFill)
		BindFillSplitButton(SplitButtonSlot35, Plot.Legend.Fill)
		BindSpinBox(SpinBoxSlot33, Plot.Legend.Transparency)
		' Both lists are read before they are used. They are passed in the reverse order of
		' reading: columnCountList goes to NumColumns and entryDirectionList goes to
		' EntryDirection.
		Dim entryDirectionList As String = StringTable.ReadString(61168)
		Dim columnCountList As String = StringTable.ReadString(61201)
		BindComboBoxIndex(ComboBoxNC5, columnCountList, Plot.Legend.NumColumns)
		BindComboBoxIndex(ComboBoxNC6, entryDirectionList, Plot.Legend.EntryDirection)
		BindSpinBox(SpinBoxNC6, Plot.Legend.MarginInside(0))
		BindSpinBox(SpinBoxNC52, Plot.Legend.MarginInside(1))
		BindSpinBox(SpinBoxNC4, Plot.Legend.MarginInside(2))
		BindSpinBox(SpinBoxNC32, Plot.Legend.MarginInside(3))
		BindSpinBox(SpinBoxNC2, Plot.Legend.MarginInsideBetweenColumns)
		BindSpinBox(SpinBoxNC9, Plot.Legend.MarginInsideBetweenSymText)
		BindSpinBox(SpinBoxNC14, Plot.Legend.MarginBetweenRowSections)
		BindSpinBox(SpinBoxNC92, Plot.Legend.SpacingAfter)
		BindSpinBox(SpinBoxNC112, Plot.Legend.SpacingBefore)
		Dim vertSpacingList As String = StringTable.ReadString(60730)
		BindComboBoxIndex(ComboBoxNC1, vertSpacingList, Plot.Legend.VertSpacingType)
		BindButton(Button42)
		BindButton(Button33)
		' FillEntryOrderList, like the other Fill*List calls below, takes 0 as its only argument.
		FillEntryOrderList(0)
		BindButton(Button64)
		BindButton(ButtonAlt1)

		' Legend group labels
		Dim groupColorSourceList As String = StringTable.ReadString(326380)
		BindComboBoxIndex(ComboBoxAlt1, groupColorSourceList, Plot.Legend.GLabColorSource)
		Dim symDisplayList As String = StringTable.ReadString(326427)
		' The tag is set before BindComboBoxIndex, so the value 917 is already on ComboBoxNC2 when
		' that call runs.
		ComboBoxNC2.Tag = 917
		BindComboBoxIndex(ComboBoxNC2, symDisplayList, Plot.Legend.GLabSymDisplayType)
		' GLabSymDisplayType 0 enables Panel122 and 1 or 2 disables it. Any other value matches no
		' case, so Panel122 keeps whatever Enabled state it already had.
		Select Case Plot.Legend.GLabSymDisplayType
			Case 0
				Panel122.Enabled = True
			Case 1, 2
				Panel122.Enabled = False
		End Select
		Dim groupSymSizeList As String = StringTable.ReadString(139036)
		' Reuses StringTable entry 139036, the same list read as symbolSizeList for the symbol
		' labels section further down.
		BindComboBoxIndex(ChartTypeComboBox, groupSymSizeList, Plot.Legend.GLabUseActualSymSize)
		' AddHandler adds another delegate each time it runs, so without this guard a second call
		' of this method would make LegendGroupCheckChanged and OnItemCheckChanged run twice per
		' event. The handlers are attached before FillGroupsList, so any selection or check event
		' raised while the list is filled already reaches them.
		If Not _initialized Then
			AddHandler CheckedListTwo.SelectedIndexChanged, AddressOf LegendGroupCheckChanged
			AddHandler CheckedListTwo.ItemCheck, AddressOf OnItemCheckChanged
		End If
		FillGroupsList(0)
		' The per-item group label controls are bound from GroupLabels(1). Only the symbol size
		' spin box SpinBox32 takes GroupLabels(0).
		SetCheckBoxState(CheckBoxAlt1, TextBox10, Plot.Legend.GroupLabels(1).CustomLabel)
		SetCheckBoxState(CheckBoxAlt2, Button15, Plot.Legend.GroupLabels(1).CustomFont)
		SetCheckBoxState(CheckBoxAlt3, Button7, Plot.Legend.GroupLabels(1).CustomLayout)
		SetCheckBoxState(CheckBox15, Panel14, Plot.Legend.GroupLabels(1).CustomSize)
		BindSpinBox(SpinBox32, Plot.Legend.GroupLabels(0).SymbolSize)
		BindSpinBox(SpinBox23, Plot.Legend.GroupLabels(1).SymbolSize)
		SetCheckBoxState(CheckBoxNC4, Plot.Legend.GroupLabels(1).NewColumn)
		SetCheckBoxState(CheckBoxNC8, SpinBoxNC10, Plot.Legend.GroupLabels(1).ShowVertSpace)
		SetCheckBoxState(CheckBox12, Panel1, Plot.Legend.GroupLabels(1).CustomTitle)
		' SetTextBoxValue takes 1 as its first argument for the legend label and title boxes, and
		' 0 for the extra line, symbol and comment boxes further down.
		SetTextBoxValue(1, TextBox10, Plot.Legend.GroupLabels(1).TxT.Text)
		BindButton(Button15)
		BindButton(Button7)
		BindSpinBox(SpinBoxNC10, Plot.Legend.GroupLabels(1).VerticalSpace)
		SetTextBoxValue(1, TextBox12, Plot.Legend.GroupLabels(1).Title.Text)
		BindButton(Button22)
		BindButton(Button13)
		BindButton(ButtonAlt3)
		BindButton(ButtonAlt2)

		' Legend line labels
		Dim labelColorSourceList As String = StringTable.ReadString(60469)
		BindComboBoxIndex(ComboBoxAlt3, labelColorSourceList, Plot.Legend.TLabColorSource)
		Dim widthSourceList As String = StringTable.ReadString(138879)
		BindComboBoxIndex(ComboBoxAlt2, widthSourceList, Plot.Legend.TLabWidthSource)
		' TLabWidthSource 0 disables PanelAlt7 and any other value enables it. For example, a
		' width source of 2 leaves the panel enabled.
		If Plot.Legend.TLabWidthSource = 0 Then
			PanelAlt7.Enabled = False
		Else
			PanelAlt7.Enabled = True
		End If
		BindSpinBox(SpinBoxAlt4, Plot.Legend.TextLabels(0).Width)
		BindSpinBox(SpinBoxAlt3, Plot.Legend.TextLabels(0).Length)
		' ComboBoxAlt4 gets an empty item list, so it offers no preset entries beyond the text
		' taken from TextLabels(1).
		BindComboBoxText(ComboBoxAlt4, "", Plot.Legend.TextLabels(1).TxT.Text)
		If Not _initialized Then
			' The handlers are attached before RefreshLineList and before SelectedIndex is set.
			' When setting index 0 changes the selection, SelectedIndexChanged fires and runs
			' LoadLegendItemSettings. If the index was already 0, no event fires.
			AddHandler CheckedListBox1.SelectedIndexChanged, AddressOf LoadLegendItemSettings
			AddHandler CheckedListBox1.ItemCheck, AddressOf OnItemCheckChanged
		End If
		RefreshLineList()
		' The count check is needed because setting SelectedIndex to 0 on an empty ListBox throws
		' ArgumentOutOfRangeException.
		If CheckedListBox1.Items.Count > 0 Then
			CheckedListBox1.SelectedIndex = 0
		End If
		' These bindings run after the list selection above and read TextLabels(1) directly.
		' Whatever LoadLegendItemSettings put into these controls is therefore overwritten by the
		' values in slot 1.
		SetCheckBoxState(CheckBoxAlt5, ButtonAlt5, Plot.Legend.TextLabels(1).CustomFont)
		SetCheckBoxState(CheckBoxAlt4, ButtonAlt4, Plot.Legend.TextLabels(1).CustomLayout)
		SetCheckBoxState(CheckBoxAlt7, SpinBoxAlt1, Plot.Legend.TextLabels(1).CustomWidth)
		SetCheckBoxState(CheckBoxAlt6, SpinBoxAlt2, Plot.Legend.TextLabels(1).CustomLength)
		SetCheckBoxState(CheckBoxNC7, Plot.Legend.TextLabels(1).NewColumn)
		SetCheckBoxState(CheckBoxNC9, SpinBoxNC11, Plot.Legend.TextLabels(1).ShowVertSpace)
		SetCheckBoxState(CheckBox26, Panel25, Plot.Legend.TextLabels(1).CustomTitle)
		BindButton(ButtonAlt5)
		BindButton(ButtonAlt4)
		BindSpinBox(SpinBoxAlt1, Plot.Legend.TextLabels(1).Width)
		BindSpinBox(SpinBoxAlt2, Plot.Legend.TextLabels(1).Length)
		BindSpinBox(SpinBoxNC11, Plot.Legend.TextLabels(1).VerticalSpace)
		SetTextBoxValue(1, TextBox2, Plot.Legend.TextLabels(1).Title.Text)
		BindButton(Button46)
		BindButton(Button34)
		BindButton(ButtonAlt7)
		BindButton(ButtonAlt6)

		' Legend variable labels
		BindComboBoxIndex(ComboBoxAlt5, labelColorSourceList, Plot.Legend.VLabColorSource)
		BindComboBoxIndex(ComboBoxNC12, widthSourceList, Plot.Legend.VLabWidthSource)
		' Follows the same rule as TLabWidthSource: 0 disables PanelNC7 and any other value
		' enables it.
		If Plot.Legend.VLabWidthSource = 0 Then
			PanelNC7.Enabled = False
		Else
			PanelNC7.Enabled = True
		End If
		BindSpinBox(SpinBoxNC5, Plot.Legend.ValueLabels2(0).Width)
		BindSpinBox(SpinBoxNC72, Plot.Legend.ValueLabels2(0).Length)
		If Not _initialized Then
			AddHandler CheckedListOne.SelectedIndexChanged, AddressOf VLabelCheckChanged
			AddHandler CheckedListOne.ItemCheck, AddressOf OnItemCheckChanged
		End If
		FillLegendList(0)
		' PanelNC3 is disabled unconditionally after FillLegendList, whatever the fill or its
		' handlers did to it.
		PanelNC3.Enabled = False
		SetTextBoxValue(1, TextBoxNC1, Plot.Legend.ValueLabels2(1).TxT.Text)
		SetCheckBoxState(CheckBoxNC72, ButtonNC6, Plot.Legend.ValueLabels2(1).CustomFont)
		SetCheckBoxState(CheckBoxNC5, ButtonNC4, Plot.Legend.ValueLabels2(1).CustomLayout)
		SetCheckBoxState(CheckBoxNC3, SpinBoxNC3, Plot.Legend.ValueLabels2(1).CustomWidth)
		SetCheckBoxState(CheckBoxNC12, SpinBoxNC16, Plot.Legend.ValueLabels2(1).CustomLength)
		SetCheckBoxState(CheckBoxNC1, Plot.Legend.ValueLabels2(1).NewColumn)
		SetCheckBoxState(CheckBoxNC10, SpinBoxNC12, Plot.Legend.ValueLabels2(1).ShowVertSpace)
		SetCheckBoxState(CheckBox32, Panel32, Plot.Legend.ValueLabels2(1).CustomTitle)
		BindButton(ButtonNC6)
		BindButton(ButtonNC4)
		BindSpinBox(SpinBoxNC3, Plot.Legend.ValueLabels2(1).Width)
		BindSpinBox(SpinBoxNC16, Plot.Legend.ValueLabels2(1).Length)
		BindSpinBox(SpinBoxNC12, Plot.Legend.ValueLabels2(1).VerticalSpace)
		SetTextBoxValue(1, TextBox32, Plot.Legend.ValueLabels2(1).Title.Text)
		BindButton(Button62)
		BindButton(Button5)
		BindButton(ButtonNC22)
		BindButton(ButtonAlt8)

		' Legend symbol labels
		Dim symbolColorSourceList As String = StringTable.ReadString(138991)
		' squaresList (60919) and symbolSizeList (139036) are read together, but
		' SLabUseActualSymSize is bound before SLabDisplayAsSquares.
		BindComboBoxIndex(ComboBoxAlt6, symbolColorSourceList, Plot.Legend.SLabColorSource)
		Dim squaresList As String = StringTable.ReadString(60919)
		Dim symbolSizeList As String = StringTable.ReadString(139036)
		BindComboBoxIndex(ComboBoxNC4, symbolSizeList, Plot.Legend.SLabUseActualSymSize)
		BindSpinBox(SpinBoxNC8, Plot.Legend.SymbolLabels(0).SymbolSize)
		BindComboBoxIndex(ComboBoxNC3, squaresList, Plot.Legend.SLabDisplayAsSquares)
		If Not _initialized Then
			AddHandler CheckedListBox2.SelectedIndexChanged, AddressOf SLabelCheckChanged
			AddHandler CheckedListBox2.ItemCheck, AddressOf OnItemCheckChanged
		End If
		FillRefsList(0)
		' ApplyLegendSelection runs right after FillRefsList and before PanelNC11 is disabled. As
		' with PanelNC3, the disable comes last, so it overrides anything the earlier calls did to
		' that panel.
		ApplyLegendSelection()
		PanelNC11.Enabled = False
		SetTextBoxValue(1, TextBoxNC3, Plot.Legend.SymbolLabels(1).TxT.Text)
		SetCheckBoxState(CheckBoxNC112, ButtonNC10, Plot.Legend.SymbolLabels(1).CustomFont)
		SetCheckBoxState(CheckBoxNC92, ButtonNC8, Plot.Legend.SymbolLabels(1).CustomLayout)
		SetCheckBoxState(CheckBoxNC32, PanelNC32, Plot.Legend.SymbolLabels(1).CustomSize)
		SetCheckBoxState(CheckBoxNC2, Plot.Legend.SymbolLabels(1).NewColumn)
		SetCheckBoxState(CheckBoxNC11, SpinBoxNC132, Plot.Legend.SymbolLabels(1).ShowVertSpace)
		SetCheckBoxState(CheckBox43, Panel45, Plot.Legend.SymbolLabels(1).CustomTitle)
		BindButton(ButtonNC10)
		BindButton(ButtonNC8)
		BindSpinBox(SpinBoxNC7, Plot.Legend.SymbolLabels(1).SymbolSize)
		BindSpinBox(SpinBoxNC132, Plot.Legend.SymbolLabels(1).VerticalSpace)
		SetTextBoxValue(1, TextBox4, Plot.Legend.SymbolLabels(1).Title.Text)
		BindButton(Button82)
		BindButton(Button73)

		' Axis scales
		Dim axis0MinList As String = StringTable.ReadString(224592)
		Dim axis0MaxList As String = StringTable.ReadString(224689)
		Dim axis3MinList As String = StringTable.ReadString(224786)
		Dim axis3MaxList As String = StringTable.ReadString(224869)
		BindComboBoxText(ComboBox10, axis0MinList, Plot.Axis(0).Ref.MinHold)
		BindComboBoxText(ComboBox9, axis0MaxList, Plot.Axis(0).Ref.MaxHold)
		BindComboBoxText(ComboBox8, axis3MinList, Plot.Axis(3).Ref.MinHold)
		BindComboBoxText(ComboBox7, axis3MaxList, Plot.Axis(3).Ref.MaxHold)
		BindButton(Button112)
		BindButton(Button122)
		Dim scaleList As String = StringTable.ReadString(59565)
		Dim logBaseList As String = StringTable.ReadString(59586)
		Dim logFormatList As String = StringTable.ReadString(59659)
		' Axis Scale is stored one higher than the combo index, so Scale 1 selects index 0 and
		' Scale 2 selects index 1. Only Axis(0) and Axis(2) have scale, log base and log format
		' combos.
		BindComboBoxIndex(ComboBox4, scaleList, Plot.Axis(0).Scale - 1)
		BindComboBoxIndex(ComboBox15, scaleList, Plot.Axis(2).Scale - 1)
		BindComboBoxIndex(ComboBox5, logBaseList, Plot.Axis(0).LogBaseId)
		BindComboBoxIndex(ComboBox22, logBaseList, Plot.Axis(2).LogBaseId)
		BindComboBoxIndex(ComboBox6, logFormatList, Plot.Axis(0).LogFormat)
		BindComboBoxIndex(ComboBox34, logFormatList, Plot.Axis(2).LogFormat)

		' Axis labels
		SetCheckBoxState(CheckBox36, Panel29, Plot.Axis(0).Label.Active)
		SetCheckBoxState(CheckBox35, Axis1LabelPanel, Plot.Axis(1).Label.Active)
		SetCheckBoxState(Axis2LabelCheckBox, Axis2LabelPanel, Plot.Axis(2).Label.Active)
		SetCheckBoxState(CheckBox34, Axis3LabelPanel, Plot.Axis(3).Label.Active)
		' Axis(0) and Axis(1) label combos take _commentText as their list, while Axis(2) and
		' Axis(3) take _axisUnit.
		BindComboBoxText(ComboBox31, _commentText, Plot.Axis(0).Label.Text)
		BindComboBoxText(Axis1LabelComboBox, _commentText, Plot.Axis(1).Label.Text)
		BindComboBoxText(ComboBox33, _axisUnit, Plot.Axis(2).Label.Text)
		BindComboBoxText(Axis3LabelComboBox, _axisUnit, Plot.Axis(3).Label.Text)
		BindButton(Button30)
		BindButton(AxisLabelButton2)
		BindButton(Button32)
		BindButton(AxisLabelButton4)
		BindButton(AxisLabelButton5)
		BindButton(AxisLabelButton6)
		BindButton(AxisLabelButton7)
		BindButton(AxisLabelButton8)

		' Axis lines
		SetCheckBoxState(CheckBox39, Panel37, Plot.Axis(0).Line.Active)
		SetCheckBoxState(CheckBox38, Axis1LinePanel, Plot.Axis(1).Line.Active)
		SetCheckBoxState(Axis2LineCheckBox, NcPanel44, Plot.Axis(2).Line.Active)
		SetCheckBoxState(Axis3LineCheckBox, NcPanel43, Plot.Axis(3).Line.Active)
		BindLineGroupsButton(Axis0LineSplitButton, Plot.Axis(0).Line)
		BindLineGroupsButton(Axis1LineSplitButton, Plot.Axis(1).Line)
		BindLineGroupsButton(Axis2LineSplitButton, Plot.Axis(2).Line)
		BindLineGroupsButton(Axis3LineSplitButton, Plot.Axis(3).Line)
		' crossesList1 serves Axis(0) and Axis(1), and crossesList2 serves Axis(2) and Axis(3).
		' The values bound are the CrossesAxis texts.
		Dim crossesList1 As String = StringTable.ReadString(224948)
		Dim crossesList2 As String = StringTable.ReadString(225005)
		BindComboBoxText(Axis0CrossesComboBox, crossesList1, Plot.Axis(0).CrossesAxis)
		BindComboBoxText(Axis1CrossesComboBox, crossesList1, Plot.Axis(1).CrossesAxis)
		BindComboBoxText(Axis3CrossesComboBox, crossesList2, Plot.Axis(3).CrossesAxis)
		BindComboBoxText(Axis2CrossesComboBox, crossesList2, Plot.Axis(2).CrossesAxis)

		' Reference lines
		axis3MinList = StringTable.ReadString(225106)
		axis0MinList = StringTable.ReadString(225193)
		BindComboBoxText(ComboBox12, axis3MinList, Plot.Axis(3).Ref.MinLineStr)
		BindComboBoxText(Axis0RefMinComboBox, axis0MinList, Plot.Axis(0).Ref.MinLineStr)
		axis3MaxList = StringTable.ReadString(225300)
		axis0MaxList = StringTable.ReadString(225389)
		BindComboBoxText(ComboBox11, axis3MaxList, Plot.Axis(3).Ref.MaxLineStr)
		BindComboBoxText(Axis0RefMaxComboBox, axis0MaxList, Plot.Axis(0).Ref.MaxLineStr)

		' Major tick marks
		SetCheckBoxState(CheckBox51, Button422, Plot.Axis(0).TickMajor.Active)
		SetCheckBoxState(CheckBox50, NcButton03, Plot.Axis(1).TickMajor.Active)
		SetCheckBoxState(Axis2TickMajorCheckBox, Button41, Plot.Axis(2).TickMajor.Active)
		SetCheckBoxState(Axis3TickMajorCheckBox, NcButton05, Plot.Axis(3).TickMajor.Active)
		BindButton(Button422)
		BindButton(NcButton03)
		BindButton(Button41)
		BindButton(NcButton05)
		BindButton(Button92)
		BindButton(Button103)

		' Reference Active flags are bound for all four axes, each with its own panel. The form's
		' Reset, Apply, Cancel and OK buttons are bound at the end of this block.
		SetCheckBoxState(Axis0RefCheckBox, Axis0RefPanel, Plot.Axis(0).Ref.Active)
		SetCheckBoxState(CheckBox54, Axis1RefPanel, Plot.Axis(1).Ref.Active)
		SetCheckBoxState(Axis2RefCheckBox, Axis2RefPanel, Plot.Axis(2).Ref.Active)
		SetCheckBoxState(Axis3RefCheckBox, Axis3RefPanel, Plot.Axis(3).Ref.Active)
		BindButton(Button44)
		BindButton(RefButton2)
		BindButton(NcButton01)
		BindButton(Button45)
		BindButton(RefButton5)
		BindButton(RefButton6)
		BindButton(RefButton7)
		BindButton(RefButton8)
		BindButton(ResetButton)
		BindButton(ApplyButton)
		BindButton(CancelButton)
		BindButton(OkButton)

		' Minor tick marks
		SetCheckBoxState(CheckBox53, Button43, Plot.Axis(0).TickMinor.Active)
		SetCheckBoxState(CheckBox522, NcButton02, Plot.Axis(1).TickMinor.Active)
		SetCheckBoxState(Axis2TickMinorCheckBox, Button40, Plot.Axis(2).TickMinor.Active)
		SetCheckBoxState(Axis3TickMinorCheckBox, NcButton04, Plot.Axis(3).TickMinor.Active)
		BindButton(Button43)
		BindButton(NcButton02)
		BindButton(Button40)
		BindButton(NcButton04)
		BindButton(Button12)
		BindButton(Button25)

		' Grid
		SetCheckBoxState(CheckBox25, Axis0GridMajorSplitButton, Plot.Axis(0).GridMajor.Active)
		SetCheckBoxState(CheckBox27, Axis0GridMinorSplitButton, Plot.Axis(0).GridMinor.Active)
		SetCheckBoxState(CheckBox262, NcPanel48, Plot.GridLine1(1).Active)
		SetCheckBoxState(CheckBox24, NcPanel47, Plot.GridLine2(1).Active)
		SetCheckBoxState(CheckBox21, Axis3GridMajorSplitButton, Plot.Axis(3).GridMajor.Active)
		SetCheckBoxState(CheckBox22, Axis3GridMinorSplitButton, Plot.Axis(3).GridMinor.Active)
		SetCheckBoxState(CheckBox23, NcPanel46, Plot.GridLine1(0).Active)
		SetCheckBoxState(CheckBox28, NcPanel49, Plot.GridLine2(0).Active)
		SetCheckBoxState(CheckBox7, Panel16, Plot.GridLineStage(0).Active)
		BindLineGroupsButton(Axis0GridMajorSplitButton, Plot.Axis(0).GridMajor.Line)
		BindLineGroupsButton(Axis0GridMinorSplitButton, Plot.Axis(0).GridMinor.Line)
		BindLineGroupsButton(GridLine1Item1SplitButton, Plot.GridLine1(1).Line)
		BindLineGroupsButton(GridLine2Item1SplitButton, Plot.GridLine2(1).Line)
		BindLineGroupsButton(Axis3GridMajorSplitButton, Plot.Axis(3).GridMajor.Line)
		BindLineGroupsButton(Axis3GridMinorSplitButton, Plot.Axis(3).GridMinor.Line)
		BindLineGroupsButton(GridLine1Item0SplitButton, Plot.GridLine1(0).Line)
		BindLineGroupsButton(GridLine2Item0SplitButton, Plot.GridLine2(0).Line)
		BindLineGroupsButton(SplitButton3, Plot.GridLineStage(0).Line)
		Dim gridLineList1 As String = StringTable.ReadString(225496)
		Dim gridLineList0 As String = StringTable.ReadString(139144)
		BindComboBoxText(GridLine1Item0ComboBox, gridLineList0, Plot.GridLine1(0).Txt)
		BindComboBoxText(GridLine2Item0ComboBox, gridLineList0, Plot.GridLine2(0).Txt)
		' In Visual Basic, comparing a String to Nothing with = is also True for "". This test
		' therefore turns a Nothing StageString into "" and leaves "" as it is, so the line below
		' never copies Nothing into GridLineStage(0).Txt.
		If PlotInput.StageString = Nothing Then
			PlotInput.StageString = ""
		End If
		' This writes into Plot rather than into a control. It must come before BuildExtraLines,
		' which receives GridLineStage(0) along with the grid lines bound above.
		Plot.GridLineStage(0).Txt = PlotInput.StageString
		BindComboBoxText(GridLine1Item1ComboBox, gridLineList1, Plot.GridLine1(1).Txt)
		BindComboBoxText(GridLine2Item1ComboBox, gridLineList1, Plot.GridLine2(1).Txt)

		' Background and plot dimensions
		SetCheckBoxState(BackgroundFillCheckBox, BackgroundFillPanel, Plot.PD.ShowBackgroundFill)
		BindFillSplitButton(SplitButton20, Plot.PD.BackgroundFill)
		BindSpinBox(SpinBoxSlot25, Plot.PD.BackgroundTransparency)
		SetCheckBoxState(BackgroundFrameCheckBox, BackgroundFrameSplitButton, Plot.PD.ShowBackgroundFrame)
		BindLineGroupsButton(BackgroundFrameSplitButton, Plot.PD.BackgroundFrame)
		SetCheckBoxState(InteriorFillCheckBox, InteriorFillPanel, Plot.PD.ShowInteriorFill)
		BindFillSplitButton(SplitButton19, Plot.PD.InteriorFill)
		BindSpinBox(SpinBoxSlot24, Plot.PD.InteriorTransparency)
		BindSpinBox(DataHeightSpinBox, Plot.PD.DataHeight)
		BindSpinBox(DataWidthSpinBox, Plot.PD.DataWidth)
		' The plot margin spin boxes are bound in the order Margin(2), (3), (0), (1). Each spin
		' box maps to one fixed index, so this order has no effect.
		BindSpinBox(SpinBox5, Plot.PD.Margin(2))
		BindSpinBox(SpinBox4, Plot.PD.Margin(3))
		BindSpinBox(SpinBox33, Plot.PD.Margin(0))
		BindSpinBox(SpinBox22, Plot.PD.Margin(1))
		BindButton(Button9)
		BindButton(Button8)
		BindButton(Button11)
		BindButton(Button102)
		FillOrderList(0)

		' Extra lines, symbols and comments
		If Not _initialized Then
			AddHandler CheckedListThree.SelectedIndexChanged, AddressOf LineItemCheckChanged
			AddHandler CheckedListFour.SelectedIndexChanged, AddressOf ExtraSymbolSelected
			AddHandler CheckedListFive.SelectedIndexChanged, AddressOf CommentSelectionChanged
			AddHandler CheckedListThree.ItemCheck, AddressOf OnItemCheckChanged
			AddHandler CheckedListFour.ItemCheck, AddressOf OnItemCheckChanged
			AddHandler CheckedListFive.ItemCheck, AddressOf OnItemCheckChanged
		End If
		' Receives the extra line count and arrays together with the five grid line objects, after
		' their Txt and Active values have been set above. RebuildLegendLabels follows it
		' directly.
		PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
		RebuildLegendLabels()
		BindButton(Button23)
		BindButton(Button54)
		BindLineGroupsButton(SplitButton15, Plot.Line(1).Line)
		' The four line text boxes are cleared to "" rather than loaded from Plot. The only line
		' value bound here is the style of Plot.Line(1).
		SetTextBoxValue(0, TextBox42, "")
		SetTextBoxValue(0, TextBox22, "")
		SetTextBoxValue(0, TextBox3, "")
		SetTextBoxValue(0, TextBox1, "")
		FillLinesList(0)

		' Location X and Y come from Ref(1) through the With block, while the symbol style comes
		' from ExtraSymbols.Group(1), which is named in full.
		With Plot.ExtraSymbols.Ref(1)
			BindButton(Button52)
			BindButton(Button63)
			BindSymbolButton(SplitButton22, Plot.ExtraSymbols.Group(1))
			SetTextBoxValue(0, TextBox9, .LocationX)
			SetTextBoxValue(0, TextBox8, .LocationY)
		End With
		FillSymbolsList(0)

		With Plot.Labs.Comments(1)
			BindButton(Button3)
			BindButton(Button72)
			BindButton(Button4)
			SetTextBoxValue(0, TextBox5, .Text)
			' Location, rotation and shift are arrays indexed by the comment's LayType, so only
			' the entries for the current layout type of Comments(1) are shown. For example,
			' LayType 1 shows LocationV(1), LocationH(1), Rotation(1), ShiftV(1) and ShiftH(1).
			SetTextBoxValue(0, TextBox7, .LocationV(.LayType))
			SetTextBoxValue(0, TextBox6, .LocationH(.LayType))
			BindSpinBox(SpinBox1, .Rotation(.LayType))
			BindSpinBox(SpinBox2, .ShiftV(.LayType))
			BindSpinBox(SpinBox3, .ShiftH(.LayType))
		End With
		FillCommentsList(0)

		' Extras
		If Not _initialized Then
			' The handler is attached before the Select Case below, so setting
			' RadioButton22.Checked there can already run CustomLegendChanged when the checked
			' state changes.
			AddHandler RadioButton22.CheckedChanged, AddressOf CustomLegendChanged
		End If
		' Custom 0 checks RadioButton22 and disables Panel34, and 1 checks RadioButton12 and
		' enables it. Any other value sets neither radio nor the panel.
		Select Case Plot.Ex.Custom
			Case 0
				RadioButton22.Checked = True
				Panel34.Enabled = False
			Case 1
				RadioButton12.Checked = True
				Panel34.Enabled = True
		End Select
		Dim extrasRangeList As String = StringTable.ReadString(225593)
		' The four range limits are converted with CStr, so the combos show their text form. All
		' four share the list from entry 225593.
		BindComboBoxText(ComboBox42, extrasRangeList, CStr(Plot.Ex.XMin))
		BindComboBoxText(ComboBox32, extrasRangeList, CStr(Plot.Ex.XMax))
		BindComboBoxText(ComboBox1, extrasRangeList, CStr(Plot.Ex.YMin))
		BindComboBoxText(ComboBox2, extrasRangeList, CStr(Plot.Ex.YMax))

		' Panel collapse state
		ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, CollapseButton, CurvedPanel, OptionsPanel, MainSplitContainer)
		Select Case GlobalSettings.PlotWidth
			Case 0
				' ScaleImage is given a factor of 1.0 and True, the same arguments as in the other
				' branch. Only the source image differs between the two.
				CollapseButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
			Case Else
				CollapseButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
		End Select

		' These run last, after every axis control has been bound. ApplyAxisScale takes 0 and 1,
		' and RefreshAxisControls runs after both.
		ApplyAxisScale(0)
		ApplyAxisScale(1)
		RefreshAxisControls()

	End Sub
#End Region

End Class
End Namespace
