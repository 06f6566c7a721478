' Fills the rose-plot options form from the settings held in _rosePlot, in a single long pass. On
' the first pass it subscribes the list, button and radio-button event handlers, guarded by
' _handlersActive. It then gives each combo box, check box, panel, split button, spin box and text
' box its value from the matching _rosePlot field, using small helpers; the combo box choices come
' from StringTable.ReadString. Most controls are read into a local variable, passed to a helper
' and written back to a form property afterwards. List-filling calls run partway through, so
' selections are made only once the lists exist. The method ends by setting the collapsed state of
' the side panel and refreshing the mode-dependent views.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits Form

    ''' <summary>
    ''' Copies the rose-plot settings into the form's controls and, when _handlersActive is false,
    ''' also attaches the handlers that react to later user edits. Order matters in three places.
    ''' Handlers are attached before the lists are filled. Lists are filled before an item is
    ''' selected. The radio button's stored state is set before its CheckedChanged handler is
    ''' attached. A repeat call with _handlersActive true reloads the values without subscribing
    ''' anything again.
    ''' </summary>
    Private Sub InitializeControls()
        ' AddHandler adds one more subscription each time it runs, so without this guard a second
        ' call would make every selection, check or click run its handler twice. Nothing in this
        ' method changes _handlersActive, so the caller decides whether this block runs.
        If Not _handlersActive Then
            ' Each list's SelectedIndexChanged goes to its own handler, while the ItemCheck events
            ' of all seven lists below share OnLegendItemChecked. These subscriptions come before
            ' the Fill and Populate calls further down, so selection changes made while filling
            ' can already reach these handlers.
            AddHandler Me.GetCheckedList3().SelectedIndexChanged, AddressOf Me.cbo_ExtraSymNumber_SelectedIndexChanged
            AddHandler Me.GetCheckedList4().SelectedIndexChanged, AddressOf Me.OnTextLabelSelected
            AddHandler Me.GetCheckedList2().SelectedIndexChanged, AddressOf Me.OnLineSelected
            AddHandler Me.CheckedListBox2().SelectedIndexChanged, AddressOf Me.cbo_DispGrpVLabZone_SelectedIndexChanged
            ' LoadLegendGroup is tied to GetCheckedListBox1. The SelectedIndex = 0 set later,
            ' after the legend lists are filled, is routed through this subscription when it is in
            ' place.
            AddHandler Me.GetCheckedListBox1().SelectedIndexChanged, AddressOf Me.LoadLegendGroup
            AddHandler Me.GetCheckedList1().SelectedIndexChanged, AddressOf Me.OnLegendGroupSelected
            AddHandler Me.CheckedListBox1().SelectedIndexChanged, AddressOf Me.cbo_DispGrpSymZone_SelectedIndexChanged
            ' In Windows Forms, ItemCheck is raised before the item's checked state actually
            ' changes. OnLegendItemChecked therefore has to read the new state from its event
            ' arguments; the list itself still holds the old state.
            AddHandler Me.CheckedListBox2().ItemCheck, AddressOf Me.OnLegendItemChecked
            AddHandler Me.GetCheckedListBox1().ItemCheck, AddressOf Me.OnLegendItemChecked
            AddHandler Me.GetCheckedList1().ItemCheck, AddressOf Me.OnLegendItemChecked
            AddHandler Me.CheckedListBox1().ItemCheck, AddressOf Me.OnLegendItemChecked
            AddHandler Me.GetCheckedList2().ItemCheck, AddressOf Me.OnLegendItemChecked
            AddHandler Me.GetCheckedList3().ItemCheck, AddressOf Me.OnLegendItemChecked
            AddHandler Me.GetCheckedList4().ItemCheck, AddressOf Me.OnLegendItemChecked
            ' Six buttons share HandleRoseButtonClick, so any button-specific behaviour in that
            ' handler has to come from its sender argument.
            AddHandler Me.SecondButton.Click, AddressOf Me.HandleRoseButtonClick
            AddHandler Me.Button52.Click, AddressOf Me.HandleRoseButtonClick
            AddHandler Me.Button04.Click, AddressOf Me.HandleRoseButtonClick
            AddHandler Me.Button6.Click, AddressOf Me.HandleRoseButtonClick
            AddHandler Me.Button02.Click, AddressOf Me.HandleRoseButtonClick
            AddHandler Me.Button7.Click, AddressOf Me.HandleRoseButtonClick
        End If
        ' _textItems is written at indices 1 through 11, and index 0 is left as it was. Unlike the
        ' handler subscriptions, these strings are reloaded on every call.
        Me._textItems(1) = StringTable.ReadString(58354)
        Me._textItems(2) = StringTable.ReadString(58383)
        Me._textItems(3) = StringTable.ReadString(58400)
        Me._textItems(4) = StringTable.ReadString(58425)
        Me._textItems(5) = StringTable.ReadString(12794)
        Me._textItems(6) = StringTable.ReadString(58450)
        Me._textItems(7) = StringTable.ReadString(31941)
        Me._textItems(8) = StringTable.ReadString(31968)
        Me._textItems(9) = StringTable.ReadString(58461)
        Me._textItems(10) = StringTable.ReadString(58488)
        Me._textItems(11) = StringTable.ReadString(58501)
        ' Both start as Nothing and are assigned only inside the two
        ' GlobalSettings.CurrentSheetOptions Select Case blocks further down. If that setting is
        ' neither On nor Off, Nothing is what reaches their combo boxes.
        Dim labelOrderItems As String = Nothing
        Dim combineTextItems As String = Nothing

        ' Each StringTable.ReadString call supplies the item list for one combo box.
        ' SetComboBoxIndex is used where the stored setting picks a position in that list, and
        ' SetComboBoxText where the stored setting is shown as text.
        Dim dataTypeItems As String = StringTable.ReadString(337191)
        ' The control is read into a local, handed to the helper, then written back to a form
        ' property. The check box, panel, split button, spin box and text box settings below
        ' follow the same read, call and write-back pattern.
        Dim comboBox As ComboBoxNC = Me.RingComboBox
        Me.SetComboBoxIndex(comboBox, dataTypeItems, _rosePlot.DataType)
        Me.RingComboBox = comboBox
        Dim magnitudeTypeItems As String = StringTable.ReadString(337417)
        comboBox = Me.ComboBox53
        Me.SetComboBoxIndex(comboBox, magnitudeTypeItems, _rosePlot.MagnitudeType)
        Me.ComboBox53 = comboBox
        Dim directionItems As String = StringTable.ReadString(337478)
        comboBox = Me.ColorComboBox
        Me.SetComboBoxIndex(comboBox, directionItems, _rosePlot.Direction)
        Me.ColorComboBox = comboBox
        Dim referenceAngleItems As String = StringTable.ReadString(337531)
        comboBox = Me.SeriesComboBox
        ' CStr formats numbers using the current culture, so a reference angle of 22.5 appears as
        ' "22.5" or "22,5" depending on regional settings. The combo box text follows that format.
        Me.SetComboBoxText(comboBox, referenceAngleItems, CStr(_rosePlot.ReferenceAngle))
        Me.SeriesComboBox = comboBox
        Dim interiorObjectItems As String = StringTable.ReadString(337574)
        comboBox = Me.SectorComboBox
        Me.SetComboBoxIndex(comboBox, interiorObjectItems, _rosePlot.InteriorObjects)
        Me.SectorComboBox = comboBox
        ' radiusItems reads the same string table entry that petalWidthItems reads later, so the
        ' interior-objects radius and the petal width combo boxes offer the same choices.
        Dim radiusItems As String = StringTable.ReadString(337641)
        comboBox = Me.ScaleComboBox2
        Me.SetComboBoxText(comboBox, radiusItems, CStr(_rosePlot.InteriorObjectsRadius))
        Me.ScaleComboBox = comboBox
        ' The bin, maximum and raw-data values are all numeric properties, so each goes through
        ' CStr before reaching SetComboBoxText.
        Dim binItems As String = StringTable.ReadString(337678)
        comboBox = Me.SeriesSelector
        Me.SetComboBoxText(comboBox, binItems, CStr(_rosePlot.InteriorObjectsBins))
        Me.SeriesSelector = comboBox
        Dim maxItems As String = StringTable.ReadString(337785)
        comboBox = Me.ComboBox7
        Me.SetComboBoxText(comboBox, maxItems, CStr(_rosePlot.InteriorObjectsMax))
        Me.ComboBox7 = comboBox
        Dim rawBinItems As String = StringTable.ReadString(337824)
        comboBox = Me.ComboBox6
        Me.SetComboBoxText(comboBox, rawBinItems, CStr(_rosePlot.RawDataBins))
        Me.ComboBox6 = comboBox
        Dim rawRadiusItems As String = StringTable.ReadString(337956)
        comboBox = Me.ComboBox5
        Me.SetComboBoxText(comboBox, rawRadiusItems, CStr(_rosePlot.RawDataRadius))
        Me.ComboBox5 = comboBox
        Dim rawWidthItems As String = StringTable.ReadString(338033)
        comboBox = Me.ComboBox4
        Me.SetComboBoxText(comboBox, rawWidthItems, CStr(_rosePlot.RawDataWidth))
        Me.ComboBox4 = comboBox
        ' circleRadiusItems is read once and reused for the reference circle radius, the mean
        ' symbol radius and the mean line radius, so those three combo boxes share one list.
        Dim circleRadiusItems As String = StringTable.ReadString(338062)
        Dim optionCheck As CheckBox = Me.CheckBox13
        Dim optionPanel As Panel = Me.panel9
        ' Each Show, Active or Custom flag is handed to BindCheckToPanel in one call, together
        ' with its check box and a panel. Flags that have no panel go through BindCheckToState
        ' instead.
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowReferenceCircle)
        Me.Panel92 = optionPanel
        Me.CheckBox13 = optionCheck
        Dim dropButton As SplitButton = Me.SplitButton12
        ' Split buttons use three different helpers. InitLineGroupButton takes a line-style
        ' setting, InitFillSplitButton takes a fill setting, and ApplySymbolImage takes a symbol
        ' group.
        Me.InitLineGroupButton(dropButton, _rosePlot.ReferenceCircle)
        Me.SplitButton12 = dropButton
        comboBox = Me.ComboBox11
        Me.SetComboBoxText(comboBox, circleRadiusItems, CStr(_rosePlot.ReferenceCircleRadius))
        Me.ComboBox11 = comboBox
        optionCheck = Me.CheckBox2
        optionPanel = Me.Panel22
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowMeanSymbols)
        Me.Panel22 = optionPanel
        Me.CheckBox2 = optionCheck
        Dim actionButton As Button = Me.Button22
        ' WireButtonClick receives only the button. Buttons that take no stored setting go through
        ' this call and nothing else.
        Me.WireButtonClick(actionButton)
        Me.Button22 = actionButton
        comboBox = Me.ComboBox2
        Me.SetComboBoxText(comboBox, circleRadiusItems, CStr(_rosePlot.MeanSymbolRadius))
        Me.ComboBox2 = comboBox
        optionCheck = Me.CheckBox12
        optionPanel = Me.Panel12
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowMeanLines)
        Me.Panel12 = optionPanel
        Me.CheckBox12 = optionCheck
        actionButton = Me.Button1
        Me.WireButtonClick(actionButton)
        Me.Button1 = actionButton
        comboBox = Me.ComboBox1
        Me.SetComboBoxText(comboBox, circleRadiusItems, CStr(_rosePlot.MeanLineRadius))
        Me.ComboBox1 = comboBox
        optionCheck = Me.ShowLegendCheckBox
        optionPanel = Me.FooterPanel2
        ' The interior-object fill and border flags are bound here in the same way as the mean
        ' symbol and mean line flags above, each followed by its own wired button.
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowInteriorObjectsFills)
        Me.FooterPanel = optionPanel
        Me.ShowLegendCheckBox = optionCheck
        actionButton = Me.ApplyButton
        Me.WireButtonClick(actionButton)
        Me.ApplyButton = actionButton
        optionCheck = Me.ShowGridCheckBox
        optionPanel = Me.ButtonPanel
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowInteriorObjectsBorders)
        Me.ButtonPanel = optionPanel
        Me.ShowGridCheckBox = optionCheck
        actionButton = Me.CloseButton3
        Me.WireButtonClick(actionButton)
        Me.CloseButton2 = actionButton
        ' GroupDisplay is stored as a choice and goes through SetComboBoxIndex, while the petal
        ' width and histogram base that follow are shown as text.
        Dim groupDisplayItems As String = StringTable.ReadString(338115)
        comboBox = Me.AngleComboBox
        Me.SetComboBoxIndex(comboBox, groupDisplayItems, _rosePlot.GroupDisplay)
        Me.AngleComboBox = comboBox
        Dim petalWidthItems As String = StringTable.ReadString(337641)
        comboBox = Me.ValueComboBox
        Me.SetComboBoxText(comboBox, petalWidthItems, CStr(_rosePlot.RosePetalWidth))
        Me.ValueComboBox = comboBox
        Dim basePercentItems As String = StringTable.ReadString(338174)
        comboBox = Me.UnitComboBox2
        Me.SetComboBoxText(comboBox, basePercentItems, CStr(_rosePlot.HistogramBasePercent))
        Me.UnitComboBox = comboBox
        ' circleCountItems and axisCountItems read the same entries that minorTickItems and
        ' majorTickItems read later. The magnitude-circle and radial-axis counts therefore share
        ' their lists with the reference-circle tick counts.
        Dim circleCountItems As String = StringTable.ReadString(338201)
        comboBox = Me.ComboBox51
        Me.SetComboBoxText(comboBox, circleCountItems, CStr(_rosePlot.NumMagnitudeCircles))
        Me.ComboBox51 = comboBox
        Dim axisCountItems As String = StringTable.ReadString(338224)
        comboBox = Me.NoteComboBox
        Me.SetComboBoxText(comboBox, axisCountItems, CStr(_rosePlot.NumRadialAxes))
        Me.NoteComboBox = comboBox
        ' Three line styles (magnitude circles, magnitude line and radial axes) go to split
        ' buttons, followed by the two alternating bin fills.
        dropButton = Me.SplitButton36
        Me.InitLineGroupButton(dropButton, _rosePlot.MagnitudeCircles)
        Me.SplitButton36 = dropButton
        dropButton = Me.SplitButton44
        Me.InitLineGroupButton(dropButton, _rosePlot.MagnitudeLine)
        Me.SplitButton44 = dropButton
        dropButton = Me.ExportSplitButton
        Me.InitLineGroupButton(dropButton, _rosePlot.RadialAxesLine)
        Me.SplitButton0 = dropButton
        dropButton = Me.SplitButton3
        Me.InitFillSplitButton(dropButton, _rosePlot.AlternateBinFill1)
        Me.SplitButton3 = dropButton
        dropButton = Me.SplitButton1
        Me.InitFillSplitButton(dropButton, _rosePlot.AlternateBinFill2)
        Me.SplitButton1 = dropButton
        actionButton = Me.Button49
        Me.WireButtonClick(actionButton)
        Me.Button49 = actionButton
        ' The show flags for magnitude circles, magnitude labels, the magnitude line and the
        ' alternating bin fill are bound in turn, each with its own panel.
        optionCheck = Me.CheckBox37
        optionPanel = Me.Panel35
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowMagnitudeCircles)
        Me.Panel35 = optionPanel
        Me.CheckBox37 = optionCheck
        optionCheck = Me.CheckBox50
        optionPanel = Me.Panel38
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowMagnitudeLabels)
        Me.Panel38 = optionPanel
        Me.CheckBox50 = optionCheck
        optionCheck = Me.CheckBox47
        optionPanel = Me.Panel43
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowMagnitudeLine)
        Me.Panel43 = optionPanel
        Me.CheckBox47 = optionCheck
        optionCheck = Me.CheckBox23
        optionPanel = Me.Panel4
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowAlternateBinFill)
        Me.Panel4 = optionPanel
        Me.CheckBox23 = optionCheck
        ' The magnitude label angle is shown as text. The horizontal and vertical label shifts
        ' that follow go to spin boxes.
        Dim labelAngleItems As String = StringTable.ReadString(338243)
        comboBox = Me.ComboBox45
        Me.SetComboBoxText(comboBox, labelAngleItems, CStr(_rosePlot.MagnitudeLabelAngle))
        Me.ComboBox45 = comboBox
        actionButton = Me.BackButton
        Me.WireButtonClick(actionButton)
        Me.BackButton = actionButton
        ' SetSpinBoxValue receives the numeric setting directly, without the CStr conversion the
        ' combo boxes need.
        Dim spinBox As SpinBoxNC = Me.SpinBox42
        Me.SetSpinBoxValue(spinBox, _rosePlot.MagnitudeLabelShiftHorizontal)
        Me.SpinBox42 = spinBox
        spinBox = Me.SpinBox41
        Me.SetSpinBoxValue(spinBox, _rosePlot.MagnitudeLabelShiftVertical)
        Me.SpinBox41 = spinBox
        ' The tick count lists re-read the entries already used for the radial axis and magnitude
        ' circle counts above.
        Dim majorTickItems As String = StringTable.ReadString(338224)
        comboBox = Me.ComboBox25
        Me.SetComboBoxText(comboBox, majorTickItems, CStr(_rosePlot.ReferenceCircleNumMajorTicks))
        Me.ComboBox25 = comboBox
        Dim minorTickItems As String = StringTable.ReadString(338201)
        comboBox = Me.ComboBox23
        Me.SetComboBoxText(comboBox, minorTickItems, CStr(_rosePlot.ReferenceCircleNumMinorTicks))
        Me.ComboBox23 = comboBox
        actionButton = Me.NextButton
        Me.WireButtonClick(actionButton)
        Me.NextButton = actionButton
        ' ReferenceCircleLabelRadiusAdd has its own list. Its label, major tick and minor tick
        ' show flags follow, each bound with a panel.
        Dim labelRadiusItems As String = StringTable.ReadString(338310)
        comboBox = Me.ComboBox27
        Me.SetComboBoxText(comboBox, labelRadiusItems, CStr(_rosePlot.ReferenceCircleLabelRadiusAdd))
        Me.ComboBox27 = comboBox
        optionCheck = Me.CheckBox22
        optionPanel = Me.Panel20
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowReferenceCircleLabels)
        Me.Panel20 = optionPanel
        Me.CheckBox22 = optionCheck
        optionCheck = Me.CheckBox17
        optionPanel = Me.Panel18
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowReferenceCircleMajorTickmarks)
        Me.Panel18 = optionPanel
        Me.CheckBox17 = optionCheck
        optionCheck = Me.CheckBox14
        optionPanel = Me.panel15
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.ShowReferenceCircleMinorTickmarks)
        Me.panel15 = optionPanel
        Me.CheckBox14 = optionCheck
        actionButton = Me.Button21
        Me.WireButtonClick(actionButton)
        Me.Button21 = actionButton
        actionButton = Me.Button19
        Me.WireButtonClick(actionButton)
        Me.Button19 = actionButton
        actionButton = Me.Button16
        Me.WireButtonClick(actionButton)
        Me.Button16 = actionButton
        ' LegendSymbolColorFrom is stored as a choice and goes through SetComboBoxIndex, while
        ' both bin offsets below are shown as text.
        Dim colorFromItems As String = StringTable.ReadString(338371)
        comboBox = Me.ComboBox29
        Me.SetComboBoxIndex(comboBox, colorFromItems, _rosePlot.LegendSymbolColorFrom)
        Me.ComboBox29 = comboBox
        ' binOffsetItems serves both BinOffset and BinOffsetData, so the two offset combo boxes
        ' share one list.
        Dim binOffsetItems As String = StringTable.ReadString(338400)
        comboBox = Me.ComboBox31
        Me.SetComboBoxText(comboBox, binOffsetItems, CStr(_rosePlot.BinOffset))
        Me.ComboBox31 = comboBox
        comboBox = Me.ComboBox3
        Me.SetComboBoxText(comboBox, binOffsetItems, CStr(_rosePlot.BinOffsetData))
        Me.ComboBox3 = comboBox
        ' The four title slots of Labs.Title1 and Labs.Title2 are handled in the order 2, 3, 0, 1.
        ' For each slot, Active goes to a check box and panel, and Text goes to a combo box.
        optionCheck = Me.CheckBoxSlot030
        optionPanel = Me.PanelNC7
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title1(2).Active)
        Me.PanelNC7 = optionPanel
        Me.CheckBoxSlot031 = optionCheck
        ' Slots 0 and 2 use title1Items for Title1 and title2Items for Title2, while slots 1 and 3
        ' use titleTextItems for both titles.
        Dim title1Items As String = StringTable.ReadString(338455)
        Dim title2Items As String = StringTable.ReadString(338655)
        Dim titleTextItems As String = StringTable.ReadString(59350)
        comboBox = Me.GetComboBoxSlot048()
        ' Title text is already a string, so no CStr conversion is needed here, unlike the numeric
        ' settings above.
        Me.SetComboBoxText(comboBox, title1Items, _rosePlot.Labs.Title1(2).Text)
        Me.ComboBoxSlot049 = comboBox
        optionCheck = Me.CheckBoxSlot038
        optionPanel = Me.PanelNC6
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title2(2).Active)
        Me.PanelNC6 = optionPanel
        Me.CheckBoxSlot039 = optionCheck
        comboBox = Me.ComboBoxSlot042
        Me.SetComboBoxText(comboBox, title2Items, _rosePlot.Labs.Title2(2).Text)
        Me.ComboBoxSlot043 = comboBox
        optionCheck = Me.CheckBoxSlot046
        optionPanel = Me.PanelNC5
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title1(3).Active)
        Me.PanelNC5 = optionPanel
        Me.CheckBoxSlot047 = optionCheck
        comboBox = Me.ComboBoxSlot040
        Me.SetComboBoxText(comboBox, titleTextItems, _rosePlot.Labs.Title1(3).Text)
        Me.ComboBoxSlot041 = comboBox
        optionCheck = Me.CheckBoxSlot044
        optionPanel = Me.PanelNC4
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title2(3).Active)
        Me.PanelNC4 = optionPanel
        Me.CheckBoxSlot045 = optionCheck
        comboBox = Me.ComboBoxSlot036
        Me.SetComboBoxText(comboBox, titleTextItems, _rosePlot.Labs.Title2(3).Text)
        Me.ComboBoxSlot037 = comboBox
        optionCheck = Me.CheckBoxNC3
        optionPanel = Me.PanelNC3
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title1(0).Active)
        Me.PanelNC3 = optionPanel
        Me.CheckBoxNC3 = optionCheck
        comboBox = Me.ComboBoxNC2
        Me.SetComboBoxText(comboBox, title1Items, _rosePlot.Labs.Title1(0).Text)
        Me.ComboBoxNC2 = comboBox
        optionCheck = Me.CheckBoxNC4
        optionPanel = Me.PanelNC2
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title2(0).Active)
        Me.PanelNC2 = optionPanel
        Me.CheckBoxNC4 = optionCheck
        comboBox = Me.ComboBoxNC1
        Me.SetComboBoxText(comboBox, title2Items, _rosePlot.Labs.Title2(0).Text)
        Me.ComboBoxNC1 = comboBox
        optionCheck = Me.CheckBoxNC1
        optionPanel = Me.PanelNC9
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title1(1).Active)
        Me.PanelNC9 = optionPanel
        Me.CheckBoxNC1 = optionCheck
        comboBox = Me.ComboBoxSlot106
        Me.SetComboBoxText(comboBox, titleTextItems, _rosePlot.Labs.Title1(1).Text)
        Me.ComboBoxSlot107 = comboBox
        optionCheck = Me.CheckBoxNC2
        optionPanel = Me.PanelNC8
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Labs.Title2(1).Active)
        Me.PanelNC8 = optionPanel
        Me.CheckBoxNC2 = optionCheck
        comboBox = Me.ComboBoxSlot100
        Me.SetComboBoxText(comboBox, titleTextItems, _rosePlot.Labs.Title2(1).Text)
        Me.ComboBoxSlot101 = comboBox
        ' The buttons wired here take no stored value; only their click handling is set up.
        actionButton = Me.ButtonSlot026
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot027 = actionButton
        actionButton = Me.ButtonSlot034
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot035 = actionButton
        actionButton = Me.ButtonSlot050
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot051 = actionButton
        actionButton = Me.ButtonSlot032
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot033 = actionButton
        actionButton = Me.ButtonSlot080
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot081 = actionButton
        actionButton = Me.ButtonSlot084
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot085 = actionButton
        actionButton = Me.ButtonSlot082
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot083 = actionButton
        actionButton = Me.ButtonSlot078
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot079 = actionButton
        actionButton = Me.ButtonNC5
        Me.WireButtonClick(actionButton)
        Me.ButtonNC5 = actionButton
        actionButton = Me.ButtonNC3
        Me.WireButtonClick(actionButton)
        Me.ButtonNC3 = actionButton
        actionButton = Me.ButtonSlot108
        Me.WireButtonClick(actionButton)
        Me.ButtonNC1 = actionButton
        actionButton = Me.ButtonSlot102
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot103 = actionButton
        actionButton = Me.ButtonNC4
        Me.WireButtonClick(actionButton)
        Me.ButtonNC4 = actionButton
        actionButton = Me.ButtonNC2
        Me.WireButtonClick(actionButton)
        Me.ButtonNC2 = actionButton
        actionButton = Me.ButtonSlot104
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot105 = actionButton
        actionButton = Me.ButtonSlot098
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot099 = actionButton
        actionButton = Me.Button03
        Me.WireButtonClick(actionButton)
        Me.Button03 = actionButton
        ' The comment list is filled first. The text and spin boxes that follow, however, read
        ' their values straight from the Labs.Comments array, not from any list selection.
        Me.FillCommentList(0)
        Dim comments As LegendStructures.TextLineStructure() = _rosePlot.Labs.Comments
        ' commentIndex is fixed at 1, so these boxes always show the element at index 1 of
        ' Comments. Index 0 is not read here.
        Dim commentIndex As Integer = 1
        Dim textBox As TextBoxNC = Me.GetTextBox01()
        Me.SetTextBoxText(0, textBox, comments(commentIndex).Text)
        Me.TextBox01 = textBox
        textBox = Me.GetTextBox03()
        ' LocationV, LocationH, Rotation, ShiftV and ShiftH are arrays indexed by the comment's
        ' own LayType, so the boxes show the values of the layout that comment currently uses. For
        ' example, with LayType 1 the boxes show LocationV(1) and Rotation(1), and the other
        ' entries are not touched.
        Me.SetTextBoxText(0, textBox, comments(commentIndex).LocationV(comments(commentIndex).LayType))
        Me.TextBox03 = textBox
        textBox = Me.GetTextBox02()
        Me.SetTextBoxText(0, textBox, comments(commentIndex).LocationH(comments(commentIndex).LayType))
        Me.TextBox02 = textBox
        spinBox = Me.GetSpinBox01()
        Me.SetSpinBoxValue(spinBox, comments(commentIndex).Rotation(comments(commentIndex).LayType))
        Me.SpinBox01 = spinBox
        spinBox = Me.GetSpinBox02()
        Me.SetSpinBoxValue(spinBox, comments(commentIndex).ShiftV(comments(commentIndex).LayType))
        Me.SpinBox02 = spinBox
        spinBox = Me.GetSpinBox03()
        Me.SetSpinBoxValue(spinBox, comments(commentIndex).ShiftH(comments(commentIndex).LayType))
        Me.SpinBox03 = spinBox
        ' BuildExtraLines gets the extra-line count, the extra lines and their end settings, plus
        ' GridLine1 and GridLine2 at indices 0 and 1, all taken from _rosePlot. The legend lines
        ' are rebuilt only after this call has run.
        PlotFormFactory.BuildExtraLines(_rosePlot.NumExtraLines, _rosePlot.ExtraLines, _rosePlot.ExtraLineAddEnds, _rosePlot.GridLine1(0), _rosePlot.GridLine2(0), _rosePlot.GridLine1(1), _rosePlot.GridLine2(1))
        Me.RebuildLegendLines()
        optionCheck = Me.CheckBox3
        optionPanel = Me.Panel42
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Symbols.ShowSymbols)
        Me.Panel42 = optionPanel
        Me.CheckBox3 = optionCheck
        actionButton = Me.Button32
        Me.WireButtonClick(actionButton)
        Me.Button32 = actionButton
        ' refIndex is fixed at 1, so the X and Y text boxes show Ref(1) of ExtraSymbols. The split
        ' button image below likewise comes from Group(1).
        Dim symbolRefs As LegendStructures.SymbolRefStructure() = _rosePlot.ExtraSymbols.Ref
        Dim refIndex As Integer = 1
        textBox = Me.GetTextBox05()
        Me.SetTextBoxText(0, textBox, symbolRefs(refIndex).LocationX)
        Me.TextBox05 = textBox
        textBox = Me.GetTextBox04()
        Me.SetTextBoxText(0, textBox, symbolRefs(refIndex).LocationY)
        Me.TextBox04 = textBox
        dropButton = Me.SplitButton01
        Me.ApplySymbolImage(dropButton, _rosePlot.ExtraSymbols.Group(1))
        Me.SplitButton01 = dropButton
        ' The extra-symbol group list is filled only after the location boxes and symbol image are
        ' set.
        Me.FillExtraGroupList(0)
        actionButton = Me.Button42
        Me.WireButtonClick(actionButton)
        Me.Button4 = actionButton
        actionButton = Me.Button3
        Me.WireButtonClick(actionButton)
        Me.Button3 = actionButton
        actionButton = Me.CloseButton
        Me.WireButtonClick(actionButton)
        Me.CloseButton = actionButton
        actionButton = Me.ExportButton
        Me.WireButtonClick(actionButton)
        Me.ExportButton = actionButton
        actionButton = Me.Button9
        Me.WireButtonClick(actionButton)
        Me.Button9 = actionButton
        actionButton = Me.Button8
        Me.WireButtonClick(actionButton)
        Me.Button8 = actionButton
        actionButton = Me.Button11
        Me.WireButtonClick(actionButton)
        Me.Button11 = actionButton
        actionButton = Me.Button10
        Me.WireButtonClick(actionButton)
        Me.Button10 = actionButton
        ' FillListBox runs before the plot background settings, which do not depend on any list.
        Me.FillListBox(0)
        optionCheck = Me.GridCheckBox
        optionPanel = Me.LegendPanel
        ' These three PlotData flags (background frame, background fill and interior fill) are
        ' each bound with a panel. Their line and fill styles and the two transparencies follow.
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.PlotData.ShowBackgroundFrame)
        Me.LegendPanel2 = optionPanel
        Me.GridCheckBox = optionCheck
        optionCheck = Me.LabelsCheckBox
        optionPanel = Me.FooterPanel
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.PlotData.ShowBackgroundFill)
        Me.FooterPanel2 = optionPanel
        Me.LabelsCheckBox = optionCheck
        optionCheck = Me.AxesCheckBox
        optionPanel = Me.InnerPanel
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.PlotData.ShowInteriorFill)
        Me.InnerPanel = optionPanel
        Me.AxesCheckBox = optionCheck
        dropButton = Me.ExportSplitButton2
        Me.InitLineGroupButton(dropButton, _rosePlot.PlotData.BackgroundFrame)
        Me.ExportSplitButton = dropButton
        dropButton = Me.SplitButtonSlot054
        Me.InitFillSplitButton(dropButton, _rosePlot.PlotData.BackgroundFill)
        Me.SplitButtonSlot055 = dropButton
        dropButton = Me.SplitButtonSlot052
        Me.InitFillSplitButton(dropButton, _rosePlot.PlotData.InteriorFill)
        Me.SplitButtonSlot053 = dropButton
        spinBox = Me.SpinBoxNC6
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.BackgroundTransparency)
        Me.SpinBoxNC6 = spinBox
        spinBox = Me.SpinBoxNC5
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.InteriorTransparency)
        Me.SpinBoxNC5 = spinBox
        ' The four margin spin boxes take PlotData.Margin in the order 2, 3, 0, 1. Which margin
        ' entry a spin box shows is fixed by this mapping, not by the spin box names.
        spinBox = Me.SpinBoxNC1
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.Margin(2))
        Me.SpinBoxNC1 = spinBox
        spinBox = Me.SpinBoxNC2
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.Margin(3))
        Me.SpinBoxNC2 = spinBox
        spinBox = Me.SpinBoxNC4
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.Margin(0))
        Me.SpinBoxNC4 = spinBox
        spinBox = Me.SpinBoxNC3
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.Margin(1))
        Me.SpinBoxNC3 = spinBox
        spinBox = Me.SpinBox05
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.DataHeight)
        Me.SpinBox05 = spinBox
        spinBox = Me.SpinBox04
        Me.SetSpinBoxValue(spinBox, _rosePlot.PlotData.DataWidth)
        Me.SpinBox04 = spinBox
        ' These five panels are disabled after all the bindings above. Whatever those helpers did
        ' to their Enabled state, they end this step disabled.
        Me.PanelNC5().Enabled = False
        Me.GetPanel92().Enabled = False
        Me.GetPanel09().Enabled = False
        Me.GetPanel72().Enabled = False
        Me.GetPanelSlot34().Enabled = False
        ' The group, symbol and legend lists are filled before any legend item is selected. The
        ' selection below depends on GetCheckedListBox1 already holding its items.
        Me.FillGroupList(0)
        Me.FillSymbolList(0)
        Me.PopulateLegendList(0)
        ' On an empty list nothing is selected. Setting SelectedIndex to 0 on an empty ListBox
        ' raises ArgumentOutOfRangeException in Windows Forms.
        If Me.GetCheckedListBox1().Items.Count > 0 Then
            Me.GetCheckedListBox1().SelectedIndex = 0
        End If
        actionButton = Me.ButtonSlot086
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot087 = actionButton
        actionButton = Me.Button92
        Me.WireButtonClick(actionButton)
        Me.Button93 = actionButton
        ' The legend radio buttons are synchronised only after the legend list is filled and its
        ' first item is selected.
        Me.SyncLegendRadioButtons()
        optionCheck = Me.CheckBox98
        optionPanel = Me.Panel86
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Legend.Label.Active)
        Me.Panel87 = optionPanel
        Me.CheckBox99 = optionCheck
        optionCheck = Me.CheckBox88
        optionPanel = Me.Panel90
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Legend.Label2.Active)
        Me.Panel91 = optionPanel
        Me.CheckBox89 = optionCheck
        optionCheck = Me.CheckBoxSlot028
        ' BindCheckToState sets a check box from a flag when no panel is involved. Legend.Active,
        ' the four NewColumn flags and Extents.YIntsOnly are the settings that use it.
        Me.BindCheckToState(optionCheck, _rosePlot.Legend.Active)
        Me.CheckBoxSlot029 = optionCheck
        optionCheck = Me.CheckBox01
        optionPanel = Me.Panel01
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Legend.ShowFrame)
        Me.Panel01 = optionPanel
        Me.CheckBox01 = optionCheck
        optionCheck = Me.CheckBox02
        optionPanel = Me.Panel02
        Me.BindCheckToPanel(optionCheck, optionPanel, _rosePlot.Legend.ShowFill)
        Me.Panel02 = optionPanel
        Me.CheckBox02 = optionCheck
        optionCheck = Me.CheckBox66
        optionPanel = Me.Panel68
        Dim extraPanel As Panel = Me.Panel1
        ' ShowGroups is the only flag bound to two panels at once, through BindCheckToPanels.
        Me.BindCheckToPanels(optionCheck, optionPanel, extraPanel, _rosePlot.Legend.ShowGroups)
        Me.Panel1 = extraPanel
        Me.Panel69 = optionPanel
        Me.CheckBox67 = optionCheck
        ' The group, text, value and symbol label settings below use index 1 of GroupLabels,
        ' TextLabels, ValueLabels2 and SymbolLabels. Index 0 is read further down, for SymbolSize,
        ' Width and Length only.
        optionCheck = Me.GetCheckBox82()
        Me.BindCheckToState(optionCheck, _rosePlot.Legend.GroupLabels(1).NewColumn)
        Me.CheckBox83 = optionCheck
        optionCheck = Me.GetCheckBox7()
        Me.BindCheckToState(optionCheck, _rosePlot.Legend.TextLabels(1).NewColumn)
        Me.CheckBox7 = optionCheck
        optionCheck = Me.CheckBoxNC3()
        Me.BindCheckToState(optionCheck, _rosePlot.Legend.ValueLabels2(1).NewColumn)
        Me.CheckBoxNC3 = optionCheck
        optionCheck = Me.GetCheckBoxSlot43()
        Me.BindCheckToState(optionCheck, _rosePlot.Legend.SymbolLabels(1).NewColumn)
        Me.CheckBoxSlot43 = optionCheck
        optionCheck = Me.GetCheckBox104()
        extraPanel = Me.Panel100
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.GroupLabels(1).ShowVertSpace)
        Me.Panel101 = extraPanel
        Me.CheckBox105 = optionCheck
        optionCheck = Me.GetCheckBox6()
        extraPanel = Me.Panel11
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).ShowVertSpace)
        Me.Panel11 = extraPanel
        Me.CheckBox6 = optionCheck
        optionCheck = Me.CheckBoxNC2()
        extraPanel = Me.PanelNC7()
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.ValueLabels2(1).ShowVertSpace)
        Me.PanelNC7 = extraPanel
        Me.CheckBoxNC2 = optionCheck
        optionCheck = Me.GetCheckBoxSlot42()
        extraPanel = Me.PanelSlot40
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.SymbolLabels(1).ShowVertSpace)
        Me.PanelSlot40 = extraPanel
        Me.CheckBoxSlot42 = optionCheck
        optionCheck = Me.GetCheckBox1()
        extraPanel = Me.Panel2
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.GroupLabels(1).CustomTitle)
        Me.Panel2 = extraPanel
        Me.CheckBox1 = optionCheck
        optionCheck = Me.GetCheckBox5()
        extraPanel = Me.panel10
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).CustomTitle)
        Me.panel10 = extraPanel
        Me.CheckBox5 = optionCheck
        optionCheck = Me.CheckBoxNC1()
        extraPanel = Me.PanelNC6()
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.ValueLabels2(1).CustomTitle)
        Me.PanelNC6 = extraPanel
        Me.CheckBoxNC1 = optionCheck
        optionCheck = Me.GetCheckBoxSlot39()
        extraPanel = Me.PanelSlot35
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.SymbolLabels(1).CustomTitle)
        Me.PanelSlot35 = extraPanel
        Me.CheckBoxSlot39 = optionCheck
        ' Both legend label combo boxes share legendLabelItems, one for Label.Text and one for
        ' Label2.Text.
        Dim legendLabelItems As String = StringTable.ReadString(60160)
        comboBox = Me.ComboBoxSlot022
        Me.SetComboBoxText(comboBox, legendLabelItems, _rosePlot.Legend.Label.Text)
        Me.ComboBoxSlot023 = comboBox
        comboBox = Me.ComboBox94
        Me.SetComboBoxText(comboBox, legendLabelItems, _rosePlot.Legend.Label2.Text)
        Me.ComboBox95 = comboBox
        dropButton = Me.SplitButton02
        Me.InitFillSplitButton(dropButton, _rosePlot.Legend.Fill)
        Me.SplitButton02 = dropButton
        dropButton = Me.SplitButton01
        Me.InitLineGroupButton(dropButton, _rosePlot.Legend.Frame)
        Me.SplitButton01 = dropButton
        actionButton = Me.ButtonSlot024
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot025 = actionButton
        actionButton = Me.Button96
        Me.WireButtonClick(actionButton)
        Me.Button97 = actionButton
        actionButton = Me.Button05
        Me.WireButtonClick(actionButton)
        Me.Button05 = actionButton
        actionButton = Me.FirstButton
        Me.WireButtonClick(actionButton)
        Me.FirstButton = actionButton
        actionButton = Me.Button07
        Me.WireButtonClick(actionButton)
        Me.Button07 = actionButton
        actionButton = Me.Button06
        Me.WireButtonClick(actionButton)
        Me.Button06 = actionButton
        actionButton = Me.ButtonSlot28
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot28 = actionButton
        actionButton = Me.ButtonSlot07
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot07 = actionButton
        actionButton = Me.ButtonSlot27
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot27 = actionButton
        actionButton = Me.ButtonSlot05
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot05 = actionButton
        actionButton = Me.PrintButton2
        Me.WireButtonClick(actionButton)
        Me.PrintButton = actionButton
        actionButton = Me.ButtonNC6()
        Me.WireButtonClick(actionButton)
        Me.ButtonNC6 = actionButton
        actionButton = Me.SaveButton
        Me.WireButtonClick(actionButton)
        Me.SaveButton = actionButton
        actionButton = Me.ButtonNC5()
        Me.WireButtonClick(actionButton)
        Me.ButtonNC5 = actionButton
        actionButton = Me.ButtonNC2()
        Me.WireButtonClick(actionButton)
        Me.ButtonNC2 = actionButton
        actionButton = Me.ButtonSlot52
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot52 = actionButton
        actionButton = Me.ButtonNC1()
        Me.WireButtonClick(actionButton)
        Me.ButtonNC1 = actionButton
        actionButton = Me.ButtonSlot50
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot50 = actionButton
        ' Extents.NumGroups and NumPointsPerGroup go to spin boxes, while YMin and YMax below are
        ' shown as text.
        spinBox = Me.SecondSpinBox
        Me.SetSpinBoxValue(spinBox, _rosePlot.Extents.NumGroups)
        Me.SecondSpinBox = spinBox
        spinBox = Me.SpinBox
        Me.SetSpinBoxValue(spinBox, _rosePlot.Extents.NumPointsPerGroup)
        Me.SpinBox = spinBox
        ' YMin and YMax share yRangeItems and pass through CStr, so their display follows the
        ' current culture's number format.
        Dim yRangeItems As String = StringTable.ReadString(60213)
        comboBox = Me.ScaleComboBox
        Me.SetComboBoxText(comboBox, yRangeItems, CStr(_rosePlot.Extents.YMin))
        Me.ScaleComboBox2 = comboBox
        comboBox = Me.SeriesComboBox2
        Me.SetComboBoxText(comboBox, yRangeItems, CStr(_rosePlot.Extents.YMax))
        Me.SeriesComboBox2 = comboBox
        optionCheck = Me.MainCheckBox
        Me.BindCheckToState(optionCheck, _rosePlot.Extents.YIntsOnly)
        Me.MainCheckBox = optionCheck
        actionButton = Me.RunButton
        Me.WireButtonClick(actionButton)
        Me.RunButton = actionButton
        ' The radio buttons are set before CheckedChanged is subscribed, so restoring the stored
        ' state does not call HandleExCustomChecked. A Custom value of 0 checks the automatic
        ' option and disables ToolPanel; 1 checks the custom option and enables it. Any other
        ' value leaves both radio buttons and ToolPanel unchanged.
        If Not _handlersActive Then
            Select Case _rosePlot.Extents.Custom
                Case 0
                    Me.radioExampleAuto.Checked = True
                    Me.ToolPanel.Enabled = False
                Case 1
                    Me.radioExampleCustom.Checked = True
                    Me.ToolPanel.Enabled = True
            End Select
            AddHandler Me.radioExampleAuto.CheckedChanged, AddressOf Me.HandleExCustomChecked
        End If
        actionButton = Me.Button2
        Me.WireButtonClick(actionButton)
        Me.Button2 = actionButton
        actionButton = Me.Button12
        Me.WireButtonClick(actionButton)
        Me.Button12 = actionButton
        actionButton = Me.Button5
        Me.WireButtonClick(actionButton)
        Me.Button52 = actionButton
        actionButton = Me.Button4
        Me.WireButtonClick(actionButton)
        Me.Button42 = actionButton
        actionButton = Me.ButtonNC4()
        Me.WireButtonClick(actionButton)
        Me.ButtonNC4 = actionButton
        actionButton = Me.ButtonNC3()
        Me.WireButtonClick(actionButton)
        Me.ButtonNC3 = actionButton
        actionButton = Me.ButtonSlot37
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot37 = actionButton
        actionButton = Me.ButtonSlot36
        Me.WireButtonClick(actionButton)
        Me.ButtonSlot36 = actionButton
        ' Legend.Transparency is numeric and goes to a spin box like the other numeric legend
        ' settings.
        spinBox = Me.SpinBox01
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.Transparency)
        Me.SpinBox01 = spinBox
        ' These lists feed the legend combo boxes below. textColorSourceItems serves both text and
        ' value labels, and symbolSizeItems serves both group and symbol labels.
        Dim groupColorSourceItems As String = StringTable.ReadString(338732)
        Dim textColorSourceItems As String = StringTable.ReadString(60469)
        ' widthSourceItems is _statusText followed by the string table entry. Whatever _statusText
        ' holds at this moment therefore becomes the start of the item list for both width-source
        ' combo boxes.
        Dim widthSourceItems As String = _statusText & StringTable.ReadString(60512)
        Dim sizeColorSourceItems As String = StringTable.ReadString(60539)
        Dim symbolSizeItems As String = StringTable.ReadString(338841)
        Dim vertSpacingItems As String = StringTable.ReadString(60730)
        Dim symbolDisplayItems As String = StringTable.ReadString(60753)
        Dim showSymbolItems As String = StringTable.ReadString(139079)
        Dim displayAsSquaresItems As String = StringTable.ReadString(60919)
        ' The label order list depends on GlobalSettings.CurrentSheetOptions: On and Off each read
        ' a different string table entry.
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettings.GlobalSettingsRecord.Off
                labelOrderItems = StringTable.ReadString(60966)
            Case GlobalSettings.GlobalSettingsRecord.On
                labelOrderItems = StringTable.ReadString(61061)
        End Select
        Dim entryDirectionItems As String = StringTable.ReadString(61168)
        Dim columnCountItems As String = StringTable.ReadString(61201)
        comboBox = Me.ComboBox58
        Me.SetComboBoxIndex(comboBox, symbolDisplayItems, _rosePlot.Legend.GLabSymDisplayType)
        Me.ComboBox59 = comboBox
        comboBox = Me.ComboBox54
        Me.SetComboBoxIndex(comboBox, symbolSizeItems, _rosePlot.Legend.GLabUseActualSymSize)
        Me.ComboBox55 = comboBox
        comboBox = Me.ComboBoxNC2()
        Me.SetComboBoxIndex(comboBox, displayAsSquaresItems, _rosePlot.Legend.SLabDisplayAsSquares)
        Me.ComboBoxNC2 = comboBox
        comboBox = Me.ComboBoxNC1()
        Me.SetComboBoxIndex(comboBox, symbolSizeItems, _rosePlot.Legend.SLabUseActualSymSize)
        Me.ComboBoxNC1 = comboBox
        comboBox = Me.GetComboBox9()
        ' labelOrderItems, chosen by the sheet options above, feeds the label order choice of
        ' TextLabels(1).
        Me.SetComboBoxIndex(comboBox, labelOrderItems, _rosePlot.Legend.TextLabels(1).LabelOrder)
        Me.ComboBox9 = comboBox
        textBox = Me.GetTextBox1()
        ' The legend label text boxes pass 1 as the first argument to SetTextBoxText, where the
        ' comment and reference boxes earlier passed 0.
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.TextLabels(1).CombiningText)
        Me.TextBox12 = textBox
        comboBox = Me.ComboBox74
        ' NumColumns, EntryDirection and VertSpacingType are stored as choices and go through
        ' SetComboBoxIndex.
        Me.SetComboBoxIndex(comboBox, columnCountItems, _rosePlot.Legend.NumColumns)
        Me.ComboBox75 = comboBox
        comboBox = Me.ComboBox80
        Me.SetComboBoxIndex(comboBox, entryDirectionItems, _rosePlot.Legend.EntryDirection)
        Me.ComboBox81 = comboBox
        comboBox = Me.ComboBox50
        Me.SetComboBoxIndex(comboBox, vertSpacingItems, _rosePlot.Legend.VertSpacingType)
        Me.ComboBox512 = comboBox
        comboBox = Me.ComboBox01
        Me.SetComboBoxIndex(comboBox, groupColorSourceItems, _rosePlot.Legend.GLabColorSource)
        Me.ComboBox01 = comboBox
        comboBox = Me.ComboBoxSlot26
        Me.SetComboBoxIndex(comboBox, textColorSourceItems, _rosePlot.Legend.TLabColorSource)
        Me.ComboBoxSlot26 = comboBox
        comboBox = Me.ComboBoxSlot22
        Me.SetComboBoxIndex(comboBox, widthSourceItems, _rosePlot.Legend.TLabWidthSource)
        Me.ComboBoxSlot22 = comboBox
        comboBox = Me.GetComboBox8()
        Me.SetComboBoxIndex(comboBox, showSymbolItems, _rosePlot.Legend.TextLabels(1).ShowSymbols)
        Me.ComboBox8 = comboBox
        comboBox = Me.PlotTypeCombo
        Me.SetComboBoxIndex(comboBox, textColorSourceItems, _rosePlot.Legend.VLabColorSource)
        Me.PlotTypeCombo = comboBox
        comboBox = Me.ComboBoxNC4()
        Me.SetComboBoxIndex(comboBox, widthSourceItems, _rosePlot.Legend.VLabWidthSource)
        Me.ComboBoxNC4 = comboBox
        comboBox = Me.ComboBoxNC3()
        Me.SetComboBoxIndex(comboBox, sizeColorSourceItems, _rosePlot.Legend.SLabColorSource)
        Me.ComboBoxNC3 = comboBox
        Dim activeOnlyItems As String = StringTable.ReadString(61312)
        comboBox = Me.FontComboBox
        Me.SetComboBoxIndex(comboBox, activeOnlyItems, _rosePlot.Legend.ActiveOnlyIfMultiGroups)
        Me.FontComboBox = comboBox
        ' Each width panel follows its width source. A source of 0 disables the panel, and any
        ' other value, such as 1 or 2, enables it. The value labels get the same rule just below,
        ' based on VLabWidthSource.
        If _rosePlot.Legend.TLabWidthSource = 0 Then
            Me.GetPanelSlot16().Enabled = False
        Else
            Me.GetPanelSlot16().Enabled = True
        End If
        If _rosePlot.Legend.VLabWidthSource = 0 Then
            Me.PanelNC13().Enabled = False
        Else
            Me.PanelNC13().Enabled = True
        End If
        ' Vertical spaces come from index 1 of each label kind, matching the ShowVertSpace flags
        ' bound earlier.
        spinBox = Me.GetSpinBox102()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.GroupLabels(1).VerticalSpace)
        Me.SpinBox103 = spinBox
        spinBox = Me.GetSpinBox1()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.TextLabels(1).VerticalSpace)
        Me.SpinBox1 = spinBox
        spinBox = Me.SpinBoxNC2()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ValueLabels2(1).VerticalSpace)
        Me.SpinBoxNC2 = spinBox
        spinBox = Me.GetSpinBoxSlot41()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.SymbolLabels(1).VerticalSpace)
        Me.SpinBoxSlot41 = spinBox
        ' Symbol sizes are loaded for both index 0 and index 1, for group labels and for symbol
        ' labels.
        spinBox = Me.SpinBox04
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.GroupLabels(0).SymbolSize)
        Me.SpinBox04 = spinBox
        spinBox = Me.GetThirdSpinBox()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.GroupLabels(1).SymbolSize)
        Me.ThirdSpinBox = spinBox
        spinBox = Me.SpinBoxNC1()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.SymbolLabels(0).SymbolSize)
        Me.SpinBoxNC1 = spinBox
        spinBox = Me.GetSpinBoxSlot45()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.SymbolLabels(1).SymbolSize)
        Me.SpinBoxSlot45 = spinBox
        ' Width and Length are loaded for index 0 and index 1 of TextLabels, and then of
        ' ValueLabels2.
        spinBox = Me.SpinBoxSlot17
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.TextLabels(0).Width)
        Me.SpinBoxSlot17 = spinBox
        spinBox = Me.GetSpinBoxSlot03()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.TextLabels(1).Width)
        Me.SpinBoxSlot03 = spinBox
        spinBox = Me.SpinBoxSlot19
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.TextLabels(0).Length)
        Me.SpinBoxSlot19 = spinBox
        spinBox = Me.GetSpinBox2()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.TextLabels(1).Length)
        Me.SpinBoxSlot01 = spinBox
        spinBox = Me.SpinBoxNC5()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ValueLabels2(0).Width)
        Me.SpinBoxNC5 = spinBox
        spinBox = Me.SpinBoxNC6()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ValueLabels2(0).Length)
        Me.SpinBoxNC6 = spinBox
        spinBox = Me.SpinBoxNC4()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ValueLabels2(1).Width)
        Me.SpinBoxNC4 = spinBox
        spinBox = Me.SpinBoxNC3()
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ValueLabels2(1).Length)
        Me.SpinBoxNC3 = spinBox
        ' The title texts of the four label kinds go to text boxes. Each Title is bound to its
        ' CustomTitle flag earlier.
        textBox = Me.GetTextBox12()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.GroupLabels(1).Title.Text)
        Me.TextBox1 = textBox
        textBox = Me.GetTextBox2()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.TextLabels(1).Title.Text)
        Me.TextBox2 = textBox
        textBox = Me.TextBoxNC1()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.ValueLabels2(1).Title.Text)
        Me.TextBoxNC1 = textBox
        textBox = Me.GetTextBoxSlot38()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.SymbolLabels(1).Title.Text)
        Me.TextBoxSlot38 = textBox
        textBox = Me.GetTextBox06()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.GroupLabels(1).TxT.Text)
        Me.TextBox06 = textBox
        ' The combining-text list also depends on CurrentSheetOptions. Here too, On and Off each
        ' read a different entry.
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettings.GlobalSettingsRecord.On
                combineTextItems = StringTable.ReadString(61540)
            Case GlobalSettings.GlobalSettingsRecord.Off
                combineTextItems = StringTable.ReadString(61786)
        End Select
        comboBox = Me.GetComboBoxSlot08()
        ' Only the text labels show TxT.Text in a combo box with a list of choices. The group,
        ' value and symbol labels show TxT.Text in plain text boxes.
        Me.SetComboBoxText(comboBox, combineTextItems, _rosePlot.Legend.TextLabels(1).TxT.Text)
        Me.ComboBoxSlot08 = comboBox
        textBox = Me.TextBoxNC2()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.ValueLabels2(1).TxT.Text)
        Me.TextBoxNC2 = textBox
        textBox = Me.GetTextBoxSlot48()
        Me.SetTextBoxText(1, textBox, _rosePlot.Legend.SymbolLabels(1).TxT.Text)
        Me.TextBoxSlot48 = textBox
        ' The Custom flags of the group labels (font, label, layout and size) are each bound to
        ' their own panel.
        optionCheck = Me.GetCheckBox02()
        extraPanel = Me.Panel07
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.GroupLabels(1).CustomFont)
        Me.Panel07 = extraPanel
        Me.CheckBox02 = optionCheck
        optionCheck = Me.GetCheckBox01()
        extraPanel = Me.Panel08
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.GroupLabels(1).CustomLabel)
        Me.Panel08 = extraPanel
        Me.CheckBox01 = optionCheck
        optionCheck = Me.GetCheckBox03()
        extraPanel = Me.Panel06
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.GroupLabels(1).CustomLayout)
        Me.Panel06 = extraPanel
        Me.CheckBox03 = optionCheck
        optionCheck = Me.GetCheckBox62()
        extraPanel = Me.Panel64
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.GroupLabels(1).CustomSize)
        Me.Panel65 = extraPanel
        Me.CheckBox63 = optionCheck
        ' The text labels have ShowByGroups plus Custom flags for font, layout, width and length,
        ' each bound with a panel.
        optionCheck = Me.GetCheckBox4()
        extraPanel = Me.panel8
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).ShowByGroups)
        Me.panel8 = extraPanel
        Me.CheckBox4 = optionCheck
        optionCheck = Me.GetCheckBoxSlot13()
        extraPanel = Me.PanelSlot06
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).CustomFont)
        Me.PanelSlot06 = extraPanel
        Me.CheckBoxSlot13 = optionCheck
        optionCheck = Me.GetCheckBoxSlot12()
        extraPanel = Me.PanelSlot04
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).CustomLayout)
        Me.PanelSlot04 = extraPanel
        Me.CheckBoxSlot12 = optionCheck
        optionCheck = Me.GetCheckBoxSlot11()
        extraPanel = Me.PanelSlot02
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).CustomWidth)
        Me.PanelSlot02 = extraPanel
        Me.CheckBoxSlot11 = optionCheck
        optionCheck = Me.GetCheckBoxSlot10()
        extraPanel = Me.Panel122
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.TextLabels(1).CustomLength)
        Me.Panel122 = extraPanel
        Me.CheckBoxSlot10 = optionCheck
        ' The value labels have Custom flags for font, layout, width and length.
        optionCheck = Me.CheckBoxNC7()
        extraPanel = Me.PanelNC11()
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.ValueLabels2(1).CustomFont)
        Me.PanelNC11 = extraPanel
        Me.CheckBoxNC7 = optionCheck
        optionCheck = Me.CheckBoxNC6()
        extraPanel = Me.PanelNC10()
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.ValueLabels2(1).CustomLayout)
        Me.PanelNC10 = extraPanel
        Me.CheckBoxNC6 = optionCheck
        optionCheck = Me.CheckBoxNC5()
        extraPanel = Me.PanelNC9()
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.ValueLabels2(1).CustomWidth)
        Me.PanelNC9 = extraPanel
        Me.CheckBoxNC5 = optionCheck
        optionCheck = Me.CheckBoxNC4()
        extraPanel = Me.PanelNC8()
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.ValueLabels2(1).CustomLength)
        Me.PanelNC8 = extraPanel
        Me.CheckBoxNC4 = optionCheck
        ' The symbol labels have Custom flags for font, layout and size.
        optionCheck = Me.GetCheckBoxSlot55()
        extraPanel = Me.PanelSlot51
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.SymbolLabels(1).CustomFont)
        Me.PanelSlot51 = extraPanel
        Me.CheckBoxNC8 = optionCheck
        optionCheck = Me.GetCheckBoxSlot54()
        extraPanel = Me.PanelSlot49
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.SymbolLabels(1).CustomLayout)
        Me.PanelSlot49 = extraPanel
        Me.CheckBoxSlot54 = optionCheck
        optionCheck = Me.GetCheckBoxSlot47()
        extraPanel = Me.PanelSlot44
        Me.BindCheckToPanel(optionCheck, extraPanel, _rosePlot.Legend.SymbolLabels(1).CustomSize)
        Me.PanelSlot44 = extraPanel
        Me.CheckBoxSlot47 = optionCheck
        ' MarginInside is loaded at indices 0 to 3 in order, followed by the between-column,
        ' symbol-to-text and row-section spacings.
        spinBox = Me.SpinBox48
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginInside(0))
        Me.SpinBox49 = spinBox
        spinBox = Me.SpinBox46
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginInside(1))
        Me.SpinBox47 = spinBox
        spinBox = Me.SpinBox44
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginInside(2))
        Me.SpinBox45 = spinBox
        spinBox = Me.SpinBox422
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginInside(3))
        Me.SpinBox43 = spinBox
        spinBox = Me.SpinBox40
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginInsideBetweenColumns)
        Me.SpinBox412 = spinBox
        spinBox = Me.SpinBox72
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginInsideBetweenSymText)
        Me.SpinBox73 = spinBox
        spinBox = Me.SpinBox106
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.MarginBetweenRowSections)
        Me.SpinBox107 = spinBox
        ' Legend.Margin is loaded at indices 0 to 3 in order, then the spacing before and after
        ' and the legend shifts.
        spinBox = Me.FirstSpinBox
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.Margin(0))
        Me.FirstSpinBox = spinBox
        spinBox = Me.SpinBox24
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.Margin(1))
        Me.SpinBox25 = spinBox
        spinBox = Me.SpinBox30
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.Margin(2))
        Me.SpinBox31 = spinBox
        spinBox = Me.SpinBox36
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.Margin(3))
        Me.SpinBox37 = spinBox
        spinBox = Me.SpinBox10
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.SpacingAfter)
        Me.SpinBox11 = spinBox
        spinBox = Me.SpinBox14
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.SpacingBefore)
        Me.SpinBox15 = spinBox
        spinBox = Me.SpinBox03
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ShiftV)
        Me.SpinBox03 = spinBox
        spinBox = Me.SpinBox02
        Me.SetSpinBoxValue(spinBox, _rosePlot.Legend.ShiftH)
        Me.SpinBox02 = spinBox
        ' Legend symbols are updated only after every legend setting above has been loaded into
        ' its control.
        Me.UpdateLegendSymbols()
        ' These four text boxes are reset on every call, whatever the stored settings contain.
        textBox = Me.GetFourthTextBox()
        Me.SetTextBoxText(0, textBox, "")
        Me.FourthTextBox = textBox
        textBox = Me.GetSecondTextBox()
        Me.SetTextBoxText(0, textBox, "")
        Me.SecondTextBox = textBox
        textBox = Me.GetThirdTextBox()
        Me.SetTextBoxText(0, textBox, "")
        Me.ThirdTextBox = textBox
        textBox = Me.GetFirstTextBox()
        Me.SetTextBoxText(0, textBox, "")
        Me.FirstTextBox = textBox
        ' The line list is filled before the split button receives the style of Line(1).
        Me.PopulateLineList(0)
        dropButton = Me.SplitButton
        Me.InitLineGroupButton(dropButton, _rosePlot.Line(1).Line)
        Me.SplitButton = dropButton
        ' isCollapsed is True only when GlobalSettings.PlotWidth equals 1. Any other value,
        ' including 0, passes False.
        Dim isCollapsed As Boolean = GlobalSettings.PlotWidth = 1
        actionButton = Me.GetOkButton()
        extraPanel = Me.CurvedPanel
        optionPanel = Me.OptionsPanel
        Dim mainSplit As SplitContainer = Me.GetMainSplitContainer2()
        ' TogglePanelCollapse receives the button, both panels and the split container together,
        ' and all four locals are written back afterwards.
        ChartHelpers.TogglePanelCollapse(isCollapsed, actionButton, extraPanel, optionPanel, mainSplit)
        Me.MainSplitContainer2 = mainSplit
        Me.OptionsPanel2 = optionPanel
        Me.CurvedPanel = extraPanel
        Me.OkButton2 = actionButton
        ' The button image is chosen from the same PlotWidth. With 0 the button shows the expand
        ' image and isCollapsed was False. With 1 it shows the collapse image and isCollapsed was
        ' True. With any other value it shows the collapse image while isCollapsed was False.
        Dim panelState As Integer = GlobalSettings.PlotWidth
        If panelState = 0 Then
            Me.GetOkButton().Image = ImageFactory.GetScaledImage(ImageResources.Panel_Expand_Dark, 1.0, True)
        Else
            Me.GetOkButton().Image = ImageFactory.GetScaledImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
        End If
        ' HandleModeChanged runs for mode 0 and then for mode 1, so both are refreshed from the
        ' settings just loaded. UpdateGridFlags runs only after both calls.
        Me.HandleModeChanged(0)
        Me.HandleModeChanged(1)
        Me.UpdateGridFlags()
    End Sub

End Class
End Namespace
