' Fills the scatter-plot settings form from the plot model in _scatterPlot, so that the controls
' show the model's current values when the method runs. Event handlers for the list boxes and
' option buttons are attached only behind the _isInitialized guard, and everything after that
' guard runs on each call. The method then loads label strings into _stringArrayD, reads choice
' lists from StringTable and hands each control, with its model value, to the Bind*,
' SetTextBoxValue and Populate/Fill helpers, section by section: titles, axes, comments, symbols,
' data lines, borders, plot area, legend, example data, fits and grid lines. Two choice lists
' depend on GlobalSettings.CurrentSheetOptions, and the collapse button image depends on
' GlobalSettings.PlotWidth. It ends with extra setup for some PlotInput.ScatterParms.PlotSubType
' values, then ApplyAxisScale and UpdateAxisControls, which run after every control above has been
' bound.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class ScatterPlotFrm1
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Takes no arguments and reads all of its input from _scatterPlot, GlobalSettings,
        ''' PlotInput and StringTable, so those must be ready before it is called. Arrays such as
        ''' Axis, Labs.Title1, Labs.Title2, DataLine and Legend.GroupLabels are indexed directly
        ''' with fixed indices (Axis 0 to 3, label entries 0 and 1), so they must already hold those
        ''' slots or the call fails with an index error.
        ''' </summary>
        Private Sub InitializeControls()
            ' Handlers are attached only while _isInitialized is False, so a call made with the
            ' flag set adds no second copy of any handler. The flag is read here but not written
            ' in this method.
            If Not _isInitialized Then
                ' The SelectedIndexChanged handlers are attached before the lists are populated
                ' and before VariableListBox gets its first selection further down, so populating
                ' and selecting can already raise these handlers.
                AddHandler AvailableSeriesListBox.SelectedIndexChanged, AddressOf HandleSymbolRefChanged
                AddHandler ColorListBox.SelectedIndexChanged, AddressOf HandleCommentSelected
                AddHandler SelectedSeriesListBox.SelectedIndexChanged, AddressOf HandleLineItemChanged
                AddHandler YVariableListBox.SelectedIndexChanged, AddressOf HandleVLabelChanged
                AddHandler VariableListBox.SelectedIndexChanged, AddressOf RefreshLegendControls
                AddHandler GroupVariableListBox.SelectedIndexChanged, AddressOf HandleGroupItemChanged
                AddHandler XVariableListBox.SelectedIndexChanged, AddressOf HandleSLabelChanged
                ' One handler, LegendItemCheck, receives ItemCheck from all seven checked list
                ' boxes, so a change to it affects every one of these lists at once.
                AddHandler YVariableListBox.ItemCheck, AddressOf LegendItemCheck
                AddHandler VariableListBox.ItemCheck, AddressOf LegendItemCheck
                AddHandler GroupVariableListBox.ItemCheck, AddressOf LegendItemCheck
                AddHandler XVariableListBox.ItemCheck, AddressOf LegendItemCheck
                AddHandler SelectedSeriesListBox.ItemCheck, AddressOf LegendItemCheck
                AddHandler AvailableSeriesListBox.ItemCheck, AddressOf LegendItemCheck
                AddHandler ColorListBox.ItemCheck, AddressOf LegendItemCheck
                ' Six buttons share HandleOptionButtonClick, so that handler gets every click from
                ' these buttons.
                AddHandler ButtonB.Click, AddressOf HandleOptionButtonClick
                AddHandler Button114.Click, AddressOf HandleOptionButtonClick
                AddHandler ButtonE.Click, AddressOf HandleOptionButtonClick
                AddHandler Button133.Click, AddressOf HandleOptionButtonClick
                AddHandler ButtonC.Click, AddressOf HandleOptionButtonClick
                AddHandler Button152.Click, AddressOf HandleOptionButtonClick
            End If
            ' Slots 1 to 17 of _stringArrayD are filled on every call, whether or not the guard
            ' above ran; slot 0 is not written here.
            _stringArrayD(1) = StringTable.ReadString(58354)
            _stringArrayD(2) = StringTable.ReadString(58383)
            _stringArrayD(3) = StringTable.ReadString(58400)
            _stringArrayD(4) = StringTable.ReadString(58425)
            _stringArrayD(5) = StringTable.ReadString(12794)
            _stringArrayD(6) = StringTable.ReadString(58450)
            _stringArrayD(7) = StringTable.ReadString(31941)
            _stringArrayD(8) = StringTable.ReadString(31968)
            _stringArrayD(9) = StringTable.ReadString(58461)
            _stringArrayD(10) = StringTable.ReadString(58488)
            _stringArrayD(11) = StringTable.ReadString(58501)
            _stringArrayD(12) = StringTable.ReadString(58514)
            _stringArrayD(13) = StringTable.ReadString(58531)
            _stringArrayD(14) = StringTable.ReadString(58550)
            _stringArrayD(15) = StringTable.ReadString(58569)
            _stringArrayD(16) = StringTable.ReadString(58594)
            _stringArrayD(17) = StringTable.ReadString(58613)
            ' Local holders for choice lists read from StringTable. Most are read once and passed
            ' to several combo boxes that offer the same choices, and minValueList and
            ' maxValueList are each assigned twice further down for two different sets of boxes.
            Dim legendLabelList, titleList1, titleList2, subtitleList, scaleList, logBaseList, logFormatList, groupColorSourceList, combiningTextList, colorSourceList, widthSourceList, symbolColorSourceList, symbolSizeList, vertSpacingList, symbolDisplayList, showSymbolsList, squaresList, labelOrderList, entryDirectionList, numColumnsList, multiGroupsList, rangeList, maxValueList, minValueList, crossesList, gridTextList As String
            ' The BindCheckBox overloads that take an extra control pass the check box together
            ' with a related control and the model value. The shorter form, used for
            ' ReverseAxisCheckBox and CheckBox062, passes only the check box and its value.
            BindCheckBox(GridLinesCheckBox, ApplySplitButton, _scatterPlot.Line45.Active)
            BindCheckBox(ShowLabelsCheckBox, FooterPanelB, _scatterPlot.Line45FillActive)
            BindSplitButtonLineGroups(ApplySplitButton, _scatterPlot.Line45.Line)
            BindCheckBox(ReverseAxisCheckBox, _scatterPlot.CombineGroups)
            BindCheckBox(CheckBox062, _scatterPlot.NoInt)
            ' Title entries 0 to 3 are bound in pairs of Title1 and Title2. titleList1 serves
            ' Title1 at indices 0 and 2, titleList2 serves Title2 at 0 and 2, and subtitleList
            ' serves both Title1 and Title2 at indices 1 and 3. For example, Title2(3) is bound
            ' through ComboBox06 with subtitleList.
            BindCheckBox(CheckBox11, VLabelPanel, _scatterPlot.Labs.Title1(2).Active)
            ' The three title lists are read before the first BindComboBoxText that uses them;
            ' titleList1 is needed by ComboBox09 on the next binding.
            titleList1 = StringTable.ReadString(357137)
            titleList2 = StringTable.ReadString(357547)
            subtitleList = StringTable.ReadString(59350)
            BindComboBoxText(ComboBox09, titleList1, _scatterPlot.Labs.Title1(2).Text)
            BindCheckBox(CheckBox22, HLabelPanel, _scatterPlot.Labs.Title2(2).Active)
            BindComboBoxText(ComboBox08, titleList2, _scatterPlot.Labs.Title2(2).Text)
            BindCheckBox(CheckBox24, SLabelPanel, _scatterPlot.Labs.Title1(3).Active)
            BindComboBoxText(ComboBox07, subtitleList, _scatterPlot.Labs.Title1(3).Text)
            BindCheckBox(CheckBox23, SLabel2Panel, _scatterPlot.Labs.Title2(3).Active)
            BindComboBoxText(ComboBox06, subtitleList, _scatterPlot.Labs.Title2(3).Text)
            BindCheckBox(CheckBoxSlot34, Title1Panel, _scatterPlot.Labs.Title1(0).Active)
            BindComboBoxText(ComboBoxSlot32, titleList1, _scatterPlot.Labs.Title1(0).Text)
            BindCheckBox(CheckBoxSlot35, Title2Panel, _scatterPlot.Labs.Title2(0).Active)
            BindComboBoxText(ComboBoxSlot29, titleList2, _scatterPlot.Labs.Title2(0).Text)
            BindCheckBox(CheckBoxSlot26, Subtitle1Panel, _scatterPlot.Labs.Title1(1).Active)
            BindComboBoxText(ComboBoxSlot24, subtitleList, _scatterPlot.Labs.Title1(1).Text)
            BindCheckBox(CheckBoxSlot27, Subtitle2Panel, _scatterPlot.Labs.Title2(1).Active)
            BindComboBoxText(ComboBoxSlot21, subtitleList, _scatterPlot.Labs.Title2(1).Text)
            ' Every Button passed to BindButton here is given no model value, only the control
            ' itself.
            BindButton(Button04)
            BindButton(Button05)
            BindButton(Button07)
            BindButton(Button06)
            BindButton(Button15)
            BindButton(Button17)
            BindButton(Button16)
            BindButton(Button142)
            BindButton(ButtonSlot33)
            BindButton(ButtonSlot30)
            BindButton(ButtonSlot25)
            BindButton(ButtonSlot22)
            BindButton(ButtonSlot31)
            BindButton(ButtonSlot28)
            BindButton(ButtonSlot23)
            BindButton(ButtonSlot20)
            ' Axis labels for all four axes. Axes 0 and 1 take their combo choices from
            ' _stringFieldD, and axes 2 and 3 from _stringFieldC.
            BindCheckBox(CheckBox44, Panel30, _scatterPlot.Axis(0).Label.Active)
            BindCheckBox(CheckBox42, PanelSlot03, _scatterPlot.Axis(1).Label.Active)
            BindCheckBox(CheckBox3, Panel3, _scatterPlot.Axis(2).Label.Active)
            BindCheckBox(CheckBox40, Panel73, _scatterPlot.Axis(3).Label.Active)
            BindComboBoxText(ComboBox342, _stringFieldD, _scatterPlot.Axis(0).Label.Text)
            BindComboBoxText(ComboBoxSlot05, _stringFieldD, _scatterPlot.Axis(1).Label.Text)
            BindComboBoxText(ComboBox38, _stringFieldC, _scatterPlot.Axis(2).Label.Text)
            BindComboBoxText(ComboBox13, _stringFieldC, _scatterPlot.Axis(3).Label.Text)
            BindButton(Button32)
            BindButton(Button132)
            BindButton(Button18)
            BindButton(ButtonSlot06)
            BindButton(ButtonSlot04)
            BindButton(ButtonSlot11)
            BindButton(Button36)
            BindButton(Button122)
            BindButton(ButtonSlot14)
            BindButton(ButtonSlot02)
            BindButton(Button212)
            BindButton(Button193)
            ' The MedSmooth option spin box is bound here, apart from the other smoother settings
            ' further down.
            BindSpinBox(SpinBox07, _scatterPlot.MedSmooth.Option1)
            BindCheckBox(AutoScaleCheckBoxB, ToolPanel, _scatterPlot.DataLabel.Active)
            BindButton(ResetButton2)
            BindButton(RunButton)
            ' The position list is read inline rather than through a local, since only
            ' ColorComboBox uses it.
            BindComboBoxIndex(ColorComboBox, StringTable.ReadString(59413), _scatterPlot.DataLabelPosition)
            BindCheckBox(ShowTrendCheckBox, _scatterPlot.DataLabelOverrideColor)
            BindCheckBox(ShowMarkersCheckBox, _scatterPlot.DataLabelOverrideSize)
            BindButton(ButtonD)
            ' The comment list is populated before the comment controls below are filled from
            ' Comments(1).
            PopulateCommentList(0)
            ' Location, rotation and shift values are arrays indexed by the entry's own LayType,
            ' so the controls show the slot for the layout type in effect. For example, with
            ' LayType 2 the vertical location box gets LocationV(2).
            With _scatterPlot.Labs.Comments(1)
                SetTextBoxValue(0, TextBoxE, .Text)
                SetTextBoxValue(0, TextBoxG, .LocationV(.LayType))
                SetTextBoxValue(0, TextBoxF, .LocationH(.LayType))
                BindSpinBox(SpinB, .Rotation(.LayType))
                BindSpinBox(SpinC, .ShiftV(.LayType))
                BindSpinBox(SpinD, .ShiftH(.LayType))
            End With
            ' Scale, log base and log format are bound only for axes 2 and 0, and each list is
            ' shared by the two axes.
            scaleList = StringTable.ReadString(59565)
            logBaseList = StringTable.ReadString(59586)
            logFormatList = StringTable.ReadString(59659)
            ' Scale is passed minus one, so a stored Scale of 1 is handed to BindComboBoxIndex as
            ' 0 and a Scale of 3 as 2.
            BindComboBoxIndex(ComboBoxA, scaleList, _scatterPlot.Axis(2).Scale - 1)
            BindComboBoxIndex(ComboBox02, scaleList, _scatterPlot.Axis(0).Scale - 1)
            BindComboBoxIndex(ComboBoxC, logFormatList, _scatterPlot.Axis(2).LogFormat)
            BindComboBoxIndex(ComboBox06B, logFormatList, _scatterPlot.Axis(0).LogFormat)
            BindComboBoxIndex(ComboBoxB, logBaseList, _scatterPlot.Axis(2).LogBaseId)
            BindComboBoxIndex(ComboBox04, logBaseList, _scatterPlot.Axis(0).LogBaseId)
            ' Reference-line minimum and maximum values are bound only for axes 3 and 0.
            minValueList = StringTable.ReadString(59688)
            BindComboBoxText(ComboBox102, minValueList, _scatterPlot.Axis(3).Ref.MinHold)
            BindComboBoxText(ComboBox14, minValueList, _scatterPlot.Axis(0).Ref.MinHold)
            maxValueList = StringTable.ReadString(59763)
            BindComboBoxText(ComboBox08B, maxValueList, _scatterPlot.Axis(3).Ref.MaxHold)
            BindComboBoxText(ComboBox12, maxValueList, _scatterPlot.Axis(0).Ref.MaxHold)
            ' minValueList is reassigned with a new list here. The boxes bound above already
            ' received the earlier list, and from here on the MinLineStr boxes get the new one.
            minValueList = StringTable.ReadString(59840)
            BindComboBoxText(ComboBox18, minValueList, _scatterPlot.Axis(3).Ref.MinLineStr)
            BindComboBoxText(ComboBox22, minValueList, _scatterPlot.Axis(0).Ref.MinLineStr)
            ' maxValueList is reassigned in the same way for the MaxLineStr boxes.
            maxValueList = StringTable.ReadString(59925)
            BindComboBoxText(ComboBox16, maxValueList, _scatterPlot.Axis(3).Ref.MaxLineStr)
            BindComboBoxText(ComboBox20, maxValueList, _scatterPlot.Axis(0).Ref.MaxLineStr)
            ' One crosses list is shared by all four axes. The binding order 0, 1, 3, 2 does not
            ' change which axis each box gets.
            crossesList = StringTable.ReadString(60012)
            BindComboBoxText(ComboBox24, crossesList, _scatterPlot.Axis(0).CrossesAxis)
            BindComboBoxText(ComboBox26, crossesList, _scatterPlot.Axis(1).CrossesAxis)
            BindComboBoxText(ComboBox30, crossesList, _scatterPlot.Axis(3).CrossesAxis)
            BindComboBoxText(ComboBox28, crossesList, _scatterPlot.Axis(2).CrossesAxis)
            ' gridTextList is passed to GridLine1 and GridLine2 at both indices 0 and 1.
            gridTextList = StringTable.ReadString(60067)
            BindComboBoxText(ComboBoxNC2, gridTextList, _scatterPlot.GridLine1(0).Txt)
            BindComboBoxText(ComboBox32, gridTextList, _scatterPlot.GridLine2(0).Txt)
            BindComboBoxText(ComboBoxNC1, gridTextList, _scatterPlot.GridLine1(1).Txt)
            BindComboBoxText(ComboBox34, gridTextList, _scatterPlot.GridLine2(1).Txt)
            ' Runs after the grid-line text boxes are bound and receives the extra-line count, the
            ' extra-line array, the add-ends value and the four grid-line entries GridLine1(0),
            ' GridLine2(0), GridLine1(1) and GridLine2(1).
            PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
            RebuildVerticalLabels()
            ' Axis line visibility and line style for axes 0 to 3; each check box is paired with
            ' its own panel and split button.
            BindCheckBox(CheckBox50, Panel46, _scatterPlot.Axis(0).Line.Active)
            BindCheckBox(CheckBox48, PanelSlot07, _scatterPlot.Axis(1).Line.Active)
            BindCheckBox(CheckBox98, AxisLine3Panel, _scatterPlot.Axis(2).Line.Active)
            BindCheckBox(CheckBox96, AxisLine4Panel, _scatterPlot.Axis(3).Line.Active)
            BindSplitButtonLineGroups(SplitButton1, _scatterPlot.Axis(0).Line)
            BindSplitButtonLineGroups(SplitButtonSlot08, _scatterPlot.Axis(1).Line)
            BindSplitButtonLineGroups(SplitButtonSlot09, _scatterPlot.Axis(2).Line)
            BindSplitButtonLineGroups(SplitButton2, _scatterPlot.Axis(3).Line)
            BindButton(ButtonF)
            BindButton(ButtonE2)
            ' Reference-line visibility for all four axes.
            BindCheckBox(CheckBox94, Panel12, _scatterPlot.Axis(0).Ref.Active)
            BindCheckBox(CheckBox92, PanelSlot10, _scatterPlot.Axis(1).Ref.Active)
            BindCheckBox(CheckBox102, PanelSlot13, _scatterPlot.Axis(2).Ref.Active)
            BindCheckBox(CheckBox100, Panel2, _scatterPlot.Axis(3).Ref.Active)
            BindButton(Button60)
            BindButton(ButtonSlot12)
            BindButton(ButtonSlot15)
            BindButton(Button62)
            BindButton(FirstNavButton)
            BindButton(SecondNavButton)
            BindButton(ThirdNavButton)
            BindButton(FourthNavButton)
            ' Major and minor tick visibility for axes 0 to 3, two check boxes per axis.
            BindCheckBox(CheckBox86, MajorTick1Panel, _scatterPlot.Axis(0).TickMajor.Active)
            BindCheckBox(CheckBox84, MajorTick2Panel, _scatterPlot.Axis(1).TickMajor.Active)
            BindCheckBox(CheckBox90, MinorTick1Panel, _scatterPlot.Axis(0).TickMinor.Active)
            BindCheckBox(CheckBox88, MinorTick2Panel, _scatterPlot.Axis(1).TickMinor.Active)
            BindCheckBox(CheckBox106, MajorTick3Panel, _scatterPlot.Axis(2).TickMajor.Active)
            BindCheckBox(CheckBox104, MajorTick4Panel, _scatterPlot.Axis(3).TickMajor.Active)
            BindCheckBox(CheckBox22B, MinorTick3Panel, _scatterPlot.Axis(2).TickMinor.Active)
            BindCheckBox(CheckBox13B, MinorTick4Panel, _scatterPlot.Axis(3).TickMinor.Active)
            BindButton(Button56)
            BindButton(Button58)
            BindButton(ButtonSlot17)
            BindButton(ButtonSlot16)
            BindButton(Button54)
            BindButton(Button52)
            BindButton(ButtonSlot19)
            BindButton(ButtonSlot18)
            BindButton(ButtonC2)
            BindButton(ButtonD2)
            BindButton(ButtonG2)
            BindButton(Button01)
            ' The symbol visibility check box is paired with SecondaryButton, which is then bound
            ' as a button in its own right on the next call.
            BindCheckBox(CheckBoxA, SecondaryButton, _scatterPlot.Symbols.ShowSymbols)
            BindButton(SecondaryButton)
            ' Only extra-symbol entry 1 is loaded into the location text boxes and the symbol
            ' split button, after which the extra-group list is populated.
            With _scatterPlot.ExtraSymbols.Ref(1)
                SetTextBoxValue(0, TextBoxI, .LocationX)
                SetTextBoxValue(0, TextBoxH, .LocationY)
            End With
            BindSplitButtonSymbol(SplitB, _scatterPlot.ExtraSymbols.Group(1))
            PopulateExtraGroupList(0)
            ' Data lines, ticks and bars are each bound for indices 0 to 3, one check box and
            ' panel per index.
            BindCheckBox(CheckBox10B, Panel33, _scatterPlot.DataLine(0).Active)
            BindCheckBox(CheckBox26, Panel410, _scatterPlot.DataLine(1).Active)
            BindCheckBox(CheckBox12B, Panel23, _scatterPlot.DataLine(2).Active)
            BindCheckBox(CheckBox28, Panel1, _scatterPlot.DataLine(3).Active)
            BindCheckBox(CheckBox08, Panel5, _scatterPlot.DataTick(0).Active)
            BindCheckBox(CheckBox70, Panel82, _scatterPlot.DataTick(1).Active)
            BindCheckBox(CheckBox66, Panel7, _scatterPlot.DataTick(2).Active)
            BindCheckBox(CheckBox72, Panel62, _scatterPlot.DataTick(3).Active)
            BindCheckBox(CheckBox25, Panel11, _scatterPlot.DataBar(0).Active)
            BindCheckBox(CheckBox022, Panel122, _scatterPlot.DataBar(1).Active)
            BindCheckBox(CheckBox04B, Panel102, _scatterPlot.DataBar(2).Active)
            BindCheckBox(CheckBox06, Panel9, _scatterPlot.DataBar(3).Active)
            BindButton(Button103)
            BindButton(Button113)
            BindButton(Button92)
            BindButton(Button8)
            BindButton(Button68)
            BindButton(Button33)
            BindButton(Button64)
            BindButton(Button2)
            BindButton(Button72)
            BindButton(Button5)
            BindButton(Button63)
            BindButton(Button4)
            BindButton(Button052)
            BindButton(Button032)
            BindButton(ButtonB2)
            BindButton(ButtonA)
            BindButton(Button213)
            BindButton(Button202)
            BindButton(Button09)
            BindButton(Button07B)
            BindButton(Button19)
            BindButton(Button172)
            BindButton(Button23)
            BindButton(Button21)
            ' The border, legend entry and paint lists are filled before the border check boxes
            ' below are bound.
            FillBorderHortList(0)
            FillBorderVertList(0)
            FillLegendEntryList(0)
            FillPaintListBox(0)
            ' Box, dot, trace and histogram borders are each bound in a vertical and a horizontal
            ' form, eight check boxes in all.
            BindCheckBox(CheckBox13, Panel192, _scatterPlot.BorderBoxVert.Active)
            BindCheckBox(CheckBox12, Panel18, _scatterPlot.BorderBoxHort.Active)
            BindCheckBox(CheckBox16B, Panel17, _scatterPlot.BorderDotVert.Active)
            BindCheckBox(CheckBox142, Panel16, _scatterPlot.BorderDotHort.Active)
            BindCheckBox(CheckBox43, Panel21, _scatterPlot.BorderDTraceVert.Active)
            BindCheckBox(CheckBox5, Panel20, _scatterPlot.BorderDTraceHort.Active)
            BindCheckBox(CheckBox23B, Panel15, _scatterPlot.BorderHistoVert.Active)
            BindCheckBox(CheckBox33, Panel14, _scatterPlot.BorderHistoHort.Active)
            ' Background frame, background fill and interior fill each get a check box and panel
            ' here and a split button just below.
            BindCheckBox(CheckBoxNC3, PanelNC3, _scatterPlot.PD.ShowBackgroundFrame)
            BindCheckBox(CheckBoxNC4, PanelNC6, _scatterPlot.PD.ShowBackgroundFill)
            BindCheckBox(CheckBoxNC5, PanelNC5, _scatterPlot.PD.ShowInteriorFill)
            BindSplitButtonLineGroups(SplitButton12, _scatterPlot.PD.BackgroundFrame)
            BindSplitButtonFill(SplitButton02, _scatterPlot.PD.BackgroundFill)
            BindSplitButtonFill(SplitButton01, _scatterPlot.PD.InteriorFill)
            BindSplitButtonFill(ExportSplitButtonB, _scatterPlot.Line45Fill)
            ' What a spin box edits is given by the value passed, not by its name: XMaxSpinBox
            ' receives the background transparency and XMinSpinBox the interior transparency.
            BindSpinBox(XMaxSpinBox, _scatterPlot.PD.BackgroundTransparency)
            BindSpinBox(XMinSpinBox, _scatterPlot.PD.InteriorTransparency)
            ' Plot margins are bound out of index order: SpinBoxSlot42 to SpinBoxSlot45 receive
            ' Margin(2), Margin(3), Margin(1) and Margin(0) as written.
            BindSpinBox(SpinBoxSlot42, _scatterPlot.PD.Margin(2))
            BindSpinBox(SpinBoxSlot43, _scatterPlot.PD.Margin(3))
            BindSpinBox(SpinBoxSlot45, _scatterPlot.PD.Margin(0))
            BindSpinBox(SpinBoxSlot44, _scatterPlot.PD.Margin(1))
            BindSpinBox(LineWidthSpinBox, _scatterPlot.PD.DataHeight)
            BindSpinBox(MarkerSpinBox, _scatterPlot.PD.DataWidth)
            ' The Sun settings give the bin counts along three axes, the petal limit and the line
            ' style.
            BindCheckBox(OptionCheckBox1, ContentPanel5, _scatterPlot.Sun.Active)
            BindSpinBox(SpinBoxA, _scatterPlot.Sun.NumXBins)
            BindSpinBox(SpinBoxB, _scatterPlot.Sun.NumYBins)
            BindSpinBox(SpinBoxD, _scatterPlot.Sun.NumZBins)
            BindSpinBox(SpinBoxC, _scatterPlot.Sun.MaxPetals)
            BindSplitButtonLineGroups(SplitButtonA, _scatterPlot.Sun.Line)
            ' These five panels are disabled on every call, whatever the model holds.
            PanelNC20.Enabled = False
            Panel50.Enabled = False
            Panel51.Enabled = False
            SubtitlePanel.Enabled = False
            PanelNC70.Enabled = False
            ' The group, reference-line and vertical legend lists are populated before the first
            ' selection is made in VariableListBox.
            PopulateGroupList(0)
            PopulateRefLineList(0)
            PopulateVerticalLegendList(0)
            ' The guard avoids setting SelectedIndex on an empty list, which ListBox rejects with
            ' an ArgumentOutOfRangeException. When the index changes, the SelectedIndexChanged
            ' handler attached above (RefreshLegendControls) runs.
            If VariableListBox.Items.Count > 0 Then
                VariableListBox.SelectedIndex = 0
            End If
            BindButton(Button20)
            BindButton(PlotButton)
            BindLegendRadios()
            BindCheckBox(ShowTrendLineCheckBox, ChartPanel, _scatterPlot.Legend.Label.Active)
            BindCheckBox(ShowLegendCheckBox, LegendPanel, _scatterPlot.Legend.Label2.Active)
            BindCheckBox(CheckBox10, _scatterPlot.Legend.Active)
            BindCheckBox(GridCheckBox, OptionsPanel2, _scatterPlot.Legend.ShowFrame)
            BindCheckBox(LegendCheckBox, LegendPanel2, _scatterPlot.Legend.ShowFill)
            ' The ShowGroups check box is passed three related controls, PanelA, ToolbarPanel and
            ' FourthPanel.
            BindCheckBox(CheckBox4, PanelA, ToolbarPanel, FourthPanel, _scatterPlot.Legend.ShowGroups)
            ' The four legend label kinds, GroupLabels, TextLabels, ValueLabels2 and SymbolLabels,
            ' are each bound at index 1 for NewColumn, ShowVertSpace and CustomTitle in three
            ' blocks of four.
            BindCheckBox(ShowGridCheckBox, _scatterPlot.Legend.GroupLabels(1).NewColumn)
            BindCheckBox(LogScaleCheckBox, _scatterPlot.Legend.TextLabels(1).NewColumn)
            BindCheckBox(CheckBox2, _scatterPlot.Legend.ValueLabels2(1).NewColumn)
            BindCheckBox(CheckBox34, _scatterPlot.Legend.SymbolLabels(1).NewColumn)
            BindCheckBox(ShowPointLabelsCheckBox, OptionsPanel, _scatterPlot.Legend.GroupLabels(1).ShowVertSpace)
            BindCheckBox(ConfidenceCheckBox, GroupPanel, _scatterPlot.Legend.TextLabels(1).ShowVertSpace)
            BindCheckBox(ShowRegressionCheckBox, ResultPanel, _scatterPlot.Legend.ValueLabels2(1).ShowVertSpace)
            BindCheckBox(AutoScaleCheckBox, AxisPanel, _scatterPlot.Legend.SymbolLabels(1).ShowVertSpace)
            BindCheckBox(ShowAxesCheckBox, FooterPanel, _scatterPlot.Legend.GroupLabels(1).CustomTitle)
            BindCheckBox(ShowMeanCheckBox, BottomPanel, _scatterPlot.Legend.TextLabels(1).CustomTitle)
            BindCheckBox(ShowCorrelationCheckBox, HeaderPanel, _scatterPlot.Legend.ValueLabels2(1).CustomTitle)
            BindCheckBox(CheckBox1, SidePanel, _scatterPlot.Legend.SymbolLabels(1).CustomTitle)
            ' legendLabelList serves both legend labels, Label and Label2.
            legendLabelList = StringTable.ReadString(60160)
            BindComboBoxText(ComboBox05, legendLabelList, _scatterPlot.Legend.Label.Text)
            BindComboBoxText(YAxisComboBox, legendLabelList, _scatterPlot.Legend.Label2.Text)
            BindSplitButtonFill(PrintSplitButton, _scatterPlot.Legend.Fill)
            BindSplitButtonLineGroups(ExportSplitButton, _scatterPlot.Legend.Frame)
            BindButton(Button03)
            BindButton(ClearButton)
            BindButton(ButtonF2)
            BindButton(ButtonA2)
            BindButton(ButtonH)
            BindButton(ButtonG)
            BindButton(Button25)
            BindButton(Button29)
            BindButton(Button24)
            BindButton(Button28)
            BindButton(ButtonNC02)
            BindButton(ButtonNC36)
            BindButton(Button55)
            BindButton(ButtonNC32)
            BindButton(ButtonNC14)
            BindButton(ButtonNC78)
            BindButton(ButtonNC12)
            BindButton(ButtonNC74)
            ' Example-data settings: group count, points per group, X and Y ranges and
            ' integer-only flags.
            BindSpinBox(NumGroupsSpinBox, _scatterPlot.Ex.NumGroups)
            BindSpinBox(SpinBoxNC1, _scatterPlot.Ex.NumPointsPerGroup)
            rangeList = StringTable.ReadString(60213)
            ' The numeric range values are passed through CStr, which uses the current culture, so
            ' 2.5 becomes "2.5" or "2,5" depending on the system's decimal separator.
            BindComboBoxText(ComboBoxNC4, rangeList, CStr(_scatterPlot.Ex.XMin))
            BindComboBoxText(ComboBoxNC3, rangeList, CStr(_scatterPlot.Ex.XMax))
            BindComboBoxText(ComboBoxNC6, rangeList, CStr(_scatterPlot.Ex.YMin))
            BindComboBoxText(ComboBoxNC5, rangeList, CStr(_scatterPlot.Ex.YMax))
            BindCheckBox(CheckBoxNC1, _scatterPlot.Ex.XIntsOnly)
            BindCheckBox(CheckBoxNC2, _scatterPlot.Ex.YIntsOnly)
            BindButton(ButtonNC1)
            BindButton(HelpButton)
            BindButton(ExportButton)
            BindButton(ResetButton)
            BindButton(CloseButton)
            BindButton(SaveButton)
            BindButton(RefreshButton)
            BindButton(Button110)
            BindButton(CopyButton)
            BindSpinBox(YMinSpinBox, _scatterPlot.Legend.Transparency)
            ' The remaining legend choice lists are read here, before the combo bindings that use
            ' them.
            groupColorSourceList = StringTable.ReadString(60260)
            colorSourceList = StringTable.ReadString(60469)
            ' The width-source choices are _stringFieldB followed directly by the list read from
            ' the table, with nothing added between the two parts.
            widthSourceList = _stringFieldB & StringTable.ReadString(60512)
            symbolColorSourceList = StringTable.ReadString(60539)
            symbolSizeList = StringTable.ReadString(60687)
            vertSpacingList = StringTable.ReadString(60730)
            symbolDisplayList = StringTable.ReadString(60753)
            showSymbolsList = StringTable.ReadString(60810)
            squaresList = StringTable.ReadString(60919)
            ' The Select below has no Case Else, so for a CurrentSheetOptions value other than Off
            ' or On, ComboBox7 receives the value set here.
            labelOrderList = ""
            ' The label-order list is chosen by the sheet option: Off reads one table entry and On
            ' another.
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.Off
                    labelOrderList = StringTable.ReadString(60966)
                Case GlobalSettings.GlobalSettingsRecord.On
                    labelOrderList = StringTable.ReadString(61061)
            End Select
            entryDirectionList = StringTable.ReadString(61168)
            numColumnsList = StringTable.ReadString(61201)
            multiGroupsList = StringTable.ReadString(61312)
            ' The symbol size list is shared by the group-label and symbol-label size boxes.
            BindComboBoxIndex(ComboBox3, symbolDisplayList, _scatterPlot.Legend.GLabSymDisplayType)
            BindComboBoxIndex(ComboBox2, symbolSizeList, _scatterPlot.Legend.GLabUseActualSymSize)
            BindComboBoxIndex(ComboBox4, squaresList, _scatterPlot.Legend.SLabDisplayAsSquares)
            BindComboBoxIndex(ComboBox5, symbolSizeList, _scatterPlot.Legend.SLabUseActualSymSize)
            BindComboBoxIndex(ComboBox7, labelOrderList, _scatterPlot.Legend.TextLabels(1).LabelOrder)
            ' The combining text goes to a plain text box here, while TextLabels(1).TxT.Text goes
            ' to ComboBox37 further down.
            SetTextBoxValue(1, TextBox12, _scatterPlot.Legend.TextLabels(1).CombiningText)
            BindComboBoxIndex(ComboBox8, numColumnsList, _scatterPlot.Legend.NumColumns)
            BindComboBoxIndex(XAxisComboBox, entryDirectionList, _scatterPlot.Legend.EntryDirection)
            ' The fill-direction list is read from the table once per binding. The same entry
            ' serves eight combo boxes, from ConnFill through the Line45 fill.
            BindComboBoxIndex(ComboBox01, StringTable.ReadString(61369), _scatterPlot.ConnLine.Option1)
            BindComboBoxIndex(XAxisComboBoxB, StringTable.ReadString(61444), _scatterPlot.ConnFill.FillDirection)
            BindComboBoxIndex(YAxisUnitComboBox, StringTable.ReadString(61444), _scatterPlot.RegFill.FillDirection)
            BindComboBoxIndex(YAxisComboBoxB, StringTable.ReadString(61444), _scatterPlot.LoessFill.FillDirection)
            BindComboBoxIndex(TitleComboBox, StringTable.ReadString(61444), _scatterPlot.MedSmoothFill.FillDirection)
            BindComboBoxIndex(XAxisUnitComboBox, StringTable.ReadString(61444), _scatterPlot.PolyFill.FillDirection)
            BindComboBoxIndex(LegendComboBox, StringTable.ReadString(61444), _scatterPlot.SplineFill.FillDirection)
            BindComboBoxIndex(SeriesComboBox, StringTable.ReadString(61444), _scatterPlot.Line45FillDirection)
            ' The spline and Loess Option2 values are passed plus one, so a stored 0 is handed to
            ' BindSpinBox as 1. Axis Scale above is shifted the other way.
            BindSpinBox(LineWidthSpinBoxB, _scatterPlot.Spline.Option1 + 1)
            BindSpinBox(SpinBox09, _scatterPlot.Loess.Option1)
            BindSpinBox(MarkerSizeSpinBoxB, _scatterPlot.Loess.Option2 + 1)
            BindSpinBox(SpinBox08, _scatterPlot.Loess.Option3)
            BindSpinBox(SpinBox10, _scatterPlot.Loess.NumCalcs)
            BindSpinBox(MaxSpinBox, _scatterPlot.Line45FillTransparency)
            ' The legend spacing, color-source and width-source combos; ComboBox54 reuses
            ' colorSourceList, while the VLab width source has its own inline list.
            BindComboBoxIndex(ComboBox1, vertSpacingList, _scatterPlot.Legend.VertSpacingType)
            BindComboBoxIndex(ComboBox10, groupColorSourceList, _scatterPlot.Legend.GLabColorSource)
            BindComboBoxIndex(ComboBox23, colorSourceList, _scatterPlot.Legend.TLabColorSource)
            BindComboBoxIndex(ComboBox21, widthSourceList, _scatterPlot.Legend.TLabWidthSource)
            BindComboBoxIndex(ComboBox6, showSymbolsList, _scatterPlot.Legend.TextLabels(1).ShowSymbols)
            BindComboBoxIndex(ComboBox54, colorSourceList, _scatterPlot.Legend.VLabColorSource)
            BindComboBoxIndex(ComboBoxNC64, StringTable.ReadString(61481), _scatterPlot.Legend.VLabWidthSource)
            BindComboBoxIndex(ComboBoxNC10, symbolColorSourceList, _scatterPlot.Legend.SLabColorSource)
            BindComboBoxIndex(ScatterComboBox, multiGroupsList, _scatterPlot.Legend.ActiveOnlyIfMultiGroups)
            ' Panel36 follows TLabWidthSource: a stored 0 disables it and any other value, for
            ' example 2, enables it.
            If _scatterPlot.Legend.TLabWidthSource = 0 Then
                Panel36.Enabled = False
            Else
                Panel36.Enabled = True
            End If
            ' PanelNC52 follows VLabWidthSource by the same rule.
            If _scatterPlot.Legend.VLabWidthSource = 0 Then
                PanelNC52.Enabled = False
            Else
                PanelNC52.Enabled = True
            End If
            ' Vertical space is bound for index 1 of each label kind. Symbol size, width and
            ' length are bound for both index 0 and index 1.
            BindSpinBox(MarkerSizeSpinBox, _scatterPlot.Legend.GroupLabels(1).VerticalSpace)
            BindSpinBox(DecimalPlacesSpinBox, _scatterPlot.Legend.TextLabels(1).VerticalSpace)
            BindSpinBox(ConfidenceLevelSpinBox, _scatterPlot.Legend.ValueLabels2(1).VerticalSpace)
            BindSpinBox(XMinSpinBox2, _scatterPlot.Legend.SymbolLabels(1).VerticalSpace)
            BindSpinBox(SpinBox7, _scatterPlot.Legend.GroupLabels(0).SymbolSize)
            BindSpinBox(GroupSymbolSizeSpinBox, _scatterPlot.Legend.GroupLabels(1).SymbolSize)
            BindSpinBox(SpinBox12, _scatterPlot.Legend.SymbolLabels(0).SymbolSize)
            BindSpinBox(SpinBox11, _scatterPlot.Legend.SymbolLabels(1).SymbolSize)
            BindSpinBox(SpinBox35, _scatterPlot.Legend.TextLabels(0).Width)
            BindSpinBox(SpinBox27, _scatterPlot.Legend.TextLabels(1).Width)
            BindSpinBox(SpinBox33, _scatterPlot.Legend.TextLabels(0).Length)
            BindSpinBox(SpinBox30, _scatterPlot.Legend.TextLabels(1).Length)
            BindSpinBox(SpinBoxNC54, _scatterPlot.Legend.ValueLabels2(0).Width)
            BindSpinBox(SpinBoxNC58, _scatterPlot.Legend.ValueLabels2(0).Length)
            BindSpinBox(SpinBoxNC28, _scatterPlot.Legend.ValueLabels2(1).Width)
            BindSpinBox(SpinBoxNC24, _scatterPlot.Legend.ValueLabels2(1).Length)
            ' The legend text boxes are set with a first argument of 1. The comment,
            ' symbol-location and cleared text boxes elsewhere in this method pass 0.
            SetTextBoxValue(1, TitleTextBox, _scatterPlot.Legend.GroupLabels(1).Title.Text)
            SetTextBoxValue(1, XLabelTextBox, _scatterPlot.Legend.TextLabels(1).Title.Text)
            SetTextBoxValue(1, YLabelTextBox, _scatterPlot.Legend.ValueLabels2(1).Title.Text)
            SetTextBoxValue(1, TextBox1, _scatterPlot.Legend.SymbolLabels(1).Title.Text)
            SetTextBoxValue(1, TextBoxJ, _scatterPlot.Legend.GroupLabels(1).TxT.Text)
            ' The combining-text list is chosen by the same sheet option as the label-order list,
            ' with On and Off each reading their own entry. Any other value leaves the value set
            ' here.
            combiningTextList = ""
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.On
                    combiningTextList = StringTable.ReadString(61540)
                Case GlobalSettings.GlobalSettingsRecord.Off
                    combiningTextList = StringTable.ReadString(61786)
            End Select
            BindComboBoxText(ComboBox37, combiningTextList, _scatterPlot.Legend.TextLabels(1).TxT.Text)
            SetTextBoxValue(1, TextBoxNC92, _scatterPlot.Legend.ValueLabels2(1).TxT.Text)
            SetTextBoxValue(1, TextBoxNC94, _scatterPlot.Legend.SymbolLabels(1).TxT.Text)
            ' Custom font, label, layout, size, width and length flags for index 1 of each legend
            ' label kind, each with its own panel.
            BindCheckBox(CheckBox24B, Panel44, _scatterPlot.Legend.GroupLabels(1).CustomFont)
            BindCheckBox(CheckA, Panel45, _scatterPlot.Legend.GroupLabels(1).CustomLabel)
            BindCheckBox(CheckBox32, Panel432, _scatterPlot.Legend.GroupLabels(1).CustomLayout)
            BindCheckBox(CheckBox14B, Panel43, _scatterPlot.Legend.GroupLabels(1).CustomSize)
            BindCheckBox(CheckBoxNC96, Panel72, _scatterPlot.Legend.TextLabels(1).ShowByGroups)
            BindCheckBox(CheckBox143, Panel49, _scatterPlot.Legend.TextLabels(1).CustomFont)
            BindCheckBox(CheckBox132, Panel48, _scatterPlot.Legend.TextLabels(1).CustomLayout)
            BindCheckBox(CheckBox322, Panel47, _scatterPlot.Legend.TextLabels(1).CustomWidth)
            BindCheckBox(CheckBox31, Panel462, _scatterPlot.Legend.TextLabels(1).CustomLength)
            BindCheckBox(CheckBoxNC46, PanelNC34, _scatterPlot.Legend.ValueLabels2(1).CustomFont)
            BindCheckBox(CheckBoxNC44, PanelNC30, _scatterPlot.Legend.ValueLabels2(1).CustomLayout)
            BindCheckBox(CheckBoxNC42, PanelNC26, _scatterPlot.Legend.ValueLabels2(1).CustomWidth)
            BindCheckBox(CheckBoxNC40, PanelNC22, _scatterPlot.Legend.ValueLabels2(1).CustomLength)
            BindCheckBox(CheckBoxNC84, PanelNC76, _scatterPlot.Legend.SymbolLabels(1).CustomFont)
            BindCheckBox(CheckBoxNC82, PanelNC72, _scatterPlot.Legend.SymbolLabels(1).CustomLayout)
            BindCheckBox(CheckBox52, Panel6, _scatterPlot.Legend.SymbolLabels(1).CustomSize)
            ' Inner legend margins are bound in index order 0 to 3, followed by the column,
            ' symbol-text and row-section gaps.
            BindSpinBox(SpinBox102, _scatterPlot.Legend.MarginInside(0))
            BindSpinBox(SpinBox9, _scatterPlot.Legend.MarginInside(1))
            BindSpinBox(SpinBox8, _scatterPlot.Legend.MarginInside(2))
            BindSpinBox(SpinBox72, _scatterPlot.Legend.MarginInside(3))
            BindSpinBox(SpinBox6, _scatterPlot.Legend.MarginInsideBetweenColumns)
            BindSpinBox(SpinBox13, _scatterPlot.Legend.MarginInsideBetweenSymText)
            BindSpinBox(XMaxSpinBox2, _scatterPlot.Legend.MarginBetweenRowSections)
            ' Outer legend margins, spacing before and after, and the vertical and horizontal
            ' shift.
            BindSpinBox(LegendMarginTopSpinBox, _scatterPlot.Legend.Margin(0))
            BindSpinBox(SpinBox3, _scatterPlot.Legend.Margin(1))
            BindSpinBox(SpinBox4, _scatterPlot.Legend.Margin(2))
            BindSpinBox(SpinBox5, _scatterPlot.Legend.Margin(3))
            BindSpinBox(SpinBoxNC108, _scatterPlot.Legend.SpacingAfter)
            BindSpinBox(SpinBox2, _scatterPlot.Legend.SpacingBefore)
            BindSpinBox(PointSizeSpinBox, _scatterPlot.Legend.ShiftV)
            BindSpinBox(YMaxSpinBox, _scatterPlot.Legend.ShiftH)
            ' Legend items are populated before ExpandLegendGroups runs, so the expand step sees
            ' the filled list.
            PopulateLegendItems()
            ExpandLegendGroups()
            BindButton(Button13)
            BindButton(Button12)
            BindButton(Button14)
            BindButton(Button153)
            BindButton(Button182)
            BindButton(Button192)
            BindButton(Button162)
            BindButton(Button173)
            ' Interval and ellipse settings: the CLInd calculation count and one alpha per band or
            ' ellipse kind.
            BindSpinBox(SpinBox02, _scatterPlot.CLInd.NumCalcs)
            BindSpinBox(SpinBox01, _scatterPlot.CLInd.Alpha)
            BindSpinBox(SpinBox04, _scatterPlot.ConBand.Alpha)
            BindSpinBox(SpinBox03, _scatterPlot.CLMean.Alpha)
            BindSpinBox(SpinBox05, _scatterPlot.ProbEllipse.Alpha)
            ' Regression lines with one check box and one button each. These buttons are bound
            ' again as plain buttons after the fit blocks.
            BindCheckBox(CheckBox042, Button05B, _scatterPlot.RobRegM.Active)
            BindCheckBox(CheckBox05B, Button04B, _scatterPlot.RobRegQ.Active)
            BindCheckBox(ThirdCheckBox, NinthNavButton, _scatterPlot.LinRegXY.Active)
            BindCheckBox(SecondCheckBox, EighthNavButton, _scatterPlot.OrthReg.Active)
            BindCheckBox(OptionCheckBox2, Button1, _scatterPlot.RegLine.Active)
            BindCheckBox(CheckBox07, Panel06, _scatterPlot.RegFill.Active)
            BindCheckBox(CheckBox05, Button112, _scatterPlot.ResidLine.Active)
            ' The longer BindCheckBox form takes two check boxes, two buttons, a spin box and two
            ' model values: the fit's own Active and its fill's Active.
            BindCheckBox(CheckBox04, CheckBox03B, Button10, Button02, SpinBox01, _scatterPlot.CLInd.Active, _scatterPlot.CLIndFill.Active)
            BindCheckBox(FirstCheckBox, CheckBox01B, SeventhNavButton, TwelfthNavButton, SpinBox04, _scatterPlot.ConBand.Active, _scatterPlot.ConBandFill.Active)
            BindCheckBox(CheckBox03, CheckBox02B, Button9, Button03B, SpinBox03, _scatterPlot.CLMean.Active, _scatterPlot.CLMeanFill.Active)
            BindCheckBox(FourthCheckBox, FifthCheckBox, TenthNavButton, EleventhNavButton, SpinBox05, _scatterPlot.ProbEllipse.Active, _scatterPlot.ProbEllipseFill.Active)
            ' For the polynomial, Loess, median smoother, spline and connecting-line fits, two
            ' panels stand where the spin box was in the interval rows above.
            BindCheckBox(CheckBox02, CheckBox11B, Button82, Panel10, Panel032, _scatterPlot.Poly.Active, _scatterPlot.PolyFill.Active)
            BindCheckBox(CheckBox01, CheckBox103, Button7, Panel092, Panel02, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
            BindCheckBox(OptionCheckBox5, CheckBox082, Button6, Panel072, Panel052, _scatterPlot.MedSmooth.Active, _scatterPlot.MedSmoothFill.Active)
            BindCheckBox(OptionCheckBox4, CheckBox09, Button53, Panel08, Panel04, _scatterPlot.Spline.Active, _scatterPlot.SplineFill.Active)
            BindCheckBox(OptionCheckBox3, CheckBox122, Button42, Panel113, OptionsPanelB, _scatterPlot.ConnLine.Active, _scatterPlot.ConnFill.Active)
            ' Vertical and horizontal mean lines.
            BindCheckBox(CheckBox20B, Panel24, _scatterPlot.MeanLineVert.Active)
            BindCheckBox(CheckBox18B, Panel22, _scatterPlot.MeanLineHort.Active)
            BindSpinBox(SpinBox06, _scatterPlot.Poly.Option1)
            ' Buttons already paired with fit check boxes above are also passed to BindButton
            ' here.
            BindButton(Button1)
            BindButton(NinthNavButton)
            BindButton(Button05B)
            BindButton(Button04B)
            BindButton(EighthNavButton)
            BindButton(SeventhNavButton)
            BindButton(TenthNavButton)
            BindButton(Button112)
            BindButton(Button82)
            BindButton(Button10)
            BindButton(Button9)
            BindButton(Button7)
            BindButton(Button6)
            BindButton(Button53)
            BindButton(Button42)
            BindButton(Button3)
            BindButton(Button22)
            BindButton(Button02)
            BindButton(Button03B)
            BindButton(TwelfthNavButton)
            BindButton(EleventhNavButton)
            BindButton(Button06B)
            BindButton(Button102)
            BindButton(Button092)
            BindButton(Button08)
            BindButton(Button072)
            BindButton(Button11)
            ' These four text boxes are set without any model value.
            SetTextBoxValue(0, TextBoxD, "")
            SetTextBoxValue(0, TextBoxB, "")
            SetTextBoxValue(0, TextBoxC, "")
            SetTextBoxValue(0, TextBoxA, "")
            ' The line list is populated before entry Line(1) is bound to SplitA.
            PopulateLineList(0)
            BindSplitButtonLineGroups(SplitA, _scatterPlot.Line(1).Line)
            ' Grid lines are bound only for axes 0 and 3, plus GridLine1 and GridLine2 at indices
            ' 0 and 1, each with a check box, a panel and a split button.
            BindCheckBox(CheckBox18, GridMajor1Panel, _scatterPlot.Axis(0).GridMajor.Active)
            BindCheckBox(CheckBox20, GridMinor1Panel, _scatterPlot.Axis(0).GridMinor.Active)
            BindCheckBox(CheckBox19, GridLine1bPanel, _scatterPlot.GridLine1(1).Active)
            BindCheckBox(CheckBox17, GridLine2bPanel, _scatterPlot.GridLine2(1).Active)
            BindCheckBox(CheckBox14, GridMajor4Panel, _scatterPlot.Axis(3).GridMajor.Active)
            BindCheckBox(CheckBox15, GridMinor4Panel, _scatterPlot.Axis(3).GridMinor.Active)
            BindCheckBox(CheckBox16, GridLine1aPanel, _scatterPlot.GridLine1(0).Active)
            BindCheckBox(CheckBox21, GridLine2aPanel, _scatterPlot.GridLine2(0).Active)
            BindSplitButtonLineGroups(SplitButton6, _scatterPlot.Axis(0).GridMajor.Line)
            BindSplitButtonLineGroups(SplitButton5, _scatterPlot.Axis(0).GridMinor.Line)
            BindSplitButtonLineGroups(SplitButton4, _scatterPlot.GridLine1(1).Line)
            BindSplitButtonLineGroups(SplitButton3, _scatterPlot.GridLine2(1).Line)
            BindSplitButtonLineGroups(SplitButton10, _scatterPlot.Axis(3).GridMajor.Line)
            BindSplitButtonLineGroups(SplitButton9, _scatterPlot.Axis(3).GridMinor.Line)
            BindSplitButtonLineGroups(SplitButton8, _scatterPlot.GridLine1(0).Line)
            BindSplitButtonLineGroups(SplitButton7, _scatterPlot.GridLine2(0).Line)
            ' TogglePanelCollapse gets True only when PlotWidth is 1. The image below is chosen on
            ' a different test: PlotWidth 0 gives the expand image and any other value gives the
            ' collapse image. For example, PlotWidth 2 shows the collapse image while passing
            ' False here.
            ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, ButtonNC2, PanelCurvedNC1, PanelNC9, SplitContainer1)
            Select Case GlobalSettings.PlotWidth
                Case 0
                    ButtonNC2.Image = ImageFactory.GetScaledImage(ImageResources.Panel_Expand_Dark, 1.0, True)
                Case Else
                    ButtonNC2.Image = ImageFactory.GetScaledImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
            End Select
            ' Extra setup depends on the plot subtype: 22 runs InitializeControls3, 34 or 35 runs
            ' AlignControlTops, and any other subtype runs neither.
            If PlotInput.ScatterParms.PlotSubType = 22 Then
                InitializeControls3()
            ElseIf PlotInput.ScatterParms.PlotSubType = 34 Or PlotInput.ScatterParms.PlotSubType = 35 Then
                AlignControlTops()
            End If
            ' Axis scales 0 and 1 are applied, and the axis controls updated, only after every
            ' control above has been bound, so those steps see the values set in this method.
            ApplyAxisScale(0)
            ApplyAxisScale(1)
            UpdateAxisControls()
        End Sub

    End Class
End Namespace
