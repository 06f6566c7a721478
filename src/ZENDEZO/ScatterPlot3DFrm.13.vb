Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class ScatterPlot3DFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Fills every options control from the current Plot settings. The handler wiring at the
        ''' top runs only while _isInitialized is False. Everything after it runs on every call, so
        ''' calling this routine again re-reads all values from Plot without attaching the handlers
        ''' a second time.
        ''' </summary>
        Private Sub EventLinks()
            'This routine links controls that call the same event handlers.

            If Not _isInitialized Then
                AddHandler GetCheckedListBoxNc6().SelectedIndexChanged, AddressOf LoadExtraSymbolSettings
                AddHandler GetCheckedListBoxNc7().SelectedIndexChanged, AddressOf OnCommentSelectionChanged
                AddHandler GetCheckedListBoxNc5().SelectedIndexChanged, AddressOf OnLineItemChecked
                AddHandler GetCheckedListBoxNc3().SelectedIndexChanged, AddressOf LoadVerticalLabelSettings
                AddHandler GetCheckedListBoxNc1().SelectedIndexChanged, AddressOf LoadLegendGroupSettings
                AddHandler GetCheckedListBoxNc4().SelectedIndexChanged, AddressOf OnLegendGroupChecked
                AddHandler GetCheckedListBoxNc2().SelectedIndexChanged, AddressOf LoadSymbolLabelSettings
                ' All seven checked lists share LegendItemCheck for ItemCheck, while each keeps
                ' its own SelectedIndexChanged handler above. ItemCheck fires before the item's
                ' check state changes. The shared handler therefore reads the old state from the
                ' list and the new state from the event arguments.
                AddHandler GetCheckedListBoxNc3().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc1().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc4().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc2().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc5().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc6().ItemCheck, AddressOf LegendItemCheck
                AddHandler GetCheckedListBoxNc7().ItemCheck, AddressOf LegendItemCheck
                ' The cast only selects the Click event declared on Control. All six buttons reach
                ' OnSharedButtonClick, which has to tell them apart by its sender.
                AddHandler CType(get_Button1(), Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(GetButtonSixth(), Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(get_Button4(), Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(GetButtonSeventh(), Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(get_Button2(), Control).Click, AddressOf OnSharedButtonClick
                AddHandler CType(GetButtonEighth(), Control).Click, AddressOf OnSharedButtonClick
            End If

            ' This block sits outside the guard, so the text is read again on every call. Slots 1
            ' to 17 are written here; slot 0 is not touched by this routine.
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

            ' These working variables are reused from section to section, and each is reassigned
            ' before every use.
            Dim optionA As Integer
            Dim optionB As Integer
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
            chk = GetCheckBox22()
            ' Each check box follows the same pattern: get the check box and its paired control,
            ' bind them to the Plot flag, then store both back through their setters. The setter
            ' names do not always mirror the getter names, for example GetPanel4 with SetPanel42,
            ' so keep each setter as written.
            ctl = GetSplitButton1()
            BindCheckBox(chk, ctl, Plot.Line45.Active)
            SetSplitButton1(DirectCast(ctl, SplitButton))
            SetCheckBox22(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox32()
            ctl = GetPanel4()
            BindCheckBox(chk, ctl, Plot.Line45FillActive)
            SetPanel42(DirectCast(ctl, PanelNC))
            SetCheckBox3(DirectCast(chk, CheckBoxNC))

            ' Split button 1 was already passed above as the control paired with the 45-degree
            ' check box; here its line style is bound. Both steps read and store the control
            ' through GetSplitButton1 and SetSplitButton1.
            splitBtn = GetSplitButton1()
            BindLineGroupButton(splitBtn, Plot.Line45.Line)
            SetSplitButton1(splitBtn)

            chk = GetCheckBox05()
            BindCheckBox(chk, Plot.NoInt)
            SetCheckBox05(DirectCast(chk, CheckBoxNC))

            'Titles
            chk = GetCheckBox62()
            ctl = GetPanelNc11()
            BindCheckBox(chk, ctl, Plot.Labs.Title1(3).Active)
            SetPanelNc11(DirectCast(ctl, PanelNC))
            SetCheckBox6(DirectCast(chk, CheckBoxNC))

            ' Each of the four title combos gets its own item string.
            Dim titleItems1 As String = StringTable.ReadString(349103)
            Dim titleItems2 As String = StringTable.ReadString(349523)
            Dim titleItems3 As String = StringTable.ReadString(349731)
            Dim titleItems4 As String = StringTable.ReadString(349969)

            cbo = GetComboBox8()
            SetComboText(cbo, titleItems1, Plot.Labs.Title1(3).Text)
            SetComboBox8(cbo)

            chk = GetCheckBox72()
            ctl = GetPanelNc10()
            BindCheckBox(chk, ctl, Plot.Labs.Title2(3).Active)
            SetPanelNc102(DirectCast(ctl, PanelNC))
            SetCheckBox72(DirectCast(chk, CheckBoxNC))

            cbo = GetComboBox72()
            SetComboText(cbo, titleItems2, Plot.Labs.Title2(3).Text)
            SetComboBox7(cbo)

            chk = GetCheckBox9()
            ctl = GetPanelNc9()
            BindCheckBox(chk, ctl, Plot.Labs.Title1(2).Active)
            SetPanelNc92(DirectCast(ctl, PanelNC))
            SetCheckBox9(DirectCast(chk, CheckBoxNC))

            cbo = GetComboBox6()
            SetComboText(cbo, titleItems3, Plot.Labs.Title1(2).Text)
            SetComboBox62(cbo)

            chk = GetCheckBox8()
            ctl = GetPanelNc8()
            BindCheckBox(chk, ctl, Plot.Labs.Title2(2).Active)
            SetPanelNc8(DirectCast(ctl, PanelNC))
            SetCheckBox8(DirectCast(chk, CheckBoxNC))

            cbo = GetComboBox53()
            SetComboText(cbo, titleItems4, Plot.Labs.Title2(2).Text)
            SetComboBox53(cbo)

            btn = GetButton42()
            BindButtonClick(btn)
            SetButton42(DirectCast(btn, ButtonNC))
            btn = GetButton6()
            BindButtonClick(btn)
            SetButton62(DirectCast(btn, ButtonNC))
            btn = GetButton7()
            BindButtonClick(btn)
            SetButton7(DirectCast(btn, ButtonNC))
            btn = GetButton5()
            BindButtonClick(btn)
            SetButton5(DirectCast(btn, ButtonNC))
            btn = GetButtonNc4()
            BindButtonClick(btn)
            SetButtonNc4(DirectCast(btn, ButtonNC))
            btn = GetButtonNc6()
            BindButtonClick(btn)
            SetButtonNc6(DirectCast(btn, ButtonNC))
            btn = GetButtonNc5()
            BindButtonClick(btn)
            SetButtonNc5(DirectCast(btn, ButtonNC))
            btn = GetButtonNc3()
            BindButtonClick(btn)
            SetButtonNc3(DirectCast(btn, ButtonNC))

            'Axis labels
            chk = GetCheckBox27()
            ctl = GetPanel33()
            ' Axis labels are bound in the order 0, 1, 3, 2, 4. Each check box is tied to its axis
            ' index, not to its place in this list.
            BindCheckBox(chk, ctl, Plot.Axis(0).Label.Active)
            SetPanel32(DirectCast(ctl, PanelNC))
            SetCheckBox27(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox26()
            ctl = GetPanelNc22()
            BindCheckBox(chk, ctl, Plot.Axis(1).Label.Active)
            SetPanelNc22(DirectCast(ctl, PanelNC))
            SetCheckBox26(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc18()
            ctl = GetPanelNc03()
            BindCheckBox(chk, ctl, Plot.Axis(3).Label.Active)
            SetPanelNc03(DirectCast(ctl, PanelNC))
            SetCheckBoxNc18(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox25()
            ctl = GetPanelNc14()
            BindCheckBox(chk, ctl, Plot.Axis(2).Label.Active)
            SetPanelNc14(DirectCast(ctl, PanelNC))
            SetCheckBox25(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot47()
            ctl = GetPanelSlot43()
            BindCheckBox(chk, ctl, Plot.Axis(4).Label.Active)
            SetPanelSlot43(DirectCast(ctl, PanelNC))
            SetCheckBoxSlot47(DirectCast(chk, CheckBoxNC))

            cbo = GetComboBox9()
            ' Axes 0 and 1 share the _text4 item list, axes 3 and 2 share _text3, and axis 4 uses
            ' _text5.
            SetComboText(cbo, _text4, Plot.Axis(0).Label.Text)
            SetComboBox9(cbo)
            cbo = GetComboBoxNc22()
            SetComboText(cbo, _text4, Plot.Axis(1).Label.Text)
            SetComboBoxNc2(cbo)
            cbo = GetComboBox10()
            SetComboText(cbo, _text3, Plot.Axis(3).Label.Text)
            SetComboBox10(cbo)
            cbo = GetComboBoxNc1()
            SetComboText(cbo, _text3, Plot.Axis(2).Label.Text)
            SetComboBoxNc1(cbo)
            cbo = GetComboBoxSlot45()
            SetComboText(cbo, _text5, Plot.Axis(4).Label.Text)
            SetComboBoxSlot45(cbo)

            btn = GetButton8()
            BindButtonClick(btn)
            SetButton8(DirectCast(btn, ButtonNC))
            btn = GetButtonNc22()
            BindButtonClick(btn)
            SetButtonNc22(DirectCast(btn, ButtonNC))
            btn = GetButtonNc7()
            BindButtonClick(btn)
            SetButtonNc72(DirectCast(btn, ButtonNC))
            btn = GetButtonNc13()
            BindButtonClick(btn)
            SetButtonNc13(DirectCast(btn, ButtonNC))
            btn = GetButtonNc123()
            BindButtonClick(btn)
            SetButtonNc122(DirectCast(btn, ButtonNC))
            btn = GetButtonNc142()
            BindButtonClick(btn)
            SetButtonNc142(DirectCast(btn, ButtonNC))
            btn = GetButton9()
            BindButtonClick(btn)
            SetButton9(DirectCast(btn, ButtonNC))
            btn = GetButtonNc1()
            BindButtonClick(btn)
            SetButtonNc1(DirectCast(btn, ButtonNC))
            btn = GetButtonNc162()
            BindButtonClick(btn)
            SetButtonNc162(DirectCast(btn, ButtonNC))
            btn = GetButtonNc11()
            BindButtonClick(btn)
            SetButtonNc11(DirectCast(btn, ButtonNC))
            btn = GetButtonNc10()
            BindButtonClick(btn)
            SetButtonNc10(DirectCast(btn, ButtonNC))
            btn = GetButtonNc8()
            BindButtonClick(btn)
            SetButtonNc82(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot46()
            BindButtonClick(btn)
            SetButtonSlot46(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot44()
            BindButtonClick(btn)
            SetButtonSlot44(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot29()
            BindButtonClick(btn)
            SetButtonSlot29(DirectCast(btn, ButtonNC))

            spin = GetSpinBox032()
            BindSpinBoxValue(spin, Plot.MedSmooth.Option1)
            SetSpinBox033(spin)

            'Data labels
            chk = GetCheckBox42()
            ctl = GetPanel6()
            BindCheckBox(chk, ctl, Plot.DataLabel.Active)
            SetPanel6(DirectCast(ctl, PanelNC))
            SetCheckBox42(DirectCast(chk, CheckBoxNC))

            btn = GetButton22()
            BindButtonClick(btn)
            SetButton2(DirectCast(btn, ButtonNC))

            ' DataLabelPosition is used directly as the list index.
            cbo = GetComboBox7()
            SetComboIndex(cbo, StringTable.ReadString(350024), Plot.DataLabelPosition)
            SetComboBox72(cbo)

            chk = GetCheckBox5()
            BindCheckBox(chk, Plot.DataLabelOverrideColor)
            SetCheckBox5(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox7()
            BindCheckBox(chk, Plot.FrameDataLabels)
            SetCheckBox7(DirectCast(chk, CheckBoxNC))

            btn = get_Button3()
            BindButtonClick(btn)
            set_Button3(DirectCast(btn, ButtonNC))

            'Comments
            FillCommentList(0)
            ' Only Comments(1) is loaded into the detail boxes, after FillCommentList(0) fills the
            ' list. Location, rotation and shift are indexed by .LayType, so each layout type
            ' keeps its own values and only the current type's values are shown.
            With Plot.Labs.Comments(1)
                txt = get_TextBox5()
                SetTextBoxValue(0, txt, .Text)
                set_TextBox5(txt)
                txt = get_TextBox7()
                SetTextBoxValue(0, txt, .LocationV(.LayType))
                set_TextBox7(txt)
                txt = get_TextBox6()
                SetTextBoxValue(0, txt, .LocationH(.LayType))
                set_TextBox6(txt)
                spin = get_SpinBox1()
                BindSpinBoxValue(spin, .Rotation(.LayType))
                set_SpinBox1(spin)
                spin = get_SpinBox2()
                BindSpinBoxValue(spin, .ShiftV(.LayType))
                set_SpinBox2(spin)
                spin = get_SpinBox3()
                BindSpinBoxValue(spin, .ShiftH(.LayType))
                set_SpinBox3(spin)
            End With

            'Panels and log scales
            Dim panelCountItems As String = StringTable.ReadString(59565)
            Dim logBaseItems As String = StringTable.ReadString(59586)
            Dim logFormatItems As String = StringTable.ReadString(59659)

            cbo = GetScatterComboBox1()
            ' Scale is stored one higher than the list index. A stored Scale of 1 selects the
            ' first item (index 0), and a Scale of 3 selects the third. Only axes 3, 0 and 4 get
            ' these panel-count, log-format and log-base lists; axes 1 and 2 have none here.
            SetComboIndex(cbo, panelCountItems, Plot.Axis(3).Scale - 1)
            SetScatterComboBox1(cbo)
            cbo = GetComboBoxFirst()
            SetComboIndex(cbo, panelCountItems, Plot.Axis(0).Scale - 1)
            SetComboBoxFirst(cbo)
            cbo = GetComboBoxSlot49()
            SetComboIndex(cbo, panelCountItems, Plot.Axis(4).Scale - 1)
            SetComboBoxSlot49(cbo)

            cbo = GetScatterComboBox3()
            SetComboIndex(cbo, logFormatItems, Plot.Axis(3).LogFormat)
            SetScatterComboBox3(cbo)
            cbo = GetComboBoxThird()
            SetComboIndex(cbo, logFormatItems, Plot.Axis(0).LogFormat)
            SetComboBoxThird(cbo)
            cbo = GetComboBoxSlot53()
            SetComboIndex(cbo, logFormatItems, Plot.Axis(4).LogFormat)
            SetComboBoxSlot53(cbo)

            cbo = GetScatterComboBox2()
            SetComboIndex(cbo, logBaseItems, Plot.Axis(3).LogBaseId)
            SetScatterComboBox2(cbo)
            cbo = GetComboBoxSecond()
            SetComboIndex(cbo, logBaseItems, Plot.Axis(0).LogBaseId)
            SetComboBoxSecond(cbo)
            cbo = GetComboBoxSlot52()
            SetComboIndex(cbo, logBaseItems, Plot.Axis(4).LogBaseId)
            SetComboBoxSlot52(cbo)

            'Reference limits
            Dim refMinItems As String = StringTable.ReadString(59688)
            cbo = GetComboBoxFifth()
            ' The reference minimum and maximum lists cover axes 2, 0 and 4 only, and both use one
            ' item string per kind.
            SetComboText(cbo, refMinItems, Plot.Axis(2).Ref.MinHold)
            SetComboBoxFifth(cbo)
            cbo = GetComboBoxSeventh()
            SetComboText(cbo, refMinItems, Plot.Axis(0).Ref.MinHold)
            SetComboBoxSeventh(cbo)
            cbo = GetComboBoxNc8()
            SetComboText(cbo, refMinItems, Plot.Axis(4).Ref.MinHold)
            SetComboBoxNc9(cbo)

            Dim refMaxItems As String = StringTable.ReadString(59763)
            cbo = GetComboBoxFourth()
            SetComboText(cbo, refMaxItems, Plot.Axis(2).Ref.MaxHold)
            SetComboBoxFourth(cbo)
            cbo = GetComboBoxSixth()
            SetComboText(cbo, refMaxItems, Plot.Axis(0).Ref.MaxHold)
            SetComboBoxSixth(cbo)
            cbo = GetComboBoxNc6()
            SetComboText(cbo, refMaxItems, Plot.Axis(4).Ref.MaxHold)
            SetComboBoxNc7(cbo)

            'Crosses Axis Perp Location Combos
            Dim crossesItems As String = StringTable.ReadString(80173)
            cbo = GetComboBoxEleventh()
            cbo2 = GetComboBox3()
            ' One item string feeds both combos of a pair through SplitComboTexts. The first
            ' argument is GetComboBoxEleventh here, and the Tenth, Eighth, Ninth and Slot40 combos
            ' in the calls below. cbo and cbo2 swap roles after this call, so each pair is defined
            ' by argument position, not by variable name.
            SplitComboTexts(cbo, cbo2, crossesItems, Plot.Axis(2).CrossesAxis)
            SetComboBox33(cbo2)
            SetComboBoxEleventh(cbo)

            cbo2 = GetComboBoxTenth()
            cbo = GetComboBox22()
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(3).CrossesAxis)
            SetComboBox23(cbo)
            SetComboBoxTenth(cbo2)

            cbo2 = GetComboBoxEighth()
            cbo = GetComboBox4()
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(0).CrossesAxis)
            SetComboBox42(cbo)
            SetComboBoxEighth(cbo2)

            cbo2 = GetComboBoxNinth()
            cbo = GetComboBox52()
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(1).CrossesAxis)
            SetComboBox5(cbo)
            SetComboBoxNinth(cbo2)

            cbo2 = GetComboBoxSlot40()
            cbo = GetComboBoxNC108()
            SplitComboTexts(cbo2, cbo, crossesItems, Plot.Axis(4).CrossesAxis)
            SetComboBox12(cbo)
            SetComboBoxSlot40(cbo2)

            ' RebuildLegend runs after the crossing-axis combos are filled and before the
            ' axis-line section.
            RebuildLegend()

            'Axis lines
            chk = GetCheckBox29()
            ctl = GetPanel42()
            BindCheckBox(chk, ctl, Plot.Axis(0).Line.Active)
            SetPanel43(DirectCast(ctl, PanelNC))
            SetCheckBox29(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox28()
            ctl = GetPanelNc3()
            BindCheckBox(chk, ctl, Plot.Axis(1).Line.Active)
            SetPanelNc3(DirectCast(ctl, PanelNC))
            SetCheckBox28(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc11()
            ctl = GetPanelNc13()
            BindCheckBox(chk, ctl, Plot.Axis(3).Line.Active)
            SetPanelNc13(DirectCast(ctl, PanelNC))
            SetCheckBoxNc11(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc10()
            ctl = GetPanelNc12()
            BindCheckBox(chk, ctl, Plot.Axis(2).Line.Active)
            SetPanelNc12(DirectCast(ctl, PanelNC))
            SetCheckBoxNc10(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot36()
            ctl = GetPanelSlot37()
            BindCheckBox(chk, ctl, Plot.Axis(4).Line.Active)
            SetPanelSlot37(DirectCast(ctl, PanelNC))
            SetCheckBoxSlot36(DirectCast(chk, CheckBoxNC))

            splitBtn = GetSplitButton01()
            BindLineGroupButton(splitBtn, Plot.Axis(0).Line)
            SetSplitButton012(splitBtn)
            splitBtn = GetSplitButton12()
            BindLineGroupButton(splitBtn, Plot.Axis(1).Line)
            SetSplitButton12(splitBtn)
            splitBtn = GetSplitButton23()
            BindLineGroupButton(splitBtn, Plot.Axis(3).Line)
            SetSplitButton2(splitBtn)
            splitBtn = GetSplitButton023()
            BindLineGroupButton(splitBtn, Plot.Axis(2).Line)
            SetSplitButton022(splitBtn)
            splitBtn = GetSplitButtonSlot39()
            BindLineGroupButton(splitBtn, Plot.Axis(4).Line)
            SetSplitButtonSlot39(splitBtn)

            btn = GetScatterButton14()
            BindButtonClick(btn)
            SetScatterButton14(DirectCast(btn, ButtonNC))
            btn = GetScatterButton13()
            BindButtonClick(btn)
            SetScatterButton13(DirectCast(btn, ButtonNC))
            btn = GetButtonNc12()
            BindButtonClick(btn)
            SetButtonNc133(DirectCast(btn, ButtonNC))

            'Reference lines
            chk = GetCheckBoxNc09()
            ctl = GetPanelNc01()
            BindCheckBox(chk, ctl, Plot.Axis(0).Ref.Active)
            SetPanelNc01(DirectCast(ctl, PanelNC))
            SetCheckBoxNc09(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc08()
            ctl = GetPanelNc42()
            BindCheckBox(chk, ctl, Plot.Axis(1).Ref.Active)
            SetPanelNc42(DirectCast(ctl, PanelNC))
            SetCheckBoxNc08(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc13()
            ctl = GetPanelNc52()
            BindCheckBox(chk, ctl, Plot.Axis(3).Ref.Active)
            SetPanelNc53(DirectCast(ctl, PanelNC))
            SetCheckBoxNc13(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc12()
            ctl = GetPanelNc02()
            BindCheckBox(chk, ctl, Plot.Axis(2).Ref.Active)
            SetPanelNc02(DirectCast(ctl, PanelNC))
            SetCheckBoxNc12(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot31()
            ctl = GetPanelSlot27()
            BindCheckBox(chk, ctl, Plot.Axis(4).Ref.Active)
            SetPanelSlot27(DirectCast(ctl, PanelNC))
            SetCheckBoxSlot31(DirectCast(chk, CheckBoxNC))

            btn = GetButtonNc04()
            BindButtonClick(btn)
            SetButtonNc05(DirectCast(btn, ButtonNC))
            btn = GetButtonNc152()
            BindButtonClick(btn)
            SetButtonNc15(DirectCast(btn, ButtonNC))
            btn = GetButtonNc17()
            BindButtonClick(btn)
            SetButtonNc17(DirectCast(btn, ButtonNC))
            btn = GetButtonNc05()
            BindButtonClick(btn)
            SetButtonNc06(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot30()
            BindButtonClick(btn)
            SetButtonSlot30(DirectCast(btn, ButtonNC))
            btn = GetButton012()
            BindButtonClick(btn)
            SetButton013(DirectCast(btn, ButtonNC))
            btn = GetButton022()
            BindButtonClick(btn)
            SetButton02(DirectCast(btn, ButtonNC))
            btn = GetButton03()
            BindButtonClick(btn)
            SetButton03(DirectCast(btn, ButtonNC))
            btn = GetButton04()
            BindButtonClick(btn)
            SetButton042(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot28()
            BindButtonClick(btn)
            SetButtonSlot28(DirectCast(btn, ButtonNC))

            'Tick marks
            chk = GetCheckBoxNc05()
            ' Each tick check box is paired with a button. Those same buttons are bound for clicks
            ' further down, using the same getter and setter pairs.
            ctl = GetButtonNc02()
            BindCheckBox(chk, ctl, Plot.Axis(0).TickMajor.Active)
            SetButtonNc03(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc05(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc04()
            ctl = GetButtonNc19()
            BindCheckBox(chk, ctl, Plot.Axis(1).TickMajor.Active)
            SetButtonNc19(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc04(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc07()
            ctl = GetButtonNc03()
            BindCheckBox(chk, ctl, Plot.Axis(0).TickMinor.Active)
            SetButtonNc04(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc07(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc06()
            ctl = GetButtonNc18()
            BindCheckBox(chk, ctl, Plot.Axis(1).TickMinor.Active)
            SetButtonNc18(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc06(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc15()
            ctl = GetButtonNc01()
            BindCheckBox(chk, ctl, Plot.Axis(3).TickMajor.Active)
            SetButtonNc02(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc15(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc14()
            ctl = GetButtonNc21()
            BindCheckBox(chk, ctl, Plot.Axis(2).TickMajor.Active)
            SetButtonNc21(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc14(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc17()
            ctl = GetButton102()
            BindCheckBox(chk, ctl, Plot.Axis(3).TickMinor.Active)
            SetButtonNc01(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc17(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc16()
            ctl = GetButtonNc20()
            BindCheckBox(chk, ctl, Plot.Axis(2).TickMinor.Active)
            SetButtonNc20(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc16(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot33()
            ctl = GetButtonSlot25()
            BindCheckBox(chk, ctl, Plot.Axis(4).TickMajor.Active)
            SetButtonSlot25(DirectCast(ctl, ButtonNC))
            SetCheckBoxSlot33(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot23()
            ctl = GetButtonSlot20()
            BindCheckBox(chk, ctl, Plot.Axis(4).TickMinor.Active)
            SetButtonSlot20(DirectCast(ctl, ButtonNC))
            SetCheckBoxSlot23(DirectCast(chk, CheckBoxNC))

            ' These are the buttons paired with the tick-mark check boxes above. The getter and
            ' setter pairs match the ones used there, for example GetButton102 with SetButtonNc01.
            btn = GetButtonNc02()
            BindButtonClick(btn)
            SetButtonNc03(DirectCast(btn, ButtonNC))
            btn = GetButtonNc03()
            BindButtonClick(btn)
            SetButtonNc04(DirectCast(btn, ButtonNC))
            btn = GetButtonNc19()
            BindButtonClick(btn)
            SetButtonNc19(DirectCast(btn, ButtonNC))
            btn = GetButtonNc18()
            BindButtonClick(btn)
            SetButtonNc18(DirectCast(btn, ButtonNC))
            btn = GetButtonNc01()
            BindButtonClick(btn)
            SetButtonNc02(DirectCast(btn, ButtonNC))
            btn = GetButton102()
            BindButtonClick(btn)
            SetButtonNc01(DirectCast(btn, ButtonNC))
            btn = GetButtonNc21()
            BindButtonClick(btn)
            SetButtonNc21(DirectCast(btn, ButtonNC))
            btn = GetButtonNc20()
            BindButtonClick(btn)
            SetButtonNc20(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot25()
            BindButtonClick(btn)
            SetButtonSlot25(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot20()
            BindButtonClick(btn)
            SetButtonSlot20(DirectCast(btn, ButtonNC))
            btn = GetScatterButton11()
            BindButtonClick(btn)
            SetScatterButton11(DirectCast(btn, ButtonNC))
            btn = GetScatterButton15()
            BindButtonClick(btn)
            SetScatterButton15(DirectCast(btn, ButtonNC))
            btn = GetScatterButton12()
            BindButtonClick(btn)
            SetScatterButton12(DirectCast(btn, ButtonNC))
            btn = GetButtonFirst()
            BindButtonClick(btn)
            SetButtonFirst(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot26()
            BindButtonClick(btn)
            SetButtonSlot26(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot21()
            BindButtonClick(btn)
            SetButtonSlot21(DirectCast(btn, ButtonNC))

            'Symbols
            chk = GetScatterCheckBox2()
            ctl = GetApplyButton()
            BindCheckBox(chk, ctl, Plot.Symbols.ShowSymbols)
            SetApplyButton(DirectCast(ctl, ButtonNC))
            SetScatterCheckBox2(DirectCast(chk, CheckBoxNC))

            ' ApplyButton was just used as the control paired with ShowSymbols. It is now bound
            ' for clicks and stored again through the same setter.
            btn = GetApplyButton()
            BindButtonClick(btn)
            SetApplyButton(DirectCast(btn, ButtonNC))

            ' Only ExtraSymbols.Ref(1) is loaded into the two location boxes.
            With Plot.ExtraSymbols.Ref(1)
                txt = get_TextBox9()
                SetTextBoxValue(0, txt, .LocationX)
                set_TextBox9(txt)
                txt = get_TextBox8()
                SetTextBoxValue(0, txt, .LocationY)
                set_TextBox8(txt)
            End With

            ' get_SplitButton2 shows the symbol image for ExtraSymbols.Group(1). GetSplitButton2,
            ' used later for the 45-degree fill, is a different accessor with a different setter.
            splitBtn = get_SplitButton2()
            ApplySymbolImage(splitBtn, Plot.ExtraSymbols.Group(1))
            set_SplitButton2(splitBtn)
            FillSymbolGroupList(0)

            'Data lines
            chk = GetCheckBox19()
            ctl = GetScatterButton6()
            ' Data lines are bound in the order 0, 1, 3, 2, 4, 5. Each check box keeps its own
            ' index no matter where it appears here.
            BindCheckBox(chk, ctl, Plot.DataLine(0).Active)
            SetScatterButton6(DirectCast(ctl, ButtonNC))
            SetCheckBox19(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox23()
            ctl = GetScatterButton4()
            BindCheckBox(chk, ctl, Plot.DataLine(1).Active)
            SetScatterButton4(DirectCast(ctl, ButtonNC))
            SetCheckBox23(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox20()
            ctl = GetScatterButton5()
            BindCheckBox(chk, ctl, Plot.DataLine(3).Active)
            SetScatterButton5(DirectCast(ctl, ButtonNC))
            SetCheckBox20(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox24()
            ctl = GetScatterButton3()
            BindCheckBox(chk, ctl, Plot.DataLine(2).Active)
            SetScatterButton3(DirectCast(ctl, ButtonNC))
            SetCheckBox24(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot11()
            ctl = GetButtonSlot8()
            BindCheckBox(chk, ctl, Plot.DataLine(4).Active)
            SetButtonSlot8(DirectCast(ctl, ButtonNC))
            SetCheckBoxSlot11(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot12()
            ctl = GetButtonSlot9()
            BindCheckBox(chk, ctl, Plot.DataLine(5).Active)
            SetButtonSlot9(DirectCast(ctl, ButtonNC))
            SetCheckBoxSlot12(DirectCast(chk, CheckBoxNC))

            'Data ticks
            chk = GetCheckBox18()
            ctl = GetButtonNc08()
            ' Data ticks run 0, 1, 3, 2 and have no entries for 4 or 5, unlike the data lines and
            ' bars.
            BindCheckBox(chk, ctl, Plot.DataTick(0).Active)
            SetButtonNc08(DirectCast(ctl, ButtonNC))
            SetCheckBox18(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc02()
            ctl = GetScatterButton2()
            BindCheckBox(chk, ctl, Plot.DataTick(1).Active)
            SetScatterButton2(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc02(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc01()
            ctl = GetButtonNc06()
            BindCheckBox(chk, ctl, Plot.DataTick(3).Active)
            SetButtonNc07(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc01(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc03()
            ctl = GetScatterButton1()
            BindCheckBox(chk, ctl, Plot.DataTick(2).Active)
            SetScatterButton1(DirectCast(ctl, ButtonNC))
            SetCheckBoxNc03(DirectCast(chk, CheckBoxNC))

            'Data bars
            chk = GetCheckBox14()
            ctl = GetScatterButton9()
            ' Data bars use the same index order as the data lines: 0, 1, 3, 2, 4, 5.
            BindCheckBox(chk, ctl, Plot.DataBar(0).Active)
            SetScatterButton9(DirectCast(ctl, ButtonNC))
            SetCheckBox142(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox15()
            ctl = GetScatterButton10()
            BindCheckBox(chk, ctl, Plot.DataBar(1).Active)
            SetScatterButton10(DirectCast(ctl, ButtonNC))
            SetCheckBox15(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox16()
            ctl = GetScatterButton8()
            BindCheckBox(chk, ctl, Plot.DataBar(3).Active)
            SetScatterButton8(DirectCast(ctl, ButtonNC))
            SetCheckBox16(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox17()
            ctl = GetScatterButton7()
            BindCheckBox(chk, ctl, Plot.DataBar(2).Active)
            SetScatterButton7(DirectCast(ctl, ButtonNC))
            SetCheckBox172(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot6()
            ctl = GetButtonSlot3()
            BindCheckBox(chk, ctl, Plot.DataBar(4).Active)
            SetButtonSlot3(DirectCast(ctl, ButtonNC))
            SetCheckBoxSlot6(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxSlot7()
            ctl = GetButtonSlot4()
            BindCheckBox(chk, ctl, Plot.DataBar(5).Active)
            SetButtonSlot4(DirectCast(ctl, ButtonNC))
            SetCheckBoxSlot7(DirectCast(chk, CheckBoxNC))

            btn = GetScatterButton9()
            BindButtonClick(btn)
            SetScatterButton9(DirectCast(btn, ButtonNC))
            btn = GetScatterButton10()
            BindButtonClick(btn)
            SetScatterButton10(DirectCast(btn, ButtonNC))
            btn = GetScatterButton8()
            BindButtonClick(btn)
            SetScatterButton8(DirectCast(btn, ButtonNC))
            btn = GetScatterButton7()
            BindButtonClick(btn)
            SetScatterButton7(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot3()
            BindButtonClick(btn)
            SetButtonSlot3(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot4()
            BindButtonClick(btn)
            SetButtonSlot4(DirectCast(btn, ButtonNC))
            btn = GetButtonNc08()
            BindButtonClick(btn)
            SetButtonNc08(DirectCast(btn, ButtonNC))
            btn = GetScatterButton2()
            BindButtonClick(btn)
            SetScatterButton2(DirectCast(btn, ButtonNC))
            btn = GetButtonNc06()
            BindButtonClick(btn)
            SetButtonNc07(DirectCast(btn, ButtonNC))
            btn = GetScatterButton1()
            BindButtonClick(btn)
            SetScatterButton1(DirectCast(btn, ButtonNC))
            btn = GetScatterButton6()
            BindButtonClick(btn)
            SetScatterButton6(DirectCast(btn, ButtonNC))
            btn = GetScatterButton4()
            BindButtonClick(btn)
            SetScatterButton4(DirectCast(btn, ButtonNC))
            btn = GetScatterButton5()
            BindButtonClick(btn)
            SetScatterButton5(DirectCast(btn, ButtonNC))
            btn = GetScatterButton3()
            BindButtonClick(btn)
            SetScatterButton3(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot8()
            BindButtonClick(btn)
            SetButtonSlot8(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot9()
            BindButtonClick(btn)
            SetButtonSlot9(DirectCast(btn, ButtonNC))
            btn = GetButtonThird()
            BindButtonClick(btn)
            SetButtonThird(DirectCast(btn, ButtonNC))
            btn = GetButtonSecond()
            BindButtonClick(btn)
            SetButtonSecond(DirectCast(btn, ButtonNC))
            btn = GetButtonFifth()
            BindButtonClick(btn)
            SetButtonFifth(DirectCast(btn, ButtonNC))
            btn = GetButtonFourth()
            BindButtonClick(btn)
            SetButtonFourth(DirectCast(btn, ButtonNC))
            btn = GetButtonTenth()
            BindButtonClick(btn)
            SetButtonTenth(DirectCast(btn, ButtonNC))
            btn = GetButtonNinth()
            BindButtonClick(btn)
            SetButtonNinth(DirectCast(btn, ButtonNC))
            btn = GetButtonTwelfth()
            BindButtonClick(btn)
            SetButtonTwelfth(DirectCast(btn, ButtonNC))
            btn = GetButtonEleventh()
            BindButtonClick(btn)
            SetButtonEleventh(DirectCast(btn, ButtonNC))

            FillLegendEntryList(0)
            FillPaintListBox(0)

            'Panel
            chk = GetCheckBox03()
            ctl = GetSplitButton022()
            BindCheckBox(chk, ctl, Plot.PlotData.ShowBackgroundFrame)
            SetSplitButton02(DirectCast(ctl, SplitButton))
            SetCheckBox033(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox02()
            ctl = GetPanel042()
            BindCheckBox(chk, ctl, Plot.PlotData.ShowBackgroundFill)
            SetPanel042(DirectCast(ctl, PanelNC))
            SetCheckBox022(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox013()
            ctl = GetPanel023()
            BindCheckBox(chk, ctl, Plot.PlotData.ShowInteriorFill)
            SetPanel022(DirectCast(ctl, PanelNC))
            SetCheckBox01(DirectCast(chk, CheckBoxNC))

            splitBtn = GetSplitButton022()
            BindLineGroupButton(splitBtn, Plot.PlotData.BackgroundFrame)
            SetSplitButton02(splitBtn)
            splitBtn = GetSplitButton032()
            BindFillSplitButton(splitBtn, Plot.PlotData.BackgroundFill)
            SetSplitButton03(splitBtn)
            splitBtn = GetSplitButton012()
            BindFillSplitButton(splitBtn, Plot.PlotData.InteriorFill)
            SetSplitButton01(splitBtn)
            ' This uses GetSplitButton2, not get_SplitButton2 from the symbol section. It takes
            ' the 45-degree fill and is stored through SetSplitButton22.
            splitBtn = GetSplitButton2()
            BindFillSplitButton(splitBtn, Plot.Line45Fill)
            SetSplitButton22(splitBtn)

            spin = GetSpinBox08()
            BindSpinBoxValue(spin, Plot.PlotData.BackgroundTransparency)
            SetSpinBox08(spin)
            spin = GetSpinBox07()
            BindSpinBoxValue(spin, Plot.PlotData.InteriorTransparency)
            SetSpinBox07(spin)
            spin = GetSpinBox14()
            ' The panel margins are bound in the order 3, 2, 0, 1. Each spin stays tied to its
            ' index, not to its place in this list.
            BindSpinBoxValue(spin, Plot.PlotData.Margin(3))
            SetSpinBox14(spin)
            spin = GetSpinBox13()
            BindSpinBoxValue(spin, Plot.PlotData.Margin(2))
            SetSpinBox13(spin)
            spin = GetSpinBox122()
            BindSpinBoxValue(spin, Plot.PlotData.Margin(0))
            SetSpinBox12(spin)
            spin = GetSpinBox11()
            BindSpinBoxValue(spin, Plot.PlotData.Margin(1))
            SetSpinBox11(spin)
            spin = GetSpinBox09()
            BindSpinBoxValue(spin, Plot.PlotData.DataHeight)
            SetSpinBox09(spin)
            spin = GetSpinBox10()
            BindSpinBoxValue(spin, Plot.PlotData.DataWidth)
            SetSpinBox10(spin)

            ' These five panels start disabled on every call, whatever the plot settings read
            ' above.
            CType(GetPanelP(), Control).Enabled = False
            CType(GetPanelK(), Control).Enabled = False
            CType(GetPanelL(), Control).Enabled = False
            CType(GetPanelNc7(), Control).Enabled = False
            CType(GetPanel062(), Control).Enabled = False

            FillGroupList(0)
            FillRefList(0)
            FillLegendList(0)
            ' Setting SelectedIndex to 0 on an empty list throws ArgumentOutOfRangeException,
            ' hence the count check. If the handlers at the top were attached, changing the index
            ' here raises SelectedIndexChanged and runs LoadLegendGroupSettings. An index that is
            ' already 0 raises no event.
            If GetCheckedListBoxNc1().Items.Count > 0 Then
                GetCheckedListBoxNc1().SelectedIndex = 0
            End If

            btn = GetButtonNc9()
            BindButtonClick(btn)
            SetButtonNc9(DirectCast(btn, ButtonNC))
            btn = GetButtonNc16()
            BindButtonClick(btn)
            SetButtonNc16(DirectCast(btn, ButtonNC))
            ' This runs after the group, reference and legend lists are filled and the first
            ' legend entry is selected.
            SyncLegendRadioButtons()

            'Legend
            chk = GetCheckBoxNc2()
            ctl = GetPanelNc2()
            BindCheckBox(chk, ctl, Plot.Legend.Label.Active)
            SetPanelNc2(DirectCast(ctl, PanelNC))
            SetCheckBoxNc2(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc1()
            ctl = GetPanelNc32()
            BindCheckBox(chk, ctl, Plot.Legend.Label2.Active)
            SetPanelNc32(DirectCast(ctl, PanelNC))
            SetCheckBoxNc1(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox52()
            BindCheckBox(chk, Plot.Legend.Active)
            SetCheckBox52(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc()
            ctl = GetSplitButton()
            BindCheckBox(chk, ctl, Plot.Legend.ShowFrame)
            SetSplitButton(DirectCast(ctl, SplitButton))
            SetCheckBoxNc(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNcB()
            ctl = GetPanelNcI()
            BindCheckBox(chk, ctl, Plot.Legend.ShowFill)
            SetPanelNcI(DirectCast(ctl, PanelNC))
            SetCheckBoxNcB(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc3()
            BindCheckBox(chk, Plot.Legend.TextLabels(1).NewColumn)
            SetCheckBoxNc3(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox09()
            BindCheckBox(chk, Plot.Legend.ValueLabels2(1).NewColumn)
            SetCheckBox092(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox102()
            BindCheckBox(chk, Plot.Legend.SymbolLabels(1).NewColumn)
            SetCheckBox102(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc4()
            ctl = GetPanelNc43()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).ShowVertSpace)
            SetPanelNc4(DirectCast(ctl, PanelNC))
            SetCheckBoxNc4(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc5()
            ctl = GetPanelNc5()
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).ShowVertSpace)
            SetPanelNc52(DirectCast(ctl, PanelNC))
            SetCheckBoxNc5(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc6()
            ctl = GetPanelNc6()
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).ShowVertSpace)
            SetPanelNc62(DirectCast(ctl, PanelNC))
            SetCheckBoxNc6(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc7()
            ctl = GetPanelNc83()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomTitle)
            SetPanelNc82(DirectCast(ctl, PanelNC))
            SetCheckBoxNc7(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxNc8()
            ctl = GetPanelNc92()
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomTitle)
            SetPanelNc9(DirectCast(ctl, PanelNC))
            SetCheckBoxNc8(DirectCast(chk, CheckBoxNC))

            chk = GetScatterCheckBox1()
            ctl = GetPanelNc102()
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomTitle)
            SetPanelNc10(DirectCast(ctl, PanelNC))
            SetScatterCheckBox1(DirectCast(chk, CheckBoxNC))

            Dim legendTitleItems As String = StringTable.ReadString(60160)
            cbo2 = GetComboBox43()
            SetComboText(cbo2, legendTitleItems, Plot.Legend.Label.Text)
            SetComboBox4(cbo2)
            cbo2 = GetComboBoxNc5()
            SetComboText(cbo2, legendTitleItems, Plot.Legend.Label2.Text)
            SetComboBoxNc5(cbo2)

            splitBtn = GetSplitButtonB()
            BindFillSplitButton(splitBtn, Plot.Legend.Fill)
            SetSplitButtonB(splitBtn)
            splitBtn = GetSplitButton()
            BindLineGroupButton(splitBtn, Plot.Legend.Frame)
            SetSplitButton(splitBtn)

            btn = GetButton33()
            BindButtonClick(btn)
            SetButton32(DirectCast(btn, ButtonNC))
            btn = GetButtonNc2()
            BindButtonClick(btn)
            SetButtonNc2(DirectCast(btn, ButtonNC))
            btn = GetButton013()
            BindButtonClick(btn)
            SetButton012(DirectCast(btn, ButtonNC))
            btn = get_Button()
            BindButtonClick(btn)
            set_Button(DirectCast(btn, ButtonNC))
            btn = GetButtonB()
            BindButtonClick(btn)
            SetButtonB(DirectCast(btn, ButtonNC))
            btn = GetButtonD()
            BindButtonClick(btn)
            SetButtonD(DirectCast(btn, ButtonNC))
            btn = GetButtonA()
            BindButtonClick(btn)
            SetButtonA(DirectCast(btn, ButtonNC))
            btn = GetButtonC()
            BindButtonClick(btn)
            SetButtonC(DirectCast(btn, ButtonNC))
            btn = GetButtonF()
            BindButtonClick(btn)
            SetButtonF(DirectCast(btn, ButtonNC))
            btn = GetButton02()
            BindButtonClick(btn)
            SetButton022(DirectCast(btn, ButtonNC))
            btn = GetButtonE()
            BindButtonClick(btn)
            SetButtonE(DirectCast(btn, ButtonNC))
            btn = GetButton01()
            BindButtonClick(btn)
            SetButton01(DirectCast(btn, ButtonNC))
            btn = GetButtonH()
            BindButtonClick(btn)
            SetButtonH(DirectCast(btn, ButtonNC))
            btn = GetButton042()
            BindButtonClick(btn)
            SetButton04(DirectCast(btn, ButtonNC))
            btn = GetButtonG()
            BindButtonClick(btn)
            SetButtonG(DirectCast(btn, ButtonNC))
            btn = GetButton032()
            BindButtonClick(btn)
            SetButton032(DirectCast(btn, ButtonNC))

            'Example data
            spin = get_SpinBox()
            BindSpinBoxValue(spin, Plot.Limits.NumGroups)
            set_SpinBox(spin)
            spin = GetSpinBoxFirst()
            BindSpinBoxValue(spin, Plot.Limits.NumPointsPerGroup)
            SetSpinBoxFirst(spin)

            Dim exampleRangeItems As String = StringTable.ReadString(60213)
            cbo2 = GetComboBoxThirteenth()
            ' CStr formats with the current culture, so a stored 0.5 becomes "0.5" or "0,5"
            ' depending on the system's decimal separator. Anything that parses these combos back
            ' into Plot.Ex has to use the same culture.
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.XMin))
            SetComboBoxThirteenth(cbo2)
            cbo2 = GetComboBoxTwelfth()
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.XMax))
            ' All six example range combos share one item string and are filled from the stored
            ' numbers converted to text.
            SetComboBoxTwelfth(cbo2)
            cbo2 = GetLegendComboBox()
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.YMin))
            SetLegendComboBox(cbo2)
            cbo2 = GetAxisComboBox()
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.YMax))
            SetAxisComboBox(cbo2)
            cbo2 = GetComboBox022()
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.ZMin))
            SetComboBox02(cbo2)
            cbo2 = GetComboBox032()
            SetComboText(cbo2, exampleRangeItems, CStr(Plot.Limits.ZMax))
            SetComboBoxSlot1(cbo2)

            chk = GetCheckBoxFirst()
            ' The three integer-only flags are bound without a paired control.
            BindCheckBox(chk, Plot.Limits.XIntsOnly)
            SetCheckBoxFirst(DirectCast(chk, CheckBoxNC))
            chk = GetCheckBoxSecond()
            BindCheckBox(chk, Plot.Limits.YIntsOnly)
            SetCheckBoxSecond(DirectCast(chk, CheckBoxNC))
            chk = GetCheckBox04()
            BindCheckBox(chk, Plot.Limits.ZIntsOnly)
            SetCheckBox043(DirectCast(chk, CheckBoxNC))

            btn = GetPrimaryButton()
            BindButtonClick(btn)
            SetPrimaryButton(DirectCast(btn, ButtonNC))
            btn = GetButtonNc42()
            BindButtonClick(btn)
            SetButtonNc42(DirectCast(btn, ButtonNC))
            btn = GetButtonNc32()
            BindButtonClick(btn)
            SetButtonNc32(DirectCast(btn, ButtonNC))
            btn = GetButtonNc62()
            BindButtonClick(btn)
            SetButtonNc62(DirectCast(btn, ButtonNC))
            btn = GetButtonNc52()
            BindButtonClick(btn)
            SetButtonNc52(DirectCast(btn, ButtonNC))
            btn = GetButtonNc82()
            BindButtonClick(btn)
            SetButtonNc8(DirectCast(btn, ButtonNC))
            btn = GetButtonNc72()
            BindButtonClick(btn)
            SetButtonNc7(DirectCast(btn, ButtonNC))

            ' The legend transparency spin is read here, apart from the legend margins further
            ' down.
            spin = GetSpinBoxNc()
            BindSpinBoxValue(spin, Plot.Legend.Transparency)
            SetSpinBoxNc(spin)

            Dim groupColorItems As String = StringTable.ReadString(350133)
            Dim colorSourceItems As String = StringTable.ReadString(60469)
            ' The text of _statusText comes before the read items, so TLabWidthSource indexes into
            ' the combined list.
            Dim widthSourceItems As String = _statusText & StringTable.ReadString(60512)
            Dim sizeColorItems As String = StringTable.ReadString(60539)
            Dim actualSizeItems As String = StringTable.ReadString(80116)
            Dim symbolDisplayItems As String = StringTable.ReadString(60753)
            Dim showSymbolItems As String = StringTable.ReadString(60810)
            Dim squareItems As String = StringTable.ReadString(60919)
            ' This stays empty when CurrentSheetOptions is neither Off nor On, and the label-order
            ' list is then filled from an empty item string. Off and On read different item
            ' strings, so the list items depend on this global setting at the moment the window
            ' loads.
            Dim labelOrderItems As String = ""
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.Off
                    labelOrderItems = StringTable.ReadString(60966)
                Case GlobalSettings.GlobalSettingsRecord.On
                    labelOrderItems = StringTable.ReadString(61061)
            End Select
            Dim entryDirectionItems As String = StringTable.ReadString(61168)
            Dim columnCountItems As String = StringTable.ReadString(61201)
            Dim activeOnlyItems As String = StringTable.ReadString(61312)

            cbo2 = GetComboBox03()
            ' actualSizeItems feeds both the GLab and SLab actual-size lists. colorSourceItems is
            ' likewise shared by the TLab and VLab color sources below, so changing one item
            ' string changes both lists.
            SetComboIndex(cbo2, symbolDisplayItems, Plot.Legend.GLabSymDisplayType)
            SetComboBox03(cbo2)
            cbo2 = GetComboBox02()
            SetComboIndex(cbo2, actualSizeItems, Plot.Legend.GLabUseActualSymSize)
            SetComboBox022(cbo2)
            cbo2 = GetComboBox04()
            SetComboIndex(cbo2, squareItems, Plot.Legend.SLabDisplayAsSquares)
            SetComboBox04(cbo2)
            cbo2 = GetComboBox05()
            SetComboIndex(cbo2, actualSizeItems, Plot.Legend.SLabUseActualSymSize)
            SetComboBox05(cbo2)
            cbo2 = GetComboBoxNc2()
            SetComboIndex(cbo2, labelOrderItems, Plot.Legend.TextLabels(1).LabelOrder)
            SetComboBoxNc22(cbo2)

            txt = GetTextBoxNc1()
            ' The legend text boxes pass 1 as the first argument to SetTextBoxValue. The comment,
            ' symbol-location and rotation boxes pass 0.
            SetTextBoxValue(1, txt, Plot.Legend.TextLabels(1).CombiningText)
            SetTextBoxNc1(txt)

            cbo2 = GetComboBoxNc3()
            ' NumColumns and EntryDirection are used as list indexes with no offset, unlike the
            ' Scale values, which are reduced by one.
            SetComboIndex(cbo2, columnCountItems, Plot.Legend.NumColumns)
            SetComboBoxNc3(cbo2)
            cbo2 = GetComboBoxNc4()
            SetComboIndex(cbo2, entryDirectionItems, Plot.Legend.EntryDirection)
            SetComboBoxNc4(cbo2)
            cbo2 = GetComboBox013()
            ' Every fill direction is an index into the same item string, read once per call. The
            ' seven fill overlays below therefore offer identical items, and an index valid for
            ' one is valid for all.
            SetComboIndex(cbo2, StringTable.ReadString(61369), Plot.ConnLine.Option1)
            SetComboBox013(cbo2)
            cbo2 = GetComboBox23()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.ConnFill.FillDirection)
            SetComboBox2(cbo2)
            cbo2 = GetRegFillDirectionCombo()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.RegFill.FillDirection)
            SetRegFillDirectionCombo(cbo2)
            cbo2 = GetComboBox12()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.LoessFill.FillDirection)
            SetComboBox1(cbo2)
            cbo2 = GetComboBox42()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.MedSmoothFill.FillDirection)
            SetComboBox43(cbo2)
            cbo2 = GetComboBox32()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.PolyFill.FillDirection)
            SetComboBox3(cbo2)
            cbo2 = GetComboBox5()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.SplineFill.FillDirection)
            SetComboBox52(cbo2)
            cbo2 = GetComboBox62()
            SetComboIndex(cbo2, StringTable.ReadString(61444), Plot.Line45FillDirection)
            SetComboBox6(cbo2)

            spin = GetSpinBox2()
            ' The spin shows the stored value plus one, so a stored Option1 of 0 appears as 1 and
            ' a stored 2 appears as 3. Whatever writes the spin back into Plot.Spline.Option1 has
            ' to subtract one for the value to round-trip.
            BindSpinBoxValue(spin, Plot.Spline.Option1 + 1)
            SetSpinBox22(spin)
            spin = GetSpinBox05()
            BindSpinBoxValue(spin, Plot.Loess.Option1)
            SetSpinBox05(spin)
            spin = GetSpinBox1()
            ' This uses the same one-up offset as the spline spin, so a stored Loess.Option2 of 0
            ' shows as 1. Loess Option1 and Option3, bound around it, are shown exactly as stored.
            BindSpinBoxValue(spin, Plot.Loess.Option2 + 1)
            SetSpinBox1(spin)
            spin = GetSpinBox04()
            BindSpinBoxValue(spin, Plot.Loess.Option3)
            SetSpinBox04(spin)
            spin = GetSpinBox06()
            BindSpinBoxValue(spin, Plot.Loess.NumCalcs)
            SetSpinBox062(spin)
            spin = GetSpinBox32()
            BindSpinBoxValue(spin, Plot.Line45FillTransparency)
            SetSpinBox3(spin)

            cbo2 = GetComboBox01()
            SetComboIndex(cbo2, groupColorItems, Plot.Legend.GLabColorSource)
            SetComboBox01(cbo2)
            cbo2 = GetComboB()
            SetComboIndex(cbo2, colorSourceItems, Plot.Legend.TLabColorSource)
            SetComboB(cbo2)
            cbo2 = GetComboA()
            SetComboIndex(cbo2, widthSourceItems, Plot.Legend.TLabWidthSource)
            SetComboA(cbo2)
            cbo2 = GetComboBoxNc12()
            SetComboIndex(cbo2, showSymbolItems, Plot.Legend.TextLabels(1).ShowSymbols)
            SetComboBoxNc12(cbo2)
            cbo2 = GetComboD()
            SetComboIndex(cbo2, colorSourceItems, Plot.Legend.VLabColorSource)
            SetComboD(cbo2)
            cbo2 = GetComboBox012()
            ' VLabWidthSource has its own item string rather than widthSourceItems, so its index
            ' follows a different list than the TLab width source.
            SetComboIndex(cbo2, StringTable.ReadString(61481), Plot.Legend.VLabWidthSource)
            SetComboBox012(cbo2)
            cbo2 = GetComboE()
            SetComboIndex(cbo2, sizeColorItems, Plot.Legend.SLabColorSource)
            SetComboE(cbo2)
            cbo2 = GetViewComboBox()
            SetComboIndex(cbo2, activeOnlyItems, Plot.Legend.ActiveOnlyIfMultiGroups)
            SetViewComboBox(cbo2)

            ' Both branches set Enabled explicitly, so reloading with a changed width source
            ' updates the panel either way. A width source of 0 disables the panel; any other
            ' value enables it.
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
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(1).VerticalSpace)
            SetSpinBoxNc2(spin)
            spin = GetSpinBoxNc3()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(1).VerticalSpace)
            SetSpinBoxNc3(spin)
            spin = GetSpinBoxNc4()
            BindSpinBoxValue(spin, Plot.Legend.SymbolLabels(1).VerticalSpace)
            SetSpinBoxNc4(spin)
            spin = get_SpinBox4()
            ' GLab(0) and SLab(0) hold the symbol sizes shown in these spins, and SLab(1) feeds a
            ' separate spin. Index 0 and index 1 are separate entries, so keep each spin on its
            ' index.
            BindSpinBoxValue(spin, Plot.Legend.GroupLabels(0).SymbolSize)
            set_SpinBox4(spin)
            spin = GetSpinBoxNc1()
            BindSpinBoxValue(spin, Plot.Legend.SymbolLabels(0).SymbolSize)
            SetSpinBoxNc1(spin)
            spin = GetSpinBox03()
            BindSpinBoxValue(spin, Plot.Legend.SymbolLabels(1).SymbolSize)
            SetSpinBox03(spin)
            spin = GetSpinD()
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(0).Width)
            SetSpinD(spin)
            spin = GetSpinA()
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(1).Width)
            SetSpinA(spin)
            spin = GetSpinC()
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(0).Length)
            SetSpinC(spin)
            spin = GetSpinB()
            BindSpinBoxValue(spin, Plot.Legend.TextLabels(1).Length)
            SetSpinB(spin)
            spin = GetSpinBox012()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(0).Width)
            SetSpinBox01(spin)
            spin = GetSpinBox02()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(0).Length)
            SetSpinBox023(spin)
            spin = GetSpinF()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(1).Width)
            SetSpinF(spin)
            spin = GetSpinE()
            BindSpinBoxValue(spin, Plot.Legend.ValueLabels2(1).Length)
            SetSpinE(spin)

            txt = GetTextBoxNc2()
            SetTextBoxValue(1, txt, Plot.Legend.TextLabels(1).Title.Text)
            SetTextBoxNc2(txt)
            txt = GetTextBoxNc3()
            SetTextBoxValue(1, txt, Plot.Legend.ValueLabels2(1).Title.Text)
            SetTextBoxNc3(txt)
            txt = GetTextBoxNc4()
            SetTextBoxValue(1, txt, Plot.Legend.SymbolLabels(1).Title.Text)
            SetTextBoxNc4(txt)
            txt = get_TextBox10()
            SetTextBoxValue(1, txt, Plot.Legend.GroupLabels(1).TxT.Text)
            set_TextBox10(txt)

            ' This is the same choice as labelOrderItems, with its own pair of strings. Any other
            ' setting leaves the combo to be filled from an empty string, while it is still given
            ' TLab(1).TxT.Text.
            Dim textLabelItems As String = ""
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.On
                    textLabelItems = StringTable.ReadString(61540)
                Case GlobalSettings.GlobalSettingsRecord.Off
                    textLabelItems = StringTable.ReadString(61786)
            End Select
            cbo2 = GetComboC()
            SetComboText(cbo2, textLabelItems, Plot.Legend.TextLabels(1).TxT.Text)
            SetComboC(cbo2)

            txt = GetTextBox01()
            SetTextBoxValue(1, txt, Plot.Legend.ValueLabels2(1).TxT.Text)
            SetTextBox01(txt)
            txt = GetTextBox02()
            SetTextBoxValue(1, txt, Plot.Legend.SymbolLabels(1).TxT.Text)
            SetTextBox02(txt)

            chk = get_CheckBox2()
            ' get_Button was already bound for clicks in the legend button list. Here it becomes
            ' the control paired with the custom-font check box.
            ctl = get_Button()
            BindCheckBox(chk, ctl, Plot.Legend.GroupLabels(1).CustomFont)
            set_Button(DirectCast(ctl, ButtonNC))
            set_CheckBox2(DirectCast(chk, CheckBoxNC))

            chk = get_CheckBox1()
            ' TextBox10 got its text from GLab(1).TxT.Text above and is now paired with the
            ' custom-label check box. The text is therefore in place before the pairing.
            ctl = get_TextBox10()
            BindCheckBox(chk, ctl, Plot.Legend.GroupLabels(1).CustomLabel)
            set_TextBox10(DirectCast(ctl, TextBoxNC))
            set_CheckBox1(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox07()
            ctl = GetPanelNc1()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).ShowByGroups)
            SetPanelNc1(DirectCast(ctl, PanelNC))
            SetCheckBox072(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxB()
            ctl = GetPanelJ()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomFont)
            SetPanelJ(DirectCast(ctl, PanelNC))
            SetCheckBoxB(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxA()
            ctl = GetPanelI()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomLayout)
            SetPanelI(DirectCast(ctl, PanelNC))
            SetCheckBoxA(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxD()
            ctl = GetPanelH()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomWidth)
            SetPanelH(DirectCast(ctl, PanelNC))
            SetCheckBoxD(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBoxC()
            ctl = GetPanelG()
            BindCheckBox(chk, ctl, Plot.Legend.TextLabels(1).CustomLength)
            SetPanelG(DirectCast(ctl, PanelNC))
            SetCheckBoxC(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox043()
            ctl = GetPanel02()
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomFont)
            SetPanel02(DirectCast(ctl, PanelNC))
            SetCheckBox042(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox033()
            ctl = GetPanelS()
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomLayout)
            SetPanel013(DirectCast(ctl, PanelNC))
            SetCheckBox03(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox022()
            ctl = GetPanelR()
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomWidth)
            SetPanelR(DirectCast(ctl, PanelNC))
            SetCheckBox023(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox01()
            ctl = GetPanelQ()
            BindCheckBox(chk, ctl, Plot.Legend.ValueLabels2(1).CustomLength)
            SetPanelQ(DirectCast(ctl, PanelNC))
            SetCheckBox012(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox06()
            ctl = GetPanel08()
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomFont)
            SetPanel08(DirectCast(ctl, PanelNC))
            SetCheckBox06(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox052()
            ctl = GetPanel07()
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomLayout)
            SetPanel07(DirectCast(ctl, PanelNC))
            SetCheckBox052(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox11()
            ctl = GetPanel13()
            BindCheckBox(chk, ctl, Plot.Legend.SymbolLabels(1).CustomSize)
            SetPanel133(DirectCast(ctl, PanelNC))
            SetCheckBox11(DirectCast(chk, CheckBoxNC))

            ' The inside margins are bound in the order 0, 1, 3, 2, and the outer margins below
            ' repeat that order.
            spin = GetSpinBox042()
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(0))
            SetSpinBox042(spin)
            spin = GetSpinBox023()
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(1))
            SetSpinBox022(spin)
            spin = GetSpinBox033()
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(3))
            SetSpinBox032(spin)
            spin = GetSpinBox013()
            BindSpinBoxValue(spin, Plot.Legend.MarginInside(2))
            SetSpinBox013(spin)
            spin = GetSpinBox052()
            BindSpinBoxValue(spin, Plot.Legend.MarginInsideBetweenColumns)
            SetSpinBox052(spin)
            spin = GetSpinBox062()
            BindSpinBoxValue(spin, Plot.Legend.MarginInsideBetweenSymText)
            SetSpinBox06(spin)
            spin = GetSpinBox62()
            BindSpinBoxValue(spin, Plot.Legend.Margin(0))
            SetSpinBox6(spin)
            spin = GetSpinBox5()
            BindSpinBoxValue(spin, Plot.Legend.Margin(1))
            SetSpinBox52(spin)
            spin = GetSpinBox42()
            BindSpinBoxValue(spin, Plot.Legend.Margin(3))
            SetSpinBox4(spin)
            spin = GetSpinBox72()
            BindSpinBoxValue(spin, Plot.Legend.Margin(2))
            SetSpinBox7(spin)

            ' EmptyHandler and UpdateLegendSlabs run only after every legend control has its
            ' value.
            EmptyHandler()
            UpdateLegendSlabs()

            'Regression and smoothing
            spin = GetSpinBox01()
            ' The spin never shows fewer than 2. A stored NumCalcs of 0 or 1 is displayed as 2,
            ' while a stored 5 stays 5. Plot.RegLine.NumCalcs itself is not changed by this line.
            BindSpinBoxValue(spin, Math.Max(Plot.RegLine.NumCalcs, 2))
            SetSpinBox012(spin)
            ' The four alpha spins get their values here. They are passed again as paired controls
            ' in the CLInd, ConBand, CLMean and ProbEllipse blocks below, so the values are set
            ' before the pairing.
            spin = GetCLIndAlphaSpin()
            BindSpinBoxValue(spin, Plot.CLInd.Alpha)
            SetCLIndAlphaSpin(spin)
            spin = GetConBandAlphaSpin()
            BindSpinBoxValue(spin, Plot.ConBand.Alpha)
            SetConBandAlphaSpin(spin)
            spin = GetCLMeanAlphaSpin()
            BindSpinBoxValue(spin, Plot.CLMean.Alpha)
            SetCLMeanAlphaSpin(spin)
            spin = GetProbEllipseAlphaSpin()
            BindSpinBoxValue(spin, Plot.ProbEllipse.Alpha)
            SetProbEllipseAlphaSpin(spin)

            chk = GetCheckBox032()
            ctl = GetButton08()
            BindCheckBox(chk, ctl, Plot.RobRegM.Active)
            SetButton08(DirectCast(ctl, ButtonNC))
            SetCheckBox032(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox042()
            ctl = GetButton07()
            BindCheckBox(chk, ctl, Plot.RobRegQ.Active)
            SetButton07(DirectCast(ctl, ButtonNC))
            SetCheckBox04(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox023()
            ctl = GetButton06()
            BindCheckBox(chk, ctl, Plot.LinRegXY.Active)
            SetButton06(DirectCast(ctl, ButtonNC))
            SetCheckBox02(DirectCast(chk, CheckBoxNC))

            chk = GetCheckBox012()
            ctl = GetButton05()
            BindCheckBox(chk, ctl, Plot.OrthReg.Active)
            SetButton05(DirectCast(ctl, ButtonNC))
            SetCheckBox013(DirectCast(chk, CheckBoxNC))

            chk = GetRegLineCheckBox()
            ctl = GetButton52()
            BindCheckBox(chk, ctl, Plot.RegLine.Active)
            SetButton52(DirectCast(ctl, ButtonNC))
            SetRegLineCheckBox(DirectCast(chk, CheckBoxNC))

            chk = GetRegFillCheckBox()
            ctl = GetButton62()
            BindCheckBox(chk, ctl, Plot.RegFill.Active)
            SetButton6(DirectCast(ctl, ButtonNC))
            SetRegFillCheckBox(DirectCast(chk, CheckBoxNC))

            ' optionA and optionB are overwritten by each decode call. Each pair of check boxes
            ' must therefore be bound directly after its own decode; moving a bind below the next
            ' decode would show the next option's values. The last argument differs per option (4,
            ' 3, 1) and has to stay paired with its option.
            ScatterPlot3DModule.DecodeRegressionOption(Plot.RegLine.Option1, optionA, optionB, 4)
            chk = GetRegOption1CheckBoxA()
            BindCheckBox(chk, optionA)
            SetRegOption1CheckBoxA(DirectCast(chk, CheckBoxNC))
            chk = GetRegOption1CheckBoxB()
            BindCheckBox(chk, optionB)
            SetRegOption1CheckBoxB(DirectCast(chk, CheckBoxNC))

            ScatterPlot3DModule.DecodeRegressionOption(Plot.RegLine.Option2, optionA, optionB, 3)
            chk = GetRegOption2CheckBoxA()
            BindCheckBox(chk, optionA)
            SetRegOption2CheckBoxA(DirectCast(chk, CheckBoxNC))
            chk = GetRegOption2CheckBoxB()
            BindCheckBox(chk, optionB)
            SetRegOption2CheckBoxB(DirectCast(chk, CheckBoxNC))

            ScatterPlot3DModule.DecodeRegressionOption(Plot.RegLine.Option3, optionA, optionB, 1)
            chk = GetRegOption3CheckBoxA()
            BindCheckBox(chk, optionA)
            SetRegOption3CheckBoxA(DirectCast(chk, CheckBoxNC))
            chk = GetRegOption3CheckBoxB()
            BindCheckBox(chk, optionB)
            SetRegOption3CheckBoxB(DirectCast(chk, CheckBoxNC))

            chk = GetResidLineCheckBox()
            ctl = GetResidLineButton()
            BindCheckBox(chk, ctl, Plot.ResidLine.Active)
            SetResidLineButton(DirectCast(ctl, ButtonNC))
            SetResidLineCheckBox(DirectCast(chk, CheckBoxNC))

            chk = GetCLIndCheckBox()
            chk2 = GetCLIndFillCheckBox()
            ctl = GetCLIndLineButton()
            ctl2 = GetCLIndFillButton()
            ctl3 = GetCLIndAlphaSpin()
            ' This overload takes the line check box, fill check box, line button, fill button and
            ' alpha spin, in that order, then the line flag and fill flag. The alpha spin already
            ' got its value above and is passed here only as a paired control.
            BindCheckBox(chk, chk2, ctl, ctl2, ctl3, Plot.CLInd.Active, Plot.CLIndFill.Active)
            SetCLIndAlphaSpin(DirectCast(ctl3, SpinBoxNC))
            SetCLIndFillButton(DirectCast(ctl2, ButtonNC))
            SetCLIndLineButton(DirectCast(ctl, ButtonNC))
            SetCLIndFillCheckBox(DirectCast(chk2, CheckBoxNC))
            SetCLIndCheckBox(DirectCast(chk, CheckBoxNC))

            ' From here on, chk2 holds the line check box and chk the fill one, the reverse of the
            ' CLInd block above; ctl3 and ctl swap in the same way. BindCheckBox only sees
            ' argument positions, so check each call by position rather than by variable name.
            chk2 = GetConBandCheckBox()
            chk = GetConBandFillCheckBox()
            ctl3 = GetConBandLineButton()
            ctl2 = GetConBandFillButton()
            ctl = GetConBandAlphaSpin()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.ConBand.Active, Plot.ConBandFill.Active)
            SetConBandAlphaSpin(DirectCast(ctl, SpinBoxNC))
            SetConBandFillButton(DirectCast(ctl2, ButtonNC))
            SetConBandLineButton(DirectCast(ctl3, ButtonNC))
            SetConBandFillCheckBox(DirectCast(chk, CheckBoxNC))
            SetConBandCheckBox(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCLMeanCheckBox()
            chk = GetCLMeanFillCheckBox()
            ctl3 = GetCLMeanLineButton()
            ctl2 = GetCLMeanFillButton()
            ctl = GetCLMeanAlphaSpin()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.CLMean.Active, Plot.CLMeanFill.Active)
            SetCLMeanAlphaSpin(DirectCast(ctl, SpinBoxNC))
            SetCLMeanFillButton(DirectCast(ctl2, ButtonNC))
            SetCLMeanLineButton(DirectCast(ctl3, ButtonNC))
            SetCLMeanFillCheckBox(DirectCast(chk, CheckBoxNC))
            SetCLMeanCheckBox(DirectCast(chk2, CheckBoxNC))

            chk2 = GetProbEllipseCheckBox()
            chk = GetProbEllipseFillCheckBox()
            ctl3 = GetProbEllipseLineButton()
            ctl2 = GetProbEllipseFillButton()
            ctl = GetProbEllipseAlphaSpin()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.ProbEllipse.Active, Plot.ProbEllipseFill.Active)
            SetProbEllipseAlphaSpin(DirectCast(ctl, SpinBoxNC))
            SetProbEllipseFillButton(DirectCast(ctl2, ButtonNC))
            SetProbEllipseLineButton(DirectCast(ctl3, ButtonNC))
            SetProbEllipseFillCheckBox(DirectCast(chk, CheckBoxNC))
            SetProbEllipseCheckBox(DirectCast(chk2, CheckBoxNC))

            chk2 = GetNcCheckBoxFifth()
            chk = GetCheckBox092()
            ctl3 = GetButtonNc15()
            ctl2 = GetPanel12()
            ctl = GetPanel06()
            ' This uses the same seven-argument form as the confidence blocks above. In these
            ' smoothing and connection blocks, a button fills the line-button slot and panels fill
            ' the last two paired-control slots.
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.Poly.Active, Plot.PolyFill.Active)
            SetPanel063(DirectCast(ctl, PanelNC))
            SetPanel122(DirectCast(ctl2, PanelNC))
            SetButtonNc152(DirectCast(ctl3, ButtonNC))
            SetCheckBox09(DirectCast(chk, CheckBoxNC))
            SetNcCheckBoxFifth(DirectCast(chk2, CheckBoxNC))

            chk2 = GetNcCheckBoxFourth()
            chk = GetCheckBox08()
            ctl3 = GetButtonNc14()
            ctl2 = GetPanel11()
            ctl = GetPanel05()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.Loess.Active, Plot.LoessFill.Active)
            SetPanel05(DirectCast(ctl, PanelNC))
            SetPanel11(DirectCast(ctl2, PanelNC))
            SetButtonNc14(DirectCast(ctl3, ButtonNC))
            SetCheckBox082(DirectCast(chk, CheckBoxNC))
            SetNcCheckBoxFourth(DirectCast(chk2, CheckBoxNC))

            chk2 = GetNcCheckBoxThird()
            chk = GetCheckBox062()
            ctl3 = GetButtonNc132()
            ctl2 = GetPanel09()
            ctl = GetPanel082()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.MedSmooth.Active, Plot.MedSmoothFill.Active)
            SetPanel082(DirectCast(ctl, PanelNC))
            SetPanel092(DirectCast(ctl2, PanelNC))
            SetButtonNc132(DirectCast(ctl3, ButtonNC))
            SetCheckBox062(DirectCast(chk, CheckBoxNC))
            SetNcCheckBoxThird(DirectCast(chk2, CheckBoxNC))

            chk2 = GetNcCheckBoxAlt()
            chk = GetCheckBox072()
            ctl3 = GetButtonNc122()
            ctl2 = GetPanel102()
            ctl = GetPanel072()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.Spline.Active, Plot.SplineFill.Active)
            SetPanel072(DirectCast(ctl, PanelNC))
            SetPanel102(DirectCast(ctl2, PanelNC))
            SetButtonNc12(DirectCast(ctl3, ButtonNC))
            SetCheckBox07(DirectCast(chk, CheckBoxNC))
            SetNcCheckBoxAlt(DirectCast(chk2, CheckBoxNC))

            chk2 = GetNcCheckBox()
            chk = GetCheckBox13()
            ctl3 = GetButtonNc112()
            ctl2 = GetPanel132()
            ctl = GetPanel1()
            BindCheckBox(chk2, chk, ctl3, ctl2, ctl, Plot.ConnLine.Active, Plot.ConnFill.Active)
            SetPanel12(DirectCast(ctl, PanelNC))
            SetPanel132(DirectCast(ctl2, PanelNC))
            SetButtonNc112(DirectCast(ctl3, ButtonNC))
            SetCheckBox14(DirectCast(chk, CheckBoxNC))
            SetNcCheckBox(DirectCast(chk2, CheckBoxNC))

            'Mean planes
            chk2 = GetCheckBox21()
            ' Each mean-plane line and fill flag pairs one check box with one button. The buttons
            ' are bound for clicks in the list below.
            ctl3 = GetButtonNc09()
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneXLine.Active)
            SetButtonNc09(DirectCast(ctl3, ButtonNC))
            SetCheckBox21(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBox222()
            ctl3 = GetButtonNc102()
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneYLine.Active)
            SetButtonNc102(DirectCast(ctl3, ButtonNC))
            SetCheckBox222(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBox82()
            ctl3 = GetButton43()
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneZLine.Active)
            SetButton43(DirectCast(ctl3, ButtonNC))
            SetCheckBox82(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxSlot17()
            ctl3 = GetButtonSlot15()
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneXFill.Active)
            SetButtonSlot15(DirectCast(ctl3, ButtonNC))
            SetCheckBoxSlot17(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxSlot16()
            ctl3 = GetButtonSlot14()
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneYFill.Active)
            SetButtonSlot14(DirectCast(ctl3, ButtonNC))
            SetCheckBoxSlot16(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxSlot18()
            ' FillSymbolGroupList(0) runs after the group image has been set on the split button.
            ctl3 = GetButtonSlot13()
            BindCheckBox(chk2, ctl3, Plot.MeanPlaneZFill.Active)
            SetButtonSlot13(DirectCast(ctl3, ButtonNC))
            SetCheckBoxSlot18(DirectCast(chk2, CheckBoxNC))

            ' Poly.Option1 is shown as stored, with no offset, unlike the spline option.
            spin = GetSpinBox022()
            BindSpinBoxValue(spin, Plot.Poly.Option1)
            SetSpinBox02(spin)

            btn = GetButton52()
            BindButtonClick(btn)
            SetButton52(DirectCast(btn, ButtonNC))
            btn = GetButton06()
            BindButtonClick(btn)
            SetButton06(DirectCast(btn, ButtonNC))
            btn = GetButton08()
            BindButtonClick(btn)
            SetButton08(DirectCast(btn, ButtonNC))
            btn = GetButton07()
            BindButtonClick(btn)
            SetButton07(DirectCast(btn, ButtonNC))
            btn = GetButton05()
            BindButtonClick(btn)
            SetButton05(DirectCast(btn, ButtonNC))
            btn = GetConBandLineButton()
            BindButtonClick(btn)
            SetConBandLineButton(DirectCast(btn, ButtonNC))
            btn = GetProbEllipseLineButton()
            BindButtonClick(btn)
            SetProbEllipseLineButton(DirectCast(btn, ButtonNC))
            btn = GetResidLineButton()
            BindButtonClick(btn)
            SetResidLineButton(DirectCast(btn, ButtonNC))
            btn = GetButtonNc15()
            BindButtonClick(btn)
            SetButtonNc152(DirectCast(btn, ButtonNC))
            btn = GetCLIndLineButton()
            BindButtonClick(btn)
            SetCLIndLineButton(DirectCast(btn, ButtonNC))
            btn = GetCLMeanLineButton()
            BindButtonClick(btn)
            SetCLMeanLineButton(DirectCast(btn, ButtonNC))
            btn = GetButtonNc14()
            BindButtonClick(btn)
            SetButtonNc14(DirectCast(btn, ButtonNC))
            btn = GetButtonNc132()
            BindButtonClick(btn)
            SetButtonNc132(DirectCast(btn, ButtonNC))
            btn = GetButtonNc122()
            BindButtonClick(btn)
            SetButtonNc12(DirectCast(btn, ButtonNC))
            btn = GetButtonNc112()
            BindButtonClick(btn)
            SetButtonNc112(DirectCast(btn, ButtonNC))
            btn = GetButtonNc09()
            BindButtonClick(btn)
            SetButtonNc09(DirectCast(btn, ButtonNC))
            btn = GetButtonNc102()
            BindButtonClick(btn)
            SetButtonNc102(DirectCast(btn, ButtonNC))
            btn = GetButton43()
            BindButtonClick(btn)
            SetButton43(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot15()
            BindButtonClick(btn)
            SetButtonSlot15(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot14()
            BindButtonClick(btn)
            SetButtonSlot14(DirectCast(btn, ButtonNC))
            btn = GetButtonSlot13()
            BindButtonClick(btn)
            SetButtonSlot13(DirectCast(btn, ButtonNC))
            btn = GetCLIndFillButton()
            BindButtonClick(btn)
            SetCLIndFillButton(DirectCast(btn, ButtonNC))
            btn = GetCLMeanFillButton()
            BindButtonClick(btn)
            SetCLMeanFillButton(DirectCast(btn, ButtonNC))
            btn = GetConBandFillButton()
            BindButtonClick(btn)
            SetConBandFillButton(DirectCast(btn, ButtonNC))
            btn = GetProbEllipseFillButton()
            BindButtonClick(btn)
            SetProbEllipseFillButton(DirectCast(btn, ButtonNC))
            btn = GetButton62()
            BindButtonClick(btn)
            SetButton6(DirectCast(btn, ButtonNC))
            btn = GetButton12()
            BindButtonClick(btn)
            SetButton122(DirectCast(btn, ButtonNC))
            btn = GetButton11()
            BindButtonClick(btn)
            SetButton11(DirectCast(btn, ButtonNC))
            btn = GetButton10()
            BindButtonClick(btn)
            SetButton10(DirectCast(btn, ButtonNC))
            btn = GetButton09()
            BindButtonClick(btn)
            SetButton09(DirectCast(btn, ButtonNC))
            btn = GetButton13()
            BindButtonClick(btn)
            SetButton13(DirectCast(btn, ButtonNC))

            'rotation
            txt = get_TextBox4()
            ' The four rotation text boxes are cleared rather than read from Plot, so each load
            ' starts them empty.
            SetTextBoxValue(0, txt, "")
            set_TextBox4(txt)
            txt = get_TextBox2()
            SetTextBoxValue(0, txt, "")
            set_TextBox2(txt)
            txt = get_TextBox3()
            SetTextBoxValue(0, txt, "")
            set_TextBox3(txt)
            txt = get_TextBox1()
            SetTextBoxValue(0, txt, "")
            set_TextBox1(txt)

            FillLineList(0)
            ' Only Line(1) is shown on this split button, after FillLineList(0) fills the line
            ' list.
            splitBtn = get_SplitButton1()
            BindLineGroupButton(splitBtn, Plot.Line(1).Line)
            set_SplitButton1(splitBtn)

            'major gridlines
            chk2 = GetCheckBox10()
            ' Gridlines are set for axes 2, 0 and 4 only. Each check box's split button is bound
            ' again below for its line style.
            ctl3 = GetSplitButton06()
            BindCheckBox(chk2, ctl3, Plot.Axis(2).GridMajor.Active)
            SetSplitButton06(DirectCast(ctl3, SplitButton))
            SetCheckBox10(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBox112()
            ctl3 = GetSplitButton05()
            BindCheckBox(chk2, ctl3, Plot.Axis(2).GridMinor.Active)
            SetSplitButton05(DirectCast(ctl3, SplitButton))
            SetCheckBox112(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBox122()
            ctl3 = GetSplitButton04()
            BindCheckBox(chk2, ctl3, Plot.Axis(0).GridMajor.Active)
            SetSplitButton04(DirectCast(ctl3, SplitButton))
            SetCheckBox12(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBox132()
            ctl3 = GetSplitButton03()
            BindCheckBox(chk2, ctl3, Plot.Axis(0).GridMinor.Active)
            SetSplitButton032(DirectCast(ctl3, SplitButton))
            SetCheckBox13(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc30()
            ctl3 = GetSplitButton24()
            BindCheckBox(chk2, ctl3, Plot.Axis(4).GridMajor.Active)
            SetSplitButton25(DirectCast(ctl3, SplitButton))
            SetCheckBoxNc31(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc28()
            ctl3 = GetSplitButton22()
            BindCheckBox(chk2, ctl3, Plot.Axis(4).GridMinor.Active)
            SetSplitButton23(DirectCast(ctl3, SplitButton))
            SetCheckBoxNc29(DirectCast(chk2, CheckBoxNC))

            splitBtn = GetSplitButton04()
            BindLineGroupButton(splitBtn, Plot.Axis(0).GridMajor.Line)
            SetSplitButton04(splitBtn)
            splitBtn = GetSplitButton03()
            BindLineGroupButton(splitBtn, Plot.Axis(0).GridMinor.Line)
            SetSplitButton032(splitBtn)
            splitBtn = GetSplitButton06()
            BindLineGroupButton(splitBtn, Plot.Axis(2).GridMajor.Line)
            SetSplitButton06(splitBtn)
            splitBtn = GetSplitButton05()
            BindLineGroupButton(splitBtn, Plot.Axis(2).GridMinor.Line)
            SetSplitButton05(splitBtn)
            splitBtn = GetSplitButton24()
            BindLineGroupButton(splitBtn, Plot.Axis(4).GridMajor.Line)
            SetSplitButton25(splitBtn)
            splitBtn = GetSplitButton22()
            BindLineGroupButton(splitBtn, Plot.Axis(4).GridMinor.Line)
            SetSplitButton23(splitBtn)

            ' Only a PlotWidth of exactly 1 counts as collapsed. TogglePanelCollapse receives the
            ' reset button, curved panel, side panel and main split container, and all four are
            ' then written back through their setters.
            Dim isCollapsed As Boolean = GlobalSettings.PlotWidth = 1
            btn = GetResetButton()
            Dim curvedPanel As Panel = GetCurvedPanel()
            Dim sidePanel As Panel = GetSidePanel()
            Dim mainSplit As SplitContainer = GetMainSplitContainer()
            ChartHelpers.TogglePanelCollapse(isCollapsed, btn, curvedPanel, sidePanel, mainSplit)
            SetMainSplitContainer(mainSplit)
            SetSidePanel2(DirectCast(sidePanel, PanelNC))
            SetCurvedPanel(DirectCast(curvedPanel, PanelCurvedNC))
            SetResetButton(DirectCast(btn, ButtonNC))

            ' The button image is chosen from PlotWidth on its own, separately from isCollapsed.
            ' PlotWidth 0 shows the expand image; any other value shows the collapse image.
            Select Case GlobalSettings.PlotWidth
                Case 0
                    CType(GetResetButton(), ButtonBase).Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
                Case Else
                    CType(GetResetButton(), ButtonBase).Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
            End Select

            'Walls
            chk2 = GetCheckBoxNC48()
            ' Walls are bound in the order 5, 4, 0, 1, 2, 3. The line, fill and transparency
            ' blocks below repeat that order, and each wall index must stay with its own check
            ' box, panel, split buttons and spins.
            ctl3 = GetPanelNC30()
            BindCheckBox(chk2, ctl3, Plot.Wall(5).Visible)
            SetPanelNC31(DirectCast(ctl3, PanelNC))
            SetCheckBoxNC49(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNC46()
            ctl3 = GetPanelNc14B()
            BindCheckBox(chk2, ctl3, Plot.Wall(4).Visible)
            SetPanelNC15(DirectCast(ctl3, PanelNC))
            SetCheckBoxNC47(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc08B()
            ctl3 = GetPanelNc98()
            BindCheckBox(chk2, ctl3, Plot.Wall(0).Visible)
            SetPanelNc99(DirectCast(ctl3, PanelNC))
            SetCheckBoxNc09B(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc10B()
            ctl3 = GetPanelNc82()
            BindCheckBox(chk2, ctl3, Plot.Wall(1).Visible)
            SetPanelNc83(DirectCast(ctl3, PanelNC))
            SetCheckBoxNc11B(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc76()
            ctl3 = GetPanelNc58()
            BindCheckBox(chk2, ctl3, Plot.Wall(2).Visible)
            SetPanelNc59(DirectCast(ctl3, PanelNC))
            SetCheckBoxNc77(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc78()
            ctl3 = GetPanelNc422()
            BindCheckBox(chk2, ctl3, Plot.Wall(3).Visible)
            SetPanelNc43(DirectCast(ctl3, PanelNC))
            SetCheckBoxNc79(DirectCast(chk2, CheckBoxNC))

            splitBtn = GetSplitButton42()
            BindLineGroupButton(splitBtn, Plot.Wall(5).LineGroups)
            SetSplitButton43(splitBtn)
            splitBtn = GetSplitButton26()
            BindLineGroupButton(splitBtn, Plot.Wall(4).LineGroups)
            SetSplitButton27(splitBtn)
            splitBtn = GetSplitButton02()
            BindLineGroupButton(splitBtn, Plot.Wall(0).LineGroups)
            SetSplitButton033(splitBtn)
            splitBtn = GetSplitButton94()
            BindLineGroupButton(splitBtn, Plot.Wall(1).LineGroups)
            SetSplitButton95(splitBtn)
            splitBtn = GetSplitButton70()
            BindLineGroupButton(splitBtn, Plot.Wall(2).LineGroups)
            SetSplitButton71(splitBtn)
            splitBtn = GetSplitButton54()
            BindLineGroupButton(splitBtn, Plot.Wall(3).LineGroups)
            SetSplitButton55(splitBtn)

            splitBtn = GetSplitButton38()
            BindFillSplitButton(splitBtn, Plot.Wall(5).FillFormat.Fill)
            SetSplitButton39(splitBtn)
            splitBtn = GetSplitButton222()
            BindFillSplitButton(splitBtn, Plot.Wall(4).FillFormat.Fill)
            SetSplitButton232(splitBtn)
            splitBtn = GetSplitButton106()
            BindFillSplitButton(splitBtn, Plot.Wall(0).FillFormat.Fill)
            SetSplitButton107(splitBtn)
            splitBtn = GetSplitButton90()
            BindFillSplitButton(splitBtn, Plot.Wall(1).FillFormat.Fill)
            SetSplitButton91(splitBtn)
            splitBtn = GetSplitButton66()
            BindFillSplitButton(splitBtn, Plot.Wall(2).FillFormat.Fill)
            SetSplitButton672(splitBtn)
            splitBtn = GetSplitButton50()
            BindFillSplitButton(splitBtn, Plot.Wall(3).FillFormat.Fill)
            SetSplitButton51(splitBtn)

            spin = GetSpinBoxNC52()
            BindSpinBoxValue(spin, Plot.Wall(5).Transparency)
            SetSpinBoxNC53(spin)
            spin = GetSpinBoxNc62B()
            BindSpinBoxValue(spin, Plot.Wall(4).Transparency)
            SetSpinBoxNc63B(spin)
            spin = GetSpinBoxNC60()
            BindSpinBoxValue(spin, Plot.Wall(0).Transparency)
            SetSpinBoxNC61(spin)
            spin = GetSpinBoxNC58()
            BindSpinBoxValue(spin, Plot.Wall(1).Transparency)
            SetSpinBoxNC59(spin)
            spin = GetSpinBoxNC56()
            BindSpinBoxValue(spin, Plot.Wall(2).Transparency)
            SetSpinBoxNC57(spin)
            spin = GetSpinBoxNC54()
            BindSpinBoxValue(spin, Plot.Wall(3).Transparency)
            SetSpinBoxNC55(spin)

            spin = GetSpinBoxNC34()
            ' These spins read the fill transparency, while the spins above read each wall's own
            ' Transparency. Both exist for every wall.
            BindSpinBoxValue(spin, Plot.Wall(5).FillFormat.Transparency)
            SetSpinBoxNC35(spin)
            spin = GetSpinBoxNC18()
            BindSpinBoxValue(spin, Plot.Wall(4).FillFormat.Transparency)
            SetSpinBoxNC19(spin)
            spin = GetSpinBoxNc102()
            BindSpinBoxValue(spin, Plot.Wall(0).FillFormat.Transparency)
            SetSpinBoxNc103(spin)
            spin = GetSpinBoxNc86()
            BindSpinBoxValue(spin, Plot.Wall(1).FillFormat.Transparency)
            SetSpinBoxNc87(spin)
            spin = GetSpinBoxNc62()
            BindSpinBoxValue(spin, Plot.Wall(2).FillFormat.Transparency)
            SetSpinBoxNc63(spin)
            spin = GetSpinBoxNc46()
            BindSpinBoxValue(spin, Plot.Wall(3).FillFormat.Transparency)
            SetSpinBoxNc47(spin)

            'Lighting
            Dim lightingItems As String = StringTable.ReadString(80274)
            cbo2 = GetComboBoxNC72()
            ' The enum's integer value is used directly as the list index. The order of the
            ' lighting items must match the enum values, so a value of 0 selects the first item
            ' and 1 the second.
            SetComboIndex(cbo2, lightingItems, CInt(Plot.LightingScheme))
            SetComboBoxNC73(cbo2)

            chk2 = GetCheckBoxNC74()
            ctl3 = GetSplitButton662()
            ' SplitButton662 is first paired with UseCustomLightColor and then bound to
            ' CustomLightColor. Both steps store it through SetSplitButton67.
            BindCheckBox(chk2, ctl3, Plot.UseCustomLightColor)
            SetSplitButton67(DirectCast(ctl3, SplitButton))
            SetCheckBoxNC75(DirectCast(chk2, CheckBoxNC))

            splitBtn = GetSplitButton662()
            BindFillSplitButton(splitBtn, Plot.CustomLightColor)
            SetSplitButton67(splitBtn)

            'Fill strips
            chk2 = GetCheckBoxNC80()
            ' Fill strips 0 to 2 each get a check box with a paired panel, then a fill split
            ' button and a transparency spin further down.
            ctl3 = GetPanelNC84()
            BindCheckBox(chk2, ctl3, Plot.FillStrip(0).Visible)
            SetPanelNC85(DirectCast(ctl3, PanelNC))
            SetCheckBoxNC81(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNC82()
            ctl3 = GetPanelNc98B()
            BindCheckBox(chk2, ctl3, Plot.FillStrip(1).Visible)
            SetPanelNc99B(DirectCast(ctl3, PanelNC))
            SetCheckBoxNC83(DirectCast(chk2, CheckBoxNC))

            chk2 = GetCheckBoxNc76B()
            ctl3 = GetPanelNC90()
            BindCheckBox(chk2, ctl3, Plot.FillStrip(2).Visible)
            SetPanelNC91(DirectCast(ctl3, PanelNC))
            SetCheckBoxNc77B(DirectCast(chk2, CheckBoxNC))

            splitBtn = GetSplitButton78()
            BindFillSplitButton(splitBtn, Plot.FillStrip(0).FillFormat.Fill)
            SetSplitButton79(splitBtn)
            splitBtn = GetSplitButton100()
            BindFillSplitButton(splitBtn, Plot.FillStrip(1).FillFormat.Fill)
            SetSplitButton101(splitBtn)
            splitBtn = GetSplitButton92()
            BindFillSplitButton(splitBtn, Plot.FillStrip(2).FillFormat.Fill)
            SetSplitButton93(splitBtn)

            spin = GetSpinBoxNC88()
            BindSpinBoxValue(spin, Plot.FillStrip(0).FillFormat.Transparency)
            SetSpinBoxNC89(spin)
            spin = GetSpinBoxNC104()
            BindSpinBoxValue(spin, Plot.FillStrip(1).FillFormat.Transparency)
            SetSpinBoxNC105(spin)
            spin = GetSpinBoxNC96()
            BindSpinBoxValue(spin, Plot.FillStrip(2).FillFormat.Transparency)
            SetSpinBoxNC97(spin)

            ' This runs after the walls, lighting and fill strips have been read into their
            ' controls.
            ApplyLayout3D()

            btn = GetButton4()
            BindButtonClick(btn)
            SetButton4(DirectCast(btn, ButtonNC))
            btn = GetButton1()
            BindButtonClick(btn)
            SetButton12(DirectCast(btn, ButtonNC))
            btn = GetButton23()
            BindButtonClick(btn)
            SetButton22(DirectCast(btn, ButtonNC))
            btn = GetButton3()
            BindButtonClick(btn)
            SetButton33(DirectCast(btn, ButtonNC))

            ' The axis scale updates run only for axes 0, 1 and 2, after every control has been
            ' filled, and UpdateGridControls comes last.
            UpdateAxisScale(0)
            UpdateAxisScale(1)
            UpdateAxisScale(2)
            UpdateGridControls()
        End Sub

    End Class
End Namespace
