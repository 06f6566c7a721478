' Copies the settings held in _violinPlot into this form's controls and sets their enabled,
' visible and layout state. Spin boxes, radio groups, check boxes and the controls that depend on
' them, combo boxes and split buttons each take one field of the plot model. Which text lists,
' tags and layouts are used depends on PlotType, DataInputType, NumFactors and _controlsVisible.
' While _isReady is False, the method also attaches the shared change handlers, after the first
' block of values is set. It ends by building lists, rebuilding the legend and running the
' axis-scale and tick/grid updates, which read the controls already filled above.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every control from _violinPlot in a fixed order. Later steps (Normalize,
    ''' RebuildLegend, UpdateErrorBarState, ArrangeErrorBarControls, UpdateTickGridStates) come
    ''' after the values they depend on have been loaded. Moving a block below or above them can
    ''' change what those steps see.
    ''' </summary>
    Private Sub LoadSettingsIntoControls()

        ' Only a positive gap is loaded. A gap of 0 or less leaves SpinBox62 at whatever value it
        ' already holds, such as its designer default or the value from an earlier call.
        If _violinPlot.GapAddedPlots > 0 Then
            SpinBox62.Value = _violinPlot.GapAddedPlots
        End If

        ' The lower bound differs by field: the subgroup gap is accepted from -99 upward, while
        ' the group gap below needs zero or more. A subgroup gap of -100 keeps SpinBox37's
        ' previous value.
        If _violinPlot.GapSubgroup >= -99 Then
            SpinBox37.Value = _violinPlot.GapSubgroup
        End If

        If _violinPlot.GapGroup >= 0 Then
            SpinBox22.Value = _violinPlot.GapGroup
        End If

        ' Index 0 and index 1 of Box.Side are handled as a pair all through this method. Each side
        ' has its own crossbar tick and percent, whisker and crossbar source, fill, border and
        ' outlier settings, each bound to a separate control.
        SpinBoxNC4.Value = _violinPlot.Box.Side(0).CrossbarTick
        SpinBoxNC3.Value = _violinPlot.Box.Side(1).CrossbarTick

        SpinBoxNC5.Value = _violinPlot.Box.Side(0).CrossbarPct
        SpinBox17.Value = _violinPlot.Box.Side(1).CrossbarPct

        ' The percentage fences and the multiplier fences are both loaded no matter which fence
        ' type is active. FenceType below only decides which of the two panels is shown.
        SpinBoxNC2.Value = _violinPlot.Box.PcntInnerFence
        SpinBoxNC1.Value = _violinPlot.Box.PcntOuterFence

        HeightSpinBox2.Value = _violinPlot.Box.MultInnerFence
        WidthSpinBox2.Value = _violinPlot.Box.MultOuterFence

        ' Fewer than 5 calculation points falls back to 100. For example, a stored 3 shows 100 and
        ' a stored 5 shows 5. The model itself is not changed here, only the spin box.
        If _violinPlot.Density.NumCalcPoints >= 5 Then
            SpinBox33.Value = _violinPlot.Density.NumCalcPoints
        Else
            SpinBox33.Value = 100
        End If
        ' Loaded unconditionally. IntWidthMethod below decides whether SpinBox24 is editable.
        SpinBox24.Value = _violinPlot.Density.IntWidthPctRange

        ' Each source switch pairs a radio choice with a button that is enabled only for source 0.
        ' Values other than 0 and 1 match no Case, so the radio buttons and button keep their
        ' previous state.
        Select Case _violinPlot.Box.SourceMedian
            Case 0
                RadioButton1.Checked = True
                ButtonNC3.Enabled = True
            Case 1
                RadioButton2.Checked = True
                ButtonNC3.Enabled = False
        End Select

        ' Side 0's whisker source drives ButtonNC7 and radios NC5/NC6. Side 1, in the next block,
        ' uses ButtonNC9 and NC3/NC4.
        Select Case _violinPlot.Box.Side(0).SourceWhisker
            Case 0
                ButtonNC7.Enabled = True
                RadioButtonNC5.Checked = True
            Case 1
                ButtonNC7.Enabled = False
                RadioButtonNC6.Checked = True
        End Select

        Select Case _violinPlot.Box.Side(1).SourceWhisker
            Case 0
                ButtonNC9.Enabled = True
                RadioButtonNC3.Checked = True
            Case 1
                ButtonNC9.Enabled = False
                RadioButtonNC4.Checked = True
        End Select

        ' Crossbar sources follow the same pattern: side 0 uses ButtonNC11 with NC9/NC10, and side
        ' 1 uses ButtonNC10 with NC7/NC8.
        Select Case _violinPlot.Box.Side(0).SourceCrossbar
            Case 0
                ButtonNC11.Enabled = True
                RadioButtonNC9.Checked = True
            Case 1
                ButtonNC11.Enabled = False
                RadioButtonNC10.Checked = True
        End Select

        Select Case _violinPlot.Box.Side(1).SourceCrossbar
            Case 0
                ButtonNC10.Enabled = True
                RadioButtonNC7.Checked = True
            Case 1
                ButtonNC10.Enabled = False
                RadioButtonNC8.Checked = True
        End Select

        ' Unlike the integer switches above, this one compares against the _ParentCustom enum.
        ' Custom checks LinearRadioButton and enables ButtonControl25. Parent checks
        ' QuartileRadioButton and disables that button.
        Select Case _violinPlot.ErrBar.LineSource
            Case Enums._ParentCustom.Custom
                LinearRadioButton.Checked = True
                ButtonControl25.Enabled = True
            Case Enums._ParentCustom.Parent
                QuartileRadioButton.Checked = True
                ButtonControl25.Enabled = False
        End Select

        ' Fence type 0 shows PanelNC6 and hides PanelNC7; type 1 does the opposite. Exactly one of
        ' the two panels is visible after a matching value. Any other value leaves both panels as
        ' they were.
        Select Case _violinPlot.Box.FenceType
            Case 0
                RadioButtonNC2.Checked = True
                PanelNC6.Visible = True
                PanelNC7.Visible = False
            Case 1
                RadioButtonNC1.Checked = True
                PanelNC6.Visible = False
                PanelNC7.Visible = True
        End Select

        ' Method 0 disables the percent spin box loaded above, and method 1 enables it.
        Select Case _violinPlot.Density.IntWidthMethod
            Case 0
                RadioIWidthAuto.Checked = True
                SpinBox24.Enabled = False
            Case 1
                RadioIWidthPcnt.Checked = True
                SpinBox24.Enabled = True
        End Select

        ' The order is reversed from the other switches: orientation 1 checks RadioButtonSlot3 and
        ' orientation 0 checks RadioButtonSlot4.
        Select Case _violinPlot.PD.Orientation
            Case 1
                RadioButtonSlot3.Checked = True
            Case 0
                RadioButtonSlot4.Checked = True
        End Select

        ' Normalize runs after all the values above were already copied into controls. Those
        ' controls therefore show the pre-Normalize values, while Box.NumSections on the next line
        ' is read after Normalize.
        _violinPlot.Normalize()
        SetCheckState(CheckBoxControl42, _violinPlot.Box.NumSections)

        ' Handlers are attached only while _isReady is False. On that pass, the values above were
        ' set before any handler existed, so they raise none of these handlers. On a later call
        ' with _isReady True, the handlers attached earlier are already in place, and the value
        ' assignments above can fire them.
        If Not _isReady Then
            ' Eighteen radio buttons share OnPlotOptionRadioChanged. The handler receives the
            ' sender to tell them apart, so a newly added radio group must be added to this list
            ' to be noticed.
            AddHandler RadioIWidthAuto.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioIWidthPcnt.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonSlot3.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonSlot4.CheckedChanged, AddressOf OnPlotOptionRadioChanged

            AddHandler RadioButton2.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButton1.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC6.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC5.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC4.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC3.CheckedChanged, AddressOf OnPlotOptionRadioChanged

            AddHandler RadioButtonNC10.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC9.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC8.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC7.CheckedChanged, AddressOf OnPlotOptionRadioChanged

            AddHandler RadioButtonNC2.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButtonNC1.CheckedChanged, AddressOf OnPlotOptionRadioChanged

            AddHandler QuartileRadioButton.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler LinearRadioButton.CheckedChanged, AddressOf OnPlotOptionRadioChanged

            ' Each list's SelectedIndexChanged goes to its own handler. ItemCheck for all eight
            ' lists, below, goes to the single CheckedListItemChanged.
            AddHandler CheckedList03.SelectedIndexChanged, AddressOf ExtraSymbolSelectionChanged
            AddHandler CheckedList04.SelectedIndexChanged, AddressOf OnCommentIndexChanged
            AddHandler LabelListBox.SelectedIndexChanged, AddressOf OnLineIndexChanged
            AddHandler CheckedList01.SelectedIndexChanged, AddressOf OnVertLabelIndexChanged
            AddHandler GroupsListBox.SelectedIndexChanged, AddressOf OnBoxPlotLabelIndexChanged
            AddHandler GroupCheckedListBox.SelectedIndexChanged, AddressOf OnLegendItemSelected
            AddHandler CheckList1.SelectedIndexChanged, AddressOf OnLegendGroupIndexChanged
            AddHandler CheckedListBox01.SelectedIndexChanged, AddressOf LegendItemCheckedChanged

            AddHandler CheckedList01.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler GroupCheckedListBox.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler GroupsListBox.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler CheckList1.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler CheckedListBox01.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler LabelListBox.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler CheckedList03.ItemCheck, AddressOf CheckedListItemChanged
            AddHandler CheckedList04.ItemCheck, AddressOf CheckedListItemChanged

            ' Six buttons share OnSectionButtonClick.
            AddHandler RunButton2.Click, AddressOf OnSectionButtonClick
            AddHandler ButtonControl1.Click, AddressOf OnSectionButtonClick
            AddHandler Button38.Click, AddressOf OnSectionButtonClick
            AddHandler ButtonControl2.Click, AddressOf OnSectionButtonClick
            AddHandler Button16.Click, AddressOf OnSectionButtonClick
            AddHandler ButtonControl3.Click, AddressOf OnSectionButtonClick

            ' Thirteen spin boxes loaded at the top of the method share OnParameterValueChanged.
            ' SpinBox24 and SpinBox33 are included, even though SpinBox24 may be disabled.
            AddHandler SpinBoxNC4.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBoxNC3.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBoxNC5.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBox17.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBox22.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBox37.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBox62.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler HeightSpinBox2.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler WidthSpinBox2.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBoxNC2.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBoxNC1.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBox33.ValueChanged, AddressOf OnParameterValueChanged
            AddHandler SpinBox24.ValueChanged, AddressOf OnParameterValueChanged

        End If

        ' This call and everything below it runs on every call, outside the _isReady guard. The
        ' same holds for each WireButtonClick call further down.
        SetRadioSelection(RadioButton42, RadioButton46, RadioButton44, _violinPlot.HP.BinType)

        SetCheckEnabled(CheckBoxNc6B, NcPanel14, _violinPlot.Labs.Title1(2).Active)

        Dim FirstLine As String
        Dim SecondLine As String
        Dim ThirdLine As String

        ' A single factor selects one pair of first- and second-line texts. Any other count,
        ' including zero, selects the other pair. The third line is shared by both cases.
        If _violinPlot.NumFactors = 1 Then
            FirstLine = StringTable.ReadString(116187)
            SecondLine = StringTable.ReadString(116254)
        Else
            FirstLine = StringTable.ReadString(116309)
            SecondLine = StringTable.ReadString(116412)
        End If
        ThirdLine = StringTable.ReadString(116481)

        ' Only violin plots fed by means or difference inputs change the texts. One string is
        ' appended to the first and second lines, and another is prefixed to the third. The eight
        ' title combos also get Tag 494, which stays as set unless the same case runs again.
        If _violinPlot.PlotType = Enums.PlotKind.ViolinPlot Then
            Select Case DataInputType
                Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                    FirstLine &= StringTable.ReadString(116572)
                    SecondLine &= StringTable.ReadString(116572)
                    ThirdLine = StringTable.ReadString(116581) & ThirdLine

                    ComboBoxNc7.Tag = 494
                    ComboBoxNc6.Tag = 494
                    ComboBoxNc5.Tag = 494
                    ComboBoxNc4.Tag = 494

                    ComboBoxNCSlot42.Tag = 494
                    ComboBoxNCSlot39.Tag = 494
                    ComboBoxNCSlot34.Tag = 494
                    ComboBoxNCSlot31.Tag = 494
            End Select
        End If

        ' Title slots are bound by index. Title1 and Title2 at index 2 go to Nc7/Nc6, index 3 to
        ' Nc5/Nc4, index 0 to Slot42/Slot39, and index 1 to Slot34/Slot31. The first-line or
        ' second-line text is used for indices 0 and 2, and the third line for indices 1 and 3.
        SetComboValueText(ComboBoxNc7, FirstLine, _violinPlot.Labs.Title1(2).Text)

        SetCheckEnabled(CheckBoxNc7B, NcPanel13, _violinPlot.Labs.Title2(2).Active)
        SetComboValueText(ComboBoxNc6, SecondLine, _violinPlot.Labs.Title2(2).Text)

        SetCheckEnabled(CheckBoxNc9B, NcPanel12, _violinPlot.Labs.Title1(3).Active)
        SetComboValueText(ComboBoxNc5, ThirdLine, _violinPlot.Labs.Title1(3).Text)

        SetCheckEnabled(CheckBoxNc8B, NcPanel11, _violinPlot.Labs.Title2(3).Active)
        SetComboValueText(ComboBoxNc4, ThirdLine, _violinPlot.Labs.Title2(3).Text)

        SetCheckEnabled(CheckBoxNCSlot44, NcPanel10, _violinPlot.Labs.Title1(0).Active)
        SetComboValueText(ComboBoxNCSlot42, FirstLine, _violinPlot.Labs.Title1(0).Text)

        SetCheckEnabled(CheckBoxNCSlot45, NcPanel09, _violinPlot.Labs.Title2(0).Active)
        SetComboValueText(ComboBoxNCSlot39, SecondLine, _violinPlot.Labs.Title2(0).Text)

        SetCheckEnabled(CheckBoxNCSlot36, NcPanel16, _violinPlot.Labs.Title1(1).Active)
        SetComboValueText(ComboBoxNCSlot34, ThirdLine, _violinPlot.Labs.Title1(1).Text)

        SetCheckEnabled(CheckBoxNCSlot37, NcPanel15, _violinPlot.Labs.Title2(1).Active)
        SetComboValueText(ComboBoxNCSlot31, ThirdLine, _violinPlot.Labs.Title2(1).Text)

        ' From here, each SetCheckEnabled call passes a check box, a second control and one
        ' boolean field of the model. Side 0 and Side 1 use separate check boxes and buttons for
        ' the same field.
        SetCheckEnabled(ShowMarkersCheck, ButtonNC5, _violinPlot.Box.Side(0).ShowBoxFill)
        SetCheckEnabled(CheckBoxNC5, ButtonNC8, _violinPlot.Box.Side(1).ShowBoxFill)

        SetCheckEnabled(ShowLabelsCheck, ButtonNC4, _violinPlot.Box.Side(0).ShowBoxBorder)
        SetCheckEnabled(CheckBoxNC9, ButtonNC12, _violinPlot.Box.Side(1).ShowBoxBorder)

        SetCheckEnabled(CheckBoxNC7, PanelNC2, _violinPlot.Box.Side(0).ShowWhisker)
        SetCheckEnabled(CheckBoxNC6, PanelNC3, _violinPlot.Box.Side(1).ShowWhisker)

        SetCheckEnabled(CheckBoxNC8, PanelNC4, _violinPlot.Box.Side(0).ShowCrossbar)
        SetCheckEnabled(CheckBoxNC1, PanelNC5, _violinPlot.Box.Side(1).ShowCrossbar)

        SetCheckEnabled(CheckBoxNC2, NcPanel21, _violinPlot.Box.ShowMedianLine)
        SetCheckEnabled(CheckBoxNC4, ButtonNC6, _violinPlot.Box.ShowMedianSymbol)

        ' SetCheckAlwaysEnabled is used for the top-level plot-part toggles. When _controlsVisible
        ' is True, the orange button is shown and its panel copies that visibility. When it is
        ' False, both keep their current visibility.
        SetCheckAlwaysEnabled(CheckBox92, OrangeButtonFour, _violinPlot.Box.ShowDotPlot)
        If _controlsVisible Then
            OrangeButtonFour.Visible = True
            Panel5.Visible = OrangeButtonFour.Visible
        End If

        SetCheckState(CheckBox1, _violinPlot.Box.Jitter)

        SetCheckEnabled(ShowAxesCheck, ButtonNC2, _violinPlot.Box.Side(0).ShowMildOutliers)
        SetCheckEnabled(CheckBoxNC10, ButtonNC13, _violinPlot.Box.Side(1).ShowMildOutliers)

        SetCheckEnabled(ShowGridCheck, ButtonNC1, _violinPlot.Box.Side(0).ShowSevereOutliers)
        SetCheckEnabled(CheckBoxNC11, ButtonNC14, _violinPlot.Box.Side(1).ShowSevereOutliers)

        SetCheckState(CheckBoxNC12, _violinPlot.Box.Notched)

        SetCheckEnabled(CheckBox17, Panel13, _violinPlot.DataLabel.Active)

        WireButtonClick(Button26)
        WireButtonClick(Button111)

        ' SetComboIndexOnly takes a list text and a model value used as an index. Here
        ' DataLabelPosition selects the item directly.
        SetComboIndexOnly(ComboBox1, StringTable.ReadString(59413), _violinPlot.DataLabelPosition)

        SetCheckEnabled(CheckDensityFill, BtnDensityFill, _violinPlot.Density.ShowFill)
        SetCheckEnabled(CheckDensityBorder, BtnDensityBorder, _violinPlot.Density.ShowBorder)

        SetCheckAlwaysEnabled(CheckBox11, Orange49, _violinPlot.HP.Active)
        If _controlsVisible Then
            Orange49.Visible = True
            Panel87.Visible = Orange49.Visible
        End If

        SetCheckEnabled(CheckBox27, HelpButton, _violinPlot.HP.Histo.ActiveFill)
        SetCheckEnabled(CheckBox43, HeaderPanel, _violinPlot.HP.Histo.ActiveLine)
        SetCheckState(CheckBox16, _violinPlot.HP.InteriorLines)

        WireButtonClick(ButtonNc4B)
        WireButtonClick(ButtonNc6B)
        WireButtonClick(ButtonNc7B)
        WireButtonClick(ButtonNc5B)
        WireButtonClick(ButtonNCSlot13)
        WireButtonClick(ButtonNCSlot15)
        WireButtonClick(ButtonNCSlot14)
        WireButtonClick(ButtonNCSlot12)
        WireButtonClick(ButtonNCSlot43)
        WireButtonClick(ButtonNCSlot40)
        WireButtonClick(ButtonNCSlot35)
        WireButtonClick(ButtonNCSlot32)
        WireButtonClick(ButtonNCSlot41)
        WireButtonClick(ButtonNCSlot38)
        WireButtonClick(ButtonNCSlot33)
        WireButtonClick(ButtonNCSlot30)

        ' Axis indices 0 to 3 each have their own label check box and panel. The same
        ' index-to-control pattern repeats for axis lines, reference lines and ticks below.
        SetCheckEnabled(CheckBoxNc19, PanelNc3B, _violinPlot.Axis(0).Label.Active)
        SetCheckEnabled(CheckBoxNc18, PanelNCSlot23, _violinPlot.Axis(1).Label.Active)
        SetCheckEnabled(CheckBoxNc24, PanelNCSlot9, _violinPlot.Axis(2).Label.Active)
        SetCheckEnabled(CheckBoxNc17, PanelNCSlot19, _violinPlot.Axis(3).Label.Active)

        ' Axes 0 and 1 take RightLine, and axes 2 and 3 take LeftLine. Outside violin plots,
        ' RightLine keeps the text read here and the two combos' Tags are not touched.
        Dim LeftLine As String = StringTable.ReadString(116590)
        Dim RightLine As String = StringTable.ReadString(116651)

        ' Every data input type lands in one of the three cases, so for violin plots RightLine is
        ' always replaced. Summary gives tag 446, means or difference inputs give 504, and all
        ' others give 430.
        If _violinPlot.PlotType = Enums.PlotKind.ViolinPlot Then
            Select Case DataInputType
                Case Enums._ProcDataInputType.Summary
                    RightLine = StringTable.ReadString(116738)
                    ComboBoxNc8.Tag = 446
                    ComboBoxNCSlot25.Tag = 446

                Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                    RightLine = StringTable.ReadString(116851)
                    ComboBoxNc8.Tag = 504
                    ComboBoxNCSlot25.Tag = 504
                Case Else
                    RightLine = StringTable.ReadString(116985)
                    ComboBoxNc8.Tag = 430
                    ComboBoxNCSlot25.Tag = 430
            End Select
        End If
        SetComboValueText(ComboBoxNc8, RightLine, _violinPlot.Axis(0).Label.Text)
        SetComboValueText(ComboBoxNCSlot25, RightLine, _violinPlot.Axis(1).Label.Text)
        SetComboValueText(ComboBoxNc9, LeftLine, _violinPlot.Axis(2).Label.Text)
        SetComboValueText(ComboBoxNCSlot21, LeftLine, _violinPlot.Axis(3).Label.Text)

        WireButtonClick(ButtonNc8B)
        WireButtonClick(ButtonNCSlot11)
        WireButtonClick(Button27)
        WireButtonClick(ButtonNCSlot26)
        WireButtonClick(ButtonNCSlot24)
        WireButtonClick(Button5)
        WireButtonClick(ButtonNc9B)
        WireButtonClick(ButtonNCSlot10)
        WireButtonClick(Button722)
        WireButtonClick(ButtonNCSlot22)
        WireButtonClick(ButtonNCSlot20)
        WireButtonClick(Button80)
        WireButtonClick(Button20)

        BuildCommentCombo(0)

        ' Only comment entry 1 is loaded. Its location, rotation and shift arrays are indexed by
        ' its own LayType, so the text boxes show the values for the current layout type only.
        With _violinPlot.Labs.Comments(1)
            SetTextBoxText(0, TextBox22, .Text)
            SetTextBoxText(0, TextBox26, .LocationV(.LayType))
            SetTextBoxText(0, TextBox24, .LocationH(.LayType))
            SetSpinBoxValue(SpinBox28, .Rotation(.LayType))
            SetSpinBoxValue(SpinBox322, .ShiftV(.LayType))
            SetSpinBoxValue(SpinBox34, .ShiftH(.LayType))
        End With

        Dim ScaleTypeText As String = StringTable.ReadString(59565)
        Dim LogBaseText As String = StringTable.ReadString(59586)
        Dim LogFormatText As String = StringTable.ReadString(59659)

        ' Scale is stored one higher than the combo index. For example, Scale 1 selects item 0 and
        ' Scale 2 selects item 1. LogFormat and LogBaseId are used as indices unchanged.
        SetComboIndexOnly(ComboBoxControl1, ScaleTypeText, _violinPlot.Axis(0).Scale - 1)
        SetComboIndexOnly(ComboBoxControl3, LogFormatText, _violinPlot.Axis(0).LogFormat)
        SetComboIndexOnly(ComboBoxControl2, LogBaseText, _violinPlot.Axis(0).LogBaseId)

        Dim MagnitudeText As String = StringTable.ReadString(117157)
        ' Unlike the index-only calls, the bin unit is passed to SetComboText.
        SetComboText(ComboBox40, MagnitudeText, _violinPlot.HP.BinUnitIn)

        Dim BinUnitTypeText As String = StringTable.ReadString(117289)
        SetComboIndexOnly(ComboBox36, BinUnitTypeText, _violinPlot.HP.BinUnitType)

        Dim MinText As String = StringTable.ReadString(59688)
        SetComboValueText(ComboBoxControl5, MinText, _violinPlot.Axis(0).Ref.MinHold)

        Dim MaxText As String = StringTable.ReadString(59763)
        SetComboValueText(ComboBoxControl4, MaxText, _violinPlot.Axis(0).Ref.MaxHold)

        ' MinText and MaxText are reused with new strings. The reference-line min/max of axes 3
        ' and 0 share this second list, separate from the hold values above.
        MinText = StringTable.ReadString(59840)
        SetComboValueText(ComboBoxControl7, MinText, _violinPlot.Axis(3).Ref.MinLineStr)
        SetComboValueText(ComboBoxControl9, MinText, _violinPlot.Axis(0).Ref.MinLineStr)

        MaxText = StringTable.ReadString(59925)
        SetComboValueText(ComboBoxControl6, MaxText, _violinPlot.Axis(3).Ref.MaxLineStr)
        SetComboValueText(ComboBoxControl8, MaxText, _violinPlot.Axis(0).Ref.MaxLineStr)

        ' One list of crossing choices serves all four axes. Each axis's CrossesAxis value is
        ' passed in with it.
        Dim CrossesAxisText As String = StringTable.ReadString(60012)
        SetComboValueText(ComboBoxControl10, CrossesAxisText, _violinPlot.Axis(0).CrossesAxis)
        SetComboValueText(ComboBoxControl11, CrossesAxisText, _violinPlot.Axis(1).CrossesAxis)
        SetComboValueText(ComboBoxControl13, CrossesAxisText, _violinPlot.Axis(3).CrossesAxis)
        SetComboValueText(ComboBoxControl12, CrossesAxisText, _violinPlot.Axis(2).CrossesAxis)

        Dim GridLineText As String = StringTable.ReadString(60067)
        SetComboValueText(ComboBoxControl17, GridLineText, _violinPlot.GridLine1(0).Txt)
        SetComboValueText(ComboBoxControl14, GridLineText, _violinPlot.GridLine2(0).Txt)
        SetComboValueText(ComboBoxControl16, GridLineText, _violinPlot.GridLine1(1).Txt)
        SetComboValueText(ComboBoxControl15, GridLineText, _violinPlot.GridLine2(1).Txt)

        ' The extra-line count, the lines, their end flags and the four grid-line records are
        ' handed over together so the extra lines are built alongside the grid lines.
        PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))

        ' The legend is rebuilt here and again near the end, after the legend lists and symbols
        ' have been filled.
        RebuildLegend()

        SetCheckEnabled(CheckBoxNc21, PanelNc4B, _violinPlot.Axis(0).Line.Active)
        SetCheckEnabled(CheckBoxNc20, PanelNCSlot27, _violinPlot.Axis(1).Line.Active)
        SetCheckEnabled(CheckBoxNc23, NcPanel18, _violinPlot.Axis(2).Line.Active)
        SetCheckEnabled(CheckBoxNc22, NcPanel17, _violinPlot.Axis(3).Line.Active)

        ' Each axis line button gets the same Line record whose Active flag was applied to the
        ' check box just above.
        SetSplitButtonLines(FirstAxisLineButton, _violinPlot.Axis(0).Line)
        SetSplitButtonLines(SecondAxisLineButton, _violinPlot.Axis(1).Line)
        SetSplitButtonLines(ThirdAxisLineButton, _violinPlot.Axis(2).Line)
        SetSplitButtonLines(FourthAxisLineButton, _violinPlot.Axis(3).Line)

        WireButtonClick(Button04)
        WireButtonClick(Button032)

        SetCheckEnabled(CheckBox24, Panel16, _violinPlot.Axis(0).Ref.Active)
        SetCheckEnabled(CheckBox4, Panel24, _violinPlot.Axis(1).Ref.Active)
        SetCheckEnabled(CheckBox84, Panel702, _violinPlot.Axis(2).Ref.Active)
        SetCheckEnabled(CheckBox66, Panel78, _violinPlot.Axis(3).Ref.Active)

        WireButtonClick(Button3)
        WireButtonClick(Button65)
        WireButtonClick(Button74)
        WireButtonClick(Button82)

        SetCheckState(CheckBox63, _violinPlot.ReverseGroupAxisOrder)

        WireButtonClick(Button1)
        WireButtonClick(Button43)

        SetCheckEnabled(CheckBox3, Button102, _violinPlot.Axis(0).TickMajor.Active)
        SetCheckEnabled(CheckBox12, Button104, _violinPlot.Axis(1).TickMajor.Active)
        SetCheckEnabled(CheckBox98, Button88, _violinPlot.Axis(0).TickMinor.Active)
        SetCheckEnabled(CheckBox96, Button90, _violinPlot.Axis(1).TickMinor.Active)
        SetCheckEnabled(CheckBox68, Button62, _violinPlot.Axis(2).TickMajor.Active)
        SetCheckEnabled(CheckBox76, Button60, _violinPlot.Axis(3).TickMajor.Active)

        WireButtonClick(Button102)
        WireButtonClick(Button88)
        WireButtonClick(Button104)
        WireButtonClick(Button90)
        WireButtonClick(Button62)
        WireButtonClick(Button60)
        WireButtonClick(Button106)
        WireButtonClick(Button922)

        ' Only extra symbol 1's reference location and group style are loaded into the single set
        ' of symbol controls.
        With _violinPlot.ExtraSymbols.Ref(1)
            SetTextBoxText(0, TextBox50, .LocationX)
            SetTextBoxText(0, TextBox46, .LocationY)
        End With

        SetSplitButtonSymbol(SplitButton58, _violinPlot.ExtraSymbols.Group(1))

        BuildSymbolGroupCombo(0)

        WireButtonClick(Button142)
        WireButtonClick(Button13)
        WireButtonClick(Button12)
        WireButtonClick(Button11)
        WireButtonClick(Button10)
        WireButtonClick(Button9)
        WireButtonClick(Button83)
        WireButtonClick(Button75)

        ' The legend list and the order list are both filled starting from index 0.
        FillLegendList(0)
        FillOrderList(0)

        SetCheckEnabled(CheckBoxControl1, PdBackgroundFrameButton, _violinPlot.PD.ShowBackgroundFrame)
        SetCheckEnabled(CheckBoxControl2, PanelControl6, _violinPlot.PD.ShowBackgroundFill)
        SetCheckEnabled(CheckBoxControl3, PanelControl5, _violinPlot.PD.ShowInteriorFill)

        SetCheckState(CheckBox14, _violinPlot.OverlayAddedPlots)

        ' Panel08 is disabled unconditionally and then hidden in both branches. When
        ' _controlsVisible is False, CheckBox52 also moves up to CheckBox14's Top to fill the gap.
        Panel08.Enabled = False

        If _controlsVisible Then
            CheckBox14.Visible = False
            Panel08.Visible = False
        Else
            CheckBox14.Visible = False
            Panel08.Visible = False
            CheckBox52.Top = CheckBox14.Top
        End If

        ' The subgroup overlay and subgroup order options are only visible with more than one
        ' factor. Their check states are still loaded when hidden.
        CheckBox52.Visible = _violinPlot.NumFactors > 1
        SetCheckState(CheckBox52, _violinPlot.OverlaySubgroups)

        CheckBox74.Visible = _violinPlot.NumFactors > 1
        SetCheckState(CheckBox74, _violinPlot.ReverseSubGroupOrder)

        SetSplitButtonLines(PdBackgroundFrameButton, _violinPlot.PD.BackgroundFrame)
        SetSplitButtonFill(SplitButton22, _violinPlot.PD.BackgroundFill)
        SetSplitButtonFill(SplitButton12, _violinPlot.PD.InteriorFill)

        ' Margins are loaded out of index order: index 2 and 3 go to Slot52/Slot53, and index 0
        ' and 1 go to Slot55/Slot54.
        SetSpinBoxValue(MaximumSpinBox, _violinPlot.PD.BackgroundTransparency)
        SetSpinBoxValue(MinimumSpinBox, _violinPlot.PD.InteriorTransparency)
        SetSpinBoxValue(SpinBoxNCSlot52, _violinPlot.PD.Margin(2))
        SetSpinBoxValue(SpinBoxNCSlot53, _violinPlot.PD.Margin(3))
        SetSpinBoxValue(SpinBoxNCSlot55, _violinPlot.PD.Margin(0))
        SetSpinBoxValue(SpinBoxNCSlot54, _violinPlot.PD.Margin(1))

        ' SetCheckPairEnabled takes two dependent controls for one flag. Here each pair is a line
        ' split button plus a plain button.
        SetCheckPairEnabled(CheckBox86, FirstBoxSideConnectButton, Button33, _violinPlot.Box.Side(0).ShowConnectBetween)
        SetCheckPairEnabled(CheckBox72, BoxConnectBetween50Button, Button112, _violinPlot.Box.ShowConnectBetween50)
        SetCheckPairEnabled(CheckBox13, SecondBoxSideConnectButton, Button84, _violinPlot.Box.Side(1).ShowConnectBetween)
        SetCheckPairEnabled(CheckBox32, BoxConnectBetweenMeansButton, Button25, _violinPlot.Box.ShowConnectBetweenMeans)

        SetCheckEnabled(CheckBox33, Button44, _violinPlot.Box.Side(0).ShowConnectWithin)
        SetCheckEnabled(CheckBox22, Button2, _violinPlot.Box.ShowConnectWithin50)
        SetCheckEnabled(CheckBox9, Button92, _violinPlot.Box.Side(1).ShowConnectWithin)
        SetCheckEnabled(CheckBox23, Button110, _violinPlot.Box.ShowConnectWithinMeans)

        SetCheckEnabled(CheckBox46, Button53, _violinPlot.Box.Side(0).ShowBoxExtensions)
        SetCheckEnabled(CheckBox53, Button6, _violinPlot.Box.Side(1).ShowBoxExtensions)
        SetCheckEnabled(CheckBox62, Button72, _violinPlot.Box.ShowMedianExtension)

        SetCheckAlwaysEnabled(CheckBox83, OrangeButton, _violinPlot.Box.ShowBoxPlot)
        If _controlsVisible Then
            OrangeButton.Visible = True
            Panel66.Visible = OrangeButton.Visible
        End If

        SetCheckEnabled(CheckBox2, Button32, _violinPlot.PTile.OutLine.Active)

        SetCheckAlwaysEnabled(CheckBox122, OrangeButtonSix, _violinPlot.PTile.ShowPercentilePlot)
        If _controlsVisible Then
            OrangeButtonSix.Visible = True
            Panel94.Visible = OrangeButtonSix.Visible
        End If

        WireButtonClick(Button32)

        ' Summary, means and difference inputs hide the error-bar center, raw-data, type and level
        ' controls, and close the gap they leave. Every other input type instead loads those
        ' controls from ErrBar.
        Select Case DataInputType
            Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1

                Panel1.Visible = False
                CheckBox35.Visible = False
                Panel23.Visible = False
                LabelControl29.Visible = False

                ComboBoxControl28.Visible = False
                ComboBox62.Visible = False
                LabelControl31.Visible = False
                Label47.Visible = False

                Label32.Visible = False
                ComboBoxControl30.Visible = False
                ComboBox22.Visible = False
                ComboBox53.Visible = False
                ComboBox4.Visible = False

                ' The gap must be measured before LabelControl24 moves, or it would be zero. For
                ' example, tops of 120 and 90 give 30. LabelControl24 then moves to 90, and
                ' CheckBoxControl26 and Panel11 each move up 30.
                Dim intHt As Integer = LabelControl24.Top - LabelControl29.Top

                LabelControl24.Top = LabelControl29.Top

                ' ComboBoxControl27 takes the exact top of the hidden ComboBoxControl28 instead of
                ' being shifted by intHt.
                ComboBoxControl27.Top = ComboBoxControl28.Top

                With CheckBoxControl26
                    .Top -= intHt
                End With

                With Panel11
                    .Top -= intHt
                End With

            Case Else
                SetComboIndexOnly(ComboBox32, StringTable.ReadString(117410), _violinPlot.ErrBar.CenterType)

                SetCheckEnabled(CheckBox35, Panel23, _violinPlot.ErrBar.ShowRawSymbol)

                WireButtonClick(Button4)

                ' JitterRawData governs both SpinBox15 and Label25. The jitter percent is still
                ' loaded into SpinBox15 whatever the flag is.
                SetCheckPairEnabled(CheckBox44, SpinBox15, Label25, _violinPlot.ErrBar.JitterRawData)

                SetSpinBoxValue(SpinBox15, _violinPlot.ErrBar.RawDataPercentJitter)

                SetComboIndexOnly(ComboBoxControl28, StringTable.ReadString(117433), _violinPlot.ErrBar.ErrorBarType)
                SetComboIndexOnly(ComboBox62, StringTable.ReadString(117653), _violinPlot.ErrBar.ErrorBarTypeMedian)

                ' Multiplier, confidence level and the two percentiles are written as combo text.
                ' Each is paired with its own list of preset choices.
                SetComboValueText(ComboBoxControl30, StringTable.ReadString(117720), _violinPlot.ErrBar.Multiplier)
                SetComboValueText(ComboBox22, StringTable.ReadString(117767), _violinPlot.ErrBar.CILevel)
                SetComboValueText(ComboBox53, StringTable.ReadString(117796), _violinPlot.ErrBar.PercentileLow)
                SetComboValueText(ComboBox4, StringTable.ReadString(117861), _violinPlot.ErrBar.PercentileHigh)

        End Select

        WireButtonClick(ButtonControl34)
        WireButtonClick(ButtonControl25)
        WireButtonClick(ButtonControl36)
        WireButtonClick(ButtonControl33)

        SetCheckAlwaysEnabled(CheckBox103, Orange25, _violinPlot.ErrBar.ShowErrorBar)
        If _controlsVisible Then
            Orange25.Visible = True
            Panel89.Visible = Orange25.Visible
        End If

        SetCheckEnabled(CheckBoxControl35, ButtonControl36, _violinPlot.ErrBar.ShowSymbol)
        SetCheckEnabled(CheckBoxControl37, ButtonControl33, _violinPlot.ErrBar.ShowFill)
        SetCheckEnabled(CheckBoxControl38, ButtonControl34, _violinPlot.ErrBar.ShowBorder)

        ' Runs after the show-error-bar, symbol, fill and border states are set, and before line,
        ' crossbar and direction are loaded. ArrangeErrorBarControls then runs once all error-bar
        ' controls hold their values.
        UpdateErrorBarState()

        SetCheckEnabled(CheckBoxControl22, PanelControl23, _violinPlot.ErrBar.ShowLine)
        SetCheckEnabled(CheckBoxControl26, Panel11, _violinPlot.ErrBar.ShowCrossBar)

        SetComboIndexOnly(ComboBoxControl27, StringTable.ReadString(117934), _violinPlot.ErrBar.LineDirection)

        ArrangeErrorBarControls()

        SetSpinBoxValue(AxisMaxSpinBox, _violinPlot.PD.DataHeight)
        SetSpinBoxValue(AxisMinSpinBox, _violinPlot.PD.DataWidth)

        ' The bin and width spin boxes take their values straight from the model, with no range
        ' checks here.
        SetSpinBoxValue(SpinBox50, _violinPlot.HP.MaxUniques)
        SetSpinBoxValue(SpinBox26, _violinPlot.HP.BinCountIn)
        SetSpinBoxValue(SpinBox14, _violinPlot.Box.PercentJitterWidth)
        SetSpinBoxValue(SpinBox18, _violinPlot.Box.PercentWidth)
        SetSpinBoxValue(SpinBox29, _violinPlot.ErrBar.PercentWidth)
        SetSpinBoxValue(SpinBox52, _violinPlot.ErrBar.CrossbarPercentWidth)
        SetSpinBoxValue(SpinBox43, _violinPlot.Density.PercentWidth)
        SetSpinBoxValue(SpinBox10, _violinPlot.HP.PercentWidth)
        SetSpinBoxValue(SpinBox36, _violinPlot.PTile.PercentWidth)

        ' These seven panels are disabled every time the method runs, regardless of the loaded
        ' settings.
        Panel73.Enabled = False
        PanelSlot25.Enabled = False

        ResultsPanel.Enabled = False
        OptionsPanel.Enabled = False

        Panel4.Enabled = False
        PanelSlot15.Enabled = False
        Panel022.Enabled = False

        ' The group, symbol and reference label combos are all built starting at index 0.
        BuildGroupLabCombo(0)
        BuildSymbolLabCombo(0)
        BuildRefVLabCombo(0)

        ' Selecting index 0 on an empty list would throw ArgumentOutOfRangeException, so each list
        ' is checked first. When the index does change, the SelectedIndexChanged handlers attached
        ' above (OnLegendItemSelected and OnBoxPlotLabelIndexChanged) run.
        If GroupCheckedListBox.Items.Count > 0 Then
            GroupCheckedListBox.SelectedIndex = 0
        End If
        If GroupsListBox.Items.Count > 0 Then
            GroupsListBox.SelectedIndex = 0
        End If

        WireButtonClick(ButtonNCSlot16)
        WireButtonClick(Button012)

        InitLegendPositionRadios()

        SetCheckEnabled(CheckBox02, Panel01, _violinPlot.Legend.Label.Active)
        SetCheckEnabled(CheckBox012, Panel02, _violinPlot.Legend.Label2.Active)
        SetCheckState(CheckBoxNc5B, _violinPlot.Legend.Active)
        SetCheckEnabled(ShowGridCheckBox2, LegendFrameButton, _violinPlot.Legend.ShowFrame)
        SetCheckEnabled(ShowLegendCheckBox, PlotPanel, _violinPlot.Legend.ShowFill)
        SetCheckPairEnabled(CheckBox51, Panel522, Panel03, _violinPlot.Legend.ShowGroups)
        SetCheckEnabled(ShowDensityCheckBox, Panel122, _violinPlot.LegendBP.Active)

        ' Legend label sections at index 1 supply the new-column, vertical-space and custom-title
        ' flags. Index 0 is only read further down, for symbol sizes and text widths.
        SetCheckState(CheckBox7, _violinPlot.Legend.GroupLabels(1).NewColumn)
        SetCheckState(CheckBoxSlot33, _violinPlot.Legend.TextLabels(1).NewColumn)
        SetCheckState(CheckBox022, _violinPlot.Legend.ValueLabels2(1).NewColumn)
        SetCheckState(CheckBox09, _violinPlot.Legend.SymbolLabels(1).NewColumn)

        SetCheckEnabled(CheckBox6, SpinBox1, _violinPlot.Legend.GroupLabels(1).ShowVertSpace)
        SetCheckEnabled(CheckBoxSlot32, SpinBoxSlot31, _violinPlot.Legend.TextLabels(1).ShowVertSpace)
        SetCheckEnabled(CheckBox01, SpinBox38, _violinPlot.Legend.ValueLabels2(1).ShowVertSpace)
        SetCheckEnabled(CheckBox08, SpinBox01, _violinPlot.Legend.SymbolLabels(1).ShowVertSpace)

        SetCheckEnabled(CheckBox54, Panel52, _violinPlot.Legend.GroupLabels(1).CustomTitle)
        SetCheckEnabled(CheckBoxSlot30, PanelSlot26, _violinPlot.Legend.TextLabels(1).CustomTitle)
        SetCheckEnabled(CheckBox124, Panel85, _violinPlot.Legend.ValueLabels2(1).CustomTitle)
        SetCheckEnabled(CheckBox07, Panel032, _violinPlot.Legend.SymbolLabels(1).CustomTitle)

        Dim LabelLine As String = StringTable.ReadString(60160)

        SetComboValueText(ComboBoxNc3, LabelLine, _violinPlot.Legend.Label.Text)
        SetComboValueText(ComboBox04, LabelLine, _violinPlot.Legend.Label2.Text)

        SetSplitButtonFill(PrintSplitButton, _violinPlot.Legend.Fill)
        SetSplitButtonLines(LegendFrameButton, _violinPlot.Legend.Frame)

        WireButtonClick(ButtonNc3B)
        WireButtonClick(Button02)
        WireButtonClick(Button602)
        WireButtonClick(Button162)
        WireButtonClick(Button68)
        WireButtonClick(Button15)
        WireButtonClick(Button24)
        WireButtonClick(ButtonSlot37)
        WireButtonClick(Button14)
        WireButtonClick(ButtonSlot36)
        WireButtonClick(Button100)
        WireButtonClick(Button202)
        WireButtonClick(Button98)
        WireButtonClick(Button19)
        WireButtonClick(Button36)
        WireButtonClick(Button022)
        WireButtonClick(Button22)
        WireButtonClick(Button01)
        WireButtonClick(SaveButton)
        WireButtonClick(ExportButton)
        WireButtonClick(ResetButton)
        WireButtonClick(BrowseButton)
        WireButtonClick(CancelButton)
        WireButtonClick(OkButton)

        ' Runs after BinType was applied to the three bin radios and the bin values were loaded.
        ApplyBinType()

        SetSpinBoxValue(ThresholdSpinBox, _violinPlot.Ex.NumGroups)
        SetSpinBoxValue(SpinBox44, _violinPlot.Ex.NumSubGroups)

        ' These two handlers are attached before the Ex.Custom radio is checked below. On the
        ' first pass, checking a radio here can therefore raise OnPlotOptionRadioChanged, unlike
        ' the earlier radios.
        If Not _isReady Then
            AddHandler RadioButton02.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler RadioButton01.CheckedChanged, AddressOf OnPlotOptionRadioChanged
        End If

        ' Custom 0 checks RadioButton02 and disables Panel112, and Custom 1 checks RadioButton01
        ' and enables it. Other values leave both radio buttons and the panel unchanged.
        Select Case _violinPlot.Ex.Custom
            Case 0
                RadioButton02.Checked = True
                Panel112.Enabled = False
            Case 1
                RadioButton01.Checked = True
                Panel112.Enabled = True
        End Select

        ' YMin and YMax are converted with CStr, so the combos show their string forms.
        SetComboValueText(ComboBox01, StringTable.ReadString(80702), CStr(_violinPlot.Ex.YMin))
        SetComboValueText(ComboBox022, StringTable.ReadString(80813), CStr(_violinPlot.Ex.YMax))

        WireButtonClick(Button18)
        WireButtonClick(Button17)
        WireButtonClick(ButtonSlot28)
        WireButtonClick(ButtonSlot27)
        WireButtonClick(Button222)
        WireButtonClick(Button21)
        WireButtonClick(Button042)
        WireButtonClick(Button03)

        SetSpinBoxValue(BinCountSpinBox2, _violinPlot.Legend.Transparency)

        Dim LegWidthByColHeading As String = StringTable.ReadString(117969)
        Dim LegVertSpaceType As String = StringTable.ReadString(60730)
        Dim ShowSymbolsText As String = StringTable.ReadString(118030)
        Dim SquareSmoothing As String = StringTable.ReadString(60919)
        Dim LabelOrderText As String = StringTable.ReadString(118081)
        Dim LegEntryDirection As String = StringTable.ReadString(61168)
        Dim LegNumColumn As String = StringTable.ReadString(61201)

        SetComboIndexOnly(ComboBox45, LegVertSpaceType, _violinPlot.Legend.VertSpacingType)

        Dim LegColorSource As String
        Dim ColorSym As String
        Dim SymDisplayText As String

        ' Starts as the stored value and is passed unchanged to ComboBox49 for every plot kind
        ' except violin plots, which remap it below.
        Dim GLabSymDisplayType As Integer = _violinPlot.Legend.GLabSymDisplayType

        ' If PlotType matches none of these cases, LegColorSource, ColorSym and SymDisplayText
        ' remain Nothing, the default for uninitialized String locals. The combos below then
        ' receive Nothing as their list text.
        Select Case _violinPlot.PlotType
            Case Enums.PlotKind.BoxPlot2
                LegColorSource = StringTable.ReadString(118188)
                ColorSym = StringTable.ReadString(118269)
                SymDisplayText = StringTable.ReadString(118324)

                ComboBox82.Tag = StringTable.ReadString(118365)
                ComboBox49.Tag = StringTable.ReadString(116173)
                ComboBox47.Tag = StringTable.ReadString(116180)
                ResetLayout()
            Case Enums.PlotKind.Density2
                LegColorSource = StringTable.ReadString(118188)
                ColorSym = StringTable.ReadString(118269)
                SymDisplayText = StringTable.ReadString(118324)

                ComboBox82.Tag = StringTable.ReadString(118365)
                ResetLayout()
            Case Enums.PlotKind.Dot2
                LegColorSource = StringTable.ReadString(118426)
                ColorSym = StringTable.ReadString(118499)
                SymDisplayText = StringTable.ReadString(60753)

                ComboBox82.Tag = StringTable.ReadString(30943)
                ComboBox49.Tag = StringTable.ReadString(109256)
                ComboBox47.Tag = StringTable.ReadString(109270)
            ' Violin plots set no ResetLayout call and double ComboBox49's width relative to
            ' ComboBox47. SymDisplayText is always assigned in the inner Select because both
            ' branches set it.
            Case Enums.PlotKind.ViolinPlot
                LegColorSource = StringTable.ReadString(118554)
                ColorSym = StringTable.ReadString(118269)
                ComboBox82.Tag = StringTable.ReadString(118613)
                ComboBox49.Width = ComboBox47.Width * 2
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        ComboBox49.Tag = StringTable.ReadString(118620)
                        SymDisplayText = StringTable.ReadString(118627)
                        ' The combo's item order differs from the stored codes, so each stored
                        ' value is translated to a position. For example, a stored 5 shows item 2
                        ' and a stored 2 shows item 6. Codes 7 and 8 have no position here and
                        ' fall to 0.
                        Select Case _violinPlot.Legend.GLabSymDisplayType
                            Case 0
                                GLabSymDisplayType = 0
                            Case 3
                                GLabSymDisplayType = 1
                            Case 5
                                GLabSymDisplayType = 2
                            Case 1
                                GLabSymDisplayType = 3
                            Case 4
                                GLabSymDisplayType = 4
                            Case 6
                                GLabSymDisplayType = 5
                            Case 2
                                GLabSymDisplayType = 6
                            Case Else
                                GLabSymDisplayType = 0
                        End Select
                    Case Else
                        ComboBox49.Tag = StringTable.ReadString(118889)
                        SymDisplayText = StringTable.ReadString(118896)
                        ' This list is longer than the other one, so codes 7 and 8 get positions.
                        ' For example, a stored 7 shows item 3, and a stored 1 shows item 4 rather
                        ' than 3. Any unknown code shows item 0.
                        Select Case _violinPlot.Legend.GLabSymDisplayType
                            Case 0
                                GLabSymDisplayType = 0
                            Case 3
                                GLabSymDisplayType = 1
                            Case 5
                                GLabSymDisplayType = 2
                            Case 7
                                GLabSymDisplayType = 3
                            Case 1
                                GLabSymDisplayType = 4
                            Case 4
                                GLabSymDisplayType = 5
                            Case 6
                                GLabSymDisplayType = 6
                            Case 8
                                GLabSymDisplayType = 7
                            Case 2
                                GLabSymDisplayType = 8
                            Case Else
                                GLabSymDisplayType = 0
                        End Select
                End Select
            Case Enums.PlotKind.Histogram2
                LegColorSource = StringTable.ReadString(119246)
                ColorSym = StringTable.ReadString(118269)
                SymDisplayText = StringTable.ReadString(118324)

                ComboBox82.Tag = StringTable.ReadString(118419)
                ResetLayout()
            Case Enums.PlotKind.Percentile2
                LegColorSource = StringTable.ReadString(119297)
                ColorSym = StringTable.ReadString(118269)
                SymDisplayText = StringTable.ReadString(118324)

                ComboBox82.Tag = StringTable.ReadString(118419)
                ResetLayout()
        End Select

        ' ComboBox49 receives the remapped local, while the other two use the stored legend values
        ' directly.
        SetComboIndexOnly(ComboBox82, LegColorSource, _violinPlot.Legend.GLabColorSource)
        SetComboIndexOnly(ComboBox49, SymDisplayText, GLabSymDisplayType)
        SetComboIndexOnly(ComboBox47, ColorSym, _violinPlot.Legend.GLabUseActualSymSize)

        SetComboIndexOnly(ComboBox532, SquareSmoothing, _violinPlot.Legend.SLabDisplayAsSquares)
        SetComboIndexOnly(ComboBox55, ColorSym, _violinPlot.Legend.SLabUseActualSymSize)

        SetComboIndexOnly(ColorComboBox, LabelOrderText, _violinPlot.LegendBP.Lab(1).LabelOrder)

        SetTextBoxText(1, TextBoxSlot19, _violinPlot.Legend.TextLabels(1).CombiningText)
        SetTextBoxText(1, TitleTextBox, _violinPlot.LegendBP.Lab(1).CombiningText)

        SetComboIndexOnly(ComboBox02, LegNumColumn, _violinPlot.Legend.NumColumns)
        SetComboIndexOnly(ComboBox03, LegEntryDirection, _violinPlot.Legend.EntryDirection)

        SetComboIndexOnly(ComboBox12, StringTable.ReadString(60469), _violinPlot.Legend.TLabColorSource)
        SetComboIndexOnly(PaletteComboBox, StringTable.ReadString(119350), _violinPlot.LegendBP.LabColorSource)

        SetComboIndexOnly(ScaleComboBox, StringTable.ReadString(119399), _violinPlot.LegendBP.DisplayAs)

        ' Reads the same string as LegWidthByColHeading, so the text-label and value-label width
        ' combos offer identical lists.
        SetComboIndexOnly(ComboBoxSlot52, StringTable.ReadString(117969), _violinPlot.Legend.TLabWidthSource)

        SetComboIndexOnly(MethodComboBox, ShowSymbolsText, _violinPlot.LegendBP.Lab(1).ShowSymbols)
        SetComboIndexOnly(ComboBox96, StringTable.ReadString(60469), _violinPlot.Legend.VLabColorSource)

        SetComboIndexOnly(ComboBox14, LegWidthByColHeading, _violinPlot.Legend.VLabWidthSource)

        SetComboIndexOnly(ComboBox108, StringTable.ReadString(60539), _violinPlot.Legend.SLabColorSource)

        SetComboIndexOnly(GroupComboBox, StringTable.ReadString(61312), _violinPlot.Legend.ActiveOnlyIfMultiGroups)

        SetComboIndexOnly(DropDownDensitySmoothType, StringTable.ReadString(95339), _violinPlot.Density.SmoothMethod)
        SetComboIndexOnly(DropDownDensityShape, StringTable.ReadString(515211), _violinPlot.Density.Shape)

        SetComboIndexOnly(ComboBox56, StringTable.ReadString(119688), _violinPlot.HP.Shape)

        UpdateSectionControls()

        ' A width source of 0 disables the custom width panels, and any other value enables them.
        ' PanelSlot46 follows text labels and Panel88 follows value labels.
        If _violinPlot.Legend.TLabWidthSource = 0 Then
            PanelSlot46.Enabled = False
        Else
            PanelSlot46.Enabled = True
        End If
        If _violinPlot.Legend.VLabWidthSource = 0 Then
            Panel88.Enabled = False
        Else
            Panel88.Enabled = True
        End If

        SetSpinBoxValue(BinCountSpinBox, _violinPlot.LegendBP.Lab(1).VerticalSpace)

        SetSpinBoxValue(SpinBox1, _violinPlot.Legend.GroupLabels(1).VerticalSpace)
        SetSpinBoxValue(SpinBoxSlot31, _violinPlot.Legend.TextLabels(1).VerticalSpace)
        SetSpinBoxValue(SpinBox38, _violinPlot.Legend.ValueLabels2(1).VerticalSpace)
        SetSpinBoxValue(SpinBox01, _violinPlot.Legend.SymbolLabels(1).VerticalSpace)

        ' Index 0 and index 1 of the group, symbol and box-plot legend labels each carry their own
        ' symbol size, shown in separate spin boxes.
        SetSpinBoxValue(SpinBox76, _violinPlot.Legend.GroupLabels(0).SymbolSize)
        SetSpinBoxValue(SpinBox27, _violinPlot.Legend.GroupLabels(1).SymbolSize)

        SetSpinBoxValue(SpinBox012, _violinPlot.Legend.SymbolLabels(0).SymbolSize)
        SetSpinBoxValue(SpinBox02, _violinPlot.Legend.SymbolLabels(1).SymbolSize)

        SetSpinBoxValue(WidthSpinBox, _violinPlot.LegendBP.Lab(0).SymbolSize)
        SetSpinBoxValue(HeightSpinBox, _violinPlot.LegendBP.Lab(1).SymbolSize)

        SetTextBoxText(1, SearchTextBox, _violinPlot.LegendBP.Lab(1).TxT.Text)

        ' Text labels and value labels load width and length for both index 0 and 1. Index 1's
        ' width and length boxes are tied below to their Custom flags.
        SetSpinBoxValue(SpinBoxSlot47, _violinPlot.Legend.TextLabels(0).Width)
        SetSpinBoxValue(SpinBoxSlot35, _violinPlot.Legend.TextLabels(1).Width)
        SetSpinBoxValue(SpinBoxSlot49, _violinPlot.Legend.TextLabels(0).Length)
        SetSpinBoxValue(SpinBoxSlot34, _violinPlot.Legend.TextLabels(1).Length)

        SetSpinBoxValue(SpinBox92, _violinPlot.Legend.ValueLabels2(0).Width)
        SetSpinBoxValue(SpinBox11, _violinPlot.Legend.ValueLabels2(0).Length)
        SetSpinBoxValue(SpinBox5, _violinPlot.Legend.ValueLabels2(1).Width)
        SetSpinBoxValue(SpinBox45, _violinPlot.Legend.ValueLabels2(1).Length)

        SetTextBoxText(1, LabelTextBox, _violinPlot.LegendBP.Lab(1).Title.Text)

        SetTextBoxText(1, TextBox2, _violinPlot.Legend.GroupLabels(1).Title.Text)
        SetTextBoxText(1, TextBoxSlot29, _violinPlot.Legend.TextLabels(1).Title.Text)
        SetTextBoxText(1, TextBox3, _violinPlot.Legend.ValueLabels2(1).Title.Text)
        SetTextBoxText(1, TextBox02, _violinPlot.Legend.SymbolLabels(1).Title.Text)
        SetTextBoxText(1, TextBox1, _violinPlot.Legend.GroupLabels(1).TxT.Text)
        SetComboValueText(LabelComboBox, StringTable.ReadString(108328), _violinPlot.Legend.TextLabels(1).TxT.Text)
        SetTextBoxText(1, TextBox01, _violinPlot.Legend.ValueLabels2(1).TxT.Text)
        SetTextBoxText(1, TextBox03, _violinPlot.Legend.SymbolLabels(1).TxT.Text)

        SetCheckEnabled(CheckBox113, Button162, _violinPlot.Legend.GroupLabels(1).CustomFont)
        SetCheckEnabled(CheckBox93, TextBox1, _violinPlot.Legend.GroupLabels(1).CustomLabel)
        SetCheckEnabled(CheckBox10, Button15, _violinPlot.Legend.GroupLabels(1).CustomLayout)
        SetCheckEnabled(CheckBox8, Panel62, _violinPlot.Legend.GroupLabels(1).CustomSize)

        ' Box-plot legend label 1 drives eight check boxes. NewColumn only sets a check state,
        ' while the others each also pass a dependent control.
        SetCheckEnabled(ShowOutliersCheckBox, ChartPanel, _violinPlot.LegendBP.Lab(1).ShowByGroups)
        SetCheckEnabled(UseLogScaleCheckBox, SearchTextBox, _violinPlot.LegendBP.Lab(1).CustomLabel)
        SetCheckEnabled(NormalizeCheckBox, ExportButton, _violinPlot.LegendBP.Lab(1).CustomFont)
        SetCheckEnabled(ShowBoxesCheckBox, BrowseButton, _violinPlot.LegendBP.Lab(1).CustomLayout)
        SetCheckEnabled(ShowJitterCheckBox, LegendPanel, _violinPlot.LegendBP.Lab(1).CustomSize)
        SetCheckState(ShowLegendCheckBox2, _violinPlot.LegendBP.Lab(1).NewColumn)
        SetCheckEnabled(ShowGridCheckBox, BinCountSpinBox, _violinPlot.LegendBP.Lab(1).ShowVertSpace)
        SetCheckEnabled(ShowMeanCheckBox, FooterPanel, _violinPlot.LegendBP.Lab(1).CustomTitle)

        SetCheckEnabled(CheckBoxSlot43, ButtonSlot37, _violinPlot.Legend.TextLabels(1).CustomFont)
        SetCheckEnabled(CheckBoxSlot42, ButtonSlot36, _violinPlot.Legend.TextLabels(1).CustomLayout)
        SetCheckEnabled(CheckBoxSlot41, SpinBoxSlot35, _violinPlot.Legend.TextLabels(1).CustomWidth)
        SetCheckEnabled(CheckBoxSlot40, SpinBoxSlot34, _violinPlot.Legend.TextLabels(1).CustomLength)

        SetCheckEnabled(CheckBox06, Button202, _violinPlot.Legend.ValueLabels2(1).CustomFont)
        SetCheckEnabled(CheckBox05, Button19, _violinPlot.Legend.ValueLabels2(1).CustomLayout)
        SetCheckEnabled(CheckBox04, SpinBox5, _violinPlot.Legend.ValueLabels2(1).CustomWidth)
        SetCheckEnabled(CheckBox03, SpinBox45, _violinPlot.Legend.ValueLabels2(1).CustomLength)

        SetCheckEnabled(CheckBox123, Button022, _violinPlot.Legend.SymbolLabels(1).CustomFont)
        SetCheckEnabled(CheckBox112, Button01, _violinPlot.Legend.SymbolLabels(1).CustomLayout)
        SetCheckEnabled(CheckBox102, Panel04, _violinPlot.Legend.SymbolLabels(1).CustomSize)

        ' The inside margins are loaded in index order 0 to 3, unlike the plot margins loaded
        ' earlier.
        SetSpinBoxValue(SpinBox442, _violinPlot.Legend.MarginInside(0))
        SetSpinBoxValue(SpinBox432, _violinPlot.Legend.MarginInside(1))
        SetSpinBoxValue(SpinBox422, _violinPlot.Legend.MarginInside(2))
        SetSpinBoxValue(SpinBox41, _violinPlot.Legend.MarginInside(3))

        SetSpinBoxValue(SpinBox40, _violinPlot.Legend.MarginInsideBetweenColumns)
        SetSpinBoxValue(SpinBox022, _violinPlot.Legend.MarginInsideBetweenSymText)

        SetSpinBoxValue(SpinBox03, _violinPlot.Legend.MarginBetweenRowSections)

        SetSpinBoxValue(QuantitySpinBox, _violinPlot.Legend.Margin(0))
        SetSpinBoxValue(SpinBox32, _violinPlot.Legend.Margin(1))
        SetSpinBoxValue(SpinBox352, _violinPlot.Legend.Margin(2))
        SetSpinBoxValue(SpinBox382, _violinPlot.Legend.Margin(3))

        SetSpinBoxValue(SpinBox232, _violinPlot.Legend.SpacingAfter)
        SetSpinBoxValue(SpinBox25, _violinPlot.Legend.SpacingBefore)
        SetSpinBoxValue(SmoothingSpinBox, _violinPlot.Legend.ShiftV)
        SetSpinBoxValue(KernelWidthSpinBox, _violinPlot.Legend.ShiftH)

        ' The order matters: the legend list and segments are filled, and symbols refreshed,
        ' before RebuildLegend reads them. UpdateSegmentLabels then runs on the rebuilt legend.
        PopulateLegendList()
        FillSegmentList()
        RefreshLegendSymbols()
        RebuildLegend()

        UpdateSegmentLabels()

        WireButtonClick(ButtonNC4)
        WireButtonClick(ButtonNC12)

        WireButtonClick(ButtonNC7)
        WireButtonClick(ButtonNC11)

        WireButtonClick(ButtonNC9)
        WireButtonClick(ButtonNC10)

        WireButtonClick(ButtonNC5)

        WireButtonClick(ButtonNC8)

        WireButtonClick(ButtonNC3)

        WireButtonClick(Button33)
        WireButtonClick(Button112)

        WireButtonClick(Button84)
        WireButtonClick(Button25)

        WireButtonClick(Button44)
        WireButtonClick(Button2)

        WireButtonClick(Button92)
        WireButtonClick(Button110)

        ' The connect line buttons get their Line records here, after their buttons were wired
        ' above.
        SetSplitButtonLines(FirstBoxSideConnectButton, _violinPlot.Box.Side(0).ConnectBetween.Line)

        SetSplitButtonLines(BoxConnectBetween50Button, _violinPlot.Box.ConnectBetween50.Line)

        SetSplitButtonLines(SecondBoxSideConnectButton, _violinPlot.Box.Side(1).ConnectBetween.Line)

        SetSplitButtonLines(BoxConnectBetweenMeansButton, _violinPlot.Box.ConnectBetweenMeans.Line)

        WireButtonClick(Button53)
        WireButtonClick(Button72)

        WireButtonClick(Button6)
        WireButtonClick(BtnDensityBorder)

        WireButtonClick(BtnDensityFill)
        WireButtonClick(CloseButton)

        WireButtonClick(HelpButton)

        ' Histogram bin limits are loaded as stored strings, not numbers.
        SetTextBoxText(0, TextBox38, _violinPlot.HP.BinIntMinStr)
        SetTextBoxText(0, TextBox28, _violinPlot.HP.BinNumMinStr)
        SetTextBoxText(0, TextBox30, _violinPlot.HP.BinNumMaxStr)

        WireButtonClick(ButtonNC6)
        WireButtonClick(ButtonNC15)

        WireButtonClick(ButtonNC2)
        WireButtonClick(ButtonNC1)

        WireButtonClick(ButtonNC13)
        WireButtonClick(ButtonNC14)

        ' These four text boxes are cleared on every call instead of being loaded from the model.
        SetTextBoxText(0, UnitTextBox, "")
        SetTextBoxText(0, LabelTextBox2, "")
        SetTextBoxText(0, ValueTextBox, "")
        SetTextBoxText(0, TitleTextBox2, "")

        BuildLineVLabCombo(0)

        SetSplitButtonLines(LineButton, _violinPlot.Line(1).Line)

        ' Grid-line check boxes cover axes 0 and 3 and the two GridLine pairs. Their split buttons
        ' below take the matching Line records.
        SetCheckEnabled(CheckBoxNc13, FirstAxisGridMajorButton, _violinPlot.Axis(0).GridMajor.Active)
        SetCheckEnabled(CheckBoxNc15, FirstAxisGridMinorButton, _violinPlot.Axis(0).GridMinor.Active)
        SetCheckEnabled(CheckBoxNc14, NcPanel22, _violinPlot.GridLine1(1).Active)
        SetCheckEnabled(CheckBoxNc12B, NcPanel21, _violinPlot.GridLine2(1).Active)
        SetCheckEnabled(CheckBoxNc10B, FourthAxisGridMajorButton, _violinPlot.Axis(3).GridMajor.Active)
        SetCheckEnabled(CheckBoxSlot11, FourthAxisGridMinorButton, _violinPlot.Axis(3).GridMinor.Active)
        SetCheckEnabled(CheckBoxNc11B, NcPanel20, _violinPlot.GridLine1(0).Active)
        SetCheckEnabled(CheckBoxNc16, NcPanel23, _violinPlot.GridLine2(0).Active)

        SetSplitButtonLines(FirstAxisGridMajorButton, _violinPlot.Axis(0).GridMajor.Line)
        SetSplitButtonLines(FirstAxisGridMinorButton, _violinPlot.Axis(0).GridMinor.Line)
        SetSplitButtonLines(SecondGridLine1Button, _violinPlot.GridLine1(1).Line)
        SetSplitButtonLines(SecondGridLine2Button, _violinPlot.GridLine2(1).Line)
        SetSplitButtonLines(FourthAxisGridMajorButton, _violinPlot.Axis(3).GridMajor.Line)
        SetSplitButtonLines(FourthAxisGridMinorButton, _violinPlot.Axis(3).GridMinor.Line)
        SetSplitButtonLines(FirstGridLine1Button, _violinPlot.GridLine1(0).Line)
        SetSplitButtonLines(FirstGridLine2Button, _violinPlot.GridLine2(0).Line)

        ' The collapse call receives True only for lock state 1. The image choice below treats
        ' every nonzero state alike, so a state of 2 would pass False here but still show the
        ' collapse image.
        ChartHelpers.TogglePanelCollapse(GlobalSettings.LockState = 1, RunButton, CurvedPanel, OptionsPanel2, ContentSplit)

        Select Case GlobalSettings.LockState
            Case 0
                RunButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
            Case Else
                RunButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
        End Select

        ' Axis scale is applied to axes 0 and 1 after their scale, log and reference combos are
        ' loaded. UpdateTickGridStates runs last so it sees every tick and grid check state set
        ' above.
        ApplyAxisScale(0)
        ApplyAxisScale(1)

        UpdateTickGridStates()

    End Sub
End Class
End Namespace
