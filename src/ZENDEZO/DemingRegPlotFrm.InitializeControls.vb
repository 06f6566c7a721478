' Connects the Deming regression plot form's controls to the settings held in Plot and fills the
' form's lists and label texts before it is shown. Event handlers are attached once, guarded by
' _eventsEnabled. Item lists are then read from StringTable and bound, section by section, to
' titles, axes, data labels, comments, reference lines, ticks, symbols, borders, the plot area,
' sunflowers, the legend, regression lines and bands, and grids. Three shared values steer the
' choices: _plotInput.SPL.PlotSubType selects alternate strings and control tags,
' GlobalSettings.CurrentSheetOptions selects two legend item lists, and GlobalSettings.PlotWidth
' sets the panel collapse state. Lists are filled before the first group is selected and before
' the legend summary is rebuilt, and axis scaling runs last.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
    Partial Public NotInheritable Class DemingRegPlotFrm
        Inherits Form

#Region "Initialize, Settings, Form, and Utility Routines for the Form"

        ''' <summary>
        ''' Takes no arguments and runs every setup step in one pass from top to bottom. Where a
        ''' step reads state that an earlier step prepares, such as list population before selection
        ''' or legend binding before FillLegendItems, it must stay below that step.
        ''' </summary>
        Private Sub InitializeControls()
            ' AddHandler does not check for an existing subscription, so this block runs only
            ' while _eventsEnabled is False. If the method is called again with the flag still
            ' False, each handler is attached a second time and then fires twice per event.
            If Not _eventsEnabled Then
                AddHandler CheckedListBox06.SelectedIndexChanged, AddressOf OnExtraSymbolChanged
                AddHandler CheckedListBox07.SelectedIndexChanged, AddressOf OnCommentSelectionChanged
                AddHandler CheckedListBox05.SelectedIndexChanged, AddressOf OnLineSelectionChanged
                AddHandler CheckedListBox03.SelectedIndexChanged, AddressOf OnVerticalLabelChanged
                ' SelectedIndexChanged on each of the seven checked lists goes to its own handler.
                ' CheckedListBox01 drives LoadSelectedGroup, which the first-item selection near
                ' the end of this method triggers.
                AddHandler CheckedListBox01.SelectedIndexChanged, AddressOf LoadSelectedGroup
                AddHandler CheckedListBox04.SelectedIndexChanged, AddressOf OnLegendGroupChanged
                AddHandler CheckedListBox02.SelectedIndexChanged, AddressOf OnSymbolLabelChanged
                ' All seven checked lists share one ItemCheck handler. In WinForms, ItemCheck is
                ' raised before the item's check state changes, so that handler sees the new value
                ' in the event arguments rather than in the list.
                AddHandler CheckedListBox03.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox01.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox04.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox02.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox05.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox06.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox07.ItemCheck, AddressOf OnLegendItemCheck
                ' Six buttons share OnStyleButtonClick, so that handler has to tell them apart by
                ' its sender argument.
                AddHandler Button18.Click, AddressOf OnStyleButtonClick
                AddHandler Button26.Click, AddressOf OnStyleButtonClick
                AddHandler Button42.Click, AddressOf OnStyleButtonClick
                AddHandler Button27.Click, AddressOf OnStyleButtonClick
                AddHandler Button22.Click, AddressOf OnStyleButtonClick
                AddHandler Button28.Click, AddressOf OnStyleButtonClick
            End If

            ' Slot 1 of _labelTextsD is the only slot whose text depends on the plot subtype. The
            ' test "subtype is 32 or 33" recurs for the title items, the combo box tags and
            ' CheckBox7's tag. VB's Or evaluates both comparisons, which has no side effects here.
            If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
                _labelTextsD(1) = StringTable.ReadString(156837)
            Else
                _labelTextsD(1) = StringTable.ReadString(156648)
            End If
            ' Slots 2 through 19 are filled unconditionally, so after this block slots 1 to 19 all
            ' hold StringTable text. This method never assigns slot 0.
            _labelTextsD(2) = StringTable.ReadString(14010)
            _labelTextsD(3) = StringTable.ReadString(13590)
            _labelTextsD(4) = StringTable.ReadString(13675)
            _labelTextsD(5) = StringTable.ReadString(159799)
            _labelTextsD(6) = StringTable.ReadString(159830)
            _labelTextsD(7) = StringTable.ReadString(159857)
            _labelTextsD(8) = StringTable.ReadString(159888)
            _labelTextsD(9) = StringTable.ReadString(159919)
            _labelTextsD(10) = StringTable.ReadString(159940)
            _labelTextsD(11) = StringTable.ReadString(58594)
            _labelTextsD(12) = StringTable.ReadString(58613)
            _labelTextsD(13) = StringTable.ReadString(12794)
            _labelTextsD(14) = StringTable.ReadString(11812)
            _labelTextsD(15) = StringTable.ReadString(159965)
            _labelTextsD(16) = StringTable.ReadString(10785)
            _labelTextsD(17) = StringTable.ReadString(108328)
            _labelTextsD(18) = StringTable.ReadString(159986)
            _labelTextsD(19) = StringTable.ReadString(160005)

            ' In VB.NET, a single As clause at the end of a Dim list types every name in the list,
            ' so all 26 variables are Strings. Each one is assigned before its first use below.
            Dim legendLabelItems, titleItems, subtitleItems, labelItems, scaleItems, logBaseItems, logFormatItems, groupColorItems, textItems, labelColorItems, widthSourceItems, symbolColorItems, symbolSizeItems, spacingItems, symbolDisplayItems, showSymbolItems, squaresItems, labelOrderItems, directionItems, columnItems, multiGroupItems, rangeItems, maxItems, minItems, crossesItems, gridLineItems As String

            ' BindCheckBox is called with or without extra controls. The three-argument form
            ' passes a control together with the setting, while the two-argument form, as used for
            ' CheckBoxNC1 and Plot.NoInt, passes only the setting.
            BindCheckBox(CheckBoxNC8, SplitButton13, Plot.Line45.Active)
            BindCheckBox(CheckBoxNC9, PanelNC14, Plot.Line45FillActive)
            ' The 45-degree line's style button is bound right after its active check box, which
            ' also names SplitButton13 as its paired control.
            BindLineGroupsButton(SplitButton13, Plot.Line45.Line)
            BindCheckBox(CheckBoxNC1, Plot.NoInt)
            BindCheckBox(CheckBoxSlot09, Panel064, Plot.Labs.Title1(2).Active)
            ' titleItems is chosen by the same subtype test as _labelTextsD(1). It feeds only
            ' ComboBoxSlot09 and ComboBox5, which bind Title1 slots 2 and 0.
            If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
                titleItems = StringTable.ReadString(160024)
            Else
                titleItems = StringTable.ReadString(160446)
            End If
            subtitleItems = StringTable.ReadString(59046)
            labelItems = StringTable.ReadString(59350)
            ' The eight title combo boxes get their Tag before the BindComboBoxText calls below,
            ' so anything reading Tag during or after binding sees 1274 in the 32/33 case. For
            ' other subtypes, Tag keeps whatever value it already had.
            If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
                ComboBoxSlot09.Tag = 1274
                ComboBoxSlot08.Tag = 1274
                ComboBoxSlot07.Tag = 1274
                ComboBoxSlot06.Tag = 1274
                ComboBox5.Tag = 1274
                ComboBox4.Tag = 1274
                ComboBox3A.Tag = 1274
                ComboBox2A.Tag = 1274
            End If
            ' Title slots 2 and 3 go to the Slot09 through Slot06 combo boxes, and slots 0 and 1
            ' go to ComboBox5 through ComboBox2A. labelItems fills four combo boxes (both titles
            ' of slots 3 and 1), while titleItems and subtitleItems each fill two.
            BindComboBoxText(ComboBoxSlot09, titleItems, Plot.Labs.Title1(2).Text)
            BindCheckBox(CheckBoxSlot10, Panel05A, Plot.Labs.Title2(2).Active)
            BindComboBoxText(ComboBoxSlot08, subtitleItems, Plot.Labs.Title2(2).Text)
            BindCheckBox(CheckBoxSlot12, Panel042, Plot.Labs.Title1(3).Active)
            BindComboBoxText(ComboBoxSlot07, labelItems, Plot.Labs.Title1(3).Text)
            BindCheckBox(CheckBoxSlot11, Panel032, Plot.Labs.Title2(3).Active)
            BindComboBoxText(ComboBoxSlot06, labelItems, Plot.Labs.Title2(3).Text)
            BindCheckBox(CheckBox35, Panel02, Plot.Labs.Title1(0).Active)
            BindComboBoxText(ComboBox5, titleItems, Plot.Labs.Title1(0).Text)
            BindCheckBox(CheckBox4, Panel72, Plot.Labs.Title2(0).Active)
            BindComboBoxText(ComboBox4, subtitleItems, Plot.Labs.Title2(0).Text)
            BindCheckBox(CheckBox1B, Panel083, Plot.Labs.Title1(1).Active)
            BindComboBoxText(ComboBox3A, labelItems, Plot.Labs.Title1(1).Text)
            BindCheckBox(CheckBox2A, Panel073, Plot.Labs.Title2(1).Active)
            BindComboBoxText(ComboBox2A, labelItems, Plot.Labs.Title2(1).Text)
            ' The single-argument BindButtonClick receives only the button, so any per-button
            ' behaviour must come from inside that helper.
            BindButtonClick(ButtonSlot04)
            BindButtonClick(ButtonSlot06)
            BindButtonClick(ButtonSlot07)
            BindButtonClick(ButtonSlot05)
            BindButtonClick(RefreshButton)
            BindButtonClick(SaveButton)
            BindButtonClick(ClearButton)
            BindButtonClick(FitButton)
            BindButtonClick(Button172)
            BindButtonClick(Button152)
            BindButtonClick(Button13A)
            BindButtonClick(Button113)
            BindButtonClick(Button162)
            BindButtonClick(Button143)
            BindButtonClick(Button123)
            BindButtonClick(Button10A)
            ' Each of the four axes has its own label check box. Axes 0 and 1 draw their text
            ' items from _textD, and axes 2 and 3 draw theirs from _textC.
            BindCheckBox(CheckBox13A, Panel033, Plot.Axis(0).Label.Active)
            BindCheckBox(CheckBox12A, ScalePanel, Plot.Axis(1).Label.Active)
            BindCheckBox(RegressionCheckBox, ResultsPanel, Plot.Axis(2).Label.Active)
            BindCheckBox(CheckBox113, DataPanel, Plot.Axis(3).Label.Active)
            BindComboBoxText(ComboBox01, _textD, Plot.Axis(0).Label.Text)
            BindComboBoxText(GroupComboBox, _textD, Plot.Axis(1).Label.Text)
            BindComboBoxText(ComboBox02, _textC, Plot.Axis(2).Label.Text)
            BindComboBoxText(MethodComboBox, _textC, Plot.Axis(3).Label.Text)
            BindButtonClick(Button01)
            BindButtonClick(ZoomOutButton)
            BindButtonClick(LoadButton)
            BindButtonClick(Button14A)
            BindButtonClick(ShowPlotButton)
            BindButtonClick(Button2B)
            BindButtonClick(Button022)
            BindButtonClick(ZoomInButton)
            BindButtonClick(Button43)
            BindButtonClick(DefaultsButton)
            BindButtonClick(ConfirmButton)
            BindButtonClick(NextButton)
            BindSpinBox(SpinBoxNC1A, Plot.MedSmooth.Option1)
            BindCheckBox(CheckBox1, Panel2, Plot.DataLabel.Active)
            BindButtonClick(Button2)
            BindButtonClick(Button1)
            ' The data label position list is read inline and bound by index, so item order in
            ' that string must match the numeric values of DataLabelPosition.
            BindComboBoxIndex(ComboBox1, StringTable.ReadString(59413), Plot.DataLabelPosition)
            BindCheckBox(CheckBox3, Plot.DataLabelOverrideColor)
            BindCheckBox(CheckBox2, Plot.DataLabelOverrideSize)
            BindButtonClick(Button3A)
            ' PopulateCommentList(0) runs before the With block, so the comment list is filled
            ' before the first comment's fields are shown.
            PopulateCommentList(0)
            ' Every location, rotation and shift value is indexed by the comment's own LayType.
            ' The text boxes and spin boxes therefore show the values for whichever layout type
            ' that comment currently holds.
            With Plot.Labs.Comments(1)
                SetTextBoxValue(0, TextBox5, .Text)
                SetTextBoxValue(0, TextBox7, .LocationV(.LayType))
                SetTextBoxValue(0, TextBox6, .LocationH(.LayType))
                BindSpinBox(SpinBox12, .Rotation(.LayType))
                BindSpinBox(SpinBox2B, .ShiftV(.LayType))
                BindSpinBox(SpinBox3B, .ShiftH(.LayType))
            End With
            scaleItems = StringTable.ReadString(59565)
            logBaseItems = StringTable.ReadString(59586)
            logFormatItems = StringTable.ReadString(59659)
            ' The combo box index is Scale minus one, so the stored scale is one-based. For
            ' example, Scale 1 selects the first item and Scale 2 selects index 1. Scale, log
            ' format and log base are bound only for axes 2 and 0.
            BindComboBoxIndex(ComboBox1A, scaleItems, Plot.Axis(2).Scale - 1)
            BindComboBoxIndex(ComboBox05, scaleItems, Plot.Axis(0).Scale - 1)
            BindComboBoxIndex(ComboBox3, logFormatItems, Plot.Axis(2).LogFormat)
            BindComboBoxIndex(ComboBox09, logFormatItems, Plot.Axis(0).LogFormat)
            BindComboBoxIndex(ComboBox2B, logBaseItems, Plot.Axis(2).LogBaseId)
            BindComboBoxIndex(ComboBox08, logBaseItems, Plot.Axis(0).LogBaseId)
            ' minItems and maxItems are each read twice. The hold combo boxes are bound before the
            ' reassignments on the following lines, so they get the first pair of lists and the
            ' line-string combo boxes get the second. Only axes 3 and 0 are covered.
            minItems = StringTable.ReadString(59688)
            BindComboBoxText(ComboBox39, minItems, Plot.Axis(3).Ref.MinHold)
            BindComboBoxText(ComboBox41, minItems, Plot.Axis(0).Ref.MinHold)
            maxItems = StringTable.ReadString(59763)
            BindComboBoxText(ComboBox38, maxItems, Plot.Axis(3).Ref.MaxHold)
            BindComboBoxText(ComboBox40, maxItems, Plot.Axis(0).Ref.MaxHold)
            minItems = StringTable.ReadString(59840)
            BindComboBoxText(ComboBox43, minItems, Plot.Axis(3).Ref.MinLineStr)
            BindComboBoxText(ComboBox45, minItems, Plot.Axis(0).Ref.MinLineStr)
            maxItems = StringTable.ReadString(59925)
            BindComboBoxText(ComboBox42, maxItems, Plot.Axis(3).Ref.MaxLineStr)
            BindComboBoxText(ComboBox442, maxItems, Plot.Axis(0).Ref.MaxLineStr)
            crossesItems = StringTable.ReadString(60012)
            ' One crosses list is shared by all four axes, and each axis binds its own CrossesAxis
            ' text.
            BindComboBoxText(ComboBox46, crossesItems, Plot.Axis(0).CrossesAxis)
            BindComboBoxText(ComboBox47, crossesItems, Plot.Axis(1).CrossesAxis)
            BindComboBoxText(ComboBox49, crossesItems, Plot.Axis(3).CrossesAxis)
            BindComboBoxText(ComboBox48, crossesItems, Plot.Axis(2).CrossesAxis)
            gridLineItems = StringTable.ReadString(60067)
            ' The grid line text combo boxes are bound before BuildExtraLines receives the same
            ' four GridLine records.
            BindComboBoxText(ComboBox53, gridLineItems, Plot.GridLine1(0).Txt)
            BindComboBoxText(ComboBox50, gridLineItems, Plot.GridLine2(0).Txt)
            BindComboBoxText(ComboBox52, gridLineItems, Plot.GridLine1(1).Txt)
            BindComboBoxText(ComboBox51, gridLineItems, Plot.GridLine2(1).Txt)
            ' BuildExtraLines receives the extra-line count, array and add-ends setting together
            ' with the four grid line records. FillSigLineList then runs immediately afterwards.
            PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
            FillSigLineList()
            ' Axis line visibility check boxes for axes 0 to 3. The four BindLineGroupsButton
            ' calls that follow bind the line style of the same axes in the same order.
            BindCheckBox(CheckBox15, Panel04, Plot.Axis(0).Line.Active)
            BindCheckBox(CheckBox142, Panel1, Plot.Axis(1).Line.Active)
            BindCheckBox(CheckBox26, Panel163, Plot.Axis(2).Line.Active)
            BindCheckBox(CheckBox25, Panel152, Plot.Axis(3).Line.Active)
            BindLineGroupsButton(ExportSplitButton, Plot.Axis(0).Line)
            BindLineGroupsButton(SplitButton1A, Plot.Axis(1).Line)
            BindLineGroupsButton(SplitButton2, Plot.Axis(2).Line)
            BindLineGroupsButton(PrintSplitButton, Plot.Axis(3).Line)
            BindButtonClick(Button4A)
            BindButtonClick(Button3)
            BindCheckBox(CheckBox24, PlotPanel, Plot.Axis(0).Ref.Active)
            BindCheckBox(CheckBox23, Panel27, Plot.Axis(1).Ref.Active)
            BindCheckBox(CheckBox28, Panel36, Plot.Axis(2).Ref.Active)
            BindCheckBox(CheckBox27, ControlsPanel, Plot.Axis(3).Ref.Active)
            BindButtonClick(Button07)
            BindButtonClick(Button33)
            BindButtonClick(Button5B)
            BindButtonClick(Button08)
            BindButtonClick(ClearButtonA)
            BindButtonClick(ResetButtonA)
            BindButtonClick(ExportButtonA)
            BindButtonClick(PrintButton)
            ' Major and minor tick check boxes are bound for each axis, alternating major and
            ' minor for axes 0 and 1 and then grouped for axes 2 and 3.
            BindCheckBox(CheckBox20, Panel124, Plot.Axis(0).TickMajor.Active)
            BindCheckBox(CheckBox19, Panel10A, Plot.Axis(1).TickMajor.Active)
            BindCheckBox(CheckBox222, Panel113, Plot.Axis(0).TickMinor.Active)
            BindCheckBox(CheckBox21, Panel092, Plot.Axis(1).TickMinor.Active)
            BindCheckBox(CheckBox30, Panel20, Plot.Axis(2).TickMajor.Active)
            BindCheckBox(CheckBox29, Panel182, Plot.Axis(3).TickMajor.Active)
            BindCheckBox(CheckBox32, Panel19, Plot.Axis(2).TickMinor.Active)
            BindCheckBox(CheckBox31, Panel173, Plot.Axis(3).TickMinor.Active)
            BindButtonClick(Button05)
            BindButtonClick(Button062)
            BindButtonClick(Button7A)
            BindButtonClick(Button62)
            BindButtonClick(Button042)
            BindButtonClick(Button032)
            BindButtonClick(Button9A)
            BindButtonClick(Button8A)
            BindButtonClick(Button1A)
            BindButtonClick(Button2A)
            BindButtonClick(Button5A)
            BindButtonClick(Button153)
            ' RunButtonA is passed as ShowSymbols' paired control and then given its click binding
            ' on the next line.
            BindCheckBox(CheckBox1A, RunButtonA, Plot.Symbols.ShowSymbols)
            BindButtonClick(RunButtonA)
            ' Only the first extra symbol's X and Y location and its group symbol are shown.
            ' PopulateExtraGroupList(0) then fills the extra symbol list.
            With Plot.ExtraSymbols.Ref(1)
                SetTextBoxValue(0, TextBox9, .LocationX)
                SetTextBoxValue(0, TextBox8, .LocationY)
            End With
            BindSymbolButton(SplitButton22, Plot.ExtraSymbols.Group(1))
            PopulateExtraGroupList(0)
            ' Data lines, data ticks and data bars each have four slots, indexed 0 to 3, with one
            ' check box and one paired panel per slot.
            BindCheckBox(CheckBox03, Panel034, Plot.DataLine(0).Active)
            BindCheckBox(CheckBox09, Panel045, Plot.DataLine(1).Active)
            BindCheckBox(CheckBox04, Panel025, Plot.DataLine(2).Active)
            BindCheckBox(CheckBox102, Panel012, Plot.DataLine(3).Active)
            BindCheckBox(CheckBox022, Panel052, Plot.DataTick(0).Active)
            BindCheckBox(CheckBox17A, Panel082, Plot.DataTick(1).Active)
            BindCheckBox(CheckBox16, Panel07, Plot.DataTick(2).Active)
            BindCheckBox(CheckBox18, Panel063, Plot.DataTick(3).Active)
            BindCheckBox(CheckBoxSlot23, Panel11, Plot.DataBar(0).Active)
            BindCheckBox(CheckBoxSlot24, Panel12A, Plot.DataBar(1).Active)
            BindCheckBox(CheckBoxSlot25, Panel102, Plot.DataBar(2).Active)
            BindCheckBox(CheckBox01, Panel093, Plot.DataBar(3).Active)
            BindButtonClick(Button083)
            BindButtonClick(Button09)
            BindButtonClick(Button072)
            BindButtonClick(Button06)
            BindButtonClick(Button103)
            BindButtonClick(Button122)
            BindButtonClick(Button093)
            BindButtonClick(Button112)
            BindButtonClick(Button053)
            BindButtonClick(Button03)
            BindButtonClick(Button043)
            BindButtonClick(Button02A)
            BindButtonClick(Button212)
            BindButtonClick(Button202)
            BindButtonClick(Button21)
            BindButtonClick(Button20)
            BindButtonClick(Button192)
            BindButtonClick(Button182)
            BindButtonClick(Button24)
            BindButtonClick(Button23)
            BindButtonClick(Button31)
            BindButtonClick(Button30)
            BindButtonClick(Button36)
            BindButtonClick(Button35)
            ' The border and legend-entry lists and the paint order list are each filled with 0 as
            ' the argument, before the border check boxes below are bound.
            FillBorderHortList(0)
            FillBorderVertList(0)
            FillLegendEntryList(0)
            PopulatePaintOrderList(0)
            ' Box, dot, trace and histogram borders each have separate vertical and horizontal
            ' switches.
            BindCheckBox(CheckBoxSlot14, Panel193, Plot.BorderBoxVert.Active)
            BindCheckBox(CheckBoxSlot13, Panel183, Plot.BorderBoxHort.Active)
            BindCheckBox(CheckBox06, Panel172, Plot.BorderDotVert.Active)
            BindCheckBox(CheckBox05, Panel162, Plot.BorderDotHort.Active)
            BindCheckBox(CheckBox032, Panel21, Plot.BorderDTraceVert.Active)
            BindCheckBox(CheckBox043, Panel202, Plot.BorderDTraceHort.Active)
            BindCheckBox(CheckBox012, Panel153, Plot.BorderHistoVert.Active)
            BindCheckBox(CheckBox023, Panel144, Plot.BorderHistoHort.Active)
            BindCheckBox(CheckBox5A, Panel5, Plot.PlotData.ShowBackgroundFrame)
            BindCheckBox(CheckBox7A, Panel114, Plot.PlotData.ShowBackgroundFill)
            BindCheckBox(CheckBox9A, Panel92, Plot.PlotData.ShowInteriorFill)
            BindLineGroupsButton(SplitButton14, Plot.PlotData.BackgroundFrame)
            ' Background and interior fills use BindSplitButtonFill, while the background frame
            ' uses BindLineGroupsButton because it is a line style rather than a fill.
            BindSplitButtonFill(SplitButtonSlot02, Plot.PlotData.BackgroundFill)
            BindSplitButtonFill(SplitButtonSlot01, Plot.PlotData.InteriorFill)
            BindSplitButtonFill(SplitButton23, Plot.Line45Fill)
            BindSpinBox(SpinBox16, Plot.PlotData.BackgroundTransparency)
            BindSpinBox(SpinBox14, Plot.PlotData.InteriorTransparency)
            ' Plot margins are bound in the order 2, 3, 0, 1, each to its own spin box, so the
            ' control names do not follow the margin indices.
            BindSpinBox(SpinBox17, Plot.PlotData.Margin(2))
            BindSpinBox(SpinBox22A, Plot.PlotData.Margin(3))
            BindSpinBox(SpinBox42, Plot.PlotData.Margin(0))
            BindSpinBox(SpinBox33, Plot.PlotData.Margin(1))
            BindSpinBox(SpinBox74, Plot.PlotData.DataHeight)
            BindSpinBox(SpinBox72, Plot.PlotData.DataWidth)
            ' The sunflower check box is paired with FooterNcPanel, and the three bin counts and
            ' the petal limit are bound directly to spin boxes.
            BindCheckBox(ShowPointsCheckBox, FooterNcPanel, Plot.SunFlower.Active)
            BindSpinBox(SpinBox1A, Plot.SunFlower.NumXBins)
            BindSpinBox(SpinBox2A, Plot.SunFlower.NumYBins)
            BindSpinBox(SpinBox4A, Plot.SunFlower.NumZBins)
            BindSpinBox(SpinBox3A, Plot.SunFlower.MaxPetals)
            BindLineGroupsButton(SplitButton1, Plot.SunFlower.Line)
            ' These five panels are disabled unconditionally, and nothing later in this method
            ' enables them again.
            Panel05.Enabled = False
            Panel154.Enabled = False
            Panel16.Enabled = False
            Panel072.Enabled = False
            Panel30.Enabled = False
            ' The group label, reference and vertical label lists are filled before the selection
            ' below, so the item count test sees the filled list.
            PopulateGroupLabelList(0)
            PopulateRefList(0)
            PopulateVLabelList(0)
            ' Setting SelectedIndex to 0 on an empty list would throw ArgumentOutOfRangeException,
            ' hence the count check. When the list has items, the assignment raises
            ' SelectedIndexChanged, which runs LoadSelectedGroup if that handler was attached
            ' above.
            If CheckedListBox01.Items.Count > 0 Then
                CheckedListBox01.SelectedIndex = 0
            End If
            BindButtonClick(BackButton)
            BindButtonClick(Button012)
            ' The legend radio buttons are set up before any of the legend check boxes and combo
            ' boxes are bound.
            InitializeLegendRadios()
            BindCheckBox(CheckBox02, PanelNc7, Plot.Legend.Label.Active)
            BindCheckBox(CheckBox013, Panel022, Plot.Legend.Label2.Active)
            BindCheckBox(CheckBoxSlot08, Plot.Legend.Active)
            BindCheckBox(CheckBox282, Panel30A, Plot.Legend.ShowFrame)
            BindCheckBox(CheckBox40, Panel422, Plot.Legend.ShowFill)
            ' This overload takes three controls ahead of the ShowGroups setting.
            BindCheckBox(CheckBoxNc4, Panel62, Panel08, ChartPanel, Plot.Legend.ShowGroups)
            ' The NewColumn, ShowVertSpace and CustomTitle switches each cover four label kinds
            ' (group, text, value and symbol labels), always at index 1.
            BindCheckBox(CheckBoxNc6, Plot.Legend.GroupLabels(1).NewColumn)
            BindCheckBox(CheckBox033, Plot.Legend.TextLabels(1).NewColumn)
            BindCheckBox(CheckBoxNc2, Plot.Legend.ValueLabels2(1).NewColumn)
            BindCheckBox(CheckBoxNc3, Plot.Legend.SymbolLabels(1).NewColumn)
            BindCheckBox(CheckBox042, Panel03, Plot.Legend.GroupLabels(1).ShowVertSpace)
            BindCheckBox(CheckBox052, Panel044, Plot.Legend.TextLabels(1).ShowVertSpace)
            BindCheckBox(CheckBox062, Panel053, Plot.Legend.ValueLabels2(1).ShowVertSpace)
            BindCheckBox(CheckBox07, Panel06A, Plot.Legend.SymbolLabels(1).ShowVertSpace)
            BindCheckBox(CheckBox082, Panel09, Plot.Legend.GroupLabels(1).CustomTitle)
            BindCheckBox(CheckBox092, Panel104, Plot.Legend.TextLabels(1).CustomTitle)
            BindCheckBox(CheckBox10A, Panel112, Plot.Legend.ValueLabels2(1).CustomTitle)
            BindCheckBox(CheckBox11A, Panel123, Plot.Legend.SymbolLabels(1).CustomTitle)
            legendLabelItems = StringTable.ReadString(60160)
            BindComboBoxText(ComboBoxSlot05, legendLabelItems, Plot.Legend.Label.Text)
            BindComboBoxText(ComboBox012, legendLabelItems, Plot.Legend.Label2.Text)
            BindSplitButtonFill(SplitButton38, Plot.Legend.Fill)
            BindLineGroupsButton(SplitButton32, Plot.Legend.Frame)
            BindButtonClick(ButtonSlot03)
            BindButtonClick(Button023)
            BindButtonClick(Button54)
            BindButtonClick(Button16)
            BindButtonClick(Button72)
            BindButtonClick(Button6A)
            BindButtonClick(Button25)
            BindButtonClick(Button4B)
            BindButtonClick(Button1B)
            BindButtonClick(Button34A)
            BindButtonClick(Button63)
            BindButtonClick(Button13B)
            BindButtonClick(Button52)
            BindButtonClick(Button11B)
            BindButtonClick(Button02)
            BindButtonClick(Button34)
            BindButtonClick(Button01A)
            BindButtonClick(Button32)
            BindSpinBox(SpinBox23, Plot.DataLimits.NumGroups)
            BindSpinBox(SpinBox13, Plot.DataLimits.NumPointsPerGroup)
            rangeItems = StringTable.ReadString(60213)
            ' CStr formats the numeric limits using the current culture, so the text placed in
            ' these combo boxes follows the user's number format.
            BindComboBoxText(ComboBox33, rangeItems, CStr(Plot.DataLimits.XMin))
            BindComboBoxText(ComboBox12, rangeItems, CStr(Plot.DataLimits.XMax))
            BindComboBoxText(ComboBox7, rangeItems, CStr(Plot.DataLimits.YMin))
            BindComboBoxText(ComboBox54, rangeItems, CStr(Plot.DataLimits.YMax))
            BindCheckBox(CheckBox110, Plot.DataLimits.XIntsOnly)
            BindCheckBox(CheckBox33, Plot.DataLimits.YIntsOnly)
            BindButtonClick(Button19)
            BindButtonClick(Button04)
            BindButtonClick(Button033)
            BindButtonClick(Button063)
            BindButtonClick(Button052)
            BindButtonClick(Button082)
            BindButtonClick(Button073)
            BindButtonClick(Button104)
            BindButtonClick(Button092)
            BindSpinBox(SpinBox34, Plot.Legend.Transparency)
            groupColorItems = StringTable.ReadString(60260)
            labelColorItems = StringTable.ReadString(60469)
            ' _statusText is placed directly in front of the StringTable list, with no separator
            ' added here.
            widthSourceItems = _statusText & StringTable.ReadString(60512)
            symbolColorItems = StringTable.ReadString(60539)
            symbolSizeItems = StringTable.ReadString(60687)
            spacingItems = StringTable.ReadString(60730)
            symbolDisplayItems = StringTable.ReadString(60753)
            showSymbolItems = StringTable.ReadString(60810)
            squaresItems = StringTable.ReadString(60919)
            ' labelOrderItems starts out assigned, so it has a value when CurrentSheetOptions
            ' matches neither case. The Off and On branches read different lists, and the result
            ' feeds ComboBoxNc7.
            labelOrderItems = ""
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.Off
                    labelOrderItems = StringTable.ReadString(60966)
                Case GlobalSettings.GlobalSettingsRecord.[On]
                    labelOrderItems = StringTable.ReadString(61061)
            End Select
            directionItems = StringTable.ReadString(61168)
            columnItems = StringTable.ReadString(61201)
            multiGroupItems = StringTable.ReadString(61312)
            ' The display, size and square settings are bound by index, so each one's numeric
            ' value is its position in the matching StringTable list.
            BindComboBoxIndex(ComboBoxNc3, symbolDisplayItems, Plot.Legend.GLabSymDisplayType)
            BindComboBoxIndex(ComboBoxNc2, symbolSizeItems, Plot.Legend.GLabUseActualSymSize)
            BindComboBoxIndex(ComboBoxNc4, squaresItems, Plot.Legend.SLabDisplayAsSquares)
            BindComboBoxIndex(ComboBoxNc5, symbolSizeItems, Plot.Legend.SLabUseActualSymSize)
            BindComboBoxIndex(ComboBoxNc7, labelOrderItems, Plot.Legend.TextLabels(1).LabelOrder)
            SetTextBoxValue(1, TextBoxNc1, Plot.Legend.TextLabels(1).CombiningText)
            BindComboBoxIndex(ComboBoxNc8, columnItems, Plot.Legend.NumColumns)
            BindComboBoxIndex(ComboBoxNc9, directionItems, Plot.Legend.EntryDirection)
            ' The 61444 list is reused for eight fill-direction combo boxes here and for ComboBox2
            ' further down, so all nine share the same index-to-direction order.
            BindComboBoxIndex(MethodComboBoxA, StringTable.ReadString(61369), Plot.ConnLine.Option1)
            BindComboBoxIndex(ComboBoxNC3A, StringTable.ReadString(61444), Plot.ConnFill.FillDirection)
            BindComboBoxIndex(ComboBoxNC5A, StringTable.ReadString(61444), Plot.RegFill.FillDirection)
            BindComboBoxIndex(ComboBoxNC2A, StringTable.ReadString(61444), Plot.LoessFill.FillDirection)
            BindComboBoxIndex(ComboBoxNC6A, StringTable.ReadString(61444), Plot.MedSmoothFill.FillDirection)
            BindComboBoxIndex(ComboBoxNC4A, StringTable.ReadString(61444), Plot.PolyFill.FillDirection)
            BindComboBoxIndex(ComboBoxNC7A, StringTable.ReadString(61444), Plot.SplineFill.FillDirection)
            BindComboBoxIndex(ComboBoxNC8A, StringTable.ReadString(61444), Plot.Line45FillDirection)
            ' These two spin boxes display the stored option plus one. For example, a stored
            ' Spline.Option1 of 0 appears as 1. Loess.Option1, Loess.Option3 and NumCalcs are
            ' shown unshifted.
            BindSpinBox(SpinBoxNC6A, Plot.Spline.Option1 + 1)
            BindSpinBox(SpinBoxNC3A, Plot.Loess.Option1)
            BindSpinBox(SpinBoxNC5A, Plot.Loess.Option2 + 1)
            BindSpinBox(SpinBoxNC2A, Plot.Loess.Option3)
            BindSpinBox(SpinBoxNC4A, Plot.Loess.NumCalcs)
            BindSpinBox(SpinBoxNC7A, Plot.Line45FillTransparency)
            BindComboBoxIndex(ComboBoxNc1, spacingItems, Plot.Legend.VertSpacingType)
            BindComboBoxIndex(ComboBox1B, groupColorItems, Plot.Legend.GLabColorSource)
            BindComboBoxIndex(ComboBox32, labelColorItems, Plot.Legend.TLabColorSource)
            BindComboBoxIndex(ComboBox22, widthSourceItems, Plot.Legend.TLabWidthSource)
            BindComboBoxIndex(ComboBoxNc6, showSymbolItems, Plot.Legend.TextLabels(1).ShowSymbols)
            BindComboBoxIndex(ComboBox55, labelColorItems, Plot.Legend.VLabColorSource)
            BindComboBoxIndex(ComboBox27, StringTable.ReadString(61481), Plot.Legend.VLabWidthSource)
            BindComboBoxIndex(ComboBox6, symbolColorItems, Plot.Legend.SLabColorSource)
            BindComboBoxIndex(ComboBox9, multiGroupItems, Plot.Legend.ActiveOnlyIfMultiGroups)
            ' Panel52 is enabled only when TLabWidthSource is nonzero, so a width source of 0
            ' locks that panel. Panel21A follows the same rule for VLabWidthSource.
            If Plot.Legend.TLabWidthSource = 0 Then
                Panel52.Enabled = False
            Else
                Panel52.Enabled = True
            End If
            If Plot.Legend.VLabWidthSource = 0 Then
                Panel21A.Enabled = False
            Else
                Panel21A.Enabled = True
            End If
            ' Vertical spacing is bound only for index 1 of each label kind. Symbol size, width
            ' and length are bound for both indices 0 and 1.
            BindSpinBox(SpinBox01, Plot.Legend.GroupLabels(1).VerticalSpace)
            BindSpinBox(SpinBox02, Plot.Legend.TextLabels(1).VerticalSpace)
            BindSpinBox(SpinBox03, Plot.Legend.ValueLabels2(1).VerticalSpace)
            BindSpinBox(SpinBox04, Plot.Legend.SymbolLabels(1).VerticalSpace)
            BindSpinBox(SpinBox15, Plot.Legend.GroupLabels(0).SymbolSize)
            BindSpinBox(SpinBox35, Plot.Legend.GroupLabels(1).SymbolSize)
            BindSpinBox(SpinBoxNc10, Plot.Legend.SymbolLabels(0).SymbolSize)
            BindSpinBox(SpinBoxNc9, Plot.Legend.SymbolLabels(1).SymbolSize)
            BindSpinBox(SpinBox5A, Plot.Legend.TextLabels(0).Width)
            BindSpinBox(SpinBox24A, Plot.Legend.TextLabels(1).Width)
            BindSpinBox(SpinBox4B, Plot.Legend.TextLabels(0).Length)
            BindSpinBox(SpinBox32, Plot.Legend.TextLabels(1).Length)
            BindSpinBox(SpinBox22, Plot.Legend.ValueLabels2(0).Width)
            BindSpinBox(SpinBox24, Plot.Legend.ValueLabels2(0).Length)
            BindSpinBox(SpinBox09, Plot.Legend.ValueLabels2(1).Width)
            BindSpinBox(SpinBox07, Plot.Legend.ValueLabels2(1).Length)
            ' Legend text boxes pass 1 as the first argument to SetTextBoxValue, while the
            ' comment, extra-symbol and other text boxes in this method pass 0.
            SetTextBoxValue(1, TextBox01, Plot.Legend.GroupLabels(1).Title.Text)
            SetTextBoxValue(1, TextBox02, Plot.Legend.TextLabels(1).Title.Text)
            SetTextBoxValue(1, TextBox03, Plot.Legend.ValueLabels2(1).Title.Text)
            SetTextBoxValue(1, TextBox04, Plot.Legend.SymbolLabels(1).Title.Text)
            SetTextBoxValue(1, TextBox10, Plot.Legend.GroupLabels(1).TxT.Text)
            ' This Select is the same switch as the one for labelOrderItems, with the cases listed
            ' in reverse order, which does not change the result. The chosen list feeds ComboBox44
            ' for the text label text.
            textItems = ""
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.[On]
                    textItems = StringTable.ReadString(61540)
                Case GlobalSettings.GlobalSettingsRecord.Off
                    textItems = StringTable.ReadString(61786)
            End Select
            BindComboBoxText(ComboBox44, textItems, Plot.Legend.TextLabels(1).TxT.Text)
            SetTextBoxValue(1, TextBox41, Plot.Legend.ValueLabels2(1).TxT.Text)
            SetTextBoxValue(1, TextBox42, Plot.Legend.SymbolLabels(1).TxT.Text)
            ' The Custom* switches pair each label kind's override flag with a panel. Group and
            ' symbol labels have CustomSize, while text and value labels have CustomWidth and
            ' CustomLength.
            BindCheckBox(CheckBox22, Panel9, Plot.Legend.GroupLabels(1).CustomFont)
            BindCheckBox(CheckBox14A, Panel103, Plot.Legend.GroupLabels(1).CustomLabel)
            BindCheckBox(CheckBox3A, Panel82, Plot.Legend.GroupLabels(1).CustomLayout)
            BindCheckBox(CheckBoxNc1A, PanelNc3, Plot.Legend.GroupLabels(1).CustomSize)
            BindCheckBox(CheckBox43, PanelNc6, Plot.Legend.TextLabels(1).ShowByGroups)
            BindCheckBox(CheckBox210, Panel143, Plot.Legend.TextLabels(1).CustomFont)
            BindCheckBox(CheckBox111, Panel13, Plot.Legend.TextLabels(1).CustomLayout)
            BindCheckBox(CheckBox42, Panel122, Plot.Legend.TextLabels(1).CustomWidth)
            BindCheckBox(CheckBox34, Panel115, Plot.Legend.TextLabels(1).CustomLength)
            BindCheckBox(CheckBox18A, Panel12, Plot.Legend.ValueLabels2(1).CustomFont)
            BindCheckBox(CheckBox17, Panel10, Plot.Legend.ValueLabels2(1).CustomLayout)
            BindCheckBox(CheckBox16A, Panel08A, Plot.Legend.ValueLabels2(1).CustomWidth)
            BindCheckBox(CheckBox15A, Panel06, Plot.Legend.ValueLabels2(1).CustomLength)
            BindCheckBox(CheckBox37, Panel33, Plot.Legend.SymbolLabels(1).CustomFont)
            BindCheckBox(CheckBox36, Panel31, Plot.Legend.SymbolLabels(1).CustomLayout)
            BindCheckBox(CheckBoxNc5, PanelNc5, Plot.Legend.SymbolLabels(1).CustomSize)
            ' MarginInside 0 to 3 are bound to SpinBoxNc8 down to SpinBoxNc5, which is the reverse
            ' of the control numbering.
            BindSpinBox(SpinBoxNc8, Plot.Legend.MarginInside(0))
            BindSpinBox(SpinBoxNc7, Plot.Legend.MarginInside(1))
            BindSpinBox(SpinBoxNc6, Plot.Legend.MarginInside(2))
            BindSpinBox(SpinBoxNc5, Plot.Legend.MarginInside(3))
            BindSpinBox(SpinBoxNc4, Plot.Legend.MarginInsideBetweenColumns)
            BindSpinBox(SpinBoxNc11, Plot.Legend.MarginInsideBetweenSymText)
            BindSpinBox(SpinBox05, Plot.Legend.MarginBetweenRowSections)
            BindSpinBox(SpinBox1B, Plot.Legend.Margin(0))
            BindSpinBox(SpinBoxNc1, Plot.Legend.Margin(1))
            BindSpinBox(SpinBoxNc2, Plot.Legend.Margin(2))
            BindSpinBox(SpinBoxNc3, Plot.Legend.Margin(3))
            BindSpinBox(SpinBox49, Plot.Legend.SpacingAfter)
            BindSpinBox(SpinBox51, Plot.Legend.SpacingBefore)
            BindSpinBox(SpinBox70, Plot.Legend.ShiftV)
            BindSpinBox(SpinBox68, Plot.Legend.ShiftH)
            ' FillLegendItems and UpdateSymbolLegend run after every legend setting above has been
            ' bound.
            FillLegendItems()
            UpdateSymbolLegend()
            BindButtonClick(Button11A)
            BindButtonClick(Button102)
            BindButtonClick(Button12A)
            BindButtonClick(Button132)
            BindButtonClick(Button163)
            BindButtonClick(Button17)
            BindButtonClick(Button142)
            BindButtonClick(Button15A)
            ' CheckBox7's tag is set before BindCheckBox runs for the Deming regression line. This
            ' is the same subtype test as before, with tag value 1273.
            If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
                CheckBox7.Tag = 1273
            End If
            BindCheckBox(CheckBox7, Button4, Plot.DemingRegLine.Active)
            BindButtonClick(Button4)
            BindCheckBox(CheckBox5, Panel4, Plot.DemingRegFill.Active)
            BindButtonClick(Button7)
            BindComboBoxIndex(ComboBox2, StringTable.ReadString(61444), Plot.DemingRegFill.FillDirection)
            BindCheckBox(CheckBoxSlot03, ExportButton, Plot.DemingResidLine.Active)
            BindButtonClick(ExportButton)
            ' The pair group binds two check boxes for the line and the fill, their two style
            ' buttons, and a control, each with an Active flag. SpinBox1 is passed here and then
            ' bound to the line's Alpha a few lines below.
            BindCheckBoxPairGroup(CheckBox8, CheckBox6, Button5, Button6, SpinBox1, Plot.DemingCLMeanLine.Active, Plot.DemingCLMeanFill.Active)
            BindButtonClick(Button5)
            BindButtonClick(Button6)
            BindSpinBox(SpinBox1, Plot.DemingCLMeanLine.Alpha)
            ' SpinBox5, SpinBox4, SpinBox3 and SpinBox2 are bound to their Alpha values here,
            ' before the pair-group calls below also receive them.
            BindSpinBox(PrecisionSpinBox, Plot.CLInd.NumCalcs)
            BindSpinBox(SpinBox5, Plot.CLInd.Alpha)
            BindSpinBox(SpinBox4, Plot.ConBand.Alpha)
            BindSpinBox(SpinBox3, Plot.CLMean.Alpha)
            BindSpinBox(SpinBox2, Plot.ProbEllipse.Alpha)
            ' Each regression line check box is paired with a button control, and these buttons
            ' get their click bindings further down.
            BindCheckBox(ResidualsCheckBox, ReportButton, Plot.RobRegM.Active)
            BindCheckBox(ConfidenceCheckBox, HelpButtonB, Plot.RobRegQ.Active)
            BindCheckBox(ShowLegendCheckBoxA, CancelButtonA, Plot.LinRegXY.Active)
            BindCheckBox(ShowGridCheckBox, ApplyButton, Plot.OrthReg.Active)
            BindCheckBox(ShowLineCheckBox, RunButton, Plot.RegLine.Active)
            BindCheckBox(CheckBoxNC2A, PanelNC5A, Plot.RegFill.Active)
            BindCheckBoxPairGroup(PLLineCheck, CheckBox12, Button11, Button15, SpinBox5, Plot.CLInd.Active, Plot.CLIndFill.Active)
            BindCheckBoxPairGroup(ConBandLineCheck, CheckBox10, Button10, Button14, SpinBox4, Plot.ConBand.Active, Plot.ConBandFill.Active)
            BindCheckBoxPairGroup(CheckBox11, CheckBox13, Button9, Button13, SpinBox3, Plot.CLMean.Active, Plot.CLMeanFill.Active)
            BindCheckBoxPairGroup(CheckBox14, CheckBox9, Button8, Button12, SpinBox2, Plot.ProbEllipse.Active, Plot.ProbEllipseFill.Active)
            ' For the poly, loess, median smooth, spline and connecting line groups, two panels
            ' are passed in place of a style button and a spin box.
            BindCheckBoxPairGroup(CheckBoxSlot02, CheckBoxNC6A, PrintButtonA, PanelNC9, PanelNC2, Plot.Poly.Active, Plot.PolyFill.Active)
            BindCheckBoxPairGroup(CheckBoxSlot01, CheckBoxNC5A, HelpButtonA, PanelNC8, PanelNC1, Plot.Loess.Active, Plot.LoessFill.Active)
            BindCheckBoxPairGroup(ShowLegendCheckBox, CheckBoxNC3A, CancelButtonB, PanelNC6A, PanelNC4, Plot.MedSmooth.Active, Plot.MedSmoothFill.Active)
            BindCheckBoxPairGroup(ShowResidualsCheckBox, CheckBoxNC4A, OkButton, PanelNC7A, PanelNC3A, Plot.Spline.Active, Plot.SplineFill.Active)
            BindCheckBoxPairGroup(ShowBandCheckBox, CheckBoxNC7, ApplyButtonA, PanelNC10, PanelNC11, Plot.ConnLine.Active, Plot.ConnFill.Active)
            BindCheckBox(CheckBox08, Panel024, Plot.MeanLineVert.Active)
            BindCheckBox(CheckBox072, Panel01, Plot.MeanLineHort.Active)
            ' The tolerance spin box is bound to Poly.Option1. The polynomial's own pair group is
            ' bound a few lines above.
            BindSpinBox(ToleranceSpinBox, Plot.Poly.Option1)
            BindButtonClick(RunButton)
            BindButtonClick(CancelButtonA)
            BindButtonClick(ReportButton)
            BindButtonClick(HelpButtonB)
            BindButtonClick(ApplyButton)
            BindButtonClick(Button10)
            BindButtonClick(Button8)
            BindButtonClick(ExportButton)
            BindButtonClick(PrintButtonA)
            BindButtonClick(Button11)
            BindButtonClick(Button9)
            BindButtonClick(HelpButtonA)
            BindButtonClick(CancelButtonB)
            BindButtonClick(OkButton)
            BindButtonClick(ApplyButtonA)
            BindButtonClick(CloseButton)
            BindButtonClick(ResetButton)
            BindButtonClick(Button15)
            BindButtonClick(Button13)
            BindButtonClick(Button14)
            BindButtonClick(Button12)
            BindButtonClick(ButtonNC1)
            BindButtonClick(ButtonNC5)
            BindButtonClick(ButtonNC4)
            BindButtonClick(ButtonNC3)
            BindButtonClick(ButtonNC2)
            BindButtonClick(ButtonNC6)
            ' These four text boxes are set to "" before PopulateLineList(0) fills the line list
            ' and Line(1)'s style button is bound.
            SetTextBoxValue(0, TextBox4, "")
            SetTextBoxValue(0, TextBox2, "")
            SetTextBoxValue(0, TextBox3, "")
            SetTextBoxValue(0, TextBox1, "")
            PopulateLineList(0)
            BindLineGroupsButton(SplitButton12, Plot.Line(1).Line)
            ' Major and minor grids are bound for axes 0 and 3 only, together with both grid line
            ' records at indices 0 and 1. Each has a check box and a paired panel, followed by a
            ' style button.
            BindCheckBox(CheckBoxSlot19, Panel142, Plot.Axis(0).GridMajor.Active)
            BindCheckBox(CheckBoxSlot21, Panel133, Plot.Axis(0).GridMinor.Active)
            BindCheckBox(CheckBoxSlot20, Panel26, Plot.GridLine1(1).Active)
            BindCheckBox(CheckBoxSlot18, Panel25, Plot.GridLine2(1).Active)
            BindCheckBox(CheckBoxSlot15, Panel22, Plot.Axis(3).GridMajor.Active)
            BindCheckBox(CheckBoxSlot16, Panel212, Plot.Axis(3).GridMinor.Active)
            BindCheckBox(CheckBoxSlot17, Panel24, Plot.GridLine1(0).Active)
            BindCheckBox(CheckBoxSlot22, Panel272, Plot.GridLine2(0).Active)
            BindLineGroupsButton(ViewSplitButton, Plot.Axis(0).GridMajor.Line)
            BindLineGroupsButton(ZoomSplitButton, Plot.Axis(0).GridMinor.Line)
            BindLineGroupsButton(CopySplitButton, Plot.GridLine1(1).Line)
            BindLineGroupsButton(SaveSplitButton, Plot.GridLine2(1).Line)
            BindLineGroupsButton(LayoutSplitButton, Plot.Axis(3).GridMajor.Line)
            BindLineGroupsButton(HistorySplitButton, Plot.Axis(3).GridMinor.Line)
            BindLineGroupsButton(HelpSplitButton, Plot.GridLine1(0).Line)
            BindLineGroupsButton(ToolsSplitButton, Plot.GridLine2(0).Line)
            ' The collapse flag passed here is PlotWidth = 1, but the icon is chosen on PlotWidth
            ' = 0. A PlotWidth of 0 gives flag False and the expand image, 1 gives True and the
            ' collapse image, and any other value gives False with the collapse image.
            ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, Button32A, PanelCurved1, Panel174, SplitContainer1)
            Select Case GlobalSettings.PlotWidth
                Case 0
                    Button32A.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
                Case Else
                    Button32A.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
            End Select
            ' Axis scaling for axes 0 and 1 and the option state refresh run last, so they see
            ' every value bound above.
            ApplyAxisScale(0)
            ApplyAxisScale(1)
            UpdateAxisOptionStates()
        End Sub

#End Region

    End Class
End Namespace
