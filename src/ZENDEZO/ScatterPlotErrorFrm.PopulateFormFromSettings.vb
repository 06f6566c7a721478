' Copies the scatter plot settings held in _scatterPlot into the controls of this form, and reads
' ScatterPlotIn.ScatterParms and GlobalSettings to decide which controls to show, move or pick
' lists for. On the first run it also attaches the list, item-check and option-button event
' handlers. Dropdown choices come from StringTable entries, and each control is tied to a model
' value through the shared Bind* helpers. The per-section list fillers, PopulateSeriesList and
' UpdateLegendSymbols run between the bindings. ApplyAxisScale and UpdateControlStates run last,
' after every control has been bound.
Imports Reporting

Namespace ZENDEZO
  Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as one fixed pass through the sections: handlers, data names, line and title bindings,
    ''' axes, comments, error bars, extra symbols, borders, plot area, legend, fits and grids. List
    ''' fillers that take 0 run before the bindings that depend on their first entry. Some steps
    ''' write back to the model: GLabSymDisplayType is normalized when ProcDataInputType is 4. Many
    ''' layout steps also move controls by pixel offsets. Calling it twice therefore sees the
    ''' normalized values, and the moved controls start from the positions left by the first call.
    ''' </summary>
    Private Sub PopulateFormFromSettings()
      ' Item-list strings are read from StringTable once into these locals, so several combos that
      ' offer the same choices can share one string.
      Dim titleItems1, titleItems2, titleItems3 As String
      Dim scaleItems, logBaseItems, logFormatItems As String
      Dim refMinItems, refMaxItems, crossesItems, gridLineItems As String
      Dim legendLabelItems, groupColorItems, colorSourceItems, widthSourceItems, sizeColorItems As String
      Dim actualSizeItems, vertSpacingItems, symDisplayItems, showSymbolsItems, squaresItems As String
      Dim labelOrderItems, entryDirectionItems, numColumnsItems, activeGroupsItems, exRangeItems, combineItems As String
      ' Combo index for the legend group-symbol display. It is derived from
      ' Legend.GLabSymDisplayType below and stays 0 when no Case matches.
      Dim symDisplayIndex As Integer
      ' Vertical distance in pixels by which the error-bar rows move up when ProcDataInputType is
      ' 4.
      Dim shift As Integer

      ' Handlers are attached only while _isLoaded is False. AddHandler adds the delegate again on
      ' every call, so running this block on a later repopulate would make each event call its
      ' handler once per attachment.
      If Not _isLoaded Then
        AddHandler CheckedList6.SelectedIndexChanged, AddressOf ExtraSymbolSelectionChanged
        AddHandler CheckedList7.SelectedIndexChanged, AddressOf LoadCommentSettings
        AddHandler CheckedList5.SelectedIndexChanged, AddressOf LoadLineSettings
        AddHandler CheckedList3.SelectedIndexChanged, AddressOf LoadVerticalLabelSettings
        AddHandler CheckedList1.SelectedIndexChanged, AddressOf GroupSelectedIndexChanged
        AddHandler CheckedList4.SelectedIndexChanged, AddressOf LoadLegendGroupSettings
        AddHandler CheckedList2.SelectedIndexChanged, AddressOf LegendSelectionChanged
        ' The same OnItemCheck handler serves all seven checked lists, so it receives check
        ' changes from any of them.
        AddHandler CheckedList3.ItemCheck, AddressOf OnItemCheck
        AddHandler CheckedList1.ItemCheck, AddressOf OnItemCheck
        AddHandler CheckedList4.ItemCheck, AddressOf OnItemCheck
        AddHandler CheckedList2.ItemCheck, AddressOf OnItemCheck
        AddHandler CheckedList5.ItemCheck, AddressOf OnItemCheck
        AddHandler CheckedList6.ItemCheck, AddressOf OnItemCheck
        AddHandler CheckedList7.ItemCheck, AddressOf OnItemCheck
        ' All six option buttons share OptionButton_Click, which must tell them apart through its
        ' sender.
        AddHandler Button2Ctl.Click, AddressOf OptionButton_Click
        AddHandler Button62.Click, AddressOf OptionButton_Click
        AddHandler Button5Ctl.Click, AddressOf OptionButton_Click
        AddHandler Button72.Click, AddressOf OptionButton_Click
        AddHandler Button3Ctl.Click, AddressOf OptionButton_Click
        AddHandler Button82.Click, AddressOf OptionButton_Click
      End If

      ' Slots 1 to 17 of _dataNames are filled; slot 0 is not written here.
      _dataNames(1) = StringTable.ReadString(58354)
      _dataNames(2) = StringTable.ReadString(58383)
      _dataNames(3) = StringTable.ReadString(58400)
      _dataNames(4) = StringTable.ReadString(58425)
      _dataNames(5) = StringTable.ReadString(12794)
      _dataNames(6) = StringTable.ReadString(58450)
      _dataNames(7) = StringTable.ReadString(31941)
      _dataNames(8) = StringTable.ReadString(31968)
      _dataNames(9) = StringTable.ReadString(58461)
      _dataNames(10) = StringTable.ReadString(58488)
      _dataNames(11) = StringTable.ReadString(58501)
      _dataNames(12) = StringTable.ReadString(58514)
      _dataNames(13) = StringTable.ReadString(58531)
      _dataNames(14) = StringTable.ReadString(58550)
      _dataNames(15) = StringTable.ReadString(58569)
      _dataNames(16) = StringTable.ReadString(58594)
      _dataNames(17) = StringTable.ReadString(58613)

      ' BindCheckBox takes a check box, optionally one or more dependent controls, and the model
      ' value as its last argument. Check02 and CheckBox36 are bound with no dependent control.
      BindCheckBox(Check1, Split1, _scatterPlot.Line45.Active)
      BindCheckBox(Check5, Panel4Alt, _scatterPlot.Line45FillActive)
      BindLineGroupsButton(Split1, _scatterPlot.Line45.Line)
      BindCheckBox(Check02, _scatterPlot.CombineGroups)
      BindCheckBox(CheckBox36, _scatterPlot.NoInt)

      ' Title slots 2 and 0 both use titleItems1 for Title1 and titleItems2 for Title2. Slots 3
      ' and 1 use titleItems3 for both rows.
      BindCheckBox(CheckBox113, PanelSlot10, _scatterPlot.Labs.Title1(2).Active)
      ' Only PlotSubType 30 switches the Title1 list; every other subtype uses the same list.
      If ScatterPlotIn.ScatterParms.PlotSubType = 30 Then
        titleItems1 = StringTable.ReadString(353229)
      Else
        titleItems1 = StringTable.ReadString(353839)
      End If
      titleItems2 = StringTable.ReadString(355005)
      titleItems3 = StringTable.ReadString(59350)
      BindComboBoxText(ComboBox09, titleItems1, _scatterPlot.Labs.Title1(2).Text)
      BindCheckBox(CheckBox122, PanelSlot9, _scatterPlot.Labs.Title2(2).Active)
      BindComboBoxText(ComboBox08, titleItems2, _scatterPlot.Labs.Title2(2).Text)
      BindCheckBox(CheckBox14, PanelSlot8, _scatterPlot.Labs.Title1(3).Active)
      BindComboBoxText(ComboBox072, titleItems3, _scatterPlot.Labs.Title1(3).Text)
      BindCheckBox(CheckBox13, PanelSlot7, _scatterPlot.Labs.Title2(3).Active)
      BindComboBoxText(ComboBox062, titleItems3, _scatterPlot.Labs.Title2(3).Text)
      BindCheckBox(CheckBoxNc5, PanelSlot6, _scatterPlot.Labs.Title1(0).Active)
      BindComboBoxText(ComboBoxNc10, titleItems1, _scatterPlot.Labs.Title1(0).Text)
      BindCheckBox(CheckBoxNc7, PanelSlot5, _scatterPlot.Labs.Title2(0).Active)
      BindComboBoxText(ComboBoxNc8, titleItems2, _scatterPlot.Labs.Title2(0).Text)
      BindCheckBox(CheckBoxNc1, PanelSlot12, _scatterPlot.Labs.Title1(1).Active)
      BindComboBoxText(ComboBoxNc6, titleItems3, _scatterPlot.Labs.Title1(1).Text)
      BindCheckBox(CheckBoxNc3, PanelSlot11, _scatterPlot.Labs.Title2(1).Active)
      BindComboBoxText(ComboBoxNc4, titleItems3, _scatterPlot.Labs.Title2(1).Text)

      ' BindButtonClick is given only the button, so nothing in this call ties a button to a
      ' particular model value.
      BindButtonClick(Button043)
      BindButtonClick(Button06)
      BindButtonClick(Button072)
      BindButtonClick(Button052)
      BindButtonClick(Button15Alt)
      BindButtonClick(Button17Alt)
      BindButtonClick(Button16Alt)
      BindButtonClick(Button14Alt)
      BindButtonClick(ButtonNc37)
      BindButtonClick(ButtonNc33)
      BindButtonClick(ButtonNc29)
      BindButtonClick(ButtonNc25)
      BindButtonClick(ButtonNc35)
      BindButtonClick(ButtonNc31)
      BindButtonClick(ButtonNc27)
      BindButtonClick(ButtonNc23)

      ' Label checks and texts are bound for all four axes, 0 to 3. Axes 0 and 1 take their text
      ' choices from _titleText, and axes 2 and 3 from _notesText.
      BindCheckBox(CheckBox162, Panel032, _scatterPlot.Axis(0).Label.Active)
      BindCheckBox(CheckBox15, PanelNc1, _scatterPlot.Axis(1).Label.Active)
      BindCheckBox(CheckBox3Alt, Panel3Alt, _scatterPlot.Axis(2).Label.Active)
      BindCheckBox(CheckBox142, Panel82, _scatterPlot.Axis(3).Label.Active)
      BindComboBoxText(ComboBox012, _titleText, _scatterPlot.Axis(0).Label.Text)
      BindComboBoxText(ComboBoxNc2, _titleText, _scatterPlot.Axis(1).Label.Text)
      BindComboBoxText(ComboBox023, _notesText, _scatterPlot.Axis(2).Label.Text)
      BindComboBoxText(ComboBox19, _notesText, _scatterPlot.Axis(3).Label.Text)

      BindButtonClick(Button01)
      BindButtonClick(Button13Alt)
      BindButtonClick(Button18Alt)
      BindButtonClick(ButtonNc5)
      BindButtonClick(ButtonNc3)
      BindButtonClick(ButtonNc7)
      BindButtonClick(Button02)
      BindButtonClick(Button123)
      BindButtonClick(ButtonNc11)
      BindButtonClick(ButtonNc1)
      BindButtonClick(Button21Alt)
      BindButtonClick(Button19Alt)

      BindSpinBox(SpinBox23, _scatterPlot.MedSmooth.Option1)
      BindCheckBox(Check9, Panel6Alt, _scatterPlot.DataLabel.Active)
      BindButtonClick(Button110)
      BindButtonClick(Button22)
      BindComboBoxIndex(Combo8, StringTable.ReadString(59413), _scatterPlot.DataLabelPosition)
      BindCheckBox(Check7, _scatterPlot.DataLabelOverrideColor)
      BindCheckBox(Check6, _scatterPlot.DataLabelOverrideSize)
      BindButtonClick(Button4Ctl)

      ' The comment list is filled before Comments(1) is bound. Location, rotation and shift are
      ' arrays indexed by the comment's own LayType, so the controls show the values for its
      ' current layout type.
      PopulateCommentList(0)
      With _scatterPlot.Labs.Comments(1)
        BindTextBox(0, TextBox5, .Text)
        BindTextBox(0, TextBox7, .LocationV(.LayType))
        BindTextBox(0, TextBox6, .LocationH(.LayType))
        BindSpinBox(SpinBox2Ctl, .Rotation(.LayType))
        BindSpinBox(SpinBox3Ctl, .ShiftV(.LayType))
        BindSpinBox(SpinBox4Ctl, .ShiftH(.LayType))
      End With

      scaleItems = StringTable.ReadString(59565)
      logBaseItems = StringTable.ReadString(59586)
      logFormatItems = StringTable.ReadString(59659)
      ' Axis Scale is stored one-based and the combo index is zero-based, so Scale 1 shows as
      ' index 0 and Scale 3 as index 2. Only axes 2 and 0 have scale, log-format and log-base
      ' combos.
      BindComboBoxIndex(ComboBox01, scaleItems, _scatterPlot.Axis(2).Scale - 1)
      BindComboBoxIndex(ComboBox22, scaleItems, _scatterPlot.Axis(0).Scale - 1)
      BindComboBoxIndex(ComboBox03, logFormatItems, _scatterPlot.Axis(2).LogFormat)
      BindComboBoxIndex(ComboBox42, logFormatItems, _scatterPlot.Axis(0).LogFormat)
      BindComboBoxIndex(ComboBox02Alt, logBaseItems, _scatterPlot.Axis(2).LogBaseId)
      BindComboBoxIndex(ComboBox3, logBaseItems, _scatterPlot.Axis(0).LogBaseId)

      ' refMinItems and refMaxItems are each reused for two different lists. The hold-value combos
      ' must be bound before the variables are reassigned for the line-string combos.
      refMinItems = StringTable.ReadString(59688)
      BindComboBoxText(ComboBox6, refMinItems, _scatterPlot.Axis(3).Ref.MinHold)
      BindComboBoxText(ComboBox8, refMinItems, _scatterPlot.Axis(0).Ref.MinHold)
      refMaxItems = StringTable.ReadString(59763)
      BindComboBoxText(ComboBox5, refMaxItems, _scatterPlot.Axis(3).Ref.MaxHold)
      BindComboBoxText(ComboBox7, refMaxItems, _scatterPlot.Axis(0).Ref.MaxHold)
      refMinItems = StringTable.ReadString(59840)
      BindComboBoxText(ComboBox10, refMinItems, _scatterPlot.Axis(3).Ref.MinLineStr)
      BindComboBoxText(ComboBox12, refMinItems, _scatterPlot.Axis(0).Ref.MinLineStr)
      refMaxItems = StringTable.ReadString(59925)
      BindComboBoxText(ComboBox9, refMaxItems, _scatterPlot.Axis(3).Ref.MaxLineStr)
      BindComboBoxText(ComboBox11, refMaxItems, _scatterPlot.Axis(0).Ref.MaxLineStr)

      ' One crossing list is shared by all four axes.
      crossesItems = StringTable.ReadString(60012)
      BindComboBoxText(ComboBox13, crossesItems, _scatterPlot.Axis(0).CrossesAxis)
      BindComboBoxText(ComboBox14, crossesItems, _scatterPlot.Axis(1).CrossesAxis)
      BindComboBoxText(ComboBox16, crossesItems, _scatterPlot.Axis(3).CrossesAxis)
      BindComboBoxText(ComboBox15, crossesItems, _scatterPlot.Axis(2).CrossesAxis)

      gridLineItems = StringTable.ReadString(60067)
      BindComboBoxText(ComboBox032, gridLineItems, _scatterPlot.GridLine1(0).Txt)
      BindComboBoxText(ComboBox17, gridLineItems, _scatterPlot.GridLine2(0).Txt)
      BindComboBoxText(ComboBox02, gridLineItems, _scatterPlot.GridLine1(1).Txt)
      BindComboBoxText(ComboBox18, gridLineItems, _scatterPlot.GridLine2(1).Txt)

      ' Extra lines are built from the four grid-line records after their text combos are bound,
      ' and the legend labels are rebuilt right after.
      PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
      RebuildLegendLabels()

      ' Axis line checks and line-style buttons are bound in the same axis order 0 to 3.
      BindCheckBox(CheckBox18, Panel04, _scatterPlot.Axis(0).Line.Active)
      BindCheckBox(CheckBox172, PanelNc3, _scatterPlot.Axis(1).Line.Active)
      BindCheckBox(CheckBox29, PanelSlot20, _scatterPlot.Axis(2).Line.Active)
      BindCheckBox(CheckBox28, PanelSlot19, _scatterPlot.Axis(3).Line.Active)
      BindLineGroupsButton(SplitButton12, _scatterPlot.Axis(0).Line)
      BindLineGroupsButton(SplitButton1Alt, _scatterPlot.Axis(1).Line)
      BindLineGroupsButton(SplitButton3, _scatterPlot.Axis(2).Line)
      BindLineGroupsButton(SplitButton2Alt, _scatterPlot.Axis(3).Line)
      BindButtonClick(Button06Alt)
      BindButtonClick(Button05Alt)

      BindCheckBox(CheckBox27, Panel13, _scatterPlot.Axis(0).Ref.Active)
      BindCheckBox(CheckBox26, PanelNc5, _scatterPlot.Axis(1).Ref.Active)
      BindCheckBox(CheckBox31, PanelNc7, _scatterPlot.Axis(2).Ref.Active)
      BindCheckBox(CheckBox30, Panel23, _scatterPlot.Axis(3).Ref.Active)
      BindButtonClick(Button07)
      BindButtonClick(ButtonNc9)
      BindButtonClick(ButtonNc13)
      BindButtonClick(Button082)
      BindButtonClick(RefreshButton)
      BindButtonClick(ResetButton)
      BindButtonClick(ExportButton2)
      BindButtonClick(PrintButton)

      BindCheckBox(CheckBox23, PanelSlot16, _scatterPlot.Axis(0).TickMajor.Active)
      BindCheckBox(CheckBox22, PanelSlot14, _scatterPlot.Axis(1).TickMajor.Active)
      BindCheckBox(CheckBox252, PanelSlot15, _scatterPlot.Axis(0).TickMinor.Active)
      BindCheckBox(CheckBox242, PanelSlot13, _scatterPlot.Axis(1).TickMinor.Active)
      BindCheckBox(CheckBox33, PanelSlot24, _scatterPlot.Axis(2).TickMajor.Active)
      BindCheckBox(CheckBox32, PanelSlot22, _scatterPlot.Axis(3).TickMajor.Active)
      BindCheckBox(CheckBox2Alt, PanelSlot23, _scatterPlot.Axis(2).TickMinor.Active)
      BindCheckBox(CheckBox1Alt, PanelSlot21, _scatterPlot.Axis(3).TickMinor.Active)
      BindButtonClick(Button053)
      BindButtonClick(Button062)
      BindButtonClick(ButtonNc17)
      BindButtonClick(ButtonNc15)
      BindButtonClick(Button042)
      BindButtonClick(Button03)
      BindButtonClick(ButtonNc21)
      BindButtonClick(ButtonNc19)
      BindButtonClick(Button03Alt)
      BindButtonClick(Button04Alt)
      BindButtonClick(Button07Alt)
      BindButtonClick(Button111)

      ' Show-symbols is bound with CloseButton as its dependent control, and CloseButton is then
      ' registered as a clickable button.
      BindCheckBox(CheckBox01Alt, CloseButton, _scatterPlot.Symbols.ShowSymbols)
      BindButtonClick(CloseButton)

      ' ProcDataInputType 4 hides the raw-data symbol row and leaves RawDataSymbols, the error-bar
      ' center types and raw-data location unbound. Any other type binds them and replaces several
      ' captions with StringTable text. In that case the Tag values on CheckBox01Alt and Check9
      ' are also set.
      If ScatterPlotIn.ScatterParms.ProcDataInputType = 4 Then
        Panel05Alt.Visible = False
        Check01.Visible = False
        Button012Alt.Visible = False
        Combo10.Visible = False
      Else
        BindCheckBox(Check01, Button012Alt, Combo10, _scatterPlot.RawDataSymbols.ShowSymbols)
        BindButtonClick(Button012Alt)
        ' The Y and X center-type combos share one list.
        BindComboBoxIndex(Combo08, StringTable.ReadString(117410), _scatterPlot.YErrBar.CenterType)
        BindComboBoxIndex(Combo09, StringTable.ReadString(117410), _scatterPlot.XErrBar.CenterType)
        BindComboBoxIndex(Combo10, StringTable.ReadString(355483), _scatterPlot.YErrBar.RawDataLoc)
        CheckBox01Alt.Text = StringTable.ReadString(355675)
        CheckBox01Alt.Tag = 595
        Heading3.LabelText = StringTable.ReadString(355702)
        Check9.Tag = 596
        StatusUnderline.LabelText = StringTable.ReadString(355741)
        HeadingUnderline34.LabelText = StringTable.ReadString(355784)
        HeadingUnderline23.LabelText = StringTable.ReadString(355849)
        HeadingUnderline4.LabelText = StringTable.ReadString(355906)
      End If

      ' The Y error-bar show check, direction and crossbar controls are bound for every input
      ' type. Only the statistic combos inside the following If depend on ProcDataInputType.
      BindCheckBox(Check2, Panel022Alt, _scatterPlot.YErrBar.ShowErrorBars)
      BindButtonClick(Button52)
      BindComboBoxIndex(Combo01, StringTable.ReadString(355961), _scatterPlot.YErrBar.Direction)
      ' With input type 4 the six statistic combos and their two labels are hidden and left
      ' unbound. Otherwise they are bound and ApplyErrorBarLayout(0) runs after them.
      If ScatterPlotIn.ScatterParms.ProcDataInputType = 4 Then
        Combo06.Visible = False
        Combo15.Visible = False
        Combo07.Visible = False
        Combo05.Visible = False
        Combo14.Visible = False
        Combo13.Visible = False
        Label132.Visible = False
        Label12.Visible = False
      Else
        BindComboBoxText(Combo07, StringTable.ReadString(117720), _scatterPlot.YErrBar.Multiplier)
        BindComboBoxIndex(Combo06, StringTable.ReadString(117433), _scatterPlot.YErrBar.ErrorBarType)
        BindComboBoxIndex(Combo15, StringTable.ReadString(117653), _scatterPlot.YErrBar.ErrorBarTypeMedian)
        BindComboBoxText(Combo05, StringTable.ReadString(117767), _scatterPlot.YErrBar.CILevel)
        BindComboBoxText(Combo14, StringTable.ReadString(117796), _scatterPlot.YErrBar.PercentileLow)
        BindComboBoxText(Combo13, StringTable.ReadString(117861), _scatterPlot.YErrBar.PercentileHigh)
        ' Layout runs after the Y combos have their values. The X block mirrors it with
        ' ApplyErrorBarLayout(1).
        ApplyErrorBarLayout(0)
      End If
      BindCheckBox(Check4, Panel72, _scatterPlot.YErrBar.ShowCrossBars)
      BindSpinBox(Spin4, _scatterPlot.YErrBar.CrossbarPercentWidth)

      BindCheckBox(Check3, Panel032Alt, _scatterPlot.XErrBar.ShowErrorBars)
      BindButtonClick(Button34)
      BindComboBoxIndex(Combo9, StringTable.ReadString(355986), _scatterPlot.XErrBar.Direction)
      If ScatterPlotIn.ScatterParms.ProcDataInputType = 4 Then
        Combo03.Visible = False
        Combo16.Visible = False
        Combo04.Visible = False
        Combo02.Visible = False
        Combo12.Visible = False
        Combo11.Visible = False
        Label114.Visible = False
        Label10.Visible = False
      Else
        BindComboBoxText(Combo04, StringTable.ReadString(117720), _scatterPlot.XErrBar.Multiplier)
        BindComboBoxIndex(Combo03, StringTable.ReadString(117433), _scatterPlot.XErrBar.ErrorBarType)
        BindComboBoxIndex(Combo16, StringTable.ReadString(117653), _scatterPlot.XErrBar.ErrorBarTypeMedian)
        BindComboBoxText(Combo02, StringTable.ReadString(117767), _scatterPlot.XErrBar.CILevel)
        BindComboBoxText(Combo12, StringTable.ReadString(117796), _scatterPlot.XErrBar.PercentileLow)
        BindComboBoxText(Combo11, StringTable.ReadString(117861), _scatterPlot.XErrBar.PercentileHigh)
        ApplyErrorBarLayout(1)
      End If
      BindCheckBox(Check8, Panel04Alt, _scatterPlot.XErrBar.ShowCrossBars)
      BindSpinBox(Spin5, _scatterPlot.XErrBar.CrossbarPercentWidth)

      ' VB evaluates And before Or, so this reads as type 3, or type 4 with YErrorInputType 0. For
      ' example, type 3 with YErrorInputType 2 still enters this branch. The Y error-bar row is
      ' hidden and the X row is moved into its place.
      If ScatterPlotIn.ScatterParms.ProcDataInputType = 3 Or ScatterPlotIn.ScatterParms.ProcDataInputType = 4 And ScatterPlotIn.ScatterParms.YErrorInputType = 0 Then
        Check2.Visible = False
        Panel022Alt.Visible = False
        Label082.Visible = False
        Combo08.Visible = False
        Combo10.Visible = False
        ' The X panel and check take the Y row's top. The X center-type label and combo take the Y
        ' row's left, so the X controls fill the gap without a blank row.
        Panel032Alt.Top = Panel022Alt.Top
        Check3.Top = Check2.Top
        Label092.Left = Label082.Left
        Combo09.Left = Combo08.Left
      ElseIf ScatterPlotIn.ScatterParms.ProcDataInputType = 2 Or ScatterPlotIn.ScatterParms.ProcDataInputType = 4 And ScatterPlotIn.ScatterParms.XErrorInputType = 0 Then
        Check3.Visible = False
        Panel032Alt.Visible = False
        Label092.Visible = False
        Combo09.Visible = False
        Combo10.Visible = False
      End If

      ' The rows shift up by the height of the hidden statistic rows. For example, Label012.Top
      ' 140 and Label062.Top 80 give shift 60, so Check4 moves from 170 to 110. Controls set by
      ' assignment rather than by -= are aligned to the top of a hidden combo or label.
      If ScatterPlotIn.ScatterParms.ProcDataInputType = 4 Then
        shift = Label012.Top - Label062.Top
        Label012.Top = Label062.Top
        Combo01.Top = Combo07.Top
        Check4.Top -= shift
        Panel72.Top -= shift
        Label032.Top = Label022.Top
        Combo9.Top = Combo04.Top
        Check8.Top -= shift
        Panel04Alt.Top -= shift
        ' Check3 and its panel are moved again only when Check2 reads as visible. When the Y row
        ' was hidden above, they already took Check2's position and must not be shifted twice.
        If Check2.Visible Then
          Check3.Top -= shift
          Panel032Alt.Top -= shift
        End If
        ' The whole error-bar panel is hidden only when both error input types are 0.
        If ScatterPlotIn.ScatterParms.YErrorInputType = 0 And ScatterPlotIn.ScatterParms.XErrorInputType = 0 Then
          Panel012Alt.Visible = False
        End If
      End If

      ' Extra symbol item 1 is bound for location and symbol style before
      ' PopulateExtraGroupList(0) fills the group list.
      With _scatterPlot.ExtraSymbols.Ref(1)
        BindTextBox(0, TextBox9, .LocationX)
        BindTextBox(0, TextBox8, .LocationY)
      End With
      BindSymbolButton(SplitButton2, _scatterPlot.ExtraSymbols.Group(1))
      PopulateExtraGroupList(0)

      ' DataLine, DataTick and DataBar are each bound at indexes 0 to 3, one check and panel per
      ' index.
      BindCheckBox(CheckBox062, Panel033, _scatterPlot.DataLine(0).Active)
      BindCheckBox(CheckBox12, Panel043, _scatterPlot.DataLine(1).Active)
      BindCheckBox(CheckBox07, Panel024, _scatterPlot.DataLine(2).Active)
      BindCheckBox(CheckBox132, Panel012, _scatterPlot.DataLine(3).Active)
      BindCheckBox(CheckBox052, Panel05, _scatterPlot.DataTick(0).Active)
      BindCheckBox(CheckBox20, Panel082, _scatterPlot.DataTick(1).Active)
      BindCheckBox(CheckBox19, Panel07, _scatterPlot.DataTick(2).Active)
      BindCheckBox(CheckBox21, Panel062, _scatterPlot.DataTick(3).Active)
      BindCheckBox(CheckBox25, Panel11, _scatterPlot.DataBar(0).Active)
      BindCheckBox(CheckBox024, Panel12, _scatterPlot.DataBar(1).Active)
      BindCheckBox(CheckBox03, Panel10, _scatterPlot.DataBar(2).Active)
      BindCheckBox(CheckBox04, Panel092, _scatterPlot.DataBar(3).Active)

      BindButtonClick(Button102)
      BindButtonClick(Button11)
      BindButtonClick(Button09)
      BindButtonClick(Button08)
      BindButtonClick(Button10)
      BindButtonClick(Button032)
      BindButtonClick(Button092)
      BindButtonClick(Button022)
      BindButtonClick(Button073)
      BindButtonClick(Button05)
      BindButtonClick(Button063)
      BindButtonClick(Button04)
      BindButtonClick(Button32)
      BindButtonClick(Button2Alt)
      BindButtonClick(Button022Alt)
      BindButtonClick(Button01Alt)
      BindButtonClick(Button21)
      BindButtonClick(Button20)
      BindButtonClick(Button5Alt)
      BindButtonClick(Button4Alt)
      BindButtonClick(Button10Alt)
      BindButtonClick(Button92)
      BindButtonClick(Button122)
      BindButtonClick(Button11Alt)

      ' Each list filler is called with 0 before the border checks are bound.
      FillBorderHortList(0)
      FillBorderVertList(0)
      FillLegendEntryList(0)
      LoadPaintOrderList(0)

      BindCheckBox(CheckBox16, Panel19, _scatterPlot.BorderBoxVert.Active)
      BindCheckBox(CheckBox152, Panel18, _scatterPlot.BorderBoxHort.Active)
      BindCheckBox(CheckBox09, Panel17, _scatterPlot.BorderDotVert.Active)
      BindCheckBox(CheckBox082, Panel16, _scatterPlot.BorderDotHort.Active)
      BindCheckBox(CheckBox044, Panel21, _scatterPlot.BorderDTraceVert.Active)
      BindCheckBox(CheckBox053, Panel20, _scatterPlot.BorderDTraceHort.Active)
      BindCheckBox(CheckBox023, Panel15, _scatterPlot.BorderHistoVert.Active)
      BindCheckBox(CheckBox033, Panel14, _scatterPlot.BorderHistoHort.Active)

      ' The plot-area fields are bound by position, not by control name. XMaxSpin and XMinSpin
      ' carry the two transparencies, OpacitySpin and DecimalsSpin the data height and width. The
      ' margin spins take Margin indexes 2, 3, 0, 1 in that order.
      BindCheckBox(CheckBox032, Panel03, _scatterPlot.PD.ShowBackgroundFrame)
      BindCheckBox(CheckBox042, Panel06, _scatterPlot.PD.ShowBackgroundFill)
      BindCheckBox(CheckBox054, Panel052, _scatterPlot.PD.ShowInteriorFill)
      BindLineGroupsButton(SplitButton012, _scatterPlot.PD.BackgroundFrame)
      BindFillButton(SplitButton02, _scatterPlot.PD.BackgroundFill)
      BindFillButton(SplitButton01, _scatterPlot.PD.InteriorFill)
      BindFillButton(Split2, _scatterPlot.Line45Fill)
      BindSpinBox(XMaxSpin, _scatterPlot.PD.BackgroundTransparency)
      BindSpinBox(XMinSpin, _scatterPlot.PD.InteriorTransparency)
      BindSpinBox(SpinBoxNc1, _scatterPlot.PD.Margin(2))
      BindSpinBox(SpinBoxNc3, _scatterPlot.PD.Margin(3))
      BindSpinBox(SpinBoxNc7, _scatterPlot.PD.Margin(0))
      BindSpinBox(SpinBoxNc5, _scatterPlot.PD.Margin(1))
      BindSpinBox(OpacitySpin, _scatterPlot.PD.DataHeight)
      BindSpinBox(DecimalsSpin, _scatterPlot.PD.DataWidth)

      ' The sunflower check is bound with StatusPanel2 as its dependent control. The spins hold
      ' the X, Y and Z bin counts and the maximum petals.
      BindCheckBox(ShowPointsCheckBox, StatusPanel2, _scatterPlot.Sun.Active)
      BindSpinBox(SpinBox01Alt, _scatterPlot.Sun.NumXBins)
      BindSpinBox(SpinBox02, _scatterPlot.Sun.NumYBins)
      BindSpinBox(SpinBox04, _scatterPlot.Sun.NumZBins)
      BindSpinBox(SpinBox03, _scatterPlot.Sun.MaxPetals)
      BindLineGroupsButton(SplitButton01Alt, _scatterPlot.Sun.Line)

      ' These five panels are disabled on every run, whatever the bound model values are.
      PanelNcSlot3.Enabled = False
      Panel16Alt.Enabled = False
      Panel17Alt.Enabled = False
      Panel7.Enabled = False
      PanelNcSlot11.Enabled = False

      ' Group, extra-symbol and legend-label lists are filled before a selection is made.
      PopulateGroupList(0)
      PopulateExtraSymbolList(0)
      PopulateLegendLabelList(0)
      ' The Count guard matters because setting SelectedIndex to 0 on an empty list throws
      ' ArgumentOutOfRangeException. When the index actually changes, WinForms raises
      ' SelectedIndexChanged, which reaches GroupSelectedIndexChanged if the handler above was
      ' attached.
      If CheckedList1.Items.Count > 0 Then
        CheckedList1.SelectedIndex = 0
      End If
      BindButtonClick(Button20Alt)
      BindButtonClick(Button1)
      InitLegendRadios()

      BindCheckBox(CheckBox3, Panel1, _scatterPlot.Legend.Label.Active)
      BindCheckBox(CheckBox2, Panel2, _scatterPlot.Legend.Label2.Active)
      BindCheckBox(CheckBox102, _scatterPlot.Legend.Active)
      BindCheckBox(ShowGridCheck, OptionsPanel, _scatterPlot.Legend.ShowFrame)
      BindCheckBox(ShowErrorBarsCheck, ButtonPanel, _scatterPlot.Legend.ShowFill)
      ' Show-groups drives three dependent controls in one call.
      BindCheckBox(CheckBoxControl64, Panel1Ctl, Panel8, ErrorPanel, _scatterPlot.Legend.ShowGroups)
      ' Per-section legend settings (new column, vertical space, custom title) are bound from
      ' element 1 of each label array. SymbolSize, Width and Length further down also use element
      ' 0.
      BindCheckBox(CheckBox1, _scatterPlot.Legend.GroupLabels(1).NewColumn)
      BindCheckBox(CheckBox4, _scatterPlot.Legend.TextLabels(1).NewColumn)
      BindCheckBox(CheckBoxControl60, _scatterPlot.Legend.ValueLabels2(1).NewColumn)
      BindCheckBox(CheckBoxControl62, _scatterPlot.Legend.SymbolLabels(1).NewColumn)
      BindCheckBox(CheckBox5, Panel3, _scatterPlot.Legend.GroupLabels(1).ShowVertSpace)
      BindCheckBox(CheckBox6, Panel4, _scatterPlot.Legend.TextLabels(1).ShowVertSpace)
      BindCheckBox(CheckBox7, Panel5, _scatterPlot.Legend.ValueLabels2(1).ShowVertSpace)
      BindCheckBox(CheckBox8, Panel6, _scatterPlot.Legend.SymbolLabels(1).ShowVertSpace)
      BindCheckBox(CheckBox9, Panel9, _scatterPlot.Legend.GroupLabels(1).CustomTitle)
      BindCheckBox(CheckBox103, Panel103, _scatterPlot.Legend.TextLabels(1).CustomTitle)
      BindCheckBox(CheckBox112, Panel112, _scatterPlot.Legend.ValueLabels2(1).CustomTitle)
      BindCheckBox(CheckBox012, Panel122, _scatterPlot.Legend.SymbolLabels(1).CustomTitle)

      legendLabelItems = StringTable.ReadString(60160)
      BindComboBoxText(ComboBox052, legendLabelItems, _scatterPlot.Legend.Label.Text)
      BindComboBoxText(ComboBox2, legendLabelItems, _scatterPlot.Legend.Label2.Text)
      BindFillButton(PrintSplitButton, _scatterPlot.Legend.Fill)
      BindLineGroupsButton(ExportSplitButton, _scatterPlot.Legend.Frame)

      BindButtonClick(Button033)
      BindButtonClick(Button2)
      BindButtonClick(Button6Ctl)
      BindButtonClick(Button1Ctl)
      BindButtonClick(Button8Ctl)
      BindButtonClick(Button7Ctl)
      BindButtonClick(Button23)
      BindButtonClick(Button42)
      BindButtonClick(Button1Alt)
      BindButtonClick(Button33)
      BindButtonClick(ButtonNcSlot1)
      BindButtonClick(ButtonNcSlot6)
      BindButtonClick(Button54)
      BindButtonClick(ButtonNcSlot5)
      BindButtonClick(ButtonNcSlot4)
      BindButtonClick(ButtonNcSlot8)
      BindButtonClick(ButtonNcSlot3)
      BindButtonClick(ButtonNcSlot7)

      ' The example-data ranges are numbers in the model but are shown in text combos, so CStr
      ' converts each one. The four range combos share one list.
      BindSpinBox(SpinBoxTwo, _scatterPlot.Ex.NumGroups)
      BindSpinBox(SpinBox01, _scatterPlot.Ex.NumPointsPerGroup)
      exRangeItems = StringTable.ReadString(60213)
      BindComboBoxText(ComboBox05, exRangeItems, CStr(_scatterPlot.Ex.XMin))
      BindComboBoxText(ComboBox04, exRangeItems, CStr(_scatterPlot.Ex.XMax))
      BindComboBoxText(ComboBox07, exRangeItems, CStr(_scatterPlot.Ex.YMin))
      BindComboBoxText(ComboBox06, exRangeItems, CStr(_scatterPlot.Ex.YMax))
      BindCheckBox(CheckBox013, _scatterPlot.Ex.XIntsOnly)
      BindCheckBox(CheckBox022, _scatterPlot.Ex.YIntsOnly)

      BindButtonClick(Button013)
      BindButtonClick(Button4)
      BindButtonClick(Button3)
      BindButtonClick(Button6)
      BindButtonClick(Button5)
      BindButtonClick(Button8)
      BindButtonClick(Button7)
      BindButtonClick(Button012)
      BindButtonClick(Button9)
      ' MarkerSizeSpin is bound to Legend.Transparency.
      BindSpinBox(MarkerSizeSpin, _scatterPlot.Legend.Transparency)

      groupColorItems = StringTable.ReadString(60260)
      colorSourceItems = StringTable.ReadString(60469)
      ' The width-source list is prefixed with _pageTitle, so the first choice depends on the
      ' current page title.
      widthSourceItems = _pageTitle & StringTable.ReadString(60512)
      sizeColorItems = StringTable.ReadString(60539)
      actualSizeItems = StringTable.ReadString(60687)
      vertSpacingItems = StringTable.ReadString(60730)
      ' The group-symbol display list depends on the input type, matching the index mapping below.
      Select Case ScatterPlotIn.ScatterParms.ProcDataInputType
        Case 4
          symDisplayItems = StringTable.ReadString(60753)
        Case Else
          symDisplayItems = StringTable.ReadString(356017)
      End Select
      showSymbolsItems = StringTable.ReadString(60810)
      squaresItems = StringTable.ReadString(60919)
      ' Starts as an empty string so the variable is assigned even when CurrentSheetOptions is
      ' neither On nor Off.
      labelOrderItems = ""
      Select Case GlobalSettings.CurrentSheetOptions
        Case GlobalSettings.GlobalSettingsRecord.Off
          labelOrderItems = StringTable.ReadString(60966)
        Case GlobalSettings.GlobalSettingsRecord.On
          labelOrderItems = StringTable.ReadString(61061)
      End Select
      entryDirectionItems = StringTable.ReadString(61168)
      numColumnsItems = StringTable.ReadString(61201)
      activeGroupsItems = StringTable.ReadString(61312)

      ' With input type 4, stored values 3 and 5 are rewritten to 0 and 4 and 6 to 1 in the model
      ' itself. The index is then the stored value used directly, so stored 6 becomes 1 and shows
      ' as index 1.
      If ScatterPlotIn.ScatterParms.ProcDataInputType = 4 Then
        Select Case _scatterPlot.Legend.GLabSymDisplayType
          Case 3, 5
            _scatterPlot.Legend.GLabSymDisplayType = 0
          Case 4, 6
            _scatterPlot.Legend.GLabSymDisplayType = 1
        End Select
        symDisplayIndex = _scatterPlot.Legend.GLabSymDisplayType
        ' In this case the display combo is given the same width as the actual-size combo.
        ComboBoxControl52.Width = ComboBoxControl48.Width
      Else
        ' Other input types map stored values to combo positions in the order 0, 3, 5, 1, 4, 6, 2.
        ' For example, stored 1 shows as index 3 and stored 2 as index 6. The model value is left
        ' unchanged.
        Select Case _scatterPlot.Legend.GLabSymDisplayType
          Case 0
            symDisplayIndex = 0
          Case 3
            symDisplayIndex = 1
          Case 5
            symDisplayIndex = 2
          Case 1
            symDisplayIndex = 3
          Case 4
            symDisplayIndex = 4
          Case 6
            symDisplayIndex = 5
          Case 2
            symDisplayIndex = 6
        End Select
        ComboBoxControl52.Tag = 406
      End If

      ' The display combo is bound to the derived index, not to GLabSymDisplayType.
      BindComboBoxIndex(ComboBoxControl52, symDisplayItems, symDisplayIndex)
      BindComboBoxIndex(ComboBoxControl48, actualSizeItems, _scatterPlot.Legend.GLabUseActualSymSize)
      BindComboBoxIndex(ComboBoxControl76, squaresItems, _scatterPlot.Legend.SLabDisplayAsSquares)
      BindComboBoxIndex(ComboBoxControl80, actualSizeItems, _scatterPlot.Legend.SLabUseActualSymSize)
      BindComboBoxIndex(ComboBoxControl100, labelOrderItems, _scatterPlot.Legend.TextLabels(1).LabelOrder)
      BindTextBox(1, TextBoxControl102, _scatterPlot.Legend.TextLabels(1).CombiningText)
      BindComboBoxIndex(ComboBoxControl106, numColumnsItems, _scatterPlot.Legend.NumColumns)
      BindComboBoxIndex(ComboBox1, entryDirectionItems, _scatterPlot.Legend.EntryDirection)

      ' All seven fill-direction combos share one list.
      BindComboBoxIndex(ComboBox222, StringTable.ReadString(61369), _scatterPlot.ConnLine.Option1)
      BindComboBoxIndex(Combo2, StringTable.ReadString(61444), _scatterPlot.ConnFill.FillDirection)
      BindComboBoxIndex(Combo4, StringTable.ReadString(61444), _scatterPlot.RegFill.FillDirection)
      BindComboBoxIndex(Combo1, StringTable.ReadString(61444), _scatterPlot.LoessFill.FillDirection)
      BindComboBoxIndex(Combo5, StringTable.ReadString(61444), _scatterPlot.MedSmoothFill.FillDirection)
      BindComboBoxIndex(Combo3, StringTable.ReadString(61444), _scatterPlot.PolyFill.FillDirection)
      BindComboBoxIndex(Combo6, StringTable.ReadString(61444), _scatterPlot.SplineFill.FillDirection)
      BindComboBoxIndex(Combo7, StringTable.ReadString(61444), _scatterPlot.Line45FillDirection)
      ' Spline.Option1 and Loess.Option2 are shown one higher than stored, so a stored 0 shows as
      ' 1. The other Loess values are shown as stored.
      BindSpinBox(Spin2, _scatterPlot.Spline.Option1 + 1)
      BindSpinBox(SpinBox26, _scatterPlot.Loess.Option1)
      BindSpinBox(Spin1, _scatterPlot.Loess.Option2 + 1)
      BindSpinBox(SpinBox25, _scatterPlot.Loess.Option3)
      BindSpinBox(SpinBox27, _scatterPlot.Loess.NumCalcs)
      BindSpinBox(Spin3, _scatterPlot.Line45FillTransparency)

      BindComboBoxIndex(ComboBoxControl44, vertSpacingItems, _scatterPlot.Legend.VertSpacingType)
      BindComboBoxIndex(ComboBox1Alt, groupColorItems, _scatterPlot.Legend.GLabColorSource)
      BindComboBoxIndex(ComboBox32, colorSourceItems, _scatterPlot.Legend.TLabColorSource)
      BindComboBoxIndex(ComboBox2Alt, widthSourceItems, _scatterPlot.Legend.TLabWidthSource)
      BindComboBoxIndex(ComboBoxControl94, showSymbolsItems, _scatterPlot.Legend.TextLabels(1).ShowSymbols)
      BindComboBoxIndex(ComboBox52, colorSourceItems, _scatterPlot.Legend.VLabColorSource)
      BindComboBoxIndex(ComboBoxNcSlot2, StringTable.ReadString(61481), _scatterPlot.Legend.VLabWidthSource)
      BindComboBoxIndex(ComboBoxNcSlot1, sizeColorItems, _scatterPlot.Legend.SLabColorSource)
      BindComboBoxIndex(ScaleComboBox, activeGroupsItems, _scatterPlot.Legend.ActiveOnlyIfMultiGroups)

      ' Panel62 is enabled only when TLabWidthSource is nonzero. PanelNcSlot9 below follows
      ' VLabWidthSource the same way.
      If _scatterPlot.Legend.TLabWidthSource = 0 Then
        Panel62.Enabled = False
      Else
        Panel62.Enabled = True
      End If
      If _scatterPlot.Legend.VLabWidthSource = 0 Then
        PanelNcSlot9.Enabled = False
      Else
        PanelNcSlot9.Enabled = True
      End If

      BindSpinBox(SpinBox1, _scatterPlot.Legend.GroupLabels(1).VerticalSpace)
      BindSpinBox(SpinBox2, _scatterPlot.Legend.TextLabels(1).VerticalSpace)
      BindSpinBox(SpinBox3, _scatterPlot.Legend.ValueLabels2(1).VerticalSpace)
      BindSpinBox(SpinBox4, _scatterPlot.Legend.SymbolLabels(1).VerticalSpace)
      BindSpinBox(SpinBox1Alt, _scatterPlot.Legend.GroupLabels(0).SymbolSize)
      BindSpinBox(SpinBoxThree, _scatterPlot.Legend.GroupLabels(1).SymbolSize)
      BindSpinBox(SpinBoxControl88, _scatterPlot.Legend.SymbolLabels(0).SymbolSize)
      BindSpinBox(SpinBoxControl70, _scatterPlot.Legend.SymbolLabels(1).SymbolSize)
      BindSpinBox(SpinBox5Alt, _scatterPlot.Legend.TextLabels(0).Width)
      BindSpinBox(SpinBox2Alt, _scatterPlot.Legend.TextLabels(1).Width)
      BindSpinBox(SpinBox4Alt, _scatterPlot.Legend.TextLabels(0).Length)
      BindSpinBox(SpinBox3Alt, _scatterPlot.Legend.TextLabels(1).Length)
      BindSpinBox(SpinBoxNcSlot3, _scatterPlot.Legend.ValueLabels2(0).Width)
      BindSpinBox(SpinBoxNcSlot4, _scatterPlot.Legend.ValueLabels2(0).Length)
      BindSpinBox(SpinBoxNcSlot2, _scatterPlot.Legend.ValueLabels2(1).Width)
      BindSpinBox(SpinBoxNcSlot1, _scatterPlot.Legend.ValueLabels2(1).Length)

      ' Legend text boxes are bound with mode 1, while the comment and location boxes elsewhere
      ' use mode 0.
      BindTextBox(1, TextBox1, _scatterPlot.Legend.GroupLabels(1).Title.Text)
      BindTextBox(1, TextBox2, _scatterPlot.Legend.TextLabels(1).Title.Text)
      BindTextBox(1, TextBox3, _scatterPlot.Legend.ValueLabels2(1).Title.Text)
      BindTextBox(1, TextBox01, _scatterPlot.Legend.SymbolLabels(1).Title.Text)
      BindTextBox(1, TextBox10, _scatterPlot.Legend.GroupLabels(1).TxT.Text)
      ' Chosen like labelOrderItems, and stays empty when CurrentSheetOptions matches neither
      ' case.
      combineItems = ""
      Select Case GlobalSettings.CurrentSheetOptions
        Case GlobalSettings.GlobalSettingsRecord.On
          combineItems = StringTable.ReadString(61540)
        Case GlobalSettings.GlobalSettingsRecord.Off
          combineItems = StringTable.ReadString(61786)
      End Select
      BindComboBoxText(ComboBox4, combineItems, _scatterPlot.Legend.TextLabels(1).TxT.Text)
      BindTextBox(1, TextBoxNcSlot1, _scatterPlot.Legend.ValueLabels2(1).TxT.Text)
      BindTextBox(1, TextBoxNcSlot2, _scatterPlot.Legend.SymbolLabels(1).TxT.Text)

      ' Each custom-font, label, layout, size, width or length flag of label element 1 enables its
      ' own panel through the dependent-control argument.
      BindCheckBox(CheckBox22Alt, Panel10Alt, _scatterPlot.Legend.GroupLabels(1).CustomFont)
      BindCheckBox(CheckBox1Ctl, Panel11Alt, _scatterPlot.Legend.GroupLabels(1).CustomLabel)
      BindCheckBox(CheckBox32Alt, Panel9Alt, _scatterPlot.Legend.GroupLabels(1).CustomLayout)
      BindCheckBox(CheckBoxControl56, PanelControl58, _scatterPlot.Legend.GroupLabels(1).CustomSize)
      BindCheckBox(CheckBoxNcSlot7, PanelControl98, _scatterPlot.Legend.TextLabels(1).ShowByGroups)
      BindCheckBox(CheckBox5Alt, Panel15Alt, _scatterPlot.Legend.TextLabels(1).CustomFont)
      BindCheckBox(CheckBox4Alt, Panel14Alt, _scatterPlot.Legend.TextLabels(1).CustomLayout)
      BindCheckBox(CheckBox7Alt, Panel132, _scatterPlot.Legend.TextLabels(1).CustomWidth)
      BindCheckBox(CheckBox6Alt, Panel122Alt, _scatterPlot.Legend.TextLabels(1).CustomLength)
      BindCheckBox(CheckBoxNcSlot4, PanelNcSlot7, _scatterPlot.Legend.ValueLabels2(1).CustomFont)
      BindCheckBox(CheckBoxNcSlot3, PanelNcSlot6, _scatterPlot.Legend.ValueLabels2(1).CustomLayout)
      BindCheckBox(CheckBoxNcSlot2, PanelNcSlot5, _scatterPlot.Legend.ValueLabels2(1).CustomWidth)
      BindCheckBox(CheckBoxNcSlot1, PanelNcSlot4, _scatterPlot.Legend.ValueLabels2(1).CustomLength)
      BindCheckBox(CheckBoxNcSlot6, PanelNcSlot13, _scatterPlot.Legend.SymbolLabels(1).CustomFont)
      BindCheckBox(CheckBoxNcSlot5, PanelNcSlot12, _scatterPlot.Legend.SymbolLabels(1).CustomLayout)
      BindCheckBox(CheckBoxControl74, PanelControl68, _scatterPlot.Legend.SymbolLabels(1).CustomSize)

      ' MarginInside and Margin are each bound at indexes 0 to 3, followed by the spacing and
      ' shift values.
      BindSpinBox(SpinBoxControl42, _scatterPlot.Legend.MarginInside(0))
      BindSpinBox(SpinBoxControl40, _scatterPlot.Legend.MarginInside(1))
      BindSpinBox(SpinBoxControl38, _scatterPlot.Legend.MarginInside(2))
      BindSpinBox(SpinBoxControl36, _scatterPlot.Legend.MarginInside(3))
      BindSpinBox(SpinBoxControl34, _scatterPlot.Legend.MarginInsideBetweenColumns)
      BindSpinBox(SpinBoxControl92, _scatterPlot.Legend.MarginInsideBetweenSymText)
      BindSpinBox(SpinBox5, _scatterPlot.Legend.MarginBetweenRowSections)
      BindSpinBox(SpinBoxOne, _scatterPlot.Legend.Margin(0))
      BindSpinBox(SpinBoxControl18, _scatterPlot.Legend.Margin(1))
      BindSpinBox(SpinBoxControl24, _scatterPlot.Legend.Margin(2))
      BindSpinBox(SpinBoxControl30, _scatterPlot.Legend.Margin(3))
      BindSpinBox(SpinBoxNcSlot5, _scatterPlot.Legend.SpacingAfter)
      BindSpinBox(SpinBoxControl4, _scatterPlot.Legend.SpacingBefore)
      BindSpinBox(PointSizeSpin, _scatterPlot.Legend.ShiftV)
      BindSpinBox(LineWidthSpin, _scatterPlot.Legend.ShiftH)
      ' The series list and legend symbols are refreshed after every legend binding, so they are
      ' built from the values just bound.
      PopulateSeriesList()
      UpdateLegendSymbols()

      BindButtonClick(Button13)
      BindButtonClick(Button12)
      BindButtonClick(Button14)
      BindButtonClick(Button15)
      BindButtonClick(Button18)
      BindButtonClick(Button19)
      BindButtonClick(Button16)
      BindButtonClick(Button17)

      ' The alpha spins bound here are passed again to BindCheckBoxPair below as the control tied
      ' to each line and fill pair.
      BindSpinBox(SpinBox09, _scatterPlot.CLInd.NumCalcs)
      BindSpinBox(SpinBox08, _scatterPlot.CLInd.Alpha)
      BindSpinBox(SpinBox12, _scatterPlot.ConBand.Alpha)
      BindSpinBox(SpinBox11, _scatterPlot.CLMean.Alpha)
      BindSpinBox(SpinBox13, _scatterPlot.ProbEllipse.Alpha)

      ' Each regression check is bound with its style button as the dependent control.
      BindCheckBox(CheckBox16Alt, Button182, _scatterPlot.RobRegM.Active)
      BindCheckBox(CheckBox17Alt, Button152, _scatterPlot.RobRegQ.Active)
      BindCheckBox(ShowLegendCheckBox2, SaveButton, _scatterPlot.LinRegXY.Active)
      BindCheckBox(ShowGridCheckBox, BrowseButton, _scatterPlot.OrthReg.Active)
      BindCheckBox(ShowLabelsCheckBox, Button12Alt, _scatterPlot.RegLine.Active)
      BindCheckBox(CheckBox39, Panel37, _scatterPlot.RegFill.Active)
      BindCheckBox(CheckBox05, Button112, _scatterPlot.ResidLine.Active)
      ' BindCheckBoxPair binds a line check and a fill check together. It is given two buttons or
      ' panels and a spin or panel, then the line Active flag and the fill Active flag. CheckBox02
      ' here is a different control from Check02 bound earlier.
      BindCheckBoxPair(CheckBox043, CheckBox05Alt, Button102Alt, Button02Alt, SpinBox08, _scatterPlot.CLInd.Active, _scatterPlot.CLIndFill.Active)
      BindCheckBoxPair(ShowErrorsCheckBox, CheckBox012Alt, HelpButton, NextButton, SpinBox12, _scatterPlot.ConBand.Active, _scatterPlot.ConBandFill.Active)
      BindCheckBoxPair(CheckBox034, CheckBox04Alt, Button9Alt, Button032Alt, SpinBox11, _scatterPlot.CLMean.Active, _scatterPlot.CLMeanFill.Active)
      BindCheckBoxPair(UseLogScaleCheckBox, AutoScaleCheckBox, CopyButton, DeleteButton, SpinBox13, _scatterPlot.ProbEllipse.Active, _scatterPlot.ProbEllipseFill.Active)
      BindCheckBoxPair(CheckBox02, CheckBox47, Button8Alt, Panel51, Panel322, _scatterPlot.Poly.Active, _scatterPlot.PolyFill.Active)
      BindCheckBoxPair(CheckBox01, CheckBox45, Button7Alt, Panel50, Panel31, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
      BindCheckBoxPair(ShowTrendCheckBox, CheckBox41, Button6Alt, Panel48, Panel35, _scatterPlot.MedSmooth.Active, _scatterPlot.MedSmoothFill.Active)
      BindCheckBoxPair(ShowLegendCheckBox, CheckBox43, Button55, Panel49, Panel332, _scatterPlot.Spline.Active, _scatterPlot.SplineFill.Active)
      BindCheckBoxPair(ShowGridCheckBox2, CheckBox54, Button43, Panel522, Panel12Alt, _scatterPlot.ConnLine.Active, _scatterPlot.ConnFill.Active)
      BindCheckBox(CheckBox11, Panel022, _scatterPlot.MeanLineVert.Active)
      BindCheckBox(CheckBox10, Panel01, _scatterPlot.MeanLineHort.Active)
      BindSpinBox(SpinBox19, _scatterPlot.Poly.Option1)

      BindButtonClick(Button12Alt)
      BindButtonClick(SaveButton)
      BindButtonClick(Button182)
      BindButtonClick(Button152)
      BindButtonClick(BrowseButton)
      BindButtonClick(HelpButton)
      BindButtonClick(CopyButton)
      BindButtonClick(Button112)
      BindButtonClick(Button8Alt)
      BindButtonClick(Button102Alt)
      BindButtonClick(Button9Alt)
      BindButtonClick(Button7Alt)
      BindButtonClick(Button6Alt)
      BindButtonClick(Button55)
      BindButtonClick(Button43)
      BindButtonClick(Button3Alt)
      BindButtonClick(Button24)
      BindButtonClick(Button02Alt)
      BindButtonClick(Button032Alt)
      BindButtonClick(NextButton)
      BindButtonClick(DeleteButton)
      BindButtonClick(Button38)
      BindButtonClick(Button46)
      BindButtonClick(Button442)
      BindButtonClick(Button422)
      BindButtonClick(Button40)
      BindButtonClick(Button53)

      ' These four text boxes are bound to an empty string rather than a model value before
      ' PopulateLineList(0) runs. Line(1) gets its line-style button after the list is filled.
      BindTextBox(0, TextBox4, "")
      BindTextBox(0, TextBox2Ctl, "")
      BindTextBox(0, TextBox3Ctl, "")
      BindTextBox(0, TextBox1Ctl, "")
      PopulateLineList(0)
      BindLineGroupsButton(SplitButton1, _scatterPlot.Line(1).Line)

      ' Major and minor grids are bound for axes 0 and 3. GridLine1 and GridLine2 are bound at
      ' indexes 0 and 1, each with a check, panel and line-style button.
      BindCheckBox(CheckBox212, PanelSlot18, _scatterPlot.Axis(0).GridMajor.Active)
      BindCheckBox(CheckBox232, PanelSlot17, _scatterPlot.Axis(0).GridMinor.Active)
      BindCheckBox(CheckBox222, PanelSlot30, _scatterPlot.GridLine1(1).Active)
      BindCheckBox(CheckBox202, PanelSlot29, _scatterPlot.GridLine2(1).Active)
      BindCheckBox(CheckBox17, PanelSlot26, _scatterPlot.Axis(3).GridMajor.Active)
      BindCheckBox(CheckBox182, PanelSlot25, _scatterPlot.Axis(3).GridMinor.Active)
      BindCheckBox(CheckBox192, PanelSlot28, _scatterPlot.GridLine1(0).Active)
      BindCheckBox(CheckBox24, PanelSlot31, _scatterPlot.GridLine2(0).Active)
      BindLineGroupsButton(SplitButton6, _scatterPlot.Axis(0).GridMajor.Line)
      BindLineGroupsButton(SplitButton5, _scatterPlot.Axis(0).GridMinor.Line)
      BindLineGroupsButton(SplitButton4, _scatterPlot.GridLine1(1).Line)
      BindLineGroupsButton(SplitButton32, _scatterPlot.GridLine2(1).Line)
      BindLineGroupsButton(SplitButton10, _scatterPlot.Axis(3).GridMajor.Line)
      BindLineGroupsButton(SplitButton9, _scatterPlot.Axis(3).GridMinor.Line)
      BindLineGroupsButton(SplitButton8, _scatterPlot.GridLine1(0).Line)
      BindLineGroupsButton(SplitButton7, _scatterPlot.GridLine2(0).Line)

      ' The panel collapse is passed True only when PlotWidth is 1. The button shows the expand
      ' icon only for PlotWidth 0 and the collapse icon for any other value.
      ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, Button023, PanelCurved01, Panel09, SplitContainer01)
      Select Case GlobalSettings.PlotWidth
        Case 0
          Button023.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
        Case Else
          Button023.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
      End Select

      ' Axis scale is applied for 0 and 1, and control states are updated only after every binding
      ' above, so they work from the values just bound.
      ApplyAxisScale(0)
      ApplyAxisScale(1)
      UpdateControlStates()
    End Sub

  End Class
End Namespace
