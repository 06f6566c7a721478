' Copies the current Plot settings into the controls of the 3D scatter plot options form, and
' attaches event handlers that several controls share. The single method first attaches selection,
' item-check and click handlers, but only while _isInitialized is False, and then refills
' _stringArray3 from the string table. It then works through the form section by section: the
' 45-degree line, titles, axes, data marks, legend, regression curves, walls, lighting and fill
' strips. For each control it reads the control into a local, hands it with a Plot value to a
' binding helper, and stores the local back into the form property. List fills and refresh calls
' sit between sections, and the method ends with ApplyLayout3D, UpdateAxisScale for axes 0 to 2,
' and UpdateGridControls.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class ScatterPlot3DFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' EventLinks can run more than once. The handler block is guarded by _isInitialized, but
        ''' everything after it reads Plot again on every call, so a repeat call shows whatever Plot
        ''' holds at that moment. This method's own statements read Plot but never assign it;
        ''' whether the binding helpers write to it is decided inside those helpers.
        ''' </summary>
        Private Sub EventLinks()
            'This routine links controls that call the same event handlers.

            If Not _isInitialized Then
                ' Each of the seven checked list boxes sends SelectedIndexChanged to a handler of
                ' its own, so each handler knows which list changed. Adding an eighth list needs
                ' an entry here and another in the ItemCheck block below, and both run only inside
                ' this guard.
                AddHandler GetCheckedListBoxNc6().SelectedIndexChanged, AddressOf LoadExtraSymbolSettings
                AddHandler GetCheckedListBoxNc7().SelectedIndexChanged, AddressOf OnCommentSelectionChanged
                AddHandler GetCheckedListBoxNc5().SelectedIndexChanged, AddressOf OnLineItemChecked
                AddHandler GetCheckedListBoxNc3().SelectedIndexChanged, AddressOf LoadVerticalLabelSettings
                AddHandler GetCheckedListBoxNc1().SelectedIndexChanged, AddressOf LoadLegendGroupSettings
                AddHandler GetCheckedListBoxNc4().SelectedIndexChanged, AddressOf OnLegendGroupChecked
                AddHandler GetCheckedListBoxNc2().SelectedIndexChanged, AddressOf LoadSymbolLabelSettings
                ' LegendItemCheck is subscribed to ItemCheck on all seven list boxes, so inside it
                ' the sender is the only way to tell which list raised the event. ItemCheck is
                ' raised before the check state changes, so the new state has to be read from the
                ' event arguments, not from the list itself.
                AddHandler GetCheckedListBoxNc3().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc1().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc4().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc2().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc5().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc6().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc7().ItemCheck, AddressOf LegendItemCheck
                ' Click is declared on Control, so the cast lets the numbered and the
                ' ordinal-named buttons use one statement form. All six buttons call
                ' OnSharedButtonClick, which has to tell them apart by sender.
                AddHandler CType(Button1, Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(ButtonSixth, Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(Button4, Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(ButtonSeventh, Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(Button2, Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(ButtonEighth, Control).Click, AddressOf OnSharedButtonClick
            End If

            ' _stringArray3 is refilled on every call, including calls where the handler block is
            ' skipped. Only slots 1 through 17 are assigned, so the array needs an upper bound of
            ' at least 17, or the first write past its end throws IndexOutOfRangeException. Slot 0
            ' keeps whatever it held before.
            _stringArray3(1) = StringTable.ReadString(58354)
            _stringArray3(2) = StringTable.ReadString(58383)
            _stringArray3(3) = StringTable.ReadString(58400)
            _stringArray3(4) = StringTable.ReadString(58425)
            _stringArray3(5) = StringTable.ReadString(12794)
            _stringArray3(6) = StringTable.ReadString(58450)
            _stringArray3(7) = StringTable.ReadString(31941)
            _stringArray3(8) = StringTable.ReadString(31968)
            _stringArray3(9) = StringTable.ReadString(58461)
            _stringArray3(10) = StringTable.ReadString(58488)
            _stringArray3(11) = StringTable.ReadString(58501)
            _stringArray3(12) = StringTable.ReadString(58514)
            _stringArray3(13) = StringTable.ReadString(58531)
            _stringArray3(14) = StringTable.ReadString(58550)
            _stringArray3(15) = StringTable.ReadString(58569)
            _stringArray3(16) = StringTable.ReadString(58594)
            _stringArray3(17) = StringTable.ReadString(58613)

            ' optionA and optionB start at 0 and are reused for all three regression options near
            ' the end of the method. Each pair of check boxes is bound right after its own
            ' DecodeRegressionOption call, before the next call overwrites both locals.
            Dim optionA As Integer
            Dim optionB As Integer
            ' The locals are typed as base classes so that one variable can carry controls of
            ' different concrete types through the helpers. Every store back uses DirectCast,
            ' which throws InvalidCastException if the local then holds an object of another type,
            ' and passes Nothing through unchanged.
            Dim chk As CheckBox
            Dim chk2 As CheckBox
            Dim ctl As Control
            Dim ctl2 As Control
            Dim ctl3 As Control
            Dim splitBtn As SplitButton
            Dim cbo As ComboBoxNC
            Dim cbo2 As ComboBoxNC
            Dim btn As Button
            Dim spin As SpinBoxNC
            Dim txt As TextBoxNC

            '45 degree line
            chk = CheckBox22
            ' Each check box follows the same pattern: get the check box and its paired control,
            ' bind them to the Plot flag, then store both back through their setters. The setter
            ' names do not always mirror the getter names, for example Panel4 with SetPanel42,
            ' so keep each setter as written.
            ctl = GetSplitButton1()
            ' The three-argument form receives the check box, the control that goes with it and
            ' the Plot flag. Here the control tied to Plot.Line45.Active is read through
            ' GetSplitButton1 but stored through the SplitButton1 property.
            BindCheckBox(chk, ctl, Plot.Line45.Active)
            ' The cast on the paired control must match the type of what was put in ctl:
            ' SplitButton here, PanelNC in the next block, and ButtonNC in the tick mark and data
            ' mark sections. If a check box gets a different paired control, this cast must change
            ' with it.
            SplitButton1 = DirectCast(ctl, SplitButton)
            CheckBox22 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox32
            ctl = Panel4
            BindCheckBox(chk, ctl, Plot.Line45FillActive)
            Panel4 = DirectCast(ctl, PanelNC)
            CheckBox32 = DirectCast(chk, CheckBoxNC)

            splitBtn = GetSplitButton1()
            ' SplitButton1 is read again through GetSplitButton1 instead of reusing ctl, so the
            ' line style binding sees whatever the property holds after the check box step stored
            ' it back.
            BindLineGroupButton(splitBtn, Plot.Line45.Line)
            SplitButton1 = splitBtn

            chk = CheckBox05
            ' The two-argument form binds only the flag, with no paired control, so CheckBox05
            ' shows Plot.NoInt on its own.
            BindCheckBox(chk, Plot.NoInt)
            CheckBox05 = DirectCast(chk, CheckBoxNC)

            'Titles
            chk = CheckBox62
            ctl = PanelNC11
            ' The four title slots are Title1(3), Title2(3), Title1(2) and Title2(2). Each has its
            ' own check box, panel and combo box, and each combo is filled from a different one of
            ' the four item lists read just below.
            BindCheckBox(chk, ctl, Plot.Labs.Title1(3).Active)
            PanelNC11 = DirectCast(ctl, PanelNC)
            CheckBox62 = DirectCast(chk, CheckBoxNC)

            ' All four title item lists are read once into locals before any title combo is
            ' filled. Each list is used by exactly one combo, matched by order: titleItems1 to
            ' ComboBox8, titleItems2 to ComboBox72, titleItems3 to ComboBox6 and titleItems4 to
            ' ComboBox53.
            Dim titleItems1 As String = StringTable.ReadString(349103)
            Dim titleItems2 As String = StringTable.ReadString(349523)
            Dim titleItems3 As String = StringTable.ReadString(349731)
            Dim titleItems4 As String = StringTable.ReadString(349969)

            cbo = GetComboBox8()
            ' SetComboText receives the item list and the current text as a string, unlike
            ' SetComboIndex, which receives a position. ComboBox8 is read through GetComboBox8 but
            ' stored through the ComboBox8 property.
            SetComboText(cbo, titleItems1, Plot.Labs.Title1(3).Text)
            ComboBox8 = cbo

            chk = CheckBox72
            ctl = PanelNC10
            BindCheckBox(chk, ctl, Plot.Labs.Title2(3).Active)
            PanelNC10 = DirectCast(ctl, PanelNC)
            CheckBox72 = DirectCast(chk, CheckBoxNC)

            cbo = ComboBox72
            SetComboText(cbo, titleItems2, Plot.Labs.Title2(3).Text)
            ComboBox72 = cbo

            chk = CheckBox9
            ctl = PanelNC9
            BindCheckBox(chk, ctl, Plot.Labs.Title1(2).Active)
            PanelNC9 = DirectCast(ctl, PanelNC)
            CheckBox9 = DirectCast(chk, CheckBoxNC)

            cbo = ComboBox6
            SetComboText(cbo, titleItems3, Plot.Labs.Title1(2).Text)
            ComboBox6 = cbo

            chk = CheckBox8
            ctl = PanelNC8
            BindCheckBox(chk, ctl, Plot.Labs.Title2(2).Active)
            PanelNC8 = DirectCast(ctl, PanelNC)
            CheckBox8 = DirectCast(chk, CheckBoxNC)

            cbo = ComboBox53
            SetComboText(cbo, titleItems4, Plot.Labs.Title2(2).Text)
            ComboBox53 = cbo

            btn = Button42
            ' Each button in this run goes through the same three lines: read into btn, pass to
            ' BindButtonClick, cast back to ButtonNC. Nothing in this method links one button's
            ' binding to another's, so adding a button means repeating the three lines with its
            ' own property.
            BindButtonClick(btn)
            Button42 = DirectCast(btn, ButtonNC)
            btn = Button6
            BindButtonClick(btn)
            Button6 = DirectCast(btn, ButtonNC)
            btn = Button7
            BindButtonClick(btn)
            Button7 = DirectCast(btn, ButtonNC)
            btn = Button5
            BindButtonClick(btn)
            Button5 = DirectCast(btn, ButtonNC)
            btn = ButtonNc4
            BindButtonClick(btn)
            ButtonNc4 = DirectCast(btn, ButtonNC)
            btn = ButtonNc6
            BindButtonClick(btn)
            ButtonNc6 = DirectCast(btn, ButtonNC)
            btn = ButtonNc5
            BindButtonClick(btn)
            ButtonNc5 = DirectCast(btn, ButtonNC)
            btn = ButtonNc3
            BindButtonClick(btn)
            ButtonNc3 = DirectCast(btn, ButtonNC)

            'Axis labels
            chk = CheckBox27
            ctl = Panel33
            ' The axis sections bind their controls in the order 0, 1, 3, 2, 4, and only these
            ' lines say which panel and check box belong to which axis index. For axis labels,
            ' CheckBox27 goes with axis 0, CheckBox26 with 1, CheckBoxNc18 with 3, CheckBox25 with
            ' 2 and CheckBoxSlot47 with 4.
            BindCheckBox(chk, ctl, Plot.Axis(0).Label.Active)
            Panel33 = DirectCast(ctl, PanelNC)
            CheckBox27 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox26
            ctl = PanelNC22
            BindCheckBox(chk, ctl, Plot.Axis(1).Label.Active)
            PanelNC22 = DirectCast(ctl, PanelNC)
            CheckBox26 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc18
            ctl = PanelNc03
            BindCheckBox(chk, ctl, Plot.Axis(3).Label.Active)
            PanelNc03 = DirectCast(ctl, PanelNC)
            CheckBoxNc18 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox25
            ctl = PanelNC14
            BindCheckBox(chk, ctl, Plot.Axis(2).Label.Active)
            PanelNC14 = DirectCast(ctl, PanelNC)
            CheckBox25 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot47
            ctl = PanelSlot43
            BindCheckBox(chk, ctl, Plot.Axis(4).Label.Active)
            PanelSlot43 = DirectCast(ctl, PanelNC)
            CheckBoxSlot47 = DirectCast(chk, CheckBoxNC)

            cbo = ComboBox9
            ' The label combos draw on three item lists by axis: _text4 for axes 0 and 1, _text3
            ' for axes 3 and 2, and _text5 for axis 4. This method only reads those fields, so
            ' whatever they hold when EventLinks runs is what the combos receive.
            SetComboText(cbo, _text4, Plot.Axis(0).Label.Text)
            ComboBox9 = cbo
            cbo = ComboBoxNc22
            SetComboText(cbo, _text4, Plot.Axis(1).Label.Text)
            ComboBoxNc22 = cbo
            cbo = comboBox10
            SetComboText(cbo, _text3, Plot.Axis(3).Label.Text)
            comboBox10 = cbo
            cbo = ComboBoxNc1
            SetComboText(cbo, _text3, Plot.Axis(2).Label.Text)
            ComboBoxNc1 = cbo
            cbo = ComboBoxSlot45
            SetComboText(cbo, _text5, Plot.Axis(4).Label.Text)
            ComboBoxSlot45 = cbo

            btn = Button8
            BindButtonClick(btn)
            Button8 = DirectCast(btn, ButtonNC)
            btn = ButtonNc22
            BindButtonClick(btn)
            ButtonNc22 = DirectCast(btn, ButtonNC)
            btn = ButtonNc7
            BindButtonClick(btn)
            ButtonNc7 = DirectCast(btn, ButtonNC)
            btn = ButtonNc13
            BindButtonClick(btn)
            ButtonNc13 = DirectCast(btn, ButtonNC)
            btn = ButtonNc123
            BindButtonClick(btn)
            ButtonNc123 = DirectCast(btn, ButtonNC)
            btn = ButtonNc142
            BindButtonClick(btn)
            ButtonNc142 = DirectCast(btn, ButtonNC)
            btn = Button9
            BindButtonClick(btn)
            Button9 = DirectCast(btn, ButtonNC)
            btn = buttonNc1
            BindButtonClick(btn)
            buttonNc1 = DirectCast(btn, ButtonNC)
            btn = ButtonNc162
            BindButtonClick(btn)
            ButtonNc162 = DirectCast(btn, ButtonNC)
            btn = ButtonNc11
            BindButtonClick(btn)
            ButtonNc11 = DirectCast(btn, ButtonNC)
            btn = ButtonNc10
            BindButtonClick(btn)
            ButtonNc10 = DirectCast(btn, ButtonNC)
            btn = ButtonNc8
            BindButtonClick(btn)
            ButtonNc8 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot46
            BindButtonClick(btn)
            ButtonSlot46 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot44
            BindButtonClick(btn)
            ButtonSlot44 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot29
            BindButtonClick(btn)
            ButtonSlot29 = DirectCast(btn, ButtonNC)

            spin = SpinBox032
            ' SpinBox032 carries Plot.MedSmooth.Option1, although it is bound inside the axis
            ' label block rather than with the other smoothing controls further down.
            BindSpinBoxValue(spin, Plot.MedSmooth.Option1)
            SpinBox032 = spin

            'Data labels
            chk = CheckBox42
            ctl = Panel6
            ' The data label block pairs CheckBox42 with Panel6. The two flags bound after it,
            ' DataLabelOverrideColor and FrameDataLabels, use the two-argument form and have no
            ' paired control.
            BindCheckBox(chk, ctl, Plot.DataLabel.Active)
            Panel6 = DirectCast(ctl, PanelNC)
            CheckBox42 = DirectCast(chk, CheckBoxNC)

            btn = Button22
            BindButtonClick(btn)
            Button22 = DirectCast(btn, ButtonNC)

            cbo = ComboBox7
            ' SetComboIndex is handed an integer instead of text. DataLabelPosition goes in as
            ' stored, and the item list is read inline rather than into a local.
            SetComboIndex(cbo, StringTable.ReadString(350024), Plot.DataLabelPosition)
            ComboBox7 = cbo

            chk = CheckBox5
            BindCheckBox(chk, Plot.DataLabelOverrideColor)
            CheckBox5 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox7
            BindCheckBox(chk, Plot.FrameDataLabels)
            CheckBox7 = DirectCast(chk, CheckBoxNC)

            btn = Button3
            BindButtonClick(btn)
            Button3 = DirectCast(btn, ButtonNC)

            'Comments
            FillCommentList(0)
            ' The With target is evaluated once, so every dotted member below reads from the same
            ' Comments(1). Location, rotation and shift are arrays indexed by that comment's own
            ' LayType, so the controls show the entry for its current layout type. For example,
            ' with LayType 2 the boxes read LocationV(2), LocationH(2), Rotation(2), ShiftV(2) and
            ' ShiftH(2).
            With Plot.Labs.Comments(1)
                txt = TextBox5
                ' The first argument of SetTextBoxValue is 0 for the comment, extra symbol and
                ' rotation boxes, and 1 for every legend text box further down. A new box should
                ' take the value used by the section it joins.
                SetTextBoxValue(0, txt, .Text)
                TextBox5 = txt
                txt = TextBox7
                SetTextBoxValue(0, txt, .LocationV(.LayType))
                TextBox7 = txt
                txt = TextBox6
                SetTextBoxValue(0, txt, .LocationH(.LayType))
                TextBox6 = txt
                spin = SpinBox1
                BindSpinBoxValue(spin, .Rotation(.LayType))
                SpinBox1 = spin
                spin = SpinBox2
                BindSpinBoxValue(spin, .ShiftV(.LayType))
                SpinBox2 = spin
                spin = SpinBox3
                BindSpinBoxValue(spin, .ShiftH(.LayType))
                SpinBox3 = spin
            End With

            'Panels and log scales
            Dim panelCountItems As String = StringTable.ReadString(59565)
            ' The three scale item lists are read once, and each is shared by three combos, one
            ' per axis 3, 0 and 4. Axes 1 and 2 get no panel count, log format or log base combo
            ' in this method.
            Dim logBaseItems As String = StringTable.ReadString(59586)
            Dim logFormatItems As String = StringTable.ReadString(59659)

            cbo = GetScatterComboBox1()
            ' Axis Scale is passed minus one, so a stored Scale of 1 arrives as 0 and a Scale of 3
            ' arrives as 2. A Scale of 0 would arrive as -1, and how that is shown is up to
            ' SetComboIndex.
            SetComboIndex(cbo, panelCountItems, Plot.Axis(3).Scale - 1)
            ScatterComboBox1 = cbo
            cbo = GetComboBoxFirst()
            SetComboIndex(cbo, panelCountItems, Plot.Axis(0).Scale - 1)
            ComboBoxFirst = cbo
            cbo = ComboBoxSlot49
            SetComboIndex(cbo, panelCountItems, Plot.Axis(4).Scale - 1)
            ComboBoxSlot49 = cbo

            cbo = ScatterComboBox3
            ' Unlike Scale above, LogFormat and LogBaseId are passed as stored, with no offset
            ' applied.
            SetComboIndex(cbo, logFormatItems, Plot.Axis(3).LogFormat)
            ScatterComboBox3 = cbo
            cbo = ComboBoxThird
            SetComboIndex(cbo, logFormatItems, Plot.Axis(0).LogFormat)
            ComboBoxThird = cbo
            cbo = ComboBoxSlot53
            SetComboIndex(cbo, logFormatItems, Plot.Axis(4).LogFormat)
            ComboBoxSlot53 = cbo

            cbo = ScatterComboBox2
            SetComboIndex(cbo, logBaseItems, Plot.Axis(3).LogBaseId)
            ScatterComboBox2 = cbo
            cbo = ComboBoxSecond
            SetComboIndex(cbo, logBaseItems, Plot.Axis(0).LogBaseId)
            ComboBoxSecond = cbo
            cbo = ComboBoxSlot52
            SetComboIndex(cbo, logBaseItems, Plot.Axis(4).LogBaseId)
            ComboBoxSlot52 = cbo

            'Reference limits
            Dim refMinItems As String = StringTable.ReadString(59688)
            ' Reference limit combos exist for axes 2, 0 and 4, in that order. All three minimum
            ' combos share refMinItems, and the three maximum combos share refMaxItems, read just
            ' below.
            cbo = ComboBoxFifth
            SetComboText(cbo, refMinItems, Plot.Axis(2).Ref.MinHold)
            ComboBoxFifth = cbo
            cbo = ComboBoxSeventh
            SetComboText(cbo, refMinItems, Plot.Axis(0).Ref.MinHold)
            ComboBoxSeventh = cbo
            cbo = ComboBoxNc8
            SetComboText(cbo, refMinItems, Plot.Axis(4).Ref.MinHold)
            ComboBoxNc8 = cbo

            Dim refMaxItems As String = StringTable.ReadString(59763)
            cbo = ComboBoxFourth
            SetComboText(cbo, refMaxItems, Plot.Axis(2).Ref.MaxHold)
            ComboBoxFourth = cbo
            cbo = ComboBoxSixth
            SetComboText(cbo, refMaxItems, Plot.Axis(0).Ref.MaxHold)
            ComboBoxSixth = cbo
            cbo = ComboBoxNC6
            SetComboText(cbo, refMaxItems, Plot.Axis(4).Ref.MaxHold)
            ComboBoxNC6 = cbo

            'Crosses Axis Perp Location Combos
            Dim crossesItems As String = StringTable.ReadString(80173)
            ' crossesItems is read once and shared by all five crosses-axis combo pairs, which
            ' cover axes 2, 3, 0, 1 and 4.
            cbo = GetComboBoxEleventh()
            cbo2 = GetComboBox3()
            ' SplitComboTexts takes two combo boxes and one CrossesAxis value. In this first block
            ' cbo holds ComboBoxEleventh and cbo2 holds ComboBox3, and they are passed as cbo,
            ' cbo2. Across the five calls the first argument is ComboBoxEleventh, ComboBoxTenth,
            ' ComboBoxEighth, ComboBoxNinth and ComboBoxSlot40 in turn.
            SplitComboTexts(cbo, cbo2, crossesItems, Plot.Axis(2).CrossesAxis)
            ComboBox3 = cbo2
            ComboBoxEleventh = cbo

            cbo2 = ComboBoxTenth
            cbo = ComboBox22
            ' From here on cbo2 holds the first combo and cbo the second, the reverse of the block
            ' above. When copying a block, match the argument order and the store-back targets
            ' rather than the local names.
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(3).CrossesAxis)
            ComboBox22 = cbo
            ComboBoxTenth = cbo2

            cbo2 = GetComboBoxEighth()
            cbo = GetComboBox4()
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(0).CrossesAxis)
            ComboBox4 = cbo
            ComboBoxEighth = cbo2

            cbo2 = ComboBoxNinth
            cbo = ComboBox52
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(1).CrossesAxis)
            ComboBox52 = cbo
            ComboBoxNinth = cbo2

            cbo2 = GetComboBoxSlot40()
            cbo = GetComboBoxNC108()
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(4).CrossesAxis)
            ComboBoxNC108 = cbo
            ComboBoxSlot40 = cbo2

            ' RebuildLegend is called after all five crosses-axis pairs are stored back and before
            ' the axis line section begins.
            RebuildLegend()

            'Axis lines
            chk = CheckBox29
            ctl = Panel42
            ' Axis lines follow the same 0, 1, 3, 2, 4 order. CheckBox29, CheckBox28,
            ' CheckBoxNc11, CheckBoxNC10 and CheckBoxSlot36 are each paired with a panel.
            BindCheckBox(chk, ctl, Plot.Axis(0).Line.Active)
            Panel42 = DirectCast(ctl, PanelNC)
            CheckBox29 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox28
            ctl = PanelNC3
            BindCheckBox(chk, ctl, Plot.Axis(1).Line.Active)
            PanelNC3 = DirectCast(ctl, PanelNC)
            CheckBox28 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc11
            ctl = PanelNC13
            BindCheckBox(chk, ctl, Plot.Axis(3).Line.Active)
            PanelNC13 = DirectCast(ctl, PanelNC)
            CheckBoxNc11 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNC10
            ctl = PanelNC12
            BindCheckBox(chk, ctl, Plot.Axis(2).Line.Active)
            PanelNC12 = DirectCast(ctl, PanelNC)
            CheckBoxNC10 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot36
            ctl = PanelSlot37
            BindCheckBox(chk, ctl, Plot.Axis(4).Line.Active)
            PanelSlot37 = DirectCast(ctl, PanelNC)
            CheckBoxSlot36 = DirectCast(chk, CheckBoxNC)

            splitBtn = GetSplitButton01()
            ' Each line style split button is read through its Get method, passed with the axis
            ' Line object, and then stored through the matching property. These split buttons are
            ' separate from the panels paired with the check boxes above.
            BindLineGroupButton(splitBtn, Plot.Axis(0).Line)
            SplitButton01 = splitBtn
            splitBtn = GetSplitButton12()
            BindLineGroupButton(splitBtn, Plot.Axis(1).Line)
            SplitButton12 = splitBtn
            splitBtn = GetSplitButton23()
            BindLineGroupButton(splitBtn, Plot.Axis(3).Line)
            SplitButton23 = splitBtn
            splitBtn = GetSplitButton023()
            BindLineGroupButton(splitBtn, Plot.Axis(2).Line)
            SplitButton023 = splitBtn
            splitBtn = GetSplitButtonSlot39()
            BindLineGroupButton(splitBtn, Plot.Axis(4).Line)
            SplitButtonSlot39 = splitBtn

            btn = ScatterButton14
            BindButtonClick(btn)
            ScatterButton14 = DirectCast(btn, ButtonNC)
            btn = ScatterButton13
            BindButtonClick(btn)
            ScatterButton13 = DirectCast(btn, ButtonNC)
            btn = ButtonNc12
            BindButtonClick(btn)
            ButtonNc12 = DirectCast(btn, ButtonNC)

            'Reference lines
            chk = CheckBoxNc09
            ctl = PanelNc01
            ' Reference line check boxes follow the same axis order as the labels and lines, and
            ' each is paired with its own panel.
            BindCheckBox(chk, ctl, Plot.Axis(0).Ref.Active)
            PanelNc01 = DirectCast(ctl, PanelNC)
            CheckBoxNc09 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc08
            ctl = PanelNC42
            BindCheckBox(chk, ctl, Plot.Axis(1).Ref.Active)
            PanelNC42 = DirectCast(ctl, PanelNC)
            CheckBoxNc08 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc13
            ctl = PanelNC52
            BindCheckBox(chk, ctl, Plot.Axis(3).Ref.Active)
            PanelNC52 = DirectCast(ctl, PanelNC)
            CheckBoxNc13 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc12
            ctl = PanelNc02
            BindCheckBox(chk, ctl, Plot.Axis(2).Ref.Active)
            PanelNc02 = DirectCast(ctl, PanelNC)
            CheckBoxNc12 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot31
            ctl = PanelSlot27
            BindCheckBox(chk, ctl, Plot.Axis(4).Ref.Active)
            PanelSlot27 = DirectCast(ctl, PanelNC)
            CheckBoxSlot31 = DirectCast(chk, CheckBoxNC)

            btn = ButtonNc04
            BindButtonClick(btn)
            ButtonNc04 = DirectCast(btn, ButtonNC)
            btn = ButtonNc152
            BindButtonClick(btn)
            ButtonNc152 = DirectCast(btn, ButtonNC)
            btn = ButtonNc17
            BindButtonClick(btn)
            ButtonNc17 = DirectCast(btn, ButtonNC)
            btn = ButtonNc05
            BindButtonClick(btn)
            ButtonNc05 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot30
            BindButtonClick(btn)
            ButtonSlot30 = DirectCast(btn, ButtonNC)
            ' These five buttons are read through Get methods and stored through properties of
            ' matching name. The five above them are read and stored through the same property.
            btn = GetButton012()
            BindButtonClick(btn)
            Button012 = DirectCast(btn, ButtonNC)
            btn = GetButton022()
            BindButtonClick(btn)
            Button022 = DirectCast(btn, ButtonNC)
            btn = GetButton03()
            BindButtonClick(btn)
            Button03 = DirectCast(btn, ButtonNC)
            btn = GetButton04()
            BindButtonClick(btn)
            Button04 = DirectCast(btn, ButtonNC)
            btn = GetButtonSlot28()
            BindButtonClick(btn)
            ButtonSlot28 = DirectCast(btn, ButtonNC)

            'Tick marks
            chk = CheckBoxNc05
            ctl = ButtonNc02
            ' Tick mark check boxes are paired with buttons, so the paired control is cast back to
            ' ButtonNC. Major and minor ticks each have their own check box and button, which
            ' gives two pairs for each of axes 0, 1, 3, 2 and 4.
            BindCheckBox(chk, ctl, Plot.Axis(0).TickMajor.Active)
            ButtonNc02 = DirectCast(ctl, ButtonNC)
            CheckBoxNc05 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc04
            ctl = ButtonNc19
            BindCheckBox(chk, ctl, Plot.Axis(1).TickMajor.Active)
            ButtonNc19 = DirectCast(ctl, ButtonNC)
            CheckBoxNc04 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc07
            ctl = ButtonNc03
            BindCheckBox(chk, ctl, Plot.Axis(0).TickMinor.Active)
            ButtonNc03 = DirectCast(ctl, ButtonNC)
            CheckBoxNc07 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc06
            ctl = ButtonNc18
            BindCheckBox(chk, ctl, Plot.Axis(1).TickMinor.Active)
            ButtonNc18 = DirectCast(ctl, ButtonNC)
            CheckBoxNc06 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc15
            ctl = ButtonNc01
            BindCheckBox(chk, ctl, Plot.Axis(3).TickMajor.Active)
            ButtonNc01 = DirectCast(ctl, ButtonNC)
            CheckBoxNc15 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc14
            ctl = ButtonNc21
            BindCheckBox(chk, ctl, Plot.Axis(2).TickMajor.Active)
            ButtonNc21 = DirectCast(ctl, ButtonNC)
            CheckBoxNc14 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc17
            ctl = Button102
            BindCheckBox(chk, ctl, Plot.Axis(3).TickMinor.Active)
            Button102 = DirectCast(ctl, ButtonNC)
            CheckBoxNc17 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc16
            ctl = ButtonNc20
            BindCheckBox(chk, ctl, Plot.Axis(2).TickMinor.Active)
            ButtonNc20 = DirectCast(ctl, ButtonNC)
            CheckBoxNc16 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot33
            ctl = ButtonSlot25
            BindCheckBox(chk, ctl, Plot.Axis(4).TickMajor.Active)
            ButtonSlot25 = DirectCast(ctl, ButtonNC)
            CheckBoxSlot33 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot23
            ctl = ButtonSlot20
            BindCheckBox(chk, ctl, Plot.Axis(4).TickMinor.Active)
            ButtonSlot20 = DirectCast(ctl, ButtonNC)
            CheckBoxSlot23 = DirectCast(chk, CheckBoxNC)

            ' These are the buttons paired with the tick-mark check boxes above. The getter and
            ' setter pairs match the ones used there, for example Button102 with SetButtonNc01.
            btn = ButtonNc02
            ' Each of the first ten buttons in this run goes through two helpers in this method:
            ' the check box pairing first and the click binding second. It is stored back after
            ' each.
            BindButtonClick(btn)
            ButtonNc02 = DirectCast(btn, ButtonNC)
            btn = ButtonNc03
            BindButtonClick(btn)
            ButtonNc03 = DirectCast(btn, ButtonNC)
            btn = ButtonNc19
            BindButtonClick(btn)
            ButtonNc19 = DirectCast(btn, ButtonNC)
            btn = ButtonNc18
            BindButtonClick(btn)
            ButtonNc18 = DirectCast(btn, ButtonNC)
            btn = ButtonNc01
            BindButtonClick(btn)
            ButtonNc01 = DirectCast(btn, ButtonNC)
            btn = Button102
            BindButtonClick(btn)
            Button102 = DirectCast(btn, ButtonNC)
            btn = ButtonNc21
            BindButtonClick(btn)
            ButtonNc21 = DirectCast(btn, ButtonNC)
            btn = ButtonNc20
            BindButtonClick(btn)
            ButtonNc20 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot25
            BindButtonClick(btn)
            ButtonSlot25 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot20
            BindButtonClick(btn)
            ButtonSlot20 = DirectCast(btn, ButtonNC)
            ' The last six buttons of this run, ScatterButton11 through ButtonSlot21, are not
            ' paired with a tick check box above, and this method only binds them for clicks.
            btn = ScatterButton11
            BindButtonClick(btn)
            ScatterButton11 = DirectCast(btn, ButtonNC)
            btn = ScatterButton15
            BindButtonClick(btn)
            ScatterButton15 = DirectCast(btn, ButtonNC)
            btn = ScatterButton12
            BindButtonClick(btn)
            ScatterButton12 = DirectCast(btn, ButtonNC)
            btn = ButtonFirst
            BindButtonClick(btn)
            ButtonFirst = DirectCast(btn, ButtonNC)
            btn = ButtonSlot26
            BindButtonClick(btn)
            ButtonSlot26 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot21
            BindButtonClick(btn)
            ButtonSlot21 = DirectCast(btn, ButtonNC)

            'Symbols
            chk = ScatterCheckBox2
            ctl = ApplyButton
            ' ApplyButton has two roles in this method. It is the control paired with
            ' ScatterCheckBox2 for Plot.Symbols.ShowSymbols, and right after that it is bound for
            ' clicks.
            BindCheckBox(chk, ctl, Plot.Symbols.ShowSymbols)
            ApplyButton = DirectCast(ctl, ButtonNC)
            ScatterCheckBox2 = DirectCast(chk, CheckBoxNC)

            btn = ApplyButton
            BindButtonClick(btn)
            ApplyButton = DirectCast(btn, ButtonNC)

            ' The extra symbol location boxes read only ExtraSymbols.Ref(1): TextBox9 gets
            ' LocationX and TextBox8 gets LocationY.
            With Plot.ExtraSymbols.Ref(1)
                txt = TextBox9
                SetTextBoxValue(0, txt, .LocationX)
                TextBox9 = txt
                txt = TextBox8
                SetTextBoxValue(0, txt, .LocationY)
                TextBox8 = txt
            End With

            ' SplitButton2 shows the symbol image for ExtraSymbols.Group(1). SplitButton2,
            ' used later for the 45-degree fill, is a different accessor with a different setter.
            splitBtn = SplitButton2
            ApplySymbolImage(splitBtn, Plot.ExtraSymbols.Group(1))
            SplitButton2 = splitBtn
            ' FillSymbolGroupList(0) runs after the symbol image from ExtraSymbols.Group(1) has
            ' been applied and stored back.
            FillSymbolGroupList(0)

            'Data lines
            chk = CheckBox19
            ctl = ScatterButton6
            ' Data lines use six slots in the order 0, 1, 3, 2, 4, 5. Data ticks use four slots
            ' (0, 1, 3, 2), and data bars use six (0, 1, 3, 2, 4, 5). Each slot's check box is
            ' paired with a button that is bound for clicks further down.
            BindCheckBox(chk, ctl, Plot.DataLine(0).Active)
            ScatterButton6 = DirectCast(ctl, ButtonNC)
            CheckBox19 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox23
            ctl = ScatterButton4
            BindCheckBox(chk, ctl, Plot.DataLine(1).Active)
            ScatterButton4 = DirectCast(ctl, ButtonNC)
            CheckBox23 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox20
            ctl = ScatterButton5
            BindCheckBox(chk, ctl, Plot.DataLine(3).Active)
            ScatterButton5 = DirectCast(ctl, ButtonNC)
            CheckBox20 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox24
            ctl = ScatterButton3
            BindCheckBox(chk, ctl, Plot.DataLine(2).Active)
            ScatterButton3 = DirectCast(ctl, ButtonNC)
            CheckBox24 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot11
            ctl = ButtonSlot8
            BindCheckBox(chk, ctl, Plot.DataLine(4).Active)
            ButtonSlot8 = DirectCast(ctl, ButtonNC)
            CheckBoxSlot11 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot12
            ctl = ButtonSlot9
            BindCheckBox(chk, ctl, Plot.DataLine(5).Active)
            ButtonSlot9 = DirectCast(ctl, ButtonNC)
            CheckBoxSlot12 = DirectCast(chk, CheckBoxNC)

            'Data ticks
            chk = CheckBox18
            ctl = ButtonNc08
            ' Data ticks have no slots 4 and 5 here: CheckBox18, CheckBoxNc02, CheckBoxNc01 and
            ' CheckBoxNc03 cover slots 0, 1, 3 and 2.
            BindCheckBox(chk, ctl, Plot.DataTick(0).Active)
            ButtonNc08 = DirectCast(ctl, ButtonNC)
            CheckBox18 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc02
            ctl = ScatterButton2
            BindCheckBox(chk, ctl, Plot.DataTick(1).Active)
            ScatterButton2 = DirectCast(ctl, ButtonNC)
            CheckBoxNc02 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc01
            ctl = ButtonNc06
            BindCheckBox(chk, ctl, Plot.DataTick(3).Active)
            ButtonNc06 = DirectCast(ctl, ButtonNC)
            CheckBoxNc01 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc03
            ctl = ScatterButton1
            BindCheckBox(chk, ctl, Plot.DataTick(2).Active)
            ScatterButton1 = DirectCast(ctl, ButtonNC)
            CheckBoxNc03 = DirectCast(chk, CheckBoxNC)

            'Data bars
            chk = CheckBox14
            ctl = ScatterButton9
            ' Data bar check boxes pair with ScatterButton9, ScatterButton10, ScatterButton8 and
            ' ScatterButton7, then ButtonSlot3 and ButtonSlot4, in slot order 0, 1, 3, 2, 4, 5.
            BindCheckBox(chk, ctl, Plot.DataBar(0).Active)
            ScatterButton9 = DirectCast(ctl, ButtonNC)
            CheckBox14 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox15
            ctl = ScatterButton10
            BindCheckBox(chk, ctl, Plot.DataBar(1).Active)
            ScatterButton10 = DirectCast(ctl, ButtonNC)
            CheckBox15 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox16
            ctl = ScatterButton8
            BindCheckBox(chk, ctl, Plot.DataBar(3).Active)
            ScatterButton8 = DirectCast(ctl, ButtonNC)
            CheckBox16 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox17
            ctl = ScatterButton7
            BindCheckBox(chk, ctl, Plot.DataBar(2).Active)
            ScatterButton7 = DirectCast(ctl, ButtonNC)
            CheckBox17 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot6
            ctl = ButtonSlot3
            BindCheckBox(chk, ctl, Plot.DataBar(4).Active)
            ButtonSlot3 = DirectCast(ctl, ButtonNC)
            CheckBoxSlot6 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxSlot7
            ctl = ButtonSlot4
            BindCheckBox(chk, ctl, Plot.DataBar(5).Active)
            ButtonSlot4 = DirectCast(ctl, ButtonNC)
            CheckBoxSlot7 = DirectCast(chk, CheckBoxNC)

            ' The click bindings for the data mark buttons come after all three pairing blocks.
            ' They run bars first, then ticks, then lines, then eight ordinal-named buttons that
            ' this method does not pair with any check box.
            btn = ScatterButton9
            BindButtonClick(btn)
            ScatterButton9 = DirectCast(btn, ButtonNC)
            btn = ScatterButton10
            BindButtonClick(btn)
            ScatterButton10 = DirectCast(btn, ButtonNC)
            btn = ScatterButton8
            BindButtonClick(btn)
            ScatterButton8 = DirectCast(btn, ButtonNC)
            btn = ScatterButton7
            BindButtonClick(btn)
            ScatterButton7 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot3
            BindButtonClick(btn)
            ButtonSlot3 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot4
            BindButtonClick(btn)
            ButtonSlot4 = DirectCast(btn, ButtonNC)
            btn = ButtonNc08
            BindButtonClick(btn)
            ButtonNc08 = DirectCast(btn, ButtonNC)
            btn = ScatterButton2
            BindButtonClick(btn)
            ScatterButton2 = DirectCast(btn, ButtonNC)
            btn = ButtonNc06
            BindButtonClick(btn)
            ButtonNc06 = DirectCast(btn, ButtonNC)
            btn = ScatterButton1
            BindButtonClick(btn)
            ScatterButton1 = DirectCast(btn, ButtonNC)
            btn = ScatterButton6
            BindButtonClick(btn)
            ScatterButton6 = DirectCast(btn, ButtonNC)
            btn = ScatterButton4
            BindButtonClick(btn)
            ScatterButton4 = DirectCast(btn, ButtonNC)
            btn = ScatterButton5
            BindButtonClick(btn)
            ScatterButton5 = DirectCast(btn, ButtonNC)
            btn = ScatterButton3
            BindButtonClick(btn)
            ScatterButton3 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot8
            BindButtonClick(btn)
            ButtonSlot8 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot9
            BindButtonClick(btn)
            ButtonSlot9 = DirectCast(btn, ButtonNC)
            btn = ButtonThird
            BindButtonClick(btn)
            ButtonThird = DirectCast(btn, ButtonNC)
            btn = ButtonSecond
            BindButtonClick(btn)
            ButtonSecond = DirectCast(btn, ButtonNC)
            btn = ButtonFifth
            BindButtonClick(btn)
            ButtonFifth = DirectCast(btn, ButtonNC)
            btn = ButtonFourth
            BindButtonClick(btn)
            ButtonFourth = DirectCast(btn, ButtonNC)
            btn = ButtonTenth
            BindButtonClick(btn)
            ButtonTenth = DirectCast(btn, ButtonNC)
            btn = ButtonNinth
            BindButtonClick(btn)
            ButtonNinth = DirectCast(btn, ButtonNC)
            btn = ButtonTwelfth
            BindButtonClick(btn)
            ButtonTwelfth = DirectCast(btn, ButtonNC)
            btn = ButtonEleventh
            BindButtonClick(btn)
            ButtonEleventh = DirectCast(btn, ButtonNC)

            ' FillLegendEntryList(0) and FillPaintListBox(0) run after every data mark button is
            ' bound and before the panel section starts.
            FillLegendEntryList(0)
            FillPaintListBox(0)

            'Panel
            chk = CheckBox03
            ctl = GetSplitButton022()
            ' In the panel section ShowBackgroundFrame pairs with a split button, while
            ' ShowBackgroundFill and ShowInteriorFill pair with panels. The casts back are
            ' SplitButton and PanelNC accordingly.
            BindCheckBox(chk, ctl, Plot.PlotData.ShowBackgroundFrame)
            SplitButton022 = DirectCast(ctl, SplitButton)
            CheckBox03 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox02
            ctl = Panel042
            BindCheckBox(chk, ctl, Plot.PlotData.ShowBackgroundFill)
            Panel042 = DirectCast(ctl, PanelNC)
            CheckBox02 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox013
            ctl = Panel023
            BindCheckBox(chk, ctl, Plot.PlotData.ShowInteriorFill)
            Panel023 = DirectCast(ctl, PanelNC)
            CheckBox013 = DirectCast(chk, CheckBoxNC)

            splitBtn = GetSplitButton022()
            ' The frame uses BindLineGroupButton and the two fills use BindFillSplitButton. The
            ' frame's split button is read again through GetSplitButton022 after the check box
            ' step stored it.
            BindLineGroupButton(splitBtn, Plot.PlotData.BackgroundFrame)
            SplitButton022 = splitBtn
            splitBtn = SplitButton032
            BindFillSplitButton(splitBtn, Plot.PlotData.BackgroundFill)
            SplitButton032 = splitBtn
            splitBtn = SplitButton012
            BindFillSplitButton(splitBtn, Plot.PlotData.InteriorFill)
            SplitButton012 = splitBtn
            ' This uses SplitButton2, not SplitButton2 from the symbol section. It takes
            ' the 45-degree fill and is stored through SetSplitButton22.
            splitBtn = SplitButton2
            BindFillSplitButton(splitBtn, Plot.Line45Fill)
            SplitButton2 = splitBtn

            spin = SpinBox08
            ' Transparencies come first, then the four PlotData margins in the order 3, 2, 0, 1,
            ' then the data height and width. Only these lines tie each spin box to its index.
            BindSpinBoxValue(spin, Plot.PlotData.BackgroundTransparency)
            SpinBox08 = spin
            spin = SpinBox07
            BindSpinBoxValue(spin, Plot.PlotData.InteriorTransparency)
            SpinBox07 = spin
            spin = SpinBox14
            BindSpinBoxValue(spin, Plot.PlotData.Margin(3))
            SpinBox14 = spin
            spin = SpinBox13
            BindSpinBoxValue(spin, Plot.PlotData.Margin(2))
            SpinBox13 = spin
            spin = SpinBox122
            BindSpinBoxValue(spin, Plot.PlotData.Margin(0))
            SpinBox122 = spin
            spin = SpinBox11
            BindSpinBoxValue(spin, Plot.PlotData.Margin(1))
            SpinBox11 = spin
            spin = SpinBox09
            BindSpinBoxValue(spin, Plot.PlotData.DataHeight)
            SpinBox09 = spin
            spin = SpinBox10
            BindSpinBoxValue(spin, Plot.PlotData.DataWidth)
            SpinBox10 = spin

            ' These five panels are disabled on every call, and nothing later in this method
            ' enables them again. Unlike PanelD and Panel043 below, their state here does not
            ' depend on any Plot value.
            CType(GetPanelP(), Control).Enabled = False
            CType(GetPanelK(), Control).Enabled = False
            CType(PanelL, Control).Enabled = False
            CType(GetPanelNc7(), Control).Enabled = False
            CType(GetPanel062(), Control).Enabled = False

            ' The three lists are filled before CheckedListBoxNc1 is given a selection, so the
            ' count check below runs after all three fills.
            FillGroupList(0)
            FillRefList(0)
            FillLegendList(0)
            ' Setting SelectedIndex to 0 on an empty list throws ArgumentOutOfRangeException,
            ' which is why the count is checked first. When the index actually changes, the list
            ' raises SelectedIndexChanged, which reaches LoadLegendGroupSettings if the handler
            ' block at the top has run. With no items, the list is left without a selection.
            If GetCheckedListBoxNc1().Items.Count > 0 Then
                GetCheckedListBoxNc1().SelectedIndex = 0
            End If

            btn = ButtonNc9
            BindButtonClick(btn)
            ButtonNc9 = DirectCast(btn, ButtonNC)
            btn = ButtonNc16
            BindButtonClick(btn)
            ButtonNc16 = DirectCast(btn, ButtonNC)
            ' SyncLegendRadioButtons runs after the list selection and the two button bindings,
            ' and before the legend label check boxes.
            SyncLegendRadioButtons()

            'Legend
            chk = CheckBoxNc2
            ctl = PanelNC2
            ' Legend labels: Label.Active pairs with PanelNC2 and Label2.Active with PanelNC32,
            ' while Legend.Active itself has no paired control.
            BindCheckBox(chk, ctl, Plot.Legend.Label.Active)
            PanelNC2 = DirectCast(ctl, PanelNC)
            CheckBoxNc2 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc1
            ctl = PanelNC32
            BindCheckBox(chk, ctl, Plot.Legend.Label2.Active)
            PanelNC32 = DirectCast(ctl, PanelNC)
            CheckBoxNc1 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox52
            BindCheckBox(chk, Plot.Legend.Active)
            CheckBox52 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc
            ctl = GetSplitButton()
            BindCheckBox(chk, ctl, Plot.Legend.ShowFrame)
            SplitButton = DirectCast(ctl, SplitButton)
            CheckBoxNc = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNcB
            ctl = PanelNcI
            BindCheckBox(chk, ctl, Plot.Legend.ShowFill)
            PanelNcI = DirectCast(ctl, PanelNC)
            CheckBoxNcB = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc3
            ' The NewColumn flags for TextLabels(1), ValueLabels2(1) and SymbolLabels(1) are bound
            ' without paired controls. The ShowVertSpace and CustomTitle flags that follow each
            ' pair with a panel.
            BindCheckBox(chk, Plot.Legend.TextLabels(1).NewColumn)
            CheckBoxNc3 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox09
            BindCheckBox(chk, Plot.Legend.ValueLabels2(1).NewColumn)
            CheckBox09 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox102
            BindCheckBox(chk, Plot.Legend.SymbolLabels(1).NewColumn)
            CheckBox102 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc4
            ctl = panelNc43
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).ShowVertSpace)
            panelNc43 = DirectCast(ctl, PanelNC)
            CheckBoxNc4 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc5
            ctl = PanelNC5
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).ShowVertSpace)
            PanelNC5 = DirectCast(ctl, PanelNC)
            CheckBoxNc5 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc6
            ctl = PanelNC6
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).ShowVertSpace)
            PanelNC6 = DirectCast(ctl, PanelNC)
            CheckBoxNc6 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc7
            ctl = PanelNC83
            ' The CustomTitle pairs use PanelNC83, PanelNC92 and PanelNC102, one per label family,
            ' in the same text, value, symbol order as above.
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomTitle)
            PanelNC83 = DirectCast(ctl, PanelNC)
            CheckBoxNc7 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxNc8
            ctl = PanelNC92
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomTitle)
            PanelNC92 = DirectCast(ctl, PanelNC)
            CheckBoxNc8 = DirectCast(chk, CheckBoxNC)

            chk = ScatterCheckBox1
            ctl = PanelNC102
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomTitle)
            PanelNC102 = DirectCast(ctl, PanelNC)
            ScatterCheckBox1 = DirectCast(chk, CheckBoxNC)

            ' legendTitleItems is shared by both legend label combos: ComboBox43 for Label.Text
            ' and ComboBoxNC5 for Label2.Text.
            Dim legendTitleItems As String = StringTable.ReadString(60160)
            cbo2 = ComboBox43
            SetComboText(cbo2, legendTitleItems, Plot.Legend.Label.Text)
            ComboBox43 = cbo2
            cbo2 = ComboBoxNC5
            SetComboText(cbo2, legendTitleItems, Plot.Legend.Label2.Text)
            ComboBoxNC5 = cbo2

            splitBtn = SplitButtonB
            ' The legend fill and frame use different helpers. The frame's split button is the
            ' same one paired with ShowFrame above, read again through GetSplitButton.
            BindFillSplitButton(splitBtn, Plot.Legend.Fill)
            SplitButtonB = splitBtn
            splitBtn = GetSplitButton()
            BindLineGroupButton(splitBtn, Plot.Legend.Frame)
            SplitButton = splitBtn

            btn = Button33
            ' This run binds sixteen legend buttons for clicks. Their order carries no dependency
            ' in this method's own code.
            BindButtonClick(btn)
            Button33 = DirectCast(btn, ButtonNC)
            btn = ButtonNc2
            BindButtonClick(btn)
            ButtonNc2 = DirectCast(btn, ButtonNC)
            btn = Button013
            BindButtonClick(btn)
            Button013 = DirectCast(btn, ButtonNC)
            btn = Button
            BindButtonClick(btn)
            Button = DirectCast(btn, ButtonNC)
            btn = ButtonB
            BindButtonClick(btn)
            ButtonB = DirectCast(btn, ButtonNC)
            btn = ButtonD
            BindButtonClick(btn)
            ButtonD = DirectCast(btn, ButtonNC)
            btn = ButtonA
            BindButtonClick(btn)
            ButtonA = DirectCast(btn, ButtonNC)
            btn = ButtonC
            BindButtonClick(btn)
            ButtonC = DirectCast(btn, ButtonNC)
            btn = ButtonF
            BindButtonClick(btn)
            ButtonF = DirectCast(btn, ButtonNC)
            btn = Button02
            BindButtonClick(btn)
            Button02 = DirectCast(btn, ButtonNC)
            btn = ButtonE
            BindButtonClick(btn)
            ButtonE = DirectCast(btn, ButtonNC)
            btn = Button01
            BindButtonClick(btn)
            Button01 = DirectCast(btn, ButtonNC)
            btn = ButtonH
            BindButtonClick(btn)
            ButtonH = DirectCast(btn, ButtonNC)
            btn = Button042
            BindButtonClick(btn)
            Button042 = DirectCast(btn, ButtonNC)
            btn = ButtonG
            BindButtonClick(btn)
            ButtonG = DirectCast(btn, ButtonNC)
            btn = Button032
            BindButtonClick(btn)
            Button032 = DirectCast(btn, ButtonNC)

            'Example data
            spin = SpinBox
            ' The example data settings start with two spin boxes, one for NumGroups and one for
            ' NumPointsPerGroup, both passed as stored.
            BindSpinBoxValue(spin, Plot.Limits.NumGroups)
            SpinBox = spin
            spin = SpinBoxFirst
            BindSpinBoxValue(spin, Plot.Limits.NumPointsPerGroup)
            SpinBoxFirst = spin

            ' The six range combos share one item list and receive their Plot limits as text
            ' through CStr, which formats with the current culture. If a limit is floating point,
            ' 2.5 arrives as "2.5" under a culture with a decimal point and as "2,5" under one
            ' that uses a decimal comma.
            Dim exampleRangeItems As String = StringTable.ReadString(60213)
            cbo2 = ComboBoxThirteenth
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.XMin))
            ComboBoxThirteenth = cbo2
            cbo2 = ComboBoxTwelfth
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.XMax))
            ComboBoxTwelfth = cbo2
            cbo2 = LegendComboBox
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.YMin))
            LegendComboBox = cbo2
            cbo2 = AxisComboBox
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.YMax))
            AxisComboBox = cbo2
            cbo2 = ComboBox022
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.ZMin))
            ComboBox022 = cbo2
            cbo2 = ComboBox032
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.ZMax))
            ComboBox032 = cbo2

            chk = CheckBoxFirst
            ' Each axis has an integers-only flag with no paired control: XIntsOnly on
            ' CheckBoxFirst, YIntsOnly on CheckBoxSecond and ZIntsOnly on CheckBox04.
            BindCheckBox(chk, Plot.Limits.XIntsOnly)
            CheckBoxFirst = DirectCast(chk, CheckBoxNC)
            chk = CheckBoxSecond
            BindCheckBox(chk, Plot.Limits.YIntsOnly)
            CheckBoxSecond = DirectCast(chk, CheckBoxNC)
            chk = CheckBox04
            BindCheckBox(chk, Plot.Limits.ZIntsOnly)
            CheckBox04 = DirectCast(chk, CheckBoxNC)

            btn = PrimaryButton
            ' These seven buttons close the example data block, and this method only binds them
            ' for clicks.
            BindButtonClick(btn)
            PrimaryButton = DirectCast(btn, ButtonNC)
            btn = ButtonNc42
            BindButtonClick(btn)
            ButtonNc42 = DirectCast(btn, ButtonNC)
            btn = ButtonNc32
            BindButtonClick(btn)
            ButtonNc32 = DirectCast(btn, ButtonNC)
            btn = ButtonNc62
            BindButtonClick(btn)
            ButtonNc62 = DirectCast(btn, ButtonNC)
            btn = ButtonNc52
            BindButtonClick(btn)
            ButtonNc52 = DirectCast(btn, ButtonNC)
            btn = ButtonNc82
            BindButtonClick(btn)
            ButtonNc82 = DirectCast(btn, ButtonNC)
            btn = ButtonNc72
            BindButtonClick(btn)
            ButtonNc72 = DirectCast(btn, ButtonNC)

            spin = SpinBoxNc
            ' Legend transparency is bound here, after the example data block and apart from the
            ' other legend spin boxes.
            BindSpinBoxValue(spin, Plot.Legend.Transparency)
            SpinBoxNc = spin

            ' These item lists are read once, and some are shared: colorSourceItems feeds both
            ' ComboB and ComboD, and actualSizeItems feeds both ComboBox02 and ComboBox05.
            Dim groupColorItems As String = StringTable.ReadString(350133)
            Dim colorSourceItems As String = StringTable.ReadString(60469)
            ' The width source list is the text in _statusText followed by the string table entry.
            ' Whatever _statusText holds when EventLinks runs becomes the start of ComboA's list.
            Dim widthSourceItems As String = _statusText & StringTable.ReadString(60512)
            Dim sizeColorItems As String = StringTable.ReadString(60539)
            Dim actualSizeItems As String = StringTable.ReadString(80116)
            Dim symbolDisplayItems As String = StringTable.ReadString(60753)
            Dim showSymbolItems As String = StringTable.ReadString(60810)
            Dim squareItems As String = StringTable.ReadString(60919)
            Dim labelOrderItems As String = ""
            ' labelOrderItems starts as an empty string and keeps it if CurrentSheetOptions
            ' matches neither On nor Off. That empty string is then what SetComboIndex receives
            ' for ComboBoxNc2.
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.Off
                    labelOrderItems = StringTable.ReadString(60966)
                Case GlobalSettings.GlobalSettingsRecord.On
                    labelOrderItems = StringTable.ReadString(61061)
            End Select
            Dim entryDirectionItems As String = StringTable.ReadString(61168)
            Dim columnCountItems As String = StringTable.ReadString(61201)
            Dim activeOnlyItems As String = StringTable.ReadString(61312)

            cbo2 = ComboBox03
            SetComboIndex(cbo2, symbolDisplayItems, Plot.Legend.GLabSymDisplayType)
            ComboBox03 = cbo2
            cbo2 = ComboBox02
            SetComboIndex(cbo2, actualSizeItems, Plot.Legend.GLabUseActualSymSize)
            ComboBox02 = cbo2
            cbo2 = ComboBox04
            SetComboIndex(cbo2, squareItems, Plot.Legend.SLabDisplayAsSquares)
            ComboBox04 = cbo2
            cbo2 = ComboBox05
            SetComboIndex(cbo2, actualSizeItems, Plot.Legend.SLabUseActualSymSize)
            ComboBox05 = cbo2
            cbo2 = GetComboBoxNc2()
            ' LabelOrder is passed as stored, and the list it is matched against depends on the
            ' sheet option chosen above.
            SetComboIndex(cbo2, labelOrderItems, Plot.Legend.TextLabels(1).LabelOrder)
            ComboBoxNc2 = cbo2

            txt = GetTextBoxNc1()
            ' CombiningText is the first legend text box and, like every legend text box after it,
            ' passes 1 as the first argument.
            SetTextBoxValue(1, txt, Plot.Legend.TextLabels(1).CombiningText)
            TextBoxNc1 = txt

            cbo2 = ComboBoxNc3
            SetComboIndex(cbo2, columnCountItems, Plot.Legend.NumColumns)
            ComboBoxNc3 = cbo2
            cbo2 = ComboBoxNC4
            SetComboIndex(cbo2, entryDirectionItems, Plot.Legend.EntryDirection)
            ComboBoxNC4 = cbo2
            cbo2 = ComboBox013
            ' ConnLine.Option1 reads its item list inline, and so do the seven fill direction
            ' combos that follow.
            SetComboIndex(cbo2, StringTable.ReadString(61369), Plot.ConnLine.Option1)
            ComboBox013 = cbo2
            cbo2 = ComboBox23
            ' The seven fill direction combos, for ConnFill, RegFill, LoessFill, MedSmoothFill,
            ' PolyFill, SplineFill and the 45-degree fill, read the same string table entry, each
            ' through its own ReadString call.
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.ConnFill.FillDirection)
            ComboBox23 = cbo2
            cbo2 = RegFillDirectionCombo
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.RegFill.FillDirection)
            RegFillDirectionCombo = cbo2
            cbo2 = ComboBox12
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.LoessFill.FillDirection)
            ComboBox12 = cbo2
            cbo2 = ComboBox42
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.MedSmoothFill.FillDirection)
            ComboBox42 = cbo2
            cbo2 = ComboBox32
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.PolyFill.FillDirection)
            ComboBox32 = cbo2
            cbo2 = ComboBox5
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.SplineFill.FillDirection)
            ComboBox5 = cbo2
            cbo2 = ComboBox62
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.Line45FillDirection)
            ComboBox62 = cbo2

            spin = SpinBox2
            ' Spline.Option1 is shown one higher than it is stored: a stored 0 arrives as 1 and a
            ' stored 3 as 4. Loess.Option2 below gets the same offset, while Loess.Option1,
            ' Loess.Option3 and NumCalcs are passed unchanged.
            BindSpinBoxValue(spin, Plot.Spline.Option1 + 1)
            SpinBox2 = spin
            spin = SpinBox05
            BindSpinBoxValue(spin, Plot.Loess.Option1)
            SpinBox05 = spin
            spin = SpinBox1
            BindSpinBoxValue(spin, Plot.Loess.Option2 + 1)
            SpinBox1 = spin
            spin = SpinBox04
            BindSpinBoxValue(spin, Plot.Loess.Option3)
            SpinBox04 = spin
            spin = SpinBox06
            BindSpinBoxValue(spin, Plot.Loess.NumCalcs)
            SpinBox06 = spin
            spin = SpinBox32
            BindSpinBoxValue(spin, Plot.Line45FillTransparency)
            SpinBox32 = spin

            cbo2 = ComboBox01
            ' For the legend color sources, ComboBox01 uses the group color list, ComboB and
            ' ComboD share the color source list, and ComboE uses the size color list. ComboBox012
            ' reads its width source list inline.
            SetComboIndex(cbo2, groupColorItems, Plot.Legend.GLabColorSource)
            ComboBox01 = cbo2
            cbo2 = ComboB
            SetComboIndex(cbo2, colorSourceItems, Plot.Legend.TLabColorSource)
            ComboB = cbo2
            cbo2 = ComboA
            ' TLabWidthSource fills ComboA here, and just below it also decides whether PanelD is
            ' enabled.
            SetComboIndex(cbo2, widthSourceItems, Plot.Legend.TLabWidthSource)
            ComboA = cbo2
            cbo2 = GetComboBoxNc12()
            SetComboIndex(cbo2, showSymbolItems, Plot.Legend.TextLabels(1).ShowSymbols)
            ComboBoxNc12 = cbo2
            cbo2 = ComboD
            SetComboIndex(cbo2, colorSourceItems, Plot.Legend.VLabColorSource)
            ComboD = cbo2
            cbo2 = ComboBox012
            SetComboIndex(cbo2, StringTable.ReadString(61481), Plot.Legend.VLabWidthSource)
            ComboBox012 = cbo2
            cbo2 = ComboE
            SetComboIndex(cbo2, sizeColorItems, Plot.Legend.SLabColorSource)
            ComboE = cbo2
            cbo2 = ViewComboBox
            SetComboIndex(cbo2, activeOnlyItems, Plot.Legend.ActiveOnlyIfMultiGroups)
            ViewComboBox = cbo2

            ' A width source of 0 disables PanelD, and any other value, for example 1 or 2,
            ' enables it; Panel043 follows VLabWidthSource the same way. These checks run after
            ' the combos are bound, so the panels match the values the combos received.
            If Plot.Legend.TLabWidthSource = 0 Then
                CType(GetPanelD(), Control).Enabled = False
            Else
                CType(GetPanelD(), Control).Enabled = True
            End If
            If Plot.Legend.VLabWidthSource = 0 Then
                CType(GetPanel043(), Control).Enabled = False
            Else
                CType(GetPanel043(), Control).Enabled = True
            End If

            spin = GetSpinBoxNc2()
            ' Vertical space for the three label families, in text, value, symbol order, goes to
            ' the spin boxes read through GetSpinBoxNc2, GetSpinBoxNc3 and GetSpinBoxNc4. They are
            ' stored back through SpinBoxNc2, SpinBoxNc3 and SpinBoxNc4.
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(1).VerticalSpace)
            SpinBoxNc2 = spin
            spin = GetSpinBoxNc3()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(1).VerticalSpace)
            SpinBoxNc3 = spin
            spin = GetSpinBoxNc4()
            BindSpinBoxValue(spin, Plot.Legend.SymbolLabels(1).VerticalSpace)
            SpinBoxNc4 = spin
            spin = SpinBox4
            ' Symbol size comes from index 0 of GroupLabels for SpinBox4 and of SymbolLabels for
            ' SpinBoxNc1, and from SymbolLabels(1) for SpinBox03.
            BindSpinBoxValue(spin, Plot.Legend.GroupLabels(0).SymbolSize)
            SpinBox4 = spin
            spin = SpinBoxNc1
            BindSpinBoxValue(spin, Plot.Legend.SymbolLabels(0).SymbolSize)
            SpinBoxNc1 = spin
            spin = GetSpinBox03()
            BindSpinBoxValue(spin, Plot.Legend.SymbolLabels(1).SymbolSize)
            SpinBox03 = spin
            spin = SpinD
            ' Width and length are bound for index 0 and index 1 of both TextLabels and
            ' ValueLabels2. SpinD and SpinC take index 0 of TextLabels and SpinA and SpinB take
            ' index 1. SpinBox012 and SpinBox02 take index 0 of ValueLabels2 and SpinF and SpinE
            ' take index 1.
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(0).Width)
            SpinD = spin
            spin = GetSpinA()
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(1).Width)
            SpinA = spin
            spin = SpinC
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(0).Length)
            SpinC = spin
            spin = GetSpinB()
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(1).Length)
            SpinB = spin
            spin = SpinBox012
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(0).Width)
            SpinBox012 = spin
            spin = SpinBox02
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(0).Length)
            SpinBox02 = spin
            spin = GetSpinF()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(1).Width)
            SpinF = spin
            spin = GetSpinE()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(1).Length)
            SpinE = spin

            txt = GetTextBoxNc2()
            ' The title texts for the three label families and the group label text all pass 1 as
            ' the first argument, like the other legend text boxes.
            SetTextBoxValue(1, txt, Plot.Legend.TextLabels(1).Title.Text)
            TextBoxNc2 = txt
            txt = GetTextBoxNc3()
            SetTextBoxValue(1, txt, Plot.Legend.ValueLabels2(1).Title.Text)
            TextBoxNc3 = txt
            txt = GetTextBoxNc4()
            SetTextBoxValue(1, txt, Plot.Legend.SymbolLabels(1).Title.Text)
            TextBoxNc4 = txt
            txt = TextBox10
            SetTextBoxValue(1, txt, Plot.Legend.GroupLabels(1).TxT.Text)
            TextBox10 = txt

            Dim textLabelItems As String = ""
            ' As with labelOrderItems, CurrentSheetOptions chooses the text label list, and the
            ' list stays an empty string if neither case matches.
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.On
                    textLabelItems = StringTable.ReadString(61540)
                Case GlobalSettings.GlobalSettingsRecord.Off
                    textLabelItems = StringTable.ReadString(61786)
            End Select
            cbo2 = GetComboC()
            ' ComboC is filled by text rather than by index, using the current
            ' TextLabels(1).TxT.Text.
            SetComboText(cbo2, textLabelItems, Plot.Legend.TextLabels(1).TxT.Text)
            ComboC = cbo2

            txt = GetTextBox01()
            SetTextBoxValue(1, txt, Plot.Legend.ValueLabels2(1).TxT.Text)
            TextBox01 = txt
            txt = GetTextBox02()
            SetTextBoxValue(1, txt, Plot.Legend.SymbolLabels(1).TxT.Text)
            TextBox02 = txt

            chk = CheckBox2
            ' Button was already bound for clicks in the legend button list. Here it becomes
            ' the control paired with the custom-font check box.
            ctl = Button
            BindCheckBox(chk, ctl, Plot.Legend.GroupLabels(1).CustomFont)
            Button = DirectCast(ctl, ButtonNC)
            CheckBox2 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox1
            ctl = TextBox10
            ' TextBox10 was given GroupLabels(1).TxT.Text above and now becomes the control paired
            ' with CheckBox1 for CustomLabel, so its text is set before the pairing.
            BindCheckBox(chk, ctl, Plot.Legend.GroupLabels(1).CustomLabel)
            TextBox10 = DirectCast(ctl, TextBoxNC)
            CheckBox1 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox07
            ctl = PanelNC1
            ' ShowByGroups pairs CheckBox07 with PanelNC1, and it is the only TextLabels(1) flag
            ' in this run that is not one of the Custom flags.
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).ShowByGroups)
            PanelNC1 = DirectCast(ctl, PanelNC)
            CheckBox07 = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxB
            ctl = PanelJ
            ' TextLabels(1) has four custom flags here, for font, layout, width and length, each
            ' with its own panel. ValueLabels2(1) has the same four, and SymbolLabels(1) has font,
            ' layout and size.
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomFont)
            PanelJ = DirectCast(ctl, PanelNC)
            CheckBoxB = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxA
            ctl = PanelI
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomLayout)
            PanelI = DirectCast(ctl, PanelNC)
            CheckBoxA = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxD
            ctl = PanelH
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomWidth)
            PanelH = DirectCast(ctl, PanelNC)
            CheckBoxD = DirectCast(chk, CheckBoxNC)

            chk = CheckBoxC
            ctl = PanelG
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomLength)
            PanelG = DirectCast(ctl, PanelNC)
            CheckBoxC = DirectCast(chk, CheckBoxNC)

            chk = CheckBox043
            ctl = Panel02
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomFont)
            Panel02 = DirectCast(ctl, PanelNC)
            CheckBox043 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox033
            ctl = PanelS
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomLayout)
            PanelS = DirectCast(ctl, PanelNC)
            CheckBox033 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox022
            ctl = PanelR
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomWidth)
            PanelR = DirectCast(ctl, PanelNC)
            CheckBox022 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox01
            ctl = PanelQ
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomLength)
            PanelQ = DirectCast(ctl, PanelNC)
            CheckBox01 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox06
            ctl = Panel08
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomFont)
            Panel08 = DirectCast(ctl, PanelNC)
            CheckBox06 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox052
            ctl = Panel07
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomLayout)
            Panel07 = DirectCast(ctl, PanelNC)
            CheckBox052 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox11
            ctl = Panel13
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomSize)
            Panel13 = DirectCast(ctl, PanelNC)
            CheckBox11 = DirectCast(chk, CheckBoxNC)

            spin = SpinBox042
            ' MarginInside is bound in index order 0, 1, 3, 2, followed by the between-columns and
            ' symbol-to-text spacings. The outer Margin below follows the same 0, 1, 3, 2 order.
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(0))
            SpinBox042 = spin
            spin = SpinBox023
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(1))
            SpinBox023 = spin
            spin = SpinBox033
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(3))
            SpinBox033 = spin
            spin = SpinBox013
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(2))
            SpinBox013 = spin
            spin = SpinBox052
            BindSpinBoxValue(spin, Plot.Legend.MarginInsideBetweenColumns)
            SpinBox052 = spin
            spin = SpinBox062
            BindSpinBoxValue(spin, Plot.Legend.MarginInsideBetweenSymText)
            SpinBox062 = spin
            spin = SpinBox62
            BindSpinBoxValue(spin, Plot.Legend.Margin(0))
            SpinBox62 = spin
            spin = SpinBox5
            BindSpinBoxValue(spin, Plot.Legend.Margin(1))
            SpinBox5 = spin
            spin = SpinBox42
            BindSpinBoxValue(spin, Plot.Legend.Margin(3))
            SpinBox42 = spin
            spin = SpinBox72
            BindSpinBoxValue(spin, Plot.Legend.Margin(2))
            SpinBox72 = spin

            ' EmptyHandler and then UpdateLegendSlabs run only after every legend control in this
            ' method has been bound.
            EmptyHandler()
            UpdateLegendSlabs()

            'Regression and smoothing
            spin = GetSpinBox01()
            ' Math.Max raises the shown count to at least 2: a stored NumCalcs of 0 or 1 arrives
            ' as 2, and 50 arrives as 50.
            BindSpinBoxValue(spin, Math.Max(Plot.RegLine.NumCalcs, 2))
            SpinBox01 = spin
            spin = CLIndAlphaSpin
            ' The four alpha spin boxes get their values here, before the five-argument
            ' BindCheckBox calls below receive them again as the last paired control.
            BindSpinBoxValue(spin, Plot.CLInd.Alpha)
            CLIndAlphaSpin = spin
            spin = ConBandAlphaSpin
            BindSpinBoxValue(spin, Plot.ConBand.Alpha)
            ConBandAlphaSpin = spin
            spin = CLMeanAlphaSpin
            BindSpinBoxValue(spin, Plot.CLMean.Alpha)
            CLMeanAlphaSpin = spin
            spin = ProbEllipseAlphaSpin
            BindSpinBoxValue(spin, Plot.ProbEllipse.Alpha)
            ProbEllipseAlphaSpin = spin

            chk = CheckBox032
            ctl = Button08
            ' Each robust and orthogonal regression flag pairs with one button, and RegLine and
            ' RegFill pair with Button52 and Button62.
            BindCheckBox(chk, ctl, Plot.RobRegM.Active)
            Button08 = DirectCast(ctl, ButtonNC)
            CheckBox032 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox042
            ctl = Button07
            BindCheckBox(chk, ctl, Plot.RobRegQ.Active)
            Button07 = DirectCast(ctl, ButtonNC)
            CheckBox042 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox023
            ctl = Button06
            BindCheckBox(chk, ctl, Plot.LinRegXY.Active)
            Button06 = DirectCast(ctl, ButtonNC)
            CheckBox023 = DirectCast(chk, CheckBoxNC)

            chk = CheckBox012
            ctl = Button05
            BindCheckBox(chk, ctl, Plot.OrthReg.Active)
            Button05 = DirectCast(ctl, ButtonNC)
            CheckBox012 = DirectCast(chk, CheckBoxNC)

            chk = RegLineCheckBox
            ctl = Button52
            BindCheckBox(chk, ctl, Plot.RegLine.Active)
            Button52 = DirectCast(ctl, ButtonNC)
            RegLineCheckBox = DirectCast(chk, CheckBoxNC)

            chk = RegFillCheckBox
            ctl = Button62
            BindCheckBox(chk, ctl, Plot.RegFill.Active)
            Button62 = DirectCast(ctl, ButtonNC)
            RegFillCheckBox = DirectCast(chk, CheckBoxNC)

            ' Each DecodeRegressionOption call fills optionA and optionB from one stored option,
            ' and the two check boxes bound next read them before the following call overwrites
            ' them. Moving a decode call below the check boxes that follow it would bind those
            ' boxes to the previous option's values.
            ScatterPlot3DModule.DecodeRegressionOption(Plot.RegLine.Option1, optionA, optionB, 4)
            chk = RegOption1CheckBoxA
            BindCheckBox(chk, optionA)
            RegOption1CheckBoxA = DirectCast(chk, CheckBoxNC)
            chk = RegOption1CheckBoxB
            BindCheckBox(chk, optionB)
            RegOption1CheckBoxB = DirectCast(chk, CheckBoxNC)

            ScatterPlot3DModule.DecodeRegressionOption(Plot.RegLine.Option2, optionA, optionB, 3)
            chk = RegOption2CheckBoxA
            BindCheckBox(chk, optionA)
            RegOption2CheckBoxA = DirectCast(chk, CheckBoxNC)
            chk = RegOption2CheckBoxB
            BindCheckBox(chk, optionB)
            RegOption2CheckBoxB = DirectCast(chk, CheckBoxNC)

            ScatterPlot3DModule.DecodeRegressionOption(Plot.RegLine.Option3, optionA, optionB, 1)
            chk = RegOption3CheckBoxA
            BindCheckBox(chk, optionA)
            RegOption3CheckBoxA = DirectCast(chk, CheckBoxNC)
            chk = RegOption3CheckBoxB
            BindCheckBox(chk, optionB)
            RegOption3CheckBoxB = DirectCast(chk, CheckBoxNC)

            chk = ResidLineCheckBox
            ctl = ResidLineButton
            BindCheckBox(chk, ctl, Plot.ResidLine.Active)
            ResidLineButton = DirectCast(ctl, ButtonNC)
            ResidLineCheckBox = DirectCast(chk, CheckBoxNC)

            chk = CLIndCheckBox
            chk2 = CLIndFillCheckBox
            ctl = CLIndLineButton
            ctl2 = CLIndFillButton
            ctl3 = CLIndAlphaSpin
            ' The five-control form takes, in order, the line check box, the fill check box, the
            ' line button, the fill button and a fifth control, followed by the line flag and the
            ' fill flag. For CLInd the fifth control is CLIndAlphaSpin, so ctl3 is cast back to
            ' SpinBoxNC.
            BindCheckBox(chk, chk2, ctl, ctl2, ctl3, Plot.CLInd.Active, Plot.CLIndFill.Active)
            CLIndAlphaSpin = DirectCast(ctl3, SpinBoxNC)
            CLIndFillButton = DirectCast(ctl2, ButtonNC)
            CLIndLineButton = DirectCast(ctl, ButtonNC)
            CLIndFillCheckBox = DirectCast(chk2, CheckBoxNC)
            CLIndCheckBox = DirectCast(chk, CheckBoxNC)

            chk2 = ConBandCheckBox
            chk = ConBandFillCheckBox
            ctl3 = ConBandLineButton
            ctl2 = ConBandFillButton
            ctl = ConBandAlphaSpin
            ' From here the local names are swapped: chk2 holds the line check box and chk the
            ' fill one, and ctl3 holds the line button and ctl the fifth control. The argument
            ' positions stay the same as in the CLInd call. Store-backs follow the locals, so
            ' ConBandAlphaSpin now comes from ctl.
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.ConBand.Active, Plot.ConBandFill.Active)
            ConBandAlphaSpin = DirectCast(ctl, SpinBoxNC)
            ConBandFillButton = DirectCast(ctl2, ButtonNC)
            ConBandLineButton = DirectCast(ctl3, ButtonNC)
            ConBandFillCheckBox = DirectCast(chk, CheckBoxNC)
            ConBandCheckBox = DirectCast(chk2, CheckBoxNC)

            chk2 = CLMeanCheckBox
            chk = CLMeanFillCheckBox
            ctl3 = CLMeanLineButton
            ctl2 = CLMeanFillButton
            ctl = CLMeanAlphaSpin
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.CLMean.Active, Plot.CLMeanFill.Active)
            CLMeanAlphaSpin = DirectCast(ctl, SpinBoxNC)
            CLMeanFillButton = DirectCast(ctl2, ButtonNC)
            CLMeanLineButton = DirectCast(ctl3, ButtonNC)
            CLMeanFillCheckBox = DirectCast(chk, CheckBoxNC)
            CLMeanCheckBox = DirectCast(chk2, CheckBoxNC)

            chk2 = ProbEllipseCheckBox
            chk = ProbEllipseFillCheckBox
            ctl3 = ProbEllipseLineButton
            ctl2 = ProbEllipseFillButton
            ctl = ProbEllipseAlphaSpin
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.ProbEllipse.Active, Plot.ProbEllipseFill.Active)
            ProbEllipseAlphaSpin = DirectCast(ctl, SpinBoxNC)
            ProbEllipseFillButton = DirectCast(ctl2, ButtonNC)
            ProbEllipseLineButton = DirectCast(ctl3, ButtonNC)
            ProbEllipseFillCheckBox = DirectCast(chk, CheckBoxNC)
            ProbEllipseCheckBox = DirectCast(chk2, CheckBoxNC)

            chk2 = NcCheckBoxFifth
            chk = CheckBox092
            ctl3 = ButtonNc15
            ctl2 = Panel12
            ctl = Panel06
            ' In the polynomial, loess, median smoothing, spline and connecting line blocks the
            ' fifth control is a panel rather than a spin box, so ctl is cast to PanelNC. The fill
            ' button position also holds a panel, so ctl2 is cast to PanelNC as well.
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.Poly.Active, Plot.PolyFill.Active)
            Panel06 = DirectCast(ctl, PanelNC)
            Panel12 = DirectCast(ctl2, PanelNC)
            ButtonNc15 = DirectCast(ctl3, ButtonNC)
            CheckBox092 = DirectCast(chk, CheckBoxNC)
            NcCheckBoxFifth = DirectCast(chk2, CheckBoxNC)

            chk2 = NcCheckBoxFourth
            chk = CheckBox08
            ctl3 = ButtonNc14
            ctl2 = Panel11
            ctl = Panel05
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.Loess.Active, Plot.LoessFill.Active)
            Panel05 = DirectCast(ctl, PanelNC)
            Panel11 = DirectCast(ctl2, PanelNC)
            ButtonNc14 = DirectCast(ctl3, ButtonNC)
            CheckBox08 = DirectCast(chk, CheckBoxNC)
            NcCheckBoxFourth = DirectCast(chk2, CheckBoxNC)

            chk2 = NcCheckBoxThird
            chk = CheckBox062
            ctl3 = ButtonNc132
            ctl2 = Panel09
            ctl = Panel082
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.MedSmooth.Active, Plot.MedSmoothFill.Active)
            Panel082 = DirectCast(ctl, PanelNC)
            Panel09 = DirectCast(ctl2, PanelNC)
            ButtonNc132 = DirectCast(ctl3, ButtonNC)
            CheckBox062 = DirectCast(chk, CheckBoxNC)
            NcCheckBoxThird = DirectCast(chk2, CheckBoxNC)

            chk2 = NcCheckBoxAlt
            chk = CheckBox072
            ctl3 = ButtonNc122
            ctl2 = Panel102
            ctl = Panel072
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.Spline.Active, Plot.SplineFill.Active)
            Panel072 = DirectCast(ctl, PanelNC)
            Panel102 = DirectCast(ctl2, PanelNC)
            ButtonNc122 = DirectCast(ctl3, ButtonNC)
            CheckBox072 = DirectCast(chk, CheckBoxNC)
            NcCheckBoxAlt = DirectCast(chk2, CheckBoxNC)

            chk2 = NcCheckBox
            chk = CheckBox13
            ctl3 = ButtonNc112
            ctl2 = Panel132
            ctl = Panel1
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.ConnLine.Active, Plot.ConnFill.Active)
            Panel1 = DirectCast(ctl, PanelNC)
            Panel132 = DirectCast(ctl2, PanelNC)
            ButtonNc112 = DirectCast(ctl3, ButtonNC)
            CheckBox13 = DirectCast(chk, CheckBoxNC)
            NcCheckBox = DirectCast(chk2, CheckBoxNC)

            'Mean planes
            chk2 = CheckBox21
            ctl3 = ButtonNc09
            ' The mean planes use the three-argument form with chk2 and ctl3. Each of the X, Y and
            ' Z line flags pairs with a button, and the three fill flags pair with ButtonSlot
            ' buttons.
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneXLine.Active)
            ButtonNc09 = DirectCast(ctl3, ButtonNC)
            CheckBox21 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBox222
            ctl3 = ButtonNc102
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneYLine.Active)
            ButtonNc102 = DirectCast(ctl3, ButtonNC)
            CheckBox222 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBox82
            ctl3 = Button43
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneZLine.Active)
            Button43 = DirectCast(ctl3, ButtonNC)
            CheckBox82 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxSlot17
            ctl3 = ButtonSlot15
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneXFill.Active)
            ButtonSlot15 = DirectCast(ctl3, ButtonNC)
            CheckBoxSlot17 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxSlot16
            ctl3 = ButtonSlot14
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneYFill.Active)
            ButtonSlot14 = DirectCast(ctl3, ButtonNC)
            CheckBoxSlot16 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxSlot18
            ctl3 = ButtonSlot13
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneZFill.Active)
            ButtonSlot13 = DirectCast(ctl3, ButtonNC)
            CheckBoxSlot18 = DirectCast(chk2, CheckBoxNC)

            spin = SpinBox022
            ' SpinBox022 takes Poly.Option1 unchanged, unlike the spline and loess options above,
            ' which are shown one higher.
            BindSpinBoxValue(spin, Plot.Poly.Option1)
            SpinBox022 = spin

            btn = Button52
            ' This run binds clicks for every button paired with a regression, smoothing or mean
            ' plane check box above, including the CLInd, ConBand, CLMean and ProbEllipse line and
            ' fill buttons. It ends with Button12, Button11, Button10, Button09 and Button13.
            BindButtonClick(btn)
            Button52 = DirectCast(btn, ButtonNC)
            btn = Button06
            BindButtonClick(btn)
            Button06 = DirectCast(btn, ButtonNC)
            btn = Button08
            BindButtonClick(btn)
            Button08 = DirectCast(btn, ButtonNC)
            btn = Button07
            BindButtonClick(btn)
            Button07 = DirectCast(btn, ButtonNC)
            btn = Button05
            BindButtonClick(btn)
            Button05 = DirectCast(btn, ButtonNC)
            btn = ConBandLineButton
            BindButtonClick(btn)
            ConBandLineButton = DirectCast(btn, ButtonNC)
            btn = ProbEllipseLineButton
            BindButtonClick(btn)
            ProbEllipseLineButton = DirectCast(btn, ButtonNC)
            btn = ResidLineButton
            BindButtonClick(btn)
            ResidLineButton = DirectCast(btn, ButtonNC)
            btn = ButtonNc15
            BindButtonClick(btn)
            ButtonNc15 = DirectCast(btn, ButtonNC)
            btn = CLIndLineButton
            BindButtonClick(btn)
            CLIndLineButton = DirectCast(btn, ButtonNC)
            btn = CLMeanLineButton
            BindButtonClick(btn)
            CLMeanLineButton = DirectCast(btn, ButtonNC)
            btn = ButtonNc14
            BindButtonClick(btn)
            ButtonNc14 = DirectCast(btn, ButtonNC)
            btn = ButtonNc132
            BindButtonClick(btn)
            ButtonNc132 = DirectCast(btn, ButtonNC)
            btn = ButtonNc122
            BindButtonClick(btn)
            ButtonNc122 = DirectCast(btn, ButtonNC)
            btn = ButtonNc112
            BindButtonClick(btn)
            ButtonNc112 = DirectCast(btn, ButtonNC)
            btn = ButtonNc09
            BindButtonClick(btn)
            ButtonNc09 = DirectCast(btn, ButtonNC)
            btn = ButtonNc102
            BindButtonClick(btn)
            ButtonNc102 = DirectCast(btn, ButtonNC)
            btn = Button43
            BindButtonClick(btn)
            Button43 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot15
            BindButtonClick(btn)
            ButtonSlot15 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot14
            BindButtonClick(btn)
            ButtonSlot14 = DirectCast(btn, ButtonNC)
            btn = ButtonSlot13
            BindButtonClick(btn)
            ButtonSlot13 = DirectCast(btn, ButtonNC)
            btn = CLIndFillButton
            BindButtonClick(btn)
            CLIndFillButton = DirectCast(btn, ButtonNC)
            btn = CLMeanFillButton
            BindButtonClick(btn)
            CLMeanFillButton = DirectCast(btn, ButtonNC)
            btn = ConBandFillButton
            BindButtonClick(btn)
            ConBandFillButton = DirectCast(btn, ButtonNC)
            btn = ProbEllipseFillButton
            BindButtonClick(btn)
            ProbEllipseFillButton = DirectCast(btn, ButtonNC)
            btn = Button62
            BindButtonClick(btn)
            Button62 = DirectCast(btn, ButtonNC)
            btn = Button12
            BindButtonClick(btn)
            Button12 = DirectCast(btn, ButtonNC)
            btn = Button11
            BindButtonClick(btn)
            Button11 = DirectCast(btn, ButtonNC)
            btn = Button10
            BindButtonClick(btn)
            Button10 = DirectCast(btn, ButtonNC)
            btn = Button09
            BindButtonClick(btn)
            Button09 = DirectCast(btn, ButtonNC)
            btn = Button13
            BindButtonClick(btn)
            Button13 = DirectCast(btn, ButtonNC)

            'rotation
            txt = TextBox4
            ' The four rotation text boxes receive an empty string rather than a Plot value, so
            ' this method shows no stored rotation in them.
            SetTextBoxValue(0, txt, "")
            TextBox4 = txt
            txt = TextBox2
            SetTextBoxValue(0, txt, "")
            TextBox2 = txt
            txt = TextBox3
            SetTextBoxValue(0, txt, "")
            TextBox3 = txt
            txt = TextBox1
            SetTextBoxValue(0, txt, "")
            TextBox1 = txt

            ' FillLineList(0) runs before SplitButton1 is bound to Plot.Line(1).Line.
            FillLineList(0)
            splitBtn = SplitButton1
            BindLineGroupButton(splitBtn, Plot.Line(1).Line)
            SplitButton1 = splitBtn

            'major gridlines
            chk2 = CheckBox10
            ctl3 = GetSplitButton06()
            ' Gridlines are bound only for axes 2, 0 and 4. Each axis has a major and a minor
            ' check box, each paired with a split button that is read through its Get method.
            BindCheckBox(chk2, ctl3, Plot.Axis(2).GridMajor.Active)
            SplitButton06 = DirectCast(ctl3, SplitButton)
            CheckBox10 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBox112
            ctl3 = GetSplitButton05()
            BindCheckBox(chk2, ctl3, Plot.Axis(2).GridMinor.Active)
            SplitButton05 = DirectCast(ctl3, SplitButton)
            CheckBox112 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBox122
            ctl3 = GetSplitButton04()
            BindCheckBox(chk2, ctl3, Plot.Axis(0).GridMajor.Active)
            SplitButton04 = DirectCast(ctl3, SplitButton)
            CheckBox122 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBox132
            ctl3 = GetSplitButton03()
            BindCheckBox(chk2, ctl3, Plot.Axis(0).GridMinor.Active)
            SplitButton03 = DirectCast(ctl3, SplitButton)
            CheckBox132 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc30
            ctl3 = GetSplitButton24()
            BindCheckBox(chk2, ctl3, Plot.Axis(4).GridMajor.Active)
            SplitButton24 = DirectCast(ctl3, SplitButton)
            CheckBoxNc30 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc28
            ctl3 = GetSplitButton22()
            BindCheckBox(chk2, ctl3, Plot.Axis(4).GridMinor.Active)
            SplitButton22 = DirectCast(ctl3, SplitButton)
            CheckBoxNc28 = DirectCast(chk2, CheckBoxNC)

            splitBtn = GetSplitButton04()
            ' The line style bindings take the same split buttons in axis order 0, 2, 4, major
            ' before minor, reading each one again after the check box step stored it.
            BindLineGroupButton(splitBtn, Plot.Axis(0).GridMajor.Line)
            SplitButton04 = splitBtn
            splitBtn = GetSplitButton03()
            BindLineGroupButton(splitBtn, Plot.Axis(0).GridMinor.Line)
            SplitButton03 = splitBtn
            splitBtn = GetSplitButton06()
            BindLineGroupButton(splitBtn, Plot.Axis(2).GridMajor.Line)
            SplitButton06 = splitBtn
            splitBtn = GetSplitButton05()
            BindLineGroupButton(splitBtn, Plot.Axis(2).GridMinor.Line)
            SplitButton05 = splitBtn
            splitBtn = GetSplitButton24()
            BindLineGroupButton(splitBtn, Plot.Axis(4).GridMajor.Line)
            SplitButton24 = splitBtn
            splitBtn = GetSplitButton22()
            BindLineGroupButton(splitBtn, Plot.Axis(4).GridMinor.Line)
            SplitButton22 = splitBtn

            ' The first equals sign assigns and the second compares, so isCollapsed is True only
            ' when PlotWidth is 1.
            Dim isCollapsed As Boolean = GlobalSettings.PlotWidth = 1
            btn = GetResetButton()
            Dim curvedPanel As Panel = Me.CurvedPanel
            Dim sidePanel As Panel = Me.SidePanel
            Dim mainSplit As SplitContainer = GetMainSplitContainer()
            ' TogglePanelCollapse receives the reset button, both panels and the split container
            ' through locals, which are then stored back. The split container is read through
            ' GetMainSplitContainer but stored through MainSplitContainer.
            ChartHelpers.TogglePanelCollapse(isCollapsed, btn, curvedPanel, sidePanel, mainSplit)
            MainSplitContainer = mainSplit
            SidePanel = DirectCast(sidePanel, PanelNC)
            CurvedPanel = DirectCast(curvedPanel, PanelCurvedNC)
            ResetButton = DirectCast(btn, ButtonNC)

            ' The image depends on PlotWidth directly, not on isCollapsed: 0 shows the expand
            ' image, while 1 and every other value show the collapse image. So PlotWidth 1 gives
            ' isCollapsed True with the collapse image, and 2 gives isCollapsed False with the
            ' collapse image.
            Select Case GlobalSettings.PlotWidth
                Case 0
                    ' Image is a member of ButtonBase, hence the cast. This assignment comes after
                    ' TogglePanelCollapse, so it is the last image this method sets on the reset
                    ' button.
                    CType(GetResetButton(), ButtonBase).Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
                Case Else
                    CType(GetResetButton(), ButtonBase).Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
            End Select

            'Walls
            chk2 = CheckBoxNC48
            ctl3 = PanelNC30
            ' Every wall block binds walls in index order 5, 4, 0, 1, 2, 3. The visibility check
            ' boxes with their panels come first, then line groups, fills and two transparency
            ' values per wall.
            BindCheckBox(chk2, ctl3, Plot.Wall(5).Visible)
            PanelNC30 = DirectCast(ctl3, PanelNC)
            CheckBoxNC48 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNC46
            ctl3 = PanelNc14B
            BindCheckBox(chk2, ctl3, Plot.Wall(4).Visible)
            PanelNc14B = DirectCast(ctl3, PanelNC)
            CheckBoxNC46 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc08B
            ctl3 = PanelNC98
            BindCheckBox(chk2, ctl3, Plot.Wall(0).Visible)
            PanelNC98 = DirectCast(ctl3, PanelNC)
            CheckBoxNc08B = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc10B
            ctl3 = PanelNC82
            BindCheckBox(chk2, ctl3, Plot.Wall(1).Visible)
            PanelNC82 = DirectCast(ctl3, PanelNC)
            CheckBoxNc10B = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc76
            ctl3 = PanelNC58
            BindCheckBox(chk2, ctl3, Plot.Wall(2).Visible)
            PanelNC58 = DirectCast(ctl3, PanelNC)
            CheckBoxNc76 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc78
            ctl3 = PanelNc422
            BindCheckBox(chk2, ctl3, Plot.Wall(3).Visible)
            PanelNc422 = DirectCast(ctl3, PanelNC)
            CheckBoxNc78 = DirectCast(chk2, CheckBoxNC)

            splitBtn = GetSplitButton42()
            ' Line groups use the wall's LineGroups member, read through Get methods and stored
            ' through properties, in the same 5, 4, 0, 1, 2, 3 order.
            BindLineGroupButton(splitBtn, Plot.Wall(5).LineGroups)
            SplitButton42 = splitBtn
            splitBtn = GetSplitButton26()
            BindLineGroupButton(splitBtn, Plot.Wall(4).LineGroups)
            SplitButton26 = splitBtn
            splitBtn = GetSplitButton02()
            BindLineGroupButton(splitBtn, Plot.Wall(0).LineGroups)
            SplitButton02 = splitBtn
            splitBtn = GetSplitButton94()
            BindLineGroupButton(splitBtn, Plot.Wall(1).LineGroups)
            SplitButton94 = splitBtn
            splitBtn = GetSplitButton70()
            BindLineGroupButton(splitBtn, Plot.Wall(2).LineGroups)
            SplitButton70 = splitBtn
            splitBtn = GetSplitButton54()
            BindLineGroupButton(splitBtn, Plot.Wall(3).LineGroups)
            SplitButton54 = splitBtn

            splitBtn = SplitButton38
            ' Wall fills come from Wall(i).FillFormat.Fill, using split button properties that are
            ' read and stored directly, without Get methods.
            BindFillSplitButton(splitBtn, Plot.Wall(5).FillFormat.Fill)
            SplitButton38 = splitBtn
            splitBtn = SplitButton222
            BindFillSplitButton(splitBtn, Plot.Wall(4).FillFormat.Fill)
            SplitButton222 = splitBtn
            splitBtn = SplitButton106
            BindFillSplitButton(splitBtn, Plot.Wall(0).FillFormat.Fill)
            SplitButton106 = splitBtn
            splitBtn = SplitButton90
            BindFillSplitButton(splitBtn, Plot.Wall(1).FillFormat.Fill)
            SplitButton90 = splitBtn
            splitBtn = SplitButton66
            BindFillSplitButton(splitBtn, Plot.Wall(2).FillFormat.Fill)
            SplitButton66 = splitBtn
            splitBtn = SplitButton50
            BindFillSplitButton(splitBtn, Plot.Wall(3).FillFormat.Fill)
            SplitButton50 = splitBtn

            spin = SpinBoxNC52
            ' Each wall has two transparency values, Wall(i).Transparency and
            ' Wall(i).FillFormat.Transparency, bound to separate spin boxes in this block and the
            ' next.
            BindSpinBoxValue(spin, Plot.Wall(5).Transparency)
            SpinBoxNC52 = spin
            spin = SpinBoxNc62B
            BindSpinBoxValue(spin, Plot.Wall(4).Transparency)
            SpinBoxNc62B = spin
            spin = SpinBoxNC60
            BindSpinBoxValue(spin, Plot.Wall(0).Transparency)
            SpinBoxNC60 = spin
            spin = SpinBoxNC58
            BindSpinBoxValue(spin, Plot.Wall(1).Transparency)
            SpinBoxNC58 = spin
            spin = SpinBoxNC56
            BindSpinBoxValue(spin, Plot.Wall(2).Transparency)
            SpinBoxNC56 = spin
            spin = SpinBoxNC54
            BindSpinBoxValue(spin, Plot.Wall(3).Transparency)
            SpinBoxNC54 = spin

            spin = SpinBoxNC34
            BindSpinBoxValue(spin, Plot.Wall(5).FillFormat.Transparency)
            SpinBoxNC34 = spin
            spin = SpinBoxNC18
            BindSpinBoxValue(spin, Plot.Wall(4).FillFormat.Transparency)
            SpinBoxNC18 = spin
            spin = SpinBoxNc102
            BindSpinBoxValue(spin, Plot.Wall(0).FillFormat.Transparency)
            SpinBoxNc102 = spin
            spin = SpinBoxNc86
            BindSpinBoxValue(spin, Plot.Wall(1).FillFormat.Transparency)
            SpinBoxNc86 = spin
            spin = SpinBoxNC62
            BindSpinBoxValue(spin, Plot.Wall(2).FillFormat.Transparency)
            SpinBoxNC62 = spin
            spin = SpinBoxNc46
            BindSpinBoxValue(spin, Plot.Wall(3).FillFormat.Transparency)
            SpinBoxNc46 = spin

            'Lighting
            Dim lightingItems As String = StringTable.ReadString(80274)
            cbo2 = ComboBoxNC72
            ' CInt turns the LightingScheme value into the integer that SetComboIndex takes.
            SetComboIndex(cbo2, lightingItems, CInt(Plot.LightingScheme))
            ComboBoxNC72 = cbo2

            chk2 = CheckBoxNC74
            ctl3 = SplitButton662
            ' SplitButton662 is the control paired with UseCustomLightColor, and just below it is
            ' also the split button that receives CustomLightColor.
            BindCheckBox(chk2, ctl3, Plot.UseCustomLightColor)
            SplitButton662 = DirectCast(ctl3, SplitButton)
            CheckBoxNC74 = DirectCast(chk2, CheckBoxNC)

            splitBtn = SplitButton662
            BindFillSplitButton(splitBtn, Plot.CustomLightColor)
            SplitButton662 = splitBtn

            'Fill strips
            chk2 = CheckBoxNC80
            ctl3 = PanelNC84
            ' Fill strips 0, 1 and 2 each get a visibility check box with a panel, then a fill
            ' split button and a transparency spin box.
            BindCheckBox(chk2, ctl3, Plot.FillStrip(0).Visible)
            PanelNC84 = DirectCast(ctl3, PanelNC)
            CheckBoxNC80 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNC82
            ctl3 = PanelNc98B
            BindCheckBox(chk2, ctl3, Plot.FillStrip(1).Visible)
            PanelNc98B = DirectCast(ctl3, PanelNC)
            CheckBoxNC82 = DirectCast(chk2, CheckBoxNC)

            chk2 = CheckBoxNc76B
            ctl3 = PanelNC90
            BindCheckBox(chk2, ctl3, Plot.FillStrip(2).Visible)
            PanelNC90 = DirectCast(ctl3, PanelNC)
            CheckBoxNc76B = DirectCast(chk2, CheckBoxNC)

            splitBtn = SplitButton78
            BindFillSplitButton(splitBtn, Plot.FillStrip(0).FillFormat.Fill)
            SplitButton78 = splitBtn
            splitBtn = SplitButton100
            BindFillSplitButton(splitBtn, Plot.FillStrip(1).FillFormat.Fill)
            SplitButton100 = splitBtn
            splitBtn = SplitButton92
            BindFillSplitButton(splitBtn, Plot.FillStrip(2).FillFormat.Fill)
            SplitButton92 = splitBtn

            spin = SpinBoxNC88
            BindSpinBoxValue(spin, Plot.FillStrip(0).FillFormat.Transparency)
            SpinBoxNC88 = spin
            spin = SpinBoxNC104
            BindSpinBoxValue(spin, Plot.FillStrip(1).FillFormat.Transparency)
            SpinBoxNC104 = spin
            spin = SpinBoxNC96
            BindSpinBoxValue(spin, Plot.FillStrip(2).FillFormat.Transparency)
            SpinBoxNC96 = spin

            ' ApplyLayout3D runs after every wall, lighting and fill strip control has been bound.
            ApplyLayout3D()

            btn = Button4
            ' These four buttons are bound after ApplyLayout3D rather than in the sections above.
            BindButtonClick(btn)
            Button4 = DirectCast(btn, ButtonNC)
            btn = Button1
            BindButtonClick(btn)
            Button1 = DirectCast(btn, ButtonNC)
            btn = Button23
            BindButtonClick(btn)
            Button23 = DirectCast(btn, ButtonNC)
            btn = Button3
            BindButtonClick(btn)
            Button3 = DirectCast(btn, ButtonNC)

            ' The last steps refresh axes 0, 1 and 2 through UpdateAxisScale and then call
            ' UpdateGridControls, after every control in the method has received its value.
            UpdateAxisScale(0)
            UpdateAxisScale(1)
            UpdateAxisScale(2)
            UpdateGridControls()
        End Sub

    End Class
End Namespace
