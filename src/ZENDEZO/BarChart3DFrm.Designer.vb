Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ClickableOrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents SpinBoxFirst As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSecond As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelFirst As RenlevoControls.LabelNC
    Friend WithEvents LabelSecond As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxFirst As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonFirst As RenlevoControls.ButtonNC
    Friend WithEvents PanelFirst As RenlevoControls.PanelNC
    Friend WithEvents ButtonSecond As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThird As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxSecond As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonFourth As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxThird As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxFourth As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderlineFirst As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSecond As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineSecond As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLineFirst As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLineSecond As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLineThird As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLineFourth As RenlevoControls.HeadingLine
    Friend WithEvents PanelThird As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineThird As RenlevoControls.HeadingUnderline
    Friend WithEvents SplitButtonMain As RenlevoControls.SplitButton
    Friend WithEvents ComboBoxFirst As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelFourth As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineFourth As RenlevoControls.HeadingUnderline
    Friend WithEvents RadioButtonFirst As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSecond As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelFifth As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlineFifth As RenlevoControls.HeadingUnderline
    Friend WithEvents RadioButtonThird As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFourth As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelSixth As RenlevoControls.PanelNC
    Friend WithEvents PanelSeventh As RenlevoControls.PanelNC
    Friend WithEvents ButtonOrangeFirst As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrangeSecond As RenlevoControls.ButtonOrange
    Friend WithEvents TabPageMain As TabPage
    Friend WithEvents PanelEighth As RenlevoControls.PanelNC
    Friend WithEvents PanelNinth As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxSecond As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelThird As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxThird As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelFourth As RenlevoControls.LabelNC
    Friend WithEvents LabelFifth As RenlevoControls.LabelNC
    Friend WithEvents RadioButtonFifth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSixth As RenlevoControls.RadioButtonNC
    Friend WithEvents HeadingUnderlineSixth As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckBoxFifth As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelTenth As RenlevoControls.PanelNC
    Friend WithEvents LabelSixth As RenlevoControls.LabelNC
    Friend WithEvents PanelEleventh As RenlevoControls.PanelNC
    Friend WithEvents LabelSeventh As RenlevoControls.LabelNC
    Friend WithEvents RadioButtonSeventh As RenlevoControls.RadioButtonNC
    Friend WithEvents Light_Color_Button As RenlevoControls.ButtonNC
    Friend WithEvents DepthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents HeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ZLabel As RenlevoControls.LabelNC
    Friend WithEvents YLabel As RenlevoControls.LabelNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownLineShape As RenlevoControls.ComboBoxNC
    Friend WithEvents Slot02 As RenlevoControls.SplitButton
    Friend WithEvents Slot08 As RenlevoControls.SplitButton
    Friend WithEvents Slot17 As RenlevoControls.SplitButton
    Friend WithEvents Slot28 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnConnectBetweenGroupsLines As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox63 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents BtnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents SpinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents FontComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ChartTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LayoutComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ColorSchemeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents OptionsPanel2 As RenlevoControls.PanelNC
    Friend WithEvents PreviewButton As RenlevoControls.ButtonNC
    Friend WithEvents HelpButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox132 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents Slot54 As RenlevoControls.ComboBoxNC
    Friend WithEvents Slot51 As RenlevoControls.ComboBoxNC
    Friend WithEvents Slot42 As RenlevoControls.ButtonNC
    Friend WithEvents Slot41 As RenlevoControls.SplitButton
    Friend WithEvents Slot19 As RenlevoControls.SpinBoxNC
    Friend WithEvents Slot10 As RenlevoControls.SpinBoxNC
    Friend WithEvents Slot30 As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents LightColorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Slot35 As RenlevoControls.SplitButton
    Friend WithEvents Slot12 As RenlevoControls.PanelLabelTop
    Friend WithEvents Slot33 As RenlevoControls.PanelLabelTop
    Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ChartCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ClickButton As RenlevoControls.ButtonNC
    Friend WithEvents ResultPanel As RenlevoControls.PanelNC
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend Function GetSlot02() As RenlevoControls.SplitButton
        Return Slot02
    End Function
    Friend Sub SetSlot02(value As RenlevoControls.SplitButton)
        Slot02 = value
    End Sub
    Friend Function GetSplitButton2() As RenlevoControls.SplitButton
        Return SplitButton2
    End Function
    Friend Sub SetSplitButton2(value As RenlevoControls.SplitButton)
        SplitButton2 = value
    End Sub
    Friend Function GetSplitButton3() As RenlevoControls.SplitButton
        Return SplitButton3
    End Function
    Friend Sub SetSplitButton32(value As RenlevoControls.SplitButton)
        SplitButton32 = value
    End Sub
    Friend Sub SetSplitButton1(value As RenlevoControls.SplitButton)
        SplitButton1 = value
    End Sub
    Friend Function GetSlot08() As RenlevoControls.SplitButton
        Return Slot08
    End Function
    Friend Sub SetSlot08(value As RenlevoControls.SplitButton)
        Slot08 = value
    End Sub
    Friend Function GetSlot17() As RenlevoControls.SplitButton
        Return Slot17
    End Function
    Friend Sub SetSlot17(value As RenlevoControls.SplitButton)
        Slot17 = value
    End Sub
    Friend Function GetSlot28() As RenlevoControls.SplitButton
        Return Slot28
    End Function
    Friend Sub SetSlot28(value As RenlevoControls.SplitButton)
        Slot28 = value
    End Sub
    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function
    Friend Sub SetSplitButton12(value As RenlevoControls.SplitButton)
        SplitButton12 = value
    End Sub
    Friend Function GetListBoxGroupLegend() As System.Windows.Forms.CheckedListBox
        Return ListBoxGroupLegend
    End Function
    Friend Function GetPanelNC92() As RenlevoControls.PanelNC
        Return PanelNC92
    End Function
    Friend Function GetCheckGLabelCustomFont() As RenlevoControls.CheckBoxNC
        Return CheckGLabelCustomFont
    End Function
    Friend Function GetCheckGLabelCustomLabel() As RenlevoControls.CheckBoxNC
        Return CheckGLabelCustomLabel
    End Function
    Friend Function GetTextBoxGLabelText() As RenlevoControls.TextBoxNC
        Return TextBoxGLabelText
    End Function
    Friend Function GetComboBox5() As RenlevoControls.ComboBoxNC
        Return ComboBox5
    End Function
    Friend Function GetDropDownGLabelColorSource() As RenlevoControls.ComboBoxNC
        Return DropDownGLabelColorSource
    End Function
    Friend Sub SetDropDownGLabelColorSource(value As RenlevoControls.ComboBoxNC)
        DropDownGLabelColorSource = value
    End Sub
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetBtnConnectBetweenGroupsLines() As RenlevoControls.ButtonNC
        Return BtnConnectBetweenGroupsLines
    End Function
    Friend Function GetBtnConnectGroupsLine() As RenlevoControls.SplitButton
        Return BtnConnectGroupsLine
    End Function
    Friend Function GetSpinBox12() As RenlevoControls.SpinBoxNC
        Return SpinBox12
    End Function
    Friend Function GetButton32() As RenlevoControls.ButtonNC
        Return Button32
    End Function
    Friend Function GetButtonNC5() As RenlevoControls.ButtonNC
        Return ButtonNC5
    End Function
    Friend Function GetComboBoxNC6() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC6
    End Function
    Friend Function GetButtonNC7() As RenlevoControls.ButtonNC
        Return ButtonNC7
    End Function
    Friend Function GetComboBoxNC5() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC5
    End Function
    Friend Function GetComboBoxNC4() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC4
    End Function
    Friend Function GetButtonNC6() As RenlevoControls.ButtonNC
        Return ButtonNC6
    End Function
    Friend Function GetSpinBox5() As RenlevoControls.SpinBoxNC
        Return SpinBox5
    End Function
    Friend Function GetSpinBox4() As RenlevoControls.SpinBoxNC
        Return SpinBox4
    End Function
    Friend Function GetSpinBox33() As RenlevoControls.SpinBoxNC
        Return SpinBox33
    End Function
    Friend Function GetSpinBox63() As RenlevoControls.SpinBoxNC
        Return SpinBox63
    End Function
    Friend Function GetComboBox3() As RenlevoControls.ComboBoxNC
        Return ComboBox3
    End Function
    Friend Function GetButton52() As RenlevoControls.ButtonNC
        Return Button52
    End Function
    Friend Function GetComboBox4() As RenlevoControls.ComboBoxNC
        Return ComboBox4
    End Function
    Friend Function GetButton7() As RenlevoControls.ButtonNC
        Return Button7
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBox43() As RenlevoControls.SpinBoxNC
        Return SpinBox43
    End Function
    Friend Function GetSpinBox23() As RenlevoControls.SpinBoxNC
        Return SpinBox23
    End Function
    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function
    Friend Function GetSpinBox13() As RenlevoControls.SpinBoxNC
        Return SpinBox13
    End Function
    Friend Function GetSpinBox62() As RenlevoControls.SpinBoxNC
        Return SpinBox62
    End Function
    Friend Function GetSpinBox53() As RenlevoControls.SpinBoxNC
        Return SpinBox53
    End Function
    Friend Function GetBtnGLabelFont() As RenlevoControls.ButtonNC
        Return BtnGLabelFont
    End Function
    Friend Function GetSpinGLabelSymbolSize() As RenlevoControls.SpinBoxNC
        Return SpinGLabelSymbolSize
    End Function
    Friend Function GetBtnGLabelFontI() As RenlevoControls.ButtonNC
        Return BtnGLabelFontI
    End Function
    Friend Sub SetBtnGLabelFontI(value As RenlevoControls.ButtonNC)
        BtnGLabelFontI = value
    End Sub
    Friend Function GetComboBox07() As RenlevoControls.ComboBoxNC
        Return ComboBox07
    End Function
    Friend Function GetComboBox06() As RenlevoControls.ComboBoxNC
        Return ComboBox06
    End Function
    Friend Function GetComboBox03() As RenlevoControls.ComboBoxNC
        Return ComboBox03
    End Function
    Friend Function GetCheckBox01() As RenlevoControls.CheckBoxNC
        Return CheckBox01
    End Function
    Friend Function GetComboBox02() As RenlevoControls.ComboBoxNC
        Return ComboBox02
    End Function
    Friend Function GetButton04() As RenlevoControls.ButtonNC
        Return Button04
    End Function
    Friend Function GetCheckBox02() As RenlevoControls.CheckBoxNC
        Return CheckBox02
    End Function
    Friend Function GetComboBox01() As RenlevoControls.ComboBoxNC
        Return ComboBox01
    End Function
    Friend Function GetButton02() As RenlevoControls.ButtonNC
        Return Button02
    End Function
    Friend Function GetShowBorderCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowBorderCheckBox
    End Function
    Friend Function GetFontComboBox() As RenlevoControls.ComboBoxNC
        Return FontComboBox
    End Function
    Friend Function GetChartTypeComboBox() As RenlevoControls.ComboBoxNC
        Return ChartTypeComboBox
    End Function
    Friend Function GetShowAxesCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowAxesCheckBox
    End Function
    Friend Function GetLayoutComboBox() As RenlevoControls.ComboBoxNC
        Return LayoutComboBox
    End Function
    Friend Function GetColorSchemeComboBox() As RenlevoControls.ComboBoxNC
        Return ColorSchemeComboBox
    End Function
    Friend Function GetEnableShadowCheckBox() As RenlevoControls.CheckBoxNC
        Return EnableShadowCheckBox
    End Function
    Friend Function GetFontButton() As RenlevoControls.ButtonNC
        Return FontButton
    End Function
    Friend Sub SetFontButton(value As RenlevoControls.ButtonNC)
        FontButton = value
    End Sub
    Friend Function GetShowValuesCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowValuesCheckBox
    End Function
    Friend Function GetColorButton() As RenlevoControls.ButtonNC
        Return ColorButton
    End Function
    Friend Sub SetColorButton(value As RenlevoControls.ButtonNC)
        ColorButton = value
    End Sub
    Friend Function GetBrowseButton() As RenlevoControls.ButtonNC
        Return BrowseButton
    End Function
    Friend Function GetShowTitleCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowTitleCheckBox
    End Function
    Friend Function GetPreviewButton() As RenlevoControls.ButtonNC
        Return PreviewButton
    End Function
    Friend Function GetResetButton() As RenlevoControls.ButtonNC
        Return ResetButton
    End Function
    Friend Function GetEnableGradientCheckBox() As RenlevoControls.CheckBoxNC
        Return EnableGradientCheckBox
    End Function
    Friend Function GetCloseButton() As RenlevoControls.ButtonNC
        Return CloseButton
    End Function
    Friend Function GetExportButton() As RenlevoControls.ButtonNC
        Return ExportButton
    End Function
    Friend Function GetShowLegendCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowLegendCheckBox
    End Function
    Friend Function GetCancelButton() As RenlevoControls.ButtonNC
        Return CancelButton
    End Function
    Friend Sub SetCancelButton(value As RenlevoControls.ButtonNC)
        CancelButton = value
    End Sub
    Friend Function GetShowGridCheckBox() As RenlevoControls.CheckBoxNC
        Return ShowGridCheckBox
    End Function
    Friend Function GetOkButton() As RenlevoControls.ButtonNC
        Return OkButton
    End Function
    Friend Sub SetOkButton(value As RenlevoControls.ButtonNC)
        OkButton = value
    End Sub
    Friend Function GetApplyButton() As RenlevoControls.ButtonNC
        Return ApplyButton
    End Function
    Friend Function GetComboBox08() As RenlevoControls.ComboBoxNC
        Return ComboBox08
    End Function
    Friend Function GetButton06() As RenlevoControls.ButtonNC
        Return Button06
    End Function
    Friend Function GetComboBox09() As RenlevoControls.ComboBoxNC
        Return ComboBox09
    End Function
    Friend Function GetButton08() As RenlevoControls.ButtonNC
        Return Button08
    End Function
    Friend Function GetComboBox132() As RenlevoControls.ComboBoxNC
        Return ComboBox132
    End Function
    Friend Function GetComboBox12() As RenlevoControls.ComboBoxNC
        Return ComboBox12
    End Function
    Friend Function GetComboBox11() As RenlevoControls.ComboBoxNC
        Return ComboBox11
    End Function
    Friend Function GetComboBox10() As RenlevoControls.ComboBoxNC
        Return ComboBox10
    End Function
    Friend Function GetButton22() As RenlevoControls.ButtonNC
        Return Button22
    End Function
    Friend Sub SetButton22(value As RenlevoControls.ButtonNC)
        Button22 = value
    End Sub
    Friend Function GetButton1() As RenlevoControls.ButtonNC
        Return Button1
    End Function
    Friend Sub SetButton1(value As RenlevoControls.ButtonNC)
        Button1 = value
    End Sub
    Friend Function GetButton62() As RenlevoControls.ButtonNC
        Return Button62
    End Function
    Friend Function GetButton42() As RenlevoControls.ButtonNC
        Return Button42
    End Function
    Friend Function GetComboBox13() As RenlevoControls.ComboBoxNC
        Return ComboBox13
    End Function
    Friend Function GetButton2() As RenlevoControls.ButtonNC
        Return Button2
    End Function
    Friend Function GetSlot54() As RenlevoControls.ComboBoxNC
        Return Slot54
    End Function
    Friend Function GetSlot51() As RenlevoControls.ComboBoxNC
        Return Slot51
    End Function
    Friend Function GetSlot39() As RenlevoControls.ButtonNC
        Return Slot39
    End Function
    Friend Sub SetSlot39(value As RenlevoControls.ButtonNC)
        Slot39 = value
    End Sub
    Friend Function GetSlot42() As RenlevoControls.ButtonNC
        Return Slot42
    End Function
    Friend Function GetSlot19() As RenlevoControls.SpinBoxNC
        Return Slot19
    End Function
    Friend Function GetSlot10() As RenlevoControls.SpinBoxNC
        Return Slot10
    End Function
    Friend Function GetSlot31() As RenlevoControls.CheckBoxNC
        Return Slot31
    End Function
    Friend Function GetSlot30() As RenlevoControls.SpinBoxNC
        Return Slot30
    End Function
    Friend Function GetSpinBox9() As RenlevoControls.SpinBoxNC
        Return SpinBox9
    End Function
    Friend Function GetSpinBox8() As RenlevoControls.SpinBoxNC
        Return SpinBox8
    End Function
    Friend Function GetComboBox2() As RenlevoControls.ComboBoxNC
        Return ComboBox2
    End Function
    Friend Function GetSpinBox6() As RenlevoControls.SpinBoxNC
        Return SpinBox6
    End Function
    Friend Function GetSpinBox7() As RenlevoControls.SpinBoxNC
        Return SpinBox7
    End Function
    Friend Function GetSpinBox52() As RenlevoControls.SpinBoxNC
        Return SpinBox52
    End Function
    Friend Function GetSpinBox42() As RenlevoControls.SpinBoxNC
        Return SpinBox42
    End Function
    Friend Function GetSpinBox32() As RenlevoControls.SpinBoxNC
        Return SpinBox32
    End Function
    Friend Function GetSpinBox22() As RenlevoControls.SpinBoxNC
        Return SpinBox22
    End Function
    Friend Function GetSpinBox() As RenlevoControls.SpinBoxNC
        Return SpinBox
    End Function
    Friend Function GetActionButton() As RenlevoControls.ButtonNC
        Return ActionButton
    End Function
    Friend Function GetSplitContainer() As System.Windows.Forms.SplitContainer
        Return SplitContainer
    End Function
    Friend Sub SetSplitContainer(value As System.Windows.Forms.SplitContainer)
        SplitContainer = value
    End Sub
    Friend Sub SetActionButton(value As RenlevoControls.ButtonNC)
        ActionButton = value
    End Sub
    Friend Function GetPanelBlueBorder2() As RenlevoControls.PanelBlueBorder
        Return PanelBlueBorder2
    End Function
    Friend Function GetPanelNC1() As RenlevoControls.PanelNC
        Return PanelNC1
    End Function
    Friend Function GetChartCheckBox() As RenlevoControls.CheckBoxNC
        Return ChartCheckBox
    End Function
    Friend Function GetDepthSpinBox() As RenlevoControls.SpinBoxNC
        Return DepthSpinBox
    End Function
    Friend Function GetWidthSpinBox() As RenlevoControls.SpinBoxNC
        Return WidthSpinBox
    End Function
    Friend Function GetHeightSpinBox() As RenlevoControls.SpinBoxNC
        Return HeightSpinBox
    End Function
    Friend Function GetSplitContainer1() As System.Windows.Forms.SplitContainer
        Return SplitContainer1
    End Function

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.LabelControl01 = New RenlevoControls.LabelNC()
        Me.SplitButtonControl01 = New RenlevoControls.SplitButton()
        Me.LabelControl02 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.CheckBoxControl01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl02 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl01 = New RenlevoControls.PanelNC()
        Me.PanelControl02 = New RenlevoControls.PanelNC()
        Me.SpinBoxControl01 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl03 = New RenlevoControls.LabelNC()
        Me.SpinBoxControl02 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl04 = New RenlevoControls.LabelNC()
        Me.SplitButtonControl02 = New RenlevoControls.SplitButton()
        Me.LabelControl05 = New RenlevoControls.LabelNC()
        Me.SplitButtonControl03 = New RenlevoControls.SplitButton()
        Me.LabelControl06 = New RenlevoControls.LabelNC()
        Me.PanelControl03 = New RenlevoControls.PanelNC()
        Me.SpinBoxControl03 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl07 = New RenlevoControls.LabelNC()
        Me.SpinBoxControl04 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl08 = New RenlevoControls.LabelNC()
        Me.SplitButtonControl04 = New RenlevoControls.SplitButton()
        Me.LabelControl09 = New RenlevoControls.LabelNC()
        Me.SplitButtonControl05 = New RenlevoControls.SplitButton()
        Me.LabelControl10 = New RenlevoControls.LabelNC()
        Me.CheckBoxControl03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl04 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.PanelLabelTop01 = New RenlevoControls.PanelLabelTop()
        Me.PanelControl04 = New RenlevoControls.PanelNC()
        Me.LabelControl11 = New RenlevoControls.LabelNC()
        Me.RadioButtonControl01 = New RenlevoControls.RadioButtonNC()
        Me.SpinBoxControl05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl06 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl12 = New RenlevoControls.LabelNC()
        Me.RadioButtonControl02 = New RenlevoControls.RadioButtonNC()
        Me.LabelControl13 = New RenlevoControls.LabelNC()
        Me.LabelControl14 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline03 = New RenlevoControls.HeadingUnderline()
        Me.CheckBoxControl05 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl05 = New RenlevoControls.PanelNC()
        Me.LabelControl15 = New RenlevoControls.LabelNC()
        Me.LabelControl16 = New RenlevoControls.LabelNC()
        Me.LabelControl17 = New RenlevoControls.LabelNC()
        Me.SpinBoxControl07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl08 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl18 = New RenlevoControls.LabelNC()
        Me.LabelControl19 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline04 = New RenlevoControls.HeadingUnderline()
        Me.SpinBoxControl09 = New RenlevoControls.SpinBoxNC()
        Me.LabelControl20 = New RenlevoControls.LabelNC()
        Me.PanelControl06 = New RenlevoControls.PanelNC()
        Me.ButtonControl01 = New RenlevoControls.ButtonNC()
        Me.ButtonControl02 = New RenlevoControls.ButtonNC()
        Me.btnYBackLabelShift = New RenlevoControls.ButtonNC()
        Me.comboYBackLabel = New RenlevoControls.ComboBoxNC()
        Me.btnYBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.panelNc7 = New RenlevoControls.PanelNC()
        Me.btnYFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.comboYFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.btnYFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.checkYFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.checkYBackLabel = New RenlevoControls.CheckBoxNC()
        Me.panelNc20 = New RenlevoControls.PanelNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.panelNc29 = New RenlevoControls.PanelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.labelNc19 = New RenlevoControls.LabelNC()
        Me.headingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.panelNc4 = New RenlevoControls.PanelNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.labelNc17 = New RenlevoControls.LabelNC()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.labelNc13 = New RenlevoControls.LabelNC()
        Me.labelNc15 = New RenlevoControls.LabelNC()
        Me.panelNc5 = New RenlevoControls.PanelNC()
        Me.panelNc9 = New RenlevoControls.PanelNC()
        Me.btnXFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.comboXFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.btnXFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.panelNc17 = New RenlevoControls.PanelNC()
        Me.btnXBackLabelShift = New RenlevoControls.ButtonNC()
        Me.comboXBackLabel = New RenlevoControls.ComboBoxNC()
        Me.btnXBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.checkXFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.checkXBackLabel = New RenlevoControls.CheckBoxNC()
        Me.panelNc3 = New RenlevoControls.PanelNC()
        Me.headingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.panelNc46 = New RenlevoControls.PanelNC()
        Me.labelNc108 = New RenlevoControls.LabelNC()
        Me.comboXBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.btnXBackAxisLine = New RenlevoControls.SplitButton()
        Me.labelNc6 = New RenlevoControls.LabelNC()
        Me.comboXBackCrossesY = New RenlevoControls.ComboBoxNC()
        Me.checkXBackLine = New RenlevoControls.CheckBoxNC()
        Me.panelNc47 = New RenlevoControls.PanelNC()
        Me.comboXFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.labelNc107 = New RenlevoControls.LabelNC()
        Me.comboXFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.labelNc1 = New RenlevoControls.LabelNC()
        Me.btnXFrontAxisLine = New RenlevoControls.SplitButton()
        Me.checkXFrontLine = New RenlevoControls.CheckBoxNC()
        Me.btnZFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.comboZFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.btnZFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.checkZFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.checkFrameLabels = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.btnReferenceValueFill = New RenlevoControls.SplitButton()
        Me.spinReferenceValueFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkShowReferenceValueFill = New RenlevoControls.CheckBoxNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.radio14 = New RenlevoControls.RadioButtonNC()
        Me.radio9 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio18 = New RenlevoControls.RadioButtonNC()
        Me.radio13 = New RenlevoControls.RadioButtonNC()
        Me.radio8 = New RenlevoControls.RadioButtonNC()
        Me.radio21 = New RenlevoControls.RadioButtonNC()
        Me.radio20 = New RenlevoControls.RadioButtonNC()
        Me.radio19 = New RenlevoControls.RadioButtonNC()
        Me.radio3 = New RenlevoControls.RadioButtonNC()
        Me.radio2 = New RenlevoControls.RadioButtonNC()
        Me.radio1 = New RenlevoControls.RadioButtonNC()
        Me.radio17 = New RenlevoControls.RadioButtonNC()
        Me.radio16 = New RenlevoControls.RadioButtonNC()
        Me.radio15 = New RenlevoControls.RadioButtonNC()
        Me.radio12 = New RenlevoControls.RadioButtonNC()
        Me.radio11 = New RenlevoControls.RadioButtonNC()
        Me.radio10 = New RenlevoControls.RadioButtonNC()
        Me.radio7 = New RenlevoControls.RadioButtonNC()
        Me.radio6 = New RenlevoControls.RadioButtonNC()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.lTabPage2 = New System.Windows.Forms.TabPage()
        Me.panelNc134 = New RenlevoControls.PanelNC()
        Me.labelLegendSettings = New RenlevoControls.LabelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.label24 = New RenlevoControls.LabelNC()
        Me.label23 = New RenlevoControls.LabelNC()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.label229 = New RenlevoControls.LabelNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.label203 = New RenlevoControls.LabelNC()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.panelNc61 = New RenlevoControls.PanelNC()
        Me.labelNc58 = New RenlevoControls.LabelNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.label230 = New RenlevoControls.LabelNC()
        Me.lTabPage3 = New System.Windows.Forms.TabPage()
        Me.panelNc49 = New RenlevoControls.PanelNC()
        Me.panelNc135 = New RenlevoControls.PanelNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC113 = New RenlevoControls.PanelNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.Check_ConnectBetweenGroups = New RenlevoControls.CheckBoxNC()
        Me.PanelNC122 = New RenlevoControls.PanelNC()
        Me.Btn_ConnectGroupsLine = New RenlevoControls.SplitButton()
        Me.Btn_ConnectBetweenGroupsLines = New RenlevoControls.ButtonNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.DropDown_LineShape = New RenlevoControls.ComboBoxNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.Slot04 = New RenlevoControls.CheckBoxNC()
        Me.Slot03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.ShowBorderCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowAxesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.Slot48 = New RenlevoControls.CheckBoxNC()
        Me.ShowTitleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.EnableGradientCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.Slot43 = New RenlevoControls.CheckBoxNC()
        Me.EnableShadowCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowValuesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.Slot45 = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Slot13 = New RenlevoControls.CheckBoxNC()
        Me.Slot25 = New RenlevoControls.CheckBoxNC()
        Me.Slot24 = New RenlevoControls.CheckBoxNC()
        Me.Slot34 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.CheckGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.ShowFootnoteCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Show3DCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckConnectBetweenGroups = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxWall2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxWall3 = New RenlevoControls.CheckBoxNC()
        Me.Slot14 = New RenlevoControls.CheckBoxNC()
        Me.Slot20 = New RenlevoControls.CheckBoxNC()
        Me.Slot31 = New RenlevoControls.CheckBoxNC()
        Me.Panel103 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.TopPanel = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.Slot49 = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.Slot40 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.AxisPanel = New RenlevoControls.PanelNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.PanelWall3 = New RenlevoControls.PanelNC()
        Me.Slot07 = New RenlevoControls.PanelNC()
        Me.Slot16 = New RenlevoControls.PanelNC()
        Me.Slot27 = New RenlevoControls.PanelNC()
        Me.FontButton = New RenlevoControls.ButtonNC()
        Me.ColorButton = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Slot39 = New RenlevoControls.ButtonNC()
        Me.ButtonCancel = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.BtnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.Slot11 = New RenlevoControls.SplitButton()
        Me.Slot22 = New RenlevoControls.SplitButton()
        Me.Slot21 = New RenlevoControls.SplitButton()
        Me.Slot32 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.TextBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.ListBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ClickableOrangeButton = New RenlevoControls.ButtonOrange()
        Me.SpinBoxFirst = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSecond = New RenlevoControls.SpinBoxNC()
        Me.LabelFirst = New RenlevoControls.LabelNC()
        Me.LabelSecond = New RenlevoControls.LabelNC()
        Me.CheckBoxFirst = New RenlevoControls.CheckBoxNC()
        Me.ButtonFirst = New RenlevoControls.ButtonNC()
        Me.PanelFirst = New RenlevoControls.PanelNC()
        Me.ButtonSecond = New RenlevoControls.ButtonNC()
        Me.ButtonThird = New RenlevoControls.ButtonNC()
        Me.CheckBoxSecond = New RenlevoControls.CheckBoxNC()
        Me.ButtonFourth = New RenlevoControls.ButtonNC()
        Me.CheckBoxThird = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxFourth = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderlineFirst = New RenlevoControls.HeadingUnderline()
        Me.PanelSecond = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineSecond = New RenlevoControls.HeadingUnderline()
        Me.HeadingLineFirst = New RenlevoControls.HeadingLine()
        Me.HeadingLineSecond = New RenlevoControls.HeadingLine()
        Me.HeadingLineThird = New RenlevoControls.HeadingLine()
        Me.HeadingLineFourth = New RenlevoControls.HeadingLine()
        Me.PanelThird = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineThird = New RenlevoControls.HeadingUnderline()
        Me.SplitButtonMain = New RenlevoControls.SplitButton()
        Me.ComboBoxFirst = New RenlevoControls.ComboBoxNC()
        Me.PanelFourth = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineFourth = New RenlevoControls.HeadingUnderline()
        Me.RadioButtonFirst = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSecond = New RenlevoControls.RadioButtonNC()
        Me.PanelFifth = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineFifth = New RenlevoControls.HeadingUnderline()
        Me.RadioButtonThird = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFourth = New RenlevoControls.RadioButtonNC()
        Me.PanelSixth = New RenlevoControls.PanelNC()
        Me.PanelSeventh = New RenlevoControls.PanelNC()
        Me.ButtonOrangeFirst = New RenlevoControls.ButtonOrange()
        Me.ButtonOrangeSecond = New RenlevoControls.ButtonOrange()
        Me.TabPageMain = New System.Windows.Forms.TabPage()
        Me.PanelEighth = New RenlevoControls.PanelNC()
        Me.PanelNinth = New RenlevoControls.PanelNC()
        Me.ComboBoxSecond = New RenlevoControls.ComboBoxNC()
        Me.LabelThird = New RenlevoControls.LabelNC()
        Me.ComboBoxThird = New RenlevoControls.ComboBoxNC()
        Me.LabelFourth = New RenlevoControls.LabelNC()
        Me.LabelFifth = New RenlevoControls.LabelNC()
        Me.RadioButtonFifth = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSixth = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderlineSixth = New RenlevoControls.HeadingUnderline()
        Me.CheckBoxFifth = New RenlevoControls.CheckBoxNC()
        Me.PanelTenth = New RenlevoControls.PanelNC()
        Me.LabelSixth = New RenlevoControls.LabelNC()
        Me.PanelEleventh = New RenlevoControls.PanelNC()
        Me.LabelSeventh = New RenlevoControls.LabelNC()
        Me.RadioButtonSeventh = New RenlevoControls.RadioButtonNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Panel35 = New RenlevoControls.PanelNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC7 = New RenlevoControls.ComboBoxNC()
        Me.Button10 = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.Btn_TitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Font = New RenlevoControls.ButtonNC()
        Me.Combo_TitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.Check_TitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.Combo_TitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_TitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.Check_TitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.Combo_TitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TMS6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMS6_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TSM2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spin_NumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Spin_BarWidthPercent = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.Check_SymbolLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_SymbolLine = New RenlevoControls.ButtonNC()
        Me.PanelNC204 = New RenlevoControls.PanelNC()
        Me.Btn_BarFill = New RenlevoControls.ButtonNC()
        Me.Btn_BarBorder = New RenlevoControls.ButtonNC()
        Me.Check_Symbol = New RenlevoControls.CheckBoxNC()
        Me.Btn_BarSymbol = New RenlevoControls.ButtonNC()
        Me.Check_BarFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BarBorder = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC208 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine13 = New RenlevoControls.HeadingLine()
        Me.HeadingLine12 = New RenlevoControls.HeadingLine()
        Me.HeadingLine15 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ReferenceValueFrame = New RenlevoControls.SplitButton()
        Me.Combo_CustomReferenceValue = New RenlevoControls.ComboBoxNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.Radio_ReferenceValueCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ReferenceValueAutomatic = New RenlevoControls.RadioButtonNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.Heading_BarLabels = New RenlevoControls.HeadingUnderline()
        Me.Radio_DotPlot = New RenlevoControls.RadioButtonNC()
        Me.Radio_BarChart = New RenlevoControls.RadioButtonNC()
        Me.Panel_Bars = New RenlevoControls.PanelNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.Check_ShowReferenceValueFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.Panel_BarStyle = New RenlevoControls.PanelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.Radio_Stack = New RenlevoControls.RadioButtonNC()
        Me.Radio_SideBySide = New RenlevoControls.RadioButtonNC()
        Me.Radio_Series = New RenlevoControls.RadioButtonNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.NChartControl1 = New Nevron.Chart.WinForm.NChartControl()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC55 = New RenlevoControls.PanelNC()
        Me.Spin_WallWidthCeiling = New RenlevoControls.SpinBoxNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.Spin_WallTransparencyCeiling = New RenlevoControls.SpinBoxNC()
        Me.LabelNC96 = New RenlevoControls.LabelNC()
        Me.Btn_WallFillCeiling = New RenlevoControls.SplitButton()
        Me.LabelNC97 = New RenlevoControls.LabelNC()
        Me.Btn_WallBorderCeiling = New RenlevoControls.SplitButton()
        Me.LabelNC98 = New RenlevoControls.LabelNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.Spin_WallWidthFloor = New RenlevoControls.SpinBoxNC()
        Me.LabelNC99 = New RenlevoControls.LabelNC()
        Me.Spin_WallTransparencyFloor = New RenlevoControls.SpinBoxNC()
        Me.LabelNC100 = New RenlevoControls.LabelNC()
        Me.Btn_WallFillFLoor = New RenlevoControls.SplitButton()
        Me.LabelNC101 = New RenlevoControls.LabelNC()
        Me.Btn_WallBorderFloor = New RenlevoControls.SplitButton()
        Me.LabelNC102 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.Check_WallFloor = New RenlevoControls.CheckBoxNC()
        Me.Check_WallCeiling = New RenlevoControls.CheckBoxNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.Spin_WallWidthRight = New RenlevoControls.SpinBoxNC()
        Me.LabelNC88 = New RenlevoControls.LabelNC()
        Me.Spin_WallTransparencyRight = New RenlevoControls.SpinBoxNC()
        Me.LabelNC89 = New RenlevoControls.LabelNC()
        Me.Btn_WallFillRight = New RenlevoControls.SplitButton()
        Me.LabelNC90 = New RenlevoControls.LabelNC()
        Me.Btn_WallBorderRight = New RenlevoControls.SplitButton()
        Me.LabelNC91 = New RenlevoControls.LabelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.Spin_WallWidthLeft = New RenlevoControls.SpinBoxNC()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.Spin_WallTransparencyLeft = New RenlevoControls.SpinBoxNC()
        Me.LabelNC93 = New RenlevoControls.LabelNC()
        Me.Btn_WallFillLeft = New RenlevoControls.SplitButton()
        Me.LabelNC94 = New RenlevoControls.LabelNC()
        Me.Btn_WallBorderLeft = New RenlevoControls.SplitButton()
        Me.LabelNC95 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline66 = New RenlevoControls.HeadingUnderline()
        Me.Check_WallLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_WallRight = New RenlevoControls.CheckBoxNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.Spin_WallWidthFront = New RenlevoControls.SpinBoxNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.Spin_WallTransparencyFront = New RenlevoControls.SpinBoxNC()
        Me.LabelNC85 = New RenlevoControls.LabelNC()
        Me.Btn_WallFillFront = New RenlevoControls.SplitButton()
        Me.LabelNC86 = New RenlevoControls.LabelNC()
        Me.Btn_WallBorderFront = New RenlevoControls.SplitButton()
        Me.LabelNC87 = New RenlevoControls.LabelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.Spin_WallWidthBack = New RenlevoControls.SpinBoxNC()
        Me.LabelNC81 = New RenlevoControls.LabelNC()
        Me.Spin_WallTransparencyBack = New RenlevoControls.SpinBoxNC()
        Me.LabelNC83 = New RenlevoControls.LabelNC()
        Me.Btn_WallFillBack = New RenlevoControls.SplitButton()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.Btn_WallBorderBack = New RenlevoControls.SplitButton()
        Me.LabelNC82 = New RenlevoControls.LabelNC()
        Me.Check_WallFront = New RenlevoControls.CheckBoxNC()
        Me.Check_WallBack = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline55 = New RenlevoControls.HeadingUnderline()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.LabelNC120 = New RenlevoControls.LabelNC()
        Me.Radio_2D = New RenlevoControls.RadioButtonNC()
        Me.Spin_3DPerspectiveAngle = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DZoom = New RenlevoControls.SpinBoxNC()
        Me.LabelNC112 = New RenlevoControls.LabelNC()
        Me.Radio_3D = New RenlevoControls.RadioButtonNC()
        Me.LabelNC115 = New RenlevoControls.LabelNC()
        Me.LabelNC123 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline72 = New RenlevoControls.HeadingUnderline()
        Me.Check_Autofit = New RenlevoControls.CheckBoxNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.LabelNC122 = New RenlevoControls.LabelNC()
        Me.LabelNC121 = New RenlevoControls.LabelNC()
        Me.LabelNC119 = New RenlevoControls.LabelNC()
        Me.Spin_DimDepth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DimHeight = New RenlevoControls.SpinBoxNC()
        Me.LabelNC116 = New RenlevoControls.LabelNC()
        Me.LabelNC118 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline71 = New RenlevoControls.HeadingUnderline()
        Me.Spin_DimWidth = New RenlevoControls.SpinBoxNC()
        Me.LabelNC117 = New RenlevoControls.LabelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.Btn_AddWallsAxesToSides = New RenlevoControls.ButtonNC()
        Me.Btn_Reset3DOrientation = New RenlevoControls.ButtonNC()
        Me.Btn_RemoveWallsCenterAxes = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline70 = New RenlevoControls.HeadingUnderline()
        Me.Btn_LoadInteractiveWindow = New RenlevoControls.ButtonNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.LabelNC124 = New RenlevoControls.LabelNC()
        Me.Spin_3DElevation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DViewerRotation = New RenlevoControls.SpinBoxNC()
        Me.Spin_3DRotation = New RenlevoControls.SpinBoxNC()
        Me.LabelNC111 = New RenlevoControls.LabelNC()
        Me.LabelNC110 = New RenlevoControls.LabelNC()
        Me.LabelNC109 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline69 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.Btn_YBackMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.Check_YBackMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.Btn_YBackMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.Btn_YFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_YBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.Btn_YBackRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_YBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_YBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.Check_YFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.Check_YFrontLine = New RenlevoControls.CheckBoxNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Combo_YFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.LabelNC113 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.Btn_YFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Combo_YFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Combo_YBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.LabelNC114 = New RenlevoControls.LabelNC()
        Me.Combo_YBackCrossesX = New RenlevoControls.ComboBoxNC()
        Me.Btn_YBackAxisLine = New RenlevoControls.SplitButton()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.Check_YBackLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.Btn_YBackLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_YBackLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_YBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_YFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_YFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_YFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_YFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_YBackLabel = New RenlevoControls.CheckBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Btn_XFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_XFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_XFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_XBackLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_XBackLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_XBackAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_XFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_XBackLabel = New RenlevoControls.CheckBoxNC()
        Me.Combo_XBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.Btn_XBackAxisLine = New RenlevoControls.SplitButton()
        Me.Combo_XBackCrossesY = New RenlevoControls.ComboBoxNC()
        Me.Check_XBackLine = New RenlevoControls.CheckBoxNC()
        Me.Combo_XFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.Combo_XFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.Btn_XFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Check_XFrontLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.Btn_XBackMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.Check_XBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.Btn_XBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_XBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_XBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_XFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.Btn_XFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_XFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.DropDown_BarShape = New RenlevoControls.ComboBoxNC()
        Me.Spin_BarDepthPercent = New RenlevoControls.SpinBoxNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.Check_UseCustomLightColor = New RenlevoControls.CheckBoxNC()
        Me.Btn_CustomLightColor = New RenlevoControls.SplitButton()
        Me.HeadingUnderline68 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC79 = New RenlevoControls.LabelNC()
        Me.DropDown_LightingScheme = New RenlevoControls.ComboBoxNC()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.Panel_GridLinesX = New RenlevoControls.PanelNC()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.Btn_FillStripsX = New RenlevoControls.SplitButton()
        Me.LabelNC103 = New RenlevoControls.LabelNC()
        Me.Spin_FillStripsTransparencyX = New RenlevoControls.SpinBoxNC()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Heading_GridLinesX = New RenlevoControls.HeadingUnderline()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_FillStripsX = New RenlevoControls.CheckBoxNC()
        Me.Panel_GridLinesY = New RenlevoControls.PanelNC()
        Me.PanelNC59 = New RenlevoControls.PanelNC()
        Me.Btn_FillStripsY = New RenlevoControls.SplitButton()
        Me.LabelNC104 = New RenlevoControls.LabelNC()
        Me.Spin_FillStripsTransparencyY = New RenlevoControls.SpinBoxNC()
        Me.Check_FillStripsY = New RenlevoControls.CheckBoxNC()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Heading_GridLinesY = New RenlevoControls.HeadingUnderline()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Panel_GridLinesZ = New RenlevoControls.PanelNC()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.Btn_FillStripsZ = New RenlevoControls.SplitButton()
        Me.LabelNC105 = New RenlevoControls.LabelNC()
        Me.Spin_FillStripsTransparencyZ = New RenlevoControls.SpinBoxNC()
        Me.Check_FillStripsZ = New RenlevoControls.CheckBoxNC()
        Me.Btn_GridMajorZ = New RenlevoControls.SplitButton()
        Me.Heading_GridLinesZ = New RenlevoControls.HeadingUnderline()
        Me.Check_MajorGridZ = New RenlevoControls.CheckBoxNC()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.Btn_ZFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.Btn_ZFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_ZFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_ZFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline7 = New RenlevoControls.HeadingUnderline()
        Me.Check_ZFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.Check_ZFrontLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC41 = New RenlevoControls.PanelNC()
        Me.LabelNC106 = New RenlevoControls.LabelNC()
        Me.Combo_ZFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.Btn_ZFrontAxisLine = New RenlevoControls.SplitButton()
        Me.Combo_ZFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.Btn_ZFrontLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_ZFrontLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_ZFrontAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_ZFrontLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelNC125 = New RenlevoControls.PanelNC()
        Me.Check_FrameLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.LabelNC70 = New RenlevoControls.LabelNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.Btn_ReferenceValueFill = New RenlevoControls.SplitButton()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.Spin_ReferenceValueFillTransparency = New RenlevoControls.SpinBoxNC()
        Me.Check_ShowReferenceValueFill = New RenlevoControls.CheckBoxNC()
        Me.TabControlNC3 = New RenlevoControls.TabControlNC()
        Me.LTabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.Radio_14 = New RenlevoControls.RadioButtonNC()
        Me.Radio_9 = New RenlevoControls.RadioButtonNC()
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
        Me.Radio_18 = New RenlevoControls.RadioButtonNC()
        Me.Radio_13 = New RenlevoControls.RadioButtonNC()
        Me.Radio_8 = New RenlevoControls.RadioButtonNC()
        Me.Radio_21 = New RenlevoControls.RadioButtonNC()
        Me.Radio_20 = New RenlevoControls.RadioButtonNC()
        Me.Radio_19 = New RenlevoControls.RadioButtonNC()
        Me.Radio_3 = New RenlevoControls.RadioButtonNC()
        Me.Radio_2 = New RenlevoControls.RadioButtonNC()
        Me.Radio_1 = New RenlevoControls.RadioButtonNC()
        Me.Radio_17 = New RenlevoControls.RadioButtonNC()
        Me.Radio_16 = New RenlevoControls.RadioButtonNC()
        Me.Radio_15 = New RenlevoControls.RadioButtonNC()
        Me.Radio_12 = New RenlevoControls.RadioButtonNC()
        Me.Radio_11 = New RenlevoControls.RadioButtonNC()
        Me.Radio_10 = New RenlevoControls.RadioButtonNC()
        Me.Radio_7 = New RenlevoControls.RadioButtonNC()
        Me.Radio_6 = New RenlevoControls.RadioButtonNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.RadioOption0 = New RenlevoControls.RadioButtonNC()
        Me.RadioOption1 = New RenlevoControls.RadioButtonNC()
        Me.RadioOption2 = New RenlevoControls.RadioButtonNC()
        Me.PanelContainer1 = New RenlevoControls.PanelNC()
        Me.ActionButton = New RenlevoControls.ButtonNC()
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartControl = New Nevron.Chart.WinForm.NChartControl()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.ChartStyleComboBox = New RenlevoControls.ComboBoxNC()
        Me.DataTabPage = New System.Windows.Forms.TabPage()
        Me.HeaderPanel = New RenlevoControls.PanelLabelTop()
        Me.OptionsTabPage = New System.Windows.Forms.TabPage()
        Me.TitlePanel = New RenlevoControls.PanelLabelTop()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.BorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ColorsTabPage = New System.Windows.Forms.TabPage()
        Me.LabelsTabPage = New System.Windows.Forms.TabPage()
        Me.AxesTabPage = New System.Windows.Forms.TabPage()
        Me.AxisTitlePanel = New RenlevoControls.PanelLabelTop()
        Me.ValueTitlePanel = New RenlevoControls.PanelLabelTop()
        Me.CategoryTitlePanel = New RenlevoControls.PanelLabelTop()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.SectionUnderline = New RenlevoControls.HeadingUnderline()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRemoveWallsCenterAxes = New RenlevoControls.ButtonNC()
        Me.btnLoadInteractiveWindow = New RenlevoControls.ButtonNC()
        Me.spin3DElevation = New RenlevoControls.SpinBoxNC()
        Me.spin3DViewerRotation = New RenlevoControls.SpinBoxNC()
        Me.spin3DRotation = New RenlevoControls.SpinBoxNC()
        Me.btnYBackMinorTick = New RenlevoControls.ButtonNC()
        Me.btnYFrontMinorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.checkYBackMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontMinorTicks = New RenlevoControls.CheckBoxNC()
        Me.btnYBackMajorTick = New RenlevoControls.ButtonNC()
        Me.btnYFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnYFrontRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnYFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnYFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkYBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.btnYBackRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnYBackRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnYBackRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkYFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkYBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me.checkYFrontLine = New RenlevoControls.CheckBoxNC()
        Me.comboYFrontCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.btnYFrontAxisLine = New RenlevoControls.SplitButton()
        Me.comboYFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me.comboYBackCrossesZ = New RenlevoControls.ComboBoxNC()
        Me.comboYBackCrossesX = New RenlevoControls.ComboBoxNC()
        Me.btnYBackAxisLine = New RenlevoControls.SplitButton()
        Me.checkYBackLine = New RenlevoControls.CheckBoxNC()
        Me._btnXBackMajorTick = New RenlevoControls.ButtonNC()
        Me._btnXFrontMajorTick = New RenlevoControls.ButtonNC()
        Me._checkXBackMajorTicks = New RenlevoControls.CheckBoxNC()
        Me._btnXBackRefLabShift = New RenlevoControls.ButtonNC()
        Me._btnXBackRefLabFont = New RenlevoControls.ButtonNC()
        Me._checkXBackTickLabels = New RenlevoControls.CheckBoxNC()
        Me._checkXFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me._checkXFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me._btnXFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me._btnXFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me._dropDownBarShape = New RenlevoControls.ComboBoxNC()
        Me._spinBarDepthPercent = New RenlevoControls.SpinBoxNC()
        Me._spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me._spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me._spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me._spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me._spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me._spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me._checkUseCustomLightColor = New RenlevoControls.CheckBoxNC()
        Me._btnCustomLightColor = New RenlevoControls.SplitButton()
        Me._dropDownLightingScheme = New RenlevoControls.ComboBoxNC()
        Me._btnInteriorFill = New RenlevoControls.SplitButton()
        Me._spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me._spinBGTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.panelGridLinesX = New RenlevoControls.PanelNC()
        Me.btnFillStripsX = New RenlevoControls.SplitButton()
        Me.spinFillStripsTransparencyX = New RenlevoControls.SpinBoxNC()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.headingGridLinesX = New RenlevoControls.HeadingUnderline()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkFillStripsX = New RenlevoControls.CheckBoxNC()
        Me.panelGridLinesY = New RenlevoControls.PanelNC()
        Me.btnFillStripsY = New RenlevoControls.SplitButton()
        Me.spinFillStripsTransparencyY = New RenlevoControls.SpinBoxNC()
        Me.checkFillStripsY = New RenlevoControls.CheckBoxNC()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.headingGridLinesY = New RenlevoControls.HeadingUnderline()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.panelGridLinesZ = New RenlevoControls.PanelNC()
        Me.btnFillStripsZ = New RenlevoControls.SplitButton()
        Me.spinFillStripsTransparencyZ = New RenlevoControls.SpinBoxNC()
        Me.checkFillStripsZ = New RenlevoControls.CheckBoxNC()
        Me.btnGridMajorZ = New RenlevoControls.SplitButton()
        Me.headingGridLinesZ = New RenlevoControls.HeadingUnderline()
        Me.checkMajorGridZ = New RenlevoControls.CheckBoxNC()
        Me.cmdStopConnect = New RenlevoControls.ButtonOrange()
        Me.tabPage8 = New System.Windows.Forms.TabPage()
        Me.tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.btnZFrontMajorTick = New RenlevoControls.ButtonNC()
        Me.btnZFrontRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnZFrontRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkZFrontTickLabels = New RenlevoControls.CheckBoxNC()
        Me.checkZFrontMajorTicks = New RenlevoControls.CheckBoxNC()
        Me.checkZFrontLine = New RenlevoControls.CheckBoxNC()
        Me.comboZFrontCrossesY = New RenlevoControls.ComboBoxNC()
        Me.btnZFrontAxisLine = New RenlevoControls.SplitButton()
        Me.comboZFrontCrossesX = New RenlevoControls.ComboBoxNC()
        Me._tsm24 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm25 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm26 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm27 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm28 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm29 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm210 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm211 = New System.Windows.Forms.ToolStripMenuItem()
        Me._spinNumGrp1s = New RenlevoControls.SpinBoxNC()
        Me._checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me._panelPicBox = New RenlevoControls.PanelNC()
        Me._checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me._panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me._btnExHide = New RenlevoControls.ButtonNC()
        Me._btnDetach = New RenlevoControls.ButtonNC()
        Me._richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me._menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me._panelHelp = New RenlevoControls.PanelNC()
        Me._menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me._btnHelp = New RenlevoControls.ButtonOrange()
        Me.panelButtons = New RenlevoControls.PanelNC()
        Me.btnCancel = New RenlevoControls.ButtonNC()
        Me.btnOk = New RenlevoControls.ButtonNC()
        Me.tabButton10 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.tabButton4 = New RenlevoControls.ButtonOrange()
        Me.tabButton7 = New RenlevoControls.ButtonOrange()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.tabPage10 = New System.Windows.Forms.TabPage()
        Me.tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.Slot53 = New RenlevoControls.SplitButton()
        Me.BtnConnectGroupsLine = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.Light_Color_Button = New RenlevoControls.ButtonNC()
        Me.DepthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.HeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ZLabel = New RenlevoControls.LabelNC()
        Me.YLabel = New RenlevoControls.LabelNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.DropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.DropDownLineShape = New RenlevoControls.ComboBoxNC()
        Me.Slot02 = New RenlevoControls.SplitButton()
        Me.Slot08 = New RenlevoControls.SplitButton()
        Me.Slot17 = New RenlevoControls.SplitButton()
        Me.Slot28 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.BtnConnectBetweenGroupsLines = New RenlevoControls.ButtonNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.PrimaryButton = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC7 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox63 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.BtnGLabelFont = New RenlevoControls.ButtonNC()
        Me.SpinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.FontComboBox = New RenlevoControls.ComboBoxNC()
        Me.ChartTypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.LayoutComboBox = New RenlevoControls.ComboBoxNC()
        Me.ColorSchemeComboBox = New RenlevoControls.ComboBoxNC()
        Me.BrowseButton = New RenlevoControls.ButtonNC()
        Me.OptionsPanel2 = New RenlevoControls.PanelNC()
        Me.PreviewButton = New RenlevoControls.ButtonNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.ComboBox132 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.Slot54 = New RenlevoControls.ComboBoxNC()
        Me.Slot51 = New RenlevoControls.ComboBoxNC()
        Me.Slot42 = New RenlevoControls.ButtonNC()
        Me.Slot41 = New RenlevoControls.SplitButton()
        Me.Slot19 = New RenlevoControls.SpinBoxNC()
        Me.Slot10 = New RenlevoControls.SpinBoxNC()
        Me.Slot30 = New RenlevoControls.SpinBoxNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.LightColorSplitButton = New RenlevoControls.SplitButton()
        Me.SpinBox = New RenlevoControls.SpinBoxNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.Slot35 = New RenlevoControls.SplitButton()
        Me.Slot12 = New RenlevoControls.PanelLabelTop()
        Me.Slot33 = New RenlevoControls.PanelLabelTop()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ChartCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ClickButton = New RenlevoControls.ButtonNC()
        Me.ResultPanel = New RenlevoControls.PanelNC()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        Me.LabelControl01.Name = "LabelControl01"
        Me.SplitButtonControl01.Name = "SplitButtonControl01"
        Me.LabelControl02.Name = "LabelControl02"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.CheckBoxControl01.Name = "CheckBoxControl01"
        Me.CheckBoxControl02.Name = "CheckBoxControl02"
        Me.PanelControl01.Name = "PanelControl01"
        Me.PanelControl02.Name = "PanelControl02"
        Me.SpinBoxControl01.Name = "SpinBoxControl01"
        Me.LabelControl03.Name = "LabelControl03"
        Me.SpinBoxControl02.Name = "SpinBoxControl02"
        Me.LabelControl04.Name = "LabelControl04"
        Me.SplitButtonControl02.Name = "SplitButtonControl02"
        Me.LabelControl05.Name = "LabelControl05"
        Me.SplitButtonControl03.Name = "SplitButtonControl03"
        Me.LabelControl06.Name = "LabelControl06"
        Me.PanelControl03.Name = "PanelControl03"
        Me.SpinBoxControl03.Name = "SpinBoxControl03"
        Me.LabelControl07.Name = "LabelControl07"
        Me.SpinBoxControl04.Name = "SpinBoxControl04"
        Me.LabelControl08.Name = "LabelControl08"
        Me.SplitButtonControl04.Name = "SplitButtonControl04"
        Me.LabelControl09.Name = "LabelControl09"
        Me.SplitButtonControl05.Name = "SplitButtonControl05"
        Me.LabelControl10.Name = "LabelControl10"
        Me.CheckBoxControl03.Name = "CheckBoxControl03"
        Me.CheckBoxControl04.Name = "CheckBoxControl04"
        Me.HeadingUnderline02.Name = "HeadingUnderline02"
        Me.PanelLabelTop01.Name = "PanelLabelTop01"
        Me.PanelControl04.Name = "PanelControl04"
        Me.LabelControl11.Name = "LabelControl11"
        Me.RadioButtonControl01.Name = "RadioButtonControl01"
        Me.SpinBoxControl05.Name = "SpinBoxControl05"
        Me.SpinBoxControl06.Name = "SpinBoxControl06"
        Me.LabelControl12.Name = "LabelControl12"
        Me.RadioButtonControl02.Name = "RadioButtonControl02"
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl14.Name = "LabelControl14"
        Me.HeadingUnderline03.Name = "HeadingUnderline03"
        Me.CheckBoxControl05.Name = "CheckBoxControl05"
        Me.PanelControl05.Name = "PanelControl05"
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl17.Name = "LabelControl17"
        Me.SpinBoxControl07.Name = "SpinBoxControl07"
        Me.SpinBoxControl08.Name = "SpinBoxControl08"
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl19.Name = "LabelControl19"
        Me.HeadingUnderline04.Name = "HeadingUnderline04"
        Me.SpinBoxControl09.Name = "SpinBoxControl09"
        Me.LabelControl20.Name = "LabelControl20"
        Me.PanelControl06.Name = "PanelControl06"
        Me.ButtonControl01.Name = "ButtonControl01"
        Me.ButtonControl02.Name = "ButtonControl02"
        Me.btnYBackLabelShift.Name = "btnYBackLabelShift"
        Me.comboYBackLabel.Name = "comboYBackLabel"
        Me.btnYBackAxisLabelFont.Name = "btnYBackAxisLabelFont"
        Me.headingUnderline37.Name = "headingUnderline37"
        Me.panelNc7.Name = "panelNc7"
        Me.btnYFrontLabelShift.Name = "btnYFrontLabelShift"
        Me.comboYFrontLabel.Name = "comboYFrontLabel"
        Me.btnYFrontAxisLabelFont.Name = "btnYFrontAxisLabelFont"
        Me.checkYFrontLabel.Name = "checkYFrontLabel"
        Me.checkYBackLabel.Name = "checkYBackLabel"
        Me.panelNc20.Name = "panelNc20"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.panelNc29.Name = "panelNc29"
        Me.label47.Name = "label47"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.label51.Name = "label51"
        Me.labelNc19.Name = "labelNc19"
        Me.headingUnderline18.Name = "headingUnderline18"
        Me.panelNc4.Name = "panelNc4"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.labelNc17.Name = "labelNc17"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.labelNc13.Name = "labelNc13"
        Me.labelNc15.Name = "labelNc15"
        Me.panelNc5.Name = "panelNc5"
        Me.panelNc9.Name = "panelNc9"
        Me.btnXFrontLabelShift.Name = "btnXFrontLabelShift"
        Me.comboXFrontLabel.Name = "comboXFrontLabel"
        Me.btnXFrontAxisLabelFont.Name = "btnXFrontAxisLabelFont"
        Me.headingUnderline36.Name = "headingUnderline36"
        Me.panelNc17.Name = "panelNc17"
        Me.btnXBackLabelShift.Name = "btnXBackLabelShift"
        Me.comboXBackLabel.Name = "comboXBackLabel"
        Me.btnXBackAxisLabelFont.Name = "btnXBackAxisLabelFont"
        Me.checkXFrontLabel.Name = "checkXFrontLabel"
        Me.checkXBackLabel.Name = "checkXBackLabel"
        Me.panelNc3.Name = "panelNc3"
        Me.headingUnderline15.Name = "headingUnderline15"
        Me.panelNc46.Name = "panelNc46"
        Me.labelNc108.Name = "labelNc108"
        Me.comboXBackCrossesZ.Name = "comboXBackCrossesZ"
        Me.btnXBackAxisLine.Name = "btnXBackAxisLine"
        Me.labelNc6.Name = "labelNc6"
        Me.comboXBackCrossesY.Name = "comboXBackCrossesY"
        Me.checkXBackLine.Name = "checkXBackLine"
        Me.panelNc47.Name = "panelNc47"
        Me.comboXFrontCrossesZ.Name = "comboXFrontCrossesZ"
        Me.labelNc107.Name = "labelNc107"
        Me.comboXFrontCrossesY.Name = "comboXFrontCrossesY"
        Me.labelNc1.Name = "labelNc1"
        Me.btnXFrontAxisLine.Name = "btnXFrontAxisLine"
        Me.checkXFrontLine.Name = "checkXFrontLine"
        Me.btnZFrontLabelShift.Name = "btnZFrontLabelShift"
        Me.comboZFrontLabel.Name = "comboZFrontLabel"
        Me.btnZFrontAxisLabelFont.Name = "btnZFrontAxisLabelFont"
        Me.checkZFrontLabel.Name = "checkZFrontLabel"
        Me.checkFrameLabels.Name = "checkFrameLabels"
        Me.checkDataLabelColorOverride.Name = "checkDataLabelColorOverride"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.btnReferenceValueFill.Name = "btnReferenceValueFill"
        Me.spinReferenceValueFillTransparency.Name = "spinReferenceValueFillTransparency"
        Me.checkShowReferenceValueFill.Name = "checkShowReferenceValueFill"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.comboLegend.Name = "comboLegend"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.checkLegend.Name = "checkLegend"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.panelNc115.Name = "panelNc115"
        Me.radio14.Name = "radio14"
        Me.radio9.Name = "radio9"
        Me.radio4.Name = "radio4"
        Me.radio18.Name = "radio18"
        Me.radio13.Name = "radio13"
        Me.radio8.Name = "radio8"
        Me.radio21.Name = "radio21"
        Me.radio20.Name = "radio20"
        Me.radio19.Name = "radio19"
        Me.radio3.Name = "radio3"
        Me.radio2.Name = "radio2"
        Me.radio1.Name = "radio1"
        Me.radio17.Name = "radio17"
        Me.radio16.Name = "radio16"
        Me.radio15.Name = "radio15"
        Me.radio12.Name = "radio12"
        Me.radio11.Name = "radio11"
        Me.radio10.Name = "radio10"
        Me.radio7.Name = "radio7"
        Me.radio6.Name = "radio6"
        Me.radio5.Name = "radio5"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.lTabPage2.Name = "lTabPage2"
        Me.panelNc134.Name = "panelNc134"
        Me.labelLegendSettings.Name = "labelLegendSettings"
        Me.label42.Name = "label42"
        Me.label24.Name = "label24"
        Me.label23.Name = "label23"
        Me.label22.Name = "label22"
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.label229.Name = "label229"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.label203.Name = "label203"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.panelNc61.Name = "panelNc61"
        Me.labelNc58.Name = "labelNc58"
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.headingUnderline44.Name = "headingUnderline44"
        Me.label230.Name = "label230"
        Me.lTabPage3.Name = "lTabPage3"
        Me.panelNc49.Name = "panelNc49"
        Me.panelNc135.Name = "panelNc135"
        Me.panelNc120.Name = "panelNc120"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.PanelNC92.Name = "PanelNC92"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.Panel5.Name = "Panel5"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.LabelNC41.Name = "LabelNC41"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.PanelNC113.Name = "PanelNC113"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Panel2.Name = "Panel2"
        Me.LabelNC63.Name = "LabelNC63"
        Me.Label173.Name = "Label173"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.Check_ConnectBetweenGroups.Name = "Check_ConnectBetweenGroups"
        Me.PanelNC122.Name = "PanelNC122"
        Me.Btn_ConnectGroupsLine.Name = "Btn_ConnectGroupsLine"
        Me.Btn_ConnectBetweenGroupsLines.Name = "Btn_ConnectBetweenGroupsLines"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC5.Name = "LabelNC5"
        Me.PanelNC23.Name = "PanelNC23"
        Me.DropDown_LineShape.Name = "DropDown_LineShape"
        Me.LabelNC7.Name = "LabelNC7"
        Me.CheckBox42.Name = "CheckBox42"
        Me.Slot04.Name = "Slot04"
        Me.Slot03.Name = "Slot03"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox1.Name = "CheckBox1"
        Me.ShowBorderCheckBox.Name = "ShowBorderCheckBox"
        Me.ShowAxesCheckBox.Name = "ShowAxesCheckBox"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox06.Name = "CheckBox06"
        Me.Slot48.Name = "Slot48"
        Me.ShowTitleCheckBox.Name = "ShowTitleCheckBox"
        Me.EnableGradientCheckBox.Name = "EnableGradientCheckBox"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox32.Name = "CheckBox32"
        Me.Slot43.Name = "Slot43"
        Me.EnableShadowCheckBox.Name = "EnableShadowCheckBox"
        Me.ShowValuesCheckBox.Name = "ShowValuesCheckBox"
        Me.CheckBox12.Name = "CheckBox12"
        Me.Slot45.Name = "Slot45"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.Slot13.Name = "Slot13"
        Me.Slot25.Name = "Slot25"
        Me.Slot24.Name = "Slot24"
        Me.Slot34.Name = "Slot34"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckGLabelCustomLabel.Name = "CheckGLabelCustomLabel"
        Me.CheckGLabelCustomFont.Name = "CheckGLabelCustomFont"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.ShowFootnoteCheckBox.Name = "ShowFootnoteCheckBox"
        Me.Show3DCheckBox.Name = "Show3DCheckBox"
        Me.CheckConnectBetweenGroups.Name = "CheckConnectBetweenGroups"
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBoxWall2.Name = "CheckBoxWall2"
        Me.CheckBoxWall3.Name = "CheckBoxWall3"
        Me.Slot14.Name = "Slot14"
        Me.Slot20.Name = "Slot20"
        Me.Slot31.Name = "Slot31"
        Me.Panel103.Name = "Panel103"
        Me.Panel82.Name = "Panel82"
        Me.Panel01.Name = "Panel01"
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.Panel07.Name = "Panel07"
        Me.Panel06.Name = "Panel06"
        Me.Panel24.Name = "Panel24"
        Me.BottomPanel.Name = "BottomPanel"
        Me.TopPanel.Name = "TopPanel"
        Me.Panel09.Name = "Panel09"
        Me.Panel10.Name = "Panel10"
        Me.Slot49.Name = "Slot49"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.Panel32.Name = "Panel32"
        Me.Slot40.Name = "Slot40"
        Me.Panel9.Name = "Panel9"
        Me.Panel63.Name = "Panel63"
        Me.AxisPanel.Name = "AxisPanel"
        Me.LegendPanel.Name = "LegendPanel"
        Me.ChartPanel.Name = "ChartPanel"
        Me.PreviewPanel.Name = "PreviewPanel"
        Me.Panel42.Name = "Panel42"
        Me.Panel7.Name = "Panel7"
        Me.Panel6.Name = "Panel6"
        Me.PanelWall3.Name = "PanelWall3"
        Me.Slot07.Name = "Slot07"
        Me.Slot16.Name = "Slot16"
        Me.Slot27.Name = "Slot27"
        Me.FontButton.Name = "FontButton"
        Me.ColorButton.Name = "ColorButton"
        Me.Button22.Name = "Button22"
        Me.Slot39.Name = "Slot39"
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.OkButton.Name = "OkButton"
        Me.BtnGLabelFontI.Name = "BtnGLabelFontI"
        Me.SplitButton32.Name = "SplitButton32"
        Me.Slot11.Name = "Slot11"
        Me.Slot22.Name = "Slot22"
        Me.Slot21.Name = "Slot21"
        Me.Slot32.Name = "Slot32"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton1.Name = "SplitButton1"
        Me.TextBoxGLabelText.Name = "TextBoxGLabelText"
        Me.ListBoxGroupLegend.Name = "ListBoxGroupLegend"
        Me.ClickableOrangeButton.Name = "ClickableOrangeButton"
        Me.SpinBoxFirst.Name = "SpinBoxFirst"
        Me.SpinBoxSecond.Name = "SpinBoxSecond"
        Me.LabelFirst.Name = "LabelFirst"
        Me.LabelSecond.Name = "LabelSecond"
        Me.CheckBoxFirst.Name = "CheckBoxFirst"
        Me.ButtonFirst.Name = "ButtonFirst"
        Me.PanelFirst.Name = "PanelFirst"
        Me.ButtonSecond.Name = "ButtonSecond"
        Me.ButtonThird.Name = "ButtonThird"
        Me.CheckBoxSecond.Name = "CheckBoxSecond"
        Me.ButtonFourth.Name = "ButtonFourth"
        Me.CheckBoxThird.Name = "CheckBoxThird"
        Me.CheckBoxFourth.Name = "CheckBoxFourth"
        Me.HeadingUnderlineFirst.Name = "HeadingUnderlineFirst"
        Me.PanelSecond.Name = "PanelSecond"
        Me.HeadingUnderlineSecond.Name = "HeadingUnderlineSecond"
        Me.HeadingLineFirst.Name = "HeadingLineFirst"
        Me.HeadingLineSecond.Name = "HeadingLineSecond"
        Me.HeadingLineThird.Name = "HeadingLineThird"
        Me.HeadingLineFourth.Name = "HeadingLineFourth"
        Me.PanelThird.Name = "PanelThird"
        Me.HeadingUnderlineThird.Name = "HeadingUnderlineThird"
        Me.SplitButtonMain.Name = "SplitButtonMain"
        Me.ComboBoxFirst.Name = "ComboBoxFirst"
        Me.PanelFourth.Name = "PanelFourth"
        Me.HeadingUnderlineFourth.Name = "HeadingUnderlineFourth"
        Me.RadioButtonFirst.Name = "RadioButtonFirst"
        Me.RadioButtonSecond.Name = "RadioButtonSecond"
        Me.PanelFifth.Name = "PanelFifth"
        Me.HeadingUnderlineFifth.Name = "HeadingUnderlineFifth"
        Me.RadioButtonThird.Name = "RadioButtonThird"
        Me.RadioButtonFourth.Name = "RadioButtonFourth"
        Me.PanelSixth.Name = "PanelSixth"
        Me.PanelSeventh.Name = "PanelSeventh"
        Me.ButtonOrangeFirst.Name = "ButtonOrangeFirst"
        Me.ButtonOrangeSecond.Name = "ButtonOrangeSecond"
        Me.TabPageMain.Name = "TabPageMain"
        Me.PanelEighth.Name = "PanelEighth"
        Me.PanelNinth.Name = "PanelNinth"
        Me.ComboBoxSecond.Name = "ComboBoxSecond"
        Me.LabelThird.Name = "LabelThird"
        Me.ComboBoxThird.Name = "ComboBoxThird"
        Me.LabelFourth.Name = "LabelFourth"
        Me.LabelFifth.Name = "LabelFifth"
        Me.RadioButtonFifth.Name = "RadioButtonFifth"
        Me.RadioButtonSixth.Name = "RadioButtonSixth"
        Me.HeadingUnderlineSixth.Name = "HeadingUnderlineSixth"
        Me.CheckBoxFifth.Name = "CheckBoxFifth"
        Me.PanelTenth.Name = "PanelTenth"
        Me.LabelSixth.Name = "LabelSixth"
        Me.PanelEleventh.Name = "PanelEleventh"
        Me.LabelSeventh.Name = "LabelSeventh"
        Me.RadioButtonSeventh.Name = "RadioButtonSeventh"
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1200, 900)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_OK.Name = "Btn_OK"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.Label5.Name = "Label5"
        Me.Panel33.Name = "Panel33"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox3.Name = "CheckBox3"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
        Me.Button1.Name = "Button1"
        Me.Panel35.Name = "Panel35"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox5.Name = "CheckBox5"
        Me.ComboBoxNC7.Name = "ComboBoxNC7"
        Me.Button10.Name = "Button10"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Check_TitleTop1.Name = "Check_TitleTop1"
        Me.Btn_TitleBottom2Font.Name = "Btn_TitleBottom2Font"
        Me.Btn_TitleTop2Font.Name = "Btn_TitleTop2Font"
        Me.Combo_TitleBottom2.Name = "Combo_TitleBottom2"
        Me.Check_TitleTop2.Name = "Check_TitleTop2"
        Me.Combo_TitleBottom1.Name = "Combo_TitleBottom1"
        Me.Combo_TitleTop2.Name = "Combo_TitleTop2"
        Me.Check_TitleBottom2.Name = "Check_TitleBottom2"
        Me.Check_TitleBottom1.Name = "Check_TitleBottom1"
        Me.Combo_TitleTop1.Name = "Combo_TitleTop1"
        Me.Btn_TitleBottom1Font.Name = "Btn_TitleBottom1Font"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC8.Name = "PanelNC8"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.TMS6_1.Name = "TMS6_1"
        Me.TMS6_2.Name = "TMS6_2"
        Me.TMS6_3.Name = "TMS6_3"
        Me.TMS6_4.Name = "TMS6_4"
        Me.TMS6_5.Name = "TMS6_5"
        Me.TMS6_6.Name = "TMS6_6"
        Me.TMS6_7.Name = "TMS6_7"
        Me.TMS6_8.Name = "TMS6_8"
        Me.TMS6_9.Name = "TMS6_9"
        Me.TMS6_10.Name = "TMS6_10"
        Me.TMS6_11.Name = "TMS6_11"
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.TSM2_1.Name = "TSM2_1"
        Me.TSM2_2.Name = "TSM2_2"
        Me.TSM2_3.Name = "TSM2_3"
        Me.TSM2_4.Name = "TSM2_4"
        Me.TSM2_5.Name = "TSM2_5"
        Me.TSM2_6.Name = "TSM2_6"
        Me.TSM2_7.Name = "TSM2_7"
        Me.TSM2_8.Name = "TSM2_8"
        Me.TSM2_9.Name = "TSM2_9"
        Me.TSM2_10.Name = "TSM2_10"
        Me.TSM2_11.Name = "TSM2_11"
        Me.Spin_NumGrp1s.Name = "Spin_NumGrp1s"
        Me.Label169.Name = "Label169"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelNC104.Name = "PanelNC104"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelNC105.Name = "PanelNC105"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.PanelNC112.Name = "PanelNC112"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Spin_BarWidthPercent.Name = "Spin_BarWidthPercent"
        Me.Spin_NumGrp2s.Name = "Spin_NumGrp2s"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC39.Name = "LabelNC39"
        Me.Check_SymbolLine.Name = "Check_SymbolLine"
        Me.Btn_SymbolLine.Name = "Btn_SymbolLine"
        Me.PanelNC204.Name = "PanelNC204"
        Me.Btn_BarFill.Name = "Btn_BarFill"
        Me.Btn_BarBorder.Name = "Btn_BarBorder"
        Me.Check_Symbol.Name = "Check_Symbol"
        Me.Btn_BarSymbol.Name = "Btn_BarSymbol"
        Me.Check_BarFill.Name = "Check_BarFill"
        Me.Check_BarBorder.Name = "Check_BarBorder"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.PanelNC208.Name = "PanelNC208"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.HeadingLine13.Name = "HeadingLine13"
        Me.HeadingLine12.Name = "HeadingLine12"
        Me.HeadingLine15.Name = "HeadingLine15"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.PanelNC12.Name = "PanelNC12"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.Btn_ReferenceValueFrame.Name = "Btn_ReferenceValueFrame"
        Me.Combo_CustomReferenceValue.Name = "Combo_CustomReferenceValue"
        Me.PanelNC52.Name = "PanelNC52"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.Radio_ReferenceValueCustom.Name = "Radio_ReferenceValueCustom"
        Me.Radio_ReferenceValueAutomatic.Name = "Radio_ReferenceValueAutomatic"
        Me.PanelNC56.Name = "PanelNC56"
        Me.Heading_BarLabels.Name = "Heading_BarLabels"
        Me.Radio_DotPlot.Name = "Radio_DotPlot"
        Me.Radio_BarChart.Name = "Radio_BarChart"
        Me.Panel_Bars.Name = "Panel_Bars"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabPage_2.Name = "TabPage_2"
        Me.PanelNC18.Name = "PanelNC18"
        Me.PanelNC6.Name = "PanelNC6"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.LabelNC60.Name = "LabelNC60"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.LabelNC35.Name = "LabelNC35"
        Me.LabelNC52.Name = "LabelNC52"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.Check_ShowReferenceValueFrame.Name = "Check_ShowReferenceValueFrame"
        Me.PanelNC13.Name = "PanelNC13"
        Me.LabelNC28.Name = "LabelNC28"
        Me.Panel_BarStyle.Name = "Panel_BarStyle"
        Me.LabelNC30.Name = "LabelNC30"
        Me.Radio_Stack.Name = "Radio_Stack"
        Me.Radio_SideBySide.Name = "Radio_SideBySide"
        Me.Radio_Series.Name = "Radio_Series"
        Me.PanelNC14.Name = "PanelNC14"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.LabelNC32.Name = "LabelNC32"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.NChartControl1.Name = "NChartControl1"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC55.Name = "PanelNC55"
        Me.Spin_WallWidthCeiling.Name = "Spin_WallWidthCeiling"
        Me.LabelNC80.Name = "LabelNC80"
        Me.Spin_WallTransparencyCeiling.Name = "Spin_WallTransparencyCeiling"
        Me.LabelNC96.Name = "LabelNC96"
        Me.Btn_WallFillCeiling.Name = "Btn_WallFillCeiling"
        Me.LabelNC97.Name = "LabelNC97"
        Me.Btn_WallBorderCeiling.Name = "Btn_WallBorderCeiling"
        Me.LabelNC98.Name = "LabelNC98"
        Me.PanelNC16.Name = "PanelNC16"
        Me.Spin_WallWidthFloor.Name = "Spin_WallWidthFloor"
        Me.LabelNC99.Name = "LabelNC99"
        Me.Spin_WallTransparencyFloor.Name = "Spin_WallTransparencyFloor"
        Me.LabelNC100.Name = "LabelNC100"
        Me.Btn_WallFillFLoor.Name = "Btn_WallFillFLoor"
        Me.LabelNC101.Name = "LabelNC101"
        Me.Btn_WallBorderFloor.Name = "Btn_WallBorderFloor"
        Me.LabelNC102.Name = "LabelNC102"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.Check_WallFloor.Name = "Check_WallFloor"
        Me.Check_WallCeiling.Name = "Check_WallCeiling"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC21.Name = "PanelNC21"
        Me.Spin_WallWidthRight.Name = "Spin_WallWidthRight"
        Me.LabelNC88.Name = "LabelNC88"
        Me.Spin_WallTransparencyRight.Name = "Spin_WallTransparencyRight"
        Me.LabelNC89.Name = "LabelNC89"
        Me.Btn_WallFillRight.Name = "Btn_WallFillRight"
        Me.LabelNC90.Name = "LabelNC90"
        Me.Btn_WallBorderRight.Name = "Btn_WallBorderRight"
        Me.LabelNC91.Name = "LabelNC91"
        Me.PanelNC53.Name = "PanelNC53"
        Me.Spin_WallWidthLeft.Name = "Spin_WallWidthLeft"
        Me.LabelNC92.Name = "LabelNC92"
        Me.Spin_WallTransparencyLeft.Name = "Spin_WallTransparencyLeft"
        Me.LabelNC93.Name = "LabelNC93"
        Me.Btn_WallFillLeft.Name = "Btn_WallFillLeft"
        Me.LabelNC94.Name = "LabelNC94"
        Me.Btn_WallBorderLeft.Name = "Btn_WallBorderLeft"
        Me.LabelNC95.Name = "LabelNC95"
        Me.HeadingUnderline66.Name = "HeadingUnderline66"
        Me.Check_WallLeft.Name = "Check_WallLeft"
        Me.Check_WallRight.Name = "Check_WallRight"
        Me.PanelNC36.Name = "PanelNC36"
        Me.PanelNC22.Name = "PanelNC22"
        Me.Spin_WallWidthFront.Name = "Spin_WallWidthFront"
        Me.LabelNC84.Name = "LabelNC84"
        Me.Spin_WallTransparencyFront.Name = "Spin_WallTransparencyFront"
        Me.LabelNC85.Name = "LabelNC85"
        Me.Btn_WallFillFront.Name = "Btn_WallFillFront"
        Me.LabelNC86.Name = "LabelNC86"
        Me.Btn_WallBorderFront.Name = "Btn_WallBorderFront"
        Me.LabelNC87.Name = "LabelNC87"
        Me.PanelNC50.Name = "PanelNC50"
        Me.Spin_WallWidthBack.Name = "Spin_WallWidthBack"
        Me.LabelNC81.Name = "LabelNC81"
        Me.Spin_WallTransparencyBack.Name = "Spin_WallTransparencyBack"
        Me.LabelNC83.Name = "LabelNC83"
        Me.Btn_WallFillBack.Name = "Btn_WallFillBack"
        Me.LabelNC36.Name = "LabelNC36"
        Me.Btn_WallBorderBack.Name = "Btn_WallBorderBack"
        Me.LabelNC82.Name = "LabelNC82"
        Me.Check_WallFront.Name = "Check_WallFront"
        Me.Check_WallBack.Name = "Check_WallBack"
        Me.HeadingUnderline55.Name = "HeadingUnderline55"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.PanelNC24.Name = "PanelNC24"
        Me.LabelNC120.Name = "LabelNC120"
        Me.Radio_2D.Name = "Radio_2D"
        Me.Spin_3DPerspectiveAngle.Name = "Spin_3DPerspectiveAngle"
        Me.Spin_3DZoom.Name = "Spin_3DZoom"
        Me.LabelNC112.Name = "LabelNC112"
        Me.Radio_3D.Name = "Radio_3D"
        Me.LabelNC115.Name = "LabelNC115"
        Me.LabelNC123.Name = "LabelNC123"
        Me.HeadingUnderline72.Name = "HeadingUnderline72"
        Me.Check_Autofit.Name = "Check_Autofit"
        Me.PanelNC25.Name = "PanelNC25"
        Me.LabelNC122.Name = "LabelNC122"
        Me.LabelNC121.Name = "LabelNC121"
        Me.LabelNC119.Name = "LabelNC119"
        Me.Spin_DimDepth.Name = "Spin_DimDepth"
        Me.Spin_DimHeight.Name = "Spin_DimHeight"
        Me.LabelNC116.Name = "LabelNC116"
        Me.LabelNC118.Name = "LabelNC118"
        Me.HeadingUnderline71.Name = "HeadingUnderline71"
        Me.Spin_DimWidth.Name = "Spin_DimWidth"
        Me.LabelNC117.Name = "LabelNC117"
        Me.PanelNC26.Name = "PanelNC26"
        Me.Btn_AddWallsAxesToSides.Name = "Btn_AddWallsAxesToSides"
        Me.Btn_Reset3DOrientation.Name = "Btn_Reset3DOrientation"
        Me.Btn_RemoveWallsCenterAxes.Name = "Btn_RemoveWallsCenterAxes"
        Me.HeadingUnderline70.Name = "HeadingUnderline70"
        Me.Btn_LoadInteractiveWindow.Name = "Btn_LoadInteractiveWindow"
        Me.PanelNC30.Name = "PanelNC30"
        Me.LabelNC124.Name = "LabelNC124"
        Me.Spin_3DElevation.Name = "Spin_3DElevation"
        Me.Spin_3DViewerRotation.Name = "Spin_3DViewerRotation"
        Me.Spin_3DRotation.Name = "Spin_3DRotation"
        Me.LabelNC111.Name = "LabelNC111"
        Me.LabelNC110.Name = "LabelNC110"
        Me.LabelNC109.Name = "LabelNC109"
        Me.HeadingUnderline69.Name = "HeadingUnderline69"
        Me.PanelNC43.Name = "PanelNC43"
        Me.Btn_YBackMinorTick.Name = "Btn_YBackMinorTick"
        Me.Btn_YFrontMinorTick.Name = "Btn_YFrontMinorTick"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.Check_YBackMinorTicks.Name = "Check_YBackMinorTicks"
        Me.Check_YFrontMinorTicks.Name = "Check_YFrontMinorTicks"
        Me.PanelNC40.Name = "PanelNC40"
        Me.Btn_YBackMajorTick.Name = "Btn_YBackMajorTick"
        Me.Btn_YFrontMajorTick.Name = "Btn_YFrontMajorTick"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.PanelNC19.Name = "PanelNC19"
        Me.Btn_YFrontRefLabFormat.Name = "Btn_YFrontRefLabFormat"
        Me.Btn_YFrontRefLabShift.Name = "Btn_YFrontRefLabShift"
        Me.Btn_YFrontRefLabFont.Name = "Btn_YFrontRefLabFont"
        Me.Check_YBackMajorTicks.Name = "Check_YBackMajorTicks"
        Me.Check_YFrontTickLabels.Name = "Check_YFrontTickLabels"
        Me.PanelNC34.Name = "PanelNC34"
        Me.Btn_YBackRefLabFormat.Name = "Btn_YBackRefLabFormat"
        Me.Btn_YBackRefLabShift.Name = "Btn_YBackRefLabShift"
        Me.Btn_YBackRefLabFont.Name = "Btn_YBackRefLabFont"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.Check_YFrontMajorTicks.Name = "Check_YFrontMajorTicks"
        Me.Check_YBackTickLabels.Name = "Check_YBackTickLabels"
        Me.PanelNC48.Name = "PanelNC48"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.Check_YFrontLine.Name = "Check_YFrontLine"
        Me.Panel50.Name = "Panel50"
        Me.Combo_YFrontCrossesZ.Name = "Combo_YFrontCrossesZ"
        Me.LabelNC113.Name = "LabelNC113"
        Me.LabelNC21.Name = "LabelNC21"
        Me.Btn_YFrontAxisLine.Name = "Btn_YFrontAxisLine"
        Me.Combo_YFrontCrossesX.Name = "Combo_YFrontCrossesX"
        Me.Panel3.Name = "Panel3"
        Me.Combo_YBackCrossesZ.Name = "Combo_YBackCrossesZ"
        Me.LabelNC114.Name = "LabelNC114"
        Me.Combo_YBackCrossesX.Name = "Combo_YBackCrossesX"
        Me.Btn_YBackAxisLine.Name = "Btn_YBackAxisLine"
        Me.LabelNC29.Name = "LabelNC29"
        Me.Check_YBackLine.Name = "Check_YBackLine"
        Me.PanelNC77.Name = "PanelNC77"
        Me.PanelNC11.Name = "PanelNC11"
        Me.Btn_YBackLabelShift.Name = "Btn_YBackLabelShift"
        Me.Combo_YBackLabel.Name = "Combo_YBackLabel"
        Me.Btn_YBackAxisLabelFont.Name = "Btn_YBackAxisLabelFont"
        Me.Btn_YFrontLabelShift.Name = "Btn_YFrontLabelShift"
        Me.Combo_YFrontLabel.Name = "Combo_YFrontLabel"
        Me.Btn_YFrontAxisLabelFont.Name = "Btn_YFrontAxisLabelFont"
        Me.Check_YFrontLabel.Name = "Check_YFrontLabel"
        Me.Check_YBackLabel.Name = "Check_YBackLabel"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Btn_XFrontLabelShift.Name = "Btn_XFrontLabelShift"
        Me.Combo_XFrontLabel.Name = "Combo_XFrontLabel"
        Me.Btn_XFrontAxisLabelFont.Name = "Btn_XFrontAxisLabelFont"
        Me.Btn_XBackLabelShift.Name = "Btn_XBackLabelShift"
        Me.Combo_XBackLabel.Name = "Combo_XBackLabel"
        Me.Btn_XBackAxisLabelFont.Name = "Btn_XBackAxisLabelFont"
        Me.Check_XFrontLabel.Name = "Check_XFrontLabel"
        Me.Check_XBackLabel.Name = "Check_XBackLabel"
        Me.Combo_XBackCrossesZ.Name = "Combo_XBackCrossesZ"
        Me.Btn_XBackAxisLine.Name = "Btn_XBackAxisLine"
        Me.Combo_XBackCrossesY.Name = "Combo_XBackCrossesY"
        Me.Check_XBackLine.Name = "Check_XBackLine"
        Me.Combo_XFrontCrossesZ.Name = "Combo_XFrontCrossesZ"
        Me.Combo_XFrontCrossesY.Name = "Combo_XFrontCrossesY"
        Me.Btn_XFrontAxisLine.Name = "Btn_XFrontAxisLine"
        Me.Check_XFrontLine.Name = "Check_XFrontLine"
        Me.PanelNC10.Name = "PanelNC10"
        Me.Btn_XBackMajorTick.Name = "Btn_XBackMajorTick"
        Me.Btn_XFrontMajorTick.Name = "Btn_XFrontMajorTick"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.Check_XBackMajorTicks.Name = "Check_XBackMajorTicks"
        Me.PanelNC35.Name = "PanelNC35"
        Me.Btn_XBackRefLabShift.Name = "Btn_XBackRefLabShift"
        Me.Btn_XBackRefLabFont.Name = "Btn_XBackRefLabFont"
        Me.Check_XBackTickLabels.Name = "Check_XBackTickLabels"
        Me.Check_XFrontTickLabels.Name = "Check_XFrontTickLabels"
        Me.Check_XFrontMajorTicks.Name = "Check_XFrontMajorTicks"
        Me.PanelNC27.Name = "PanelNC27"
        Me.Btn_XFrontRefLabShift.Name = "Btn_XFrontRefLabShift"
        Me.Btn_XFrontRefLabFont.Name = "Btn_XFrontRefLabFont"
        Me.LabelNC9.Name = "LabelNC9"
        Me.DropDown_BarShape.Name = "DropDown_BarShape"
        Me.Spin_BarDepthPercent.Name = "Spin_BarDepthPercent"
        Me.LabelNC16.Name = "LabelNC16"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC20.Name = "LabelNC20"
        Me.Panel12.Name = "Panel12"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC10.Name = "LabelNC10"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC71.Name = "LabelNC71"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.Panel1.Name = "Panel1"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.PanelNC2.Name = "PanelNC2"
        Me.Check_UseCustomLightColor.Name = "Check_UseCustomLightColor"
        Me.Btn_CustomLightColor.Name = "Btn_CustomLightColor"
        Me.HeadingUnderline68.Name = "HeadingUnderline68"
        Me.LabelNC79.Name = "LabelNC79"
        Me.DropDown_LightingScheme.Name = "DropDown_LightingScheme"
        Me.PanelNC70.Name = "PanelNC70"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.Panel4.Name = "Panel4"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.PanelNC71.Name = "PanelNC71"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Label20.Name = "Label20"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Panel_GridLinesX.Name = "Panel_GridLinesX"
        Me.PanelNC58.Name = "PanelNC58"
        Me.Btn_FillStripsX.Name = "Btn_FillStripsX"
        Me.LabelNC103.Name = "LabelNC103"
        Me.Spin_FillStripsTransparencyX.Name = "Spin_FillStripsTransparencyX"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Heading_GridLinesX.Name = "Heading_GridLinesX"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_FillStripsX.Name = "Check_FillStripsX"
        Me.Panel_GridLinesY.Name = "Panel_GridLinesY"
        Me.PanelNC59.Name = "PanelNC59"
        Me.Btn_FillStripsY.Name = "Btn_FillStripsY"
        Me.LabelNC104.Name = "LabelNC104"
        Me.Spin_FillStripsTransparencyY.Name = "Spin_FillStripsTransparencyY"
        Me.Check_FillStripsY.Name = "Check_FillStripsY"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Heading_GridLinesY.Name = "Heading_GridLinesY"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Panel_GridLinesZ.Name = "Panel_GridLinesZ"
        Me.PanelNC60.Name = "PanelNC60"
        Me.Btn_FillStripsZ.Name = "Btn_FillStripsZ"
        Me.LabelNC105.Name = "LabelNC105"
        Me.Spin_FillStripsTransparencyZ.Name = "Spin_FillStripsTransparencyZ"
        Me.Check_FillStripsZ.Name = "Check_FillStripsZ"
        Me.Btn_GridMajorZ.Name = "Btn_GridMajorZ"
        Me.Heading_GridLinesZ.Name = "Heading_GridLinesZ"
        Me.Check_MajorGridZ.Name = "Check_MajorGridZ"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.PanelNC37.Name = "PanelNC37"
        Me.Btn_ZFrontMajorTick.Name = "Btn_ZFrontMajorTick"
        Me.PanelNC38.Name = "PanelNC38"
        Me.Btn_ZFrontRefLabShift.Name = "Btn_ZFrontRefLabShift"
        Me.Btn_ZFrontRefLabFont.Name = "Btn_ZFrontRefLabFont"
        Me.Check_ZFrontTickLabels.Name = "Check_ZFrontTickLabels"
        Me.HeadingUnderline7.Name = "HeadingUnderline7"
        Me.Check_ZFrontMajorTicks.Name = "Check_ZFrontMajorTicks"
        Me.PanelNC39.Name = "PanelNC39"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.Check_ZFrontLine.Name = "Check_ZFrontLine"
        Me.PanelNC41.Name = "PanelNC41"
        Me.LabelNC106.Name = "LabelNC106"
        Me.Combo_ZFrontCrossesY.Name = "Combo_ZFrontCrossesY"
        Me.LabelNC62.Name = "LabelNC62"
        Me.Btn_ZFrontAxisLine.Name = "Btn_ZFrontAxisLine"
        Me.Combo_ZFrontCrossesX.Name = "Combo_ZFrontCrossesX"
        Me.PanelNC42.Name = "PanelNC42"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.PanelNC44.Name = "PanelNC44"
        Me.Btn_ZFrontLabelShift.Name = "Btn_ZFrontLabelShift"
        Me.Combo_ZFrontLabel.Name = "Combo_ZFrontLabel"
        Me.Btn_ZFrontAxisLabelFont.Name = "Btn_ZFrontAxisLabelFont"
        Me.Check_ZFrontLabel.Name = "Check_ZFrontLabel"
        Me.PanelNC125.Name = "PanelNC125"
        Me.Check_FrameLabels.Name = "Check_FrameLabels"
        Me.Check_DataLabelColorOverride.Name = "Check_DataLabelColorOverride"
        Me.LabelNC70.Name = "LabelNC70"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.PanelNC33.Name = "PanelNC33"
        Me.Btn_ReferenceValueFill.Name = "Btn_ReferenceValueFill"
        Me.LabelNC18.Name = "LabelNC18"
        Me.Spin_ReferenceValueFillTransparency.Name = "Spin_ReferenceValueFillTransparency"
        Me.Check_ShowReferenceValueFill.Name = "Check_ShowReferenceValueFill"
        Me.TabControlNC3.Name = "TabControlNC3"
        Me.LTabPage1.Name = "LTabPage1"
        Me.PanelNC1.Name = "PanelNC1"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.PanelNC109.Name = "PanelNC109"
        Me.Label157.Name = "Label157"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Panel8.Name = "Panel8"
        Me.PanelNC139.Name = "PanelNC139"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.PanelNC101.Name = "PanelNC101"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.PanelNC159.Name = "PanelNC159"
        Me.Label167.Name = "Label167"
        Me.Label218.Name = "Label218"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Label231.Name = "Label231"
        Me.Label220.Name = "Label220"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Label219.Name = "Label219"
        Me.LabelNC61.Name = "LabelNC61"
        Me.Check_Legend.Name = "Check_Legend"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.Radio_14.Name = "Radio_14"
        Me.Radio_9.Name = "Radio_9"
        Me.Radio_4.Name = "Radio_4"
        Me.Radio_18.Name = "Radio_18"
        Me.Radio_13.Name = "Radio_13"
        Me.Radio_8.Name = "Radio_8"
        Me.Radio_21.Name = "Radio_21"
        Me.Radio_20.Name = "Radio_20"
        Me.Radio_19.Name = "Radio_19"
        Me.Radio_3.Name = "Radio_3"
        Me.Radio_2.Name = "Radio_2"
        Me.Radio_1.Name = "Radio_1"
        Me.Radio_17.Name = "Radio_17"
        Me.Radio_16.Name = "Radio_16"
        Me.Radio_15.Name = "Radio_15"
        Me.Radio_12.Name = "Radio_12"
        Me.Radio_11.Name = "Radio_11"
        Me.Radio_10.Name = "Radio_10"
        Me.Radio_7.Name = "Radio_7"
        Me.Radio_6.Name = "Radio_6"
        Me.Radio_5.Name = "Radio_5"
        Me.Label43.Name = "Label43"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.RadioOption0.Name = "RadioOption0"
        Me.RadioOption1.Name = "RadioOption1"
        Me.RadioOption2.Name = "RadioOption2"
        Me.PanelContainer1.Name = "PanelContainer1"
        Me.ActionButton.Name = "ActionButton"
        Me.MenuItem1.Name = "MenuItem1"
        Me.ChartControl.Name = "ChartControl"
        Me.OrangeButton.Name = "OrangeButton"
        Me.TabPage1.Name = "TabPage1"
        Me.TopLabelPanel.Name = "TopLabelPanel"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox3.Name = "SpinBox3"
        Me.Label6.Name = "Label6"
        Me.SpinBox4.Name = "SpinBox4"
        Me.Label7.Name = "Label7"
        Me.SplitButton3.Name = "SplitButton3"
        Me.Label8.Name = "Label8"
        Me.Label9.Name = "Label9"
        Me.HeadingUnderline.Name = "HeadingUnderline"
        Me.SpinBox5.Name = "SpinBox5"
        Me.Label10.Name = "Label10"
        Me.SpinBox6.Name = "SpinBox6"
        Me.Label11.Name = "Label11"
        Me.SplitButton5.Name = "SplitButton5"
        Me.Label12.Name = "Label12"
        Me.Label13.Name = "Label13"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox8.Name = "SpinBox8"
        Me.Label15.Name = "Label15"
        Me.SplitButton7.Name = "SplitButton7"
        Me.ChartStyleComboBox.Name = "ChartStyleComboBox"
        Me.DataTabPage.Name = "DataTabPage"
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.OptionsTabPage.Name = "OptionsTabPage"
        Me.TitlePanel.Name = "TitlePanel"
        Me.ApplyButton.Name = "ApplyButton"
        Me.CancelButton.Name = "CancelButton"
        Me.PrintButton.Name = "PrintButton"
        Me.CloseButton.Name = "CloseButton"
        Me.BorderPanel.Name = "BorderPanel"
        Me.ColorsTabPage.Name = "ColorsTabPage"
        Me.LabelsTabPage.Name = "LabelsTabPage"
        Me.AxesTabPage.Name = "AxesTabPage"
        Me.AxisTitlePanel.Name = "AxisTitlePanel"
        Me.ValueTitlePanel.Name = "ValueTitlePanel"
        Me.CategoryTitlePanel.Name = "CategoryTitlePanel"
        Me.GridPanel.Name = "GridPanel"
        Me.SectionUnderline.Name = "SectionUnderline"
        Me.ChartContextMenu.Name = "ChartContextMenu"
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.PasteMenuItem.Name = "PasteMenuItem"
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.ExportMenuItem.Name = "ExportMenuItem"
        Me.ZoomInMenuItem.Name = "ZoomInMenuItem"
        Me.ZoomOutMenuItem.Name = "ZoomOutMenuItem"
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.RotateMenuItem.Name = "RotateMenuItem"
        Me.UndoMenuItem.Name = "UndoMenuItem"
        Me.RedoMenuItem.Name = "RedoMenuItem"
        Me.DataContextMenu.Name = "DataContextMenu"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.btnRemoveWallsCenterAxes.Name = "btnRemoveWallsCenterAxes"
        Me.btnLoadInteractiveWindow.Name = "btnLoadInteractiveWindow"
        Me.spin3DElevation.Name = "spin3DElevation"
        Me.spin3DViewerRotation.Name = "spin3DViewerRotation"
        Me.spin3DRotation.Name = "spin3DRotation"
        Me.btnYBackMinorTick.Name = "btnYBackMinorTick"
        Me.btnYFrontMinorTick.Name = "btnYFrontMinorTick"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.checkYBackMinorTicks.Name = "checkYBackMinorTicks"
        Me.checkYFrontMinorTicks.Name = "checkYFrontMinorTicks"
        Me.btnYBackMajorTick.Name = "btnYBackMajorTick"
        Me.btnYFrontMajorTick.Name = "btnYFrontMajorTick"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnYFrontRefLabFormat.Name = "btnYFrontRefLabFormat"
        Me.btnYFrontRefLabShift.Name = "btnYFrontRefLabShift"
        Me.btnYFrontRefLabFont.Name = "btnYFrontRefLabFont"
        Me.checkYBackMajorTicks.Name = "checkYBackMajorTicks"
        Me.checkYFrontTickLabels.Name = "checkYFrontTickLabels"
        Me.btnYBackRefLabFormat.Name = "btnYBackRefLabFormat"
        Me.btnYBackRefLabShift.Name = "btnYBackRefLabShift"
        Me.btnYBackRefLabFont.Name = "btnYBackRefLabFont"
        Me.checkYFrontMajorTicks.Name = "checkYFrontMajorTicks"
        Me.checkYBackTickLabels.Name = "checkYBackTickLabels"
        Me.checkYFrontLine.Name = "checkYFrontLine"
        Me.comboYFrontCrossesZ.Name = "comboYFrontCrossesZ"
        Me.btnYFrontAxisLine.Name = "btnYFrontAxisLine"
        Me.comboYFrontCrossesX.Name = "comboYFrontCrossesX"
        Me.comboYBackCrossesZ.Name = "comboYBackCrossesZ"
        Me.comboYBackCrossesX.Name = "comboYBackCrossesX"
        Me.btnYBackAxisLine.Name = "btnYBackAxisLine"
        Me.checkYBackLine.Name = "checkYBackLine"
        Me._btnXBackMajorTick.Name = "_btnXBackMajorTick"
        Me._btnXFrontMajorTick.Name = "_btnXFrontMajorTick"
        Me._checkXBackMajorTicks.Name = "_checkXBackMajorTicks"
        Me._btnXBackRefLabShift.Name = "_btnXBackRefLabShift"
        Me._btnXBackRefLabFont.Name = "_btnXBackRefLabFont"
        Me._checkXBackTickLabels.Name = "_checkXBackTickLabels"
        Me._checkXFrontTickLabels.Name = "_checkXFrontTickLabels"
        Me._checkXFrontMajorTicks.Name = "_checkXFrontMajorTicks"
        Me._btnXFrontRefLabShift.Name = "_btnXFrontRefLabShift"
        Me._btnXFrontRefLabFont.Name = "_btnXFrontRefLabFont"
        Me._dropDownBarShape.Name = "_dropDownBarShape"
        Me._spinBarDepthPercent.Name = "_spinBarDepthPercent"
        Me._spinBorderRight.Name = "_spinBorderRight"
        Me._spinBorderLeft.Name = "_spinBorderLeft"
        Me._spinBorderBottom.Name = "_spinBorderBottom"
        Me._spinBorderTop.Name = "_spinBorderTop"
        Me._spinDataHeight.Name = "_spinDataHeight"
        Me._spinDataWidth.Name = "_spinDataWidth"
        Me._checkUseCustomLightColor.Name = "_checkUseCustomLightColor"
        Me._btnCustomLightColor.Name = "_btnCustomLightColor"
        Me._dropDownLightingScheme.Name = "_dropDownLightingScheme"
        Me._btnInteriorFill.Name = "_btnInteriorFill"
        Me._spinIntTransparency.Name = "_spinIntTransparency"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._btnBackgroundFrame.Name = "_btnBackgroundFrame"
        Me._spinBGTransparency.Name = "_spinBGTransparency"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.panelGridLinesX.Name = "panelGridLinesX"
        Me.btnFillStripsX.Name = "btnFillStripsX"
        Me.spinFillStripsTransparencyX.Name = "spinFillStripsTransparencyX"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.headingGridLinesX.Name = "headingGridLinesX"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkFillStripsX.Name = "checkFillStripsX"
        Me.panelGridLinesY.Name = "panelGridLinesY"
        Me.btnFillStripsY.Name = "btnFillStripsY"
        Me.spinFillStripsTransparencyY.Name = "spinFillStripsTransparencyY"
        Me.checkFillStripsY.Name = "checkFillStripsY"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.headingGridLinesY.Name = "headingGridLinesY"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.panelGridLinesZ.Name = "panelGridLinesZ"
        Me.btnFillStripsZ.Name = "btnFillStripsZ"
        Me.spinFillStripsTransparencyZ.Name = "spinFillStripsTransparencyZ"
        Me.checkFillStripsZ.Name = "checkFillStripsZ"
        Me.btnGridMajorZ.Name = "btnGridMajorZ"
        Me.headingGridLinesZ.Name = "headingGridLinesZ"
        Me.checkMajorGridZ.Name = "checkMajorGridZ"
        Me.cmdStopConnect.Name = "cmdStopConnect"
        Me.tabPage8.Name = "tabPage8"
        Me.tabPanel8.Name = "tabPanel8"
        Me.btnZFrontMajorTick.Name = "btnZFrontMajorTick"
        Me.btnZFrontRefLabShift.Name = "btnZFrontRefLabShift"
        Me.btnZFrontRefLabFont.Name = "btnZFrontRefLabFont"
        Me.checkZFrontTickLabels.Name = "checkZFrontTickLabels"
        Me.checkZFrontMajorTicks.Name = "checkZFrontMajorTicks"
        Me.checkZFrontLine.Name = "checkZFrontLine"
        Me.comboZFrontCrossesY.Name = "comboZFrontCrossesY"
        Me.btnZFrontAxisLine.Name = "btnZFrontAxisLine"
        Me.comboZFrontCrossesX.Name = "comboZFrontCrossesX"
        Me._tsm24.Name = "_tsm24"
        Me._tsm25.Name = "_tsm25"
        Me._tsm26.Name = "_tsm26"
        Me._tsm27.Name = "_tsm27"
        Me._tsm28.Name = "_tsm28"
        Me._tsm29.Name = "_tsm29"
        Me._tsm210.Name = "_tsm210"
        Me._tsm211.Name = "_tsm211"
        Me._spinNumGrp1s.Name = "_spinNumGrp1s"
        Me._checkLegendSymbolDisplay.Name = "_checkLegendSymbolDisplay"
        Me._panelPicBox.Name = "_panelPicBox"
        Me._checkExActualSize.Name = "_checkExActualSize"
        Me._panelCurvedExHide.Name = "_panelCurvedExHide"
        Me._btnExHide.Name = "_btnExHide"
        Me._btnDetach.Name = "_btnDetach"
        Me._richTextBoxNotes.Name = "_richTextBoxNotes"
        Me._menuFile.Name = "_menuFile"
        Me._menuFileNew.Name = "_menuFileNew"
        Me._menuFileLoad.Name = "_menuFileLoad"
        Me._menuFileSave.Name = "_menuFileSave"
        Me._mnuFile15.Name = "_mnuFile15"
        Me._menuFileOk.Name = "_menuFileOk"
        Me._menuHelp.Name = "_menuHelp"
        Me._menuHelpPlot.Name = "_menuHelpPlot"
        Me._panelHelp.Name = "_panelHelp"
        Me._menuFileCancel.Name = "_menuFileCancel"
        Me._btnHelp.Name = "_btnHelp"
        Me.panelButtons.Name = "panelButtons"
        Me.btnCancel.Name = "btnCancel"
        Me.btnOk.Name = "btnOk"
        Me.tabButton10.Name = "tabButton10"
        Me.tabButton5.Name = "tabButton5"
        Me.tabButton9.Name = "tabButton9"
        Me.tabButton4.Name = "tabButton4"
        Me.tabButton7.Name = "tabButton7"
        Me.tabPage4.Name = "tabPage4"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPage7.Name = "tabPage7"
        Me.tabPanel7.Name = "tabPanel7"
        Me.tabPage10.Name = "tabPage10"
        Me.tabPanel10.Name = "tabPanel10"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton02.Name = "SplitButton02"
        Me.Slot53.Name = "Slot53"
        Me.BtnConnectGroupsLine.Name = "BtnConnectGroupsLine"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton2.Name = "SplitButton2"
        Me.Light_Color_Button.Name = "Light_Color_Button"
        Me.DepthSpinBox.Name = "DepthSpinBox"
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.HeightSpinBox.Name = "HeightSpinBox"
        Me.ZLabel.Name = "ZLabel"
        Me.YLabel.Name = "YLabel"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton16.Name = "RadioButton16"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox22.Name = "ComboBox22"
        Me.DropDownGLabelColorSource.Name = "DropDownGLabelColorSource"
        Me.DropDownLegendUseSizeGrp.Name = "DropDownLegendUseSizeGrp"
        Me.DropDownLegendDispSymGrp.Name = "DropDownLegendDispSymGrp"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox1.Name = "ComboBox1"
        Me.Slot02.Name = "Slot02"
        Me.Slot08.Name = "Slot08"
        Me.Slot17.Name = "Slot17"
        Me.Slot28.Name = "Slot28"
        Me.SplitButton12.Name = "SplitButton12"
        Me.ComboBox14.Name = "ComboBox14"
        Me.BtnConnectBetweenGroupsLines.Name = "BtnConnectBetweenGroupsLines"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox13.Name = "SpinBox13"
        Me.Button32.Name = "Button32"
        Me.Button3.Name = "Button3"
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNC7.Name = "ButtonNC7"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox63.Name = "SpinBox63"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Button52.Name = "Button52"
        Me.Button5.Name = "Button5"
        Me.Button4.Name = "Button4"
        Me.Panel92.Name = "Panel92"
        Me.ComboBox4.Name = "ComboBox4"
        Me.Button7.Name = "Button7"
        Me.Button6.Name = "Button6"
        Me.Button62.Name = "Button62"
        Me.Panel62.Name = "Panel62"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox62.Name = "SpinBox62"
        Me.SpinBox53.Name = "SpinBox53"
        Me.BtnGLabelFont.Name = "BtnGLabelFont"
        Me.SpinGLabelSymbolSize.Name = "SpinGLabelSymbolSize"
        Me.Button23.Name = "Button23"
        Me.Button2.Name = "Button2"
        Me.Button12.Name = "Button12"
        Me.Button13.Name = "Button13"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox02.Name = "ComboBox02"
        Me.Button04.Name = "Button04"
        Me.Button03.Name = "Button03"
        Me.ComboBox01.Name = "ComboBox01"
        Me.Button02.Name = "Button02"
        Me.Button01.Name = "Button01"
        Me.FontComboBox.Name = "FontComboBox"
        Me.ChartTypeComboBox.Name = "ChartTypeComboBox"
        Me.LayoutComboBox.Name = "LayoutComboBox"
        Me.ColorSchemeComboBox.Name = "ColorSchemeComboBox"
        Me.BrowseButton.Name = "BrowseButton"
        Me.OptionsPanel2.Name = "OptionsPanel2"
        Me.PreviewButton.Name = "PreviewButton"
        Me.HelpButton.Name = "HelpButton"
        Me.ResetButton.Name = "ResetButton"
        Me.ExportButton.Name = "ExportButton"
        Me.ComboBox08.Name = "ComboBox08"
        Me.Button06.Name = "Button06"
        Me.Button05.Name = "Button05"
        Me.ComboBox09.Name = "ComboBox09"
        Me.Button08.Name = "Button08"
        Me.Button07.Name = "Button07"
        Me.ComboBox132.Name = "ComboBox132"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox10.Name = "ComboBox10"
        Me.Button42.Name = "Button42"
        Me.Panel23.Name = "Panel23"
        Me.ComboBox15.Name = "ComboBox15"
        Me.Slot54.Name = "Slot54"
        Me.Slot51.Name = "Slot51"
        Me.Slot42.Name = "Slot42"
        Me.Slot41.Name = "Slot41"
        Me.Slot19.Name = "Slot19"
        Me.Slot10.Name = "Slot10"
        Me.Slot30.Name = "Slot30"
        Me.Panel102.Name = "Panel102"
        Me.SpinBox9.Name = "SpinBox9"
        Me.LightColorSplitButton.Name = "LightColorSplitButton"
        Me.SpinBox.Name = "SpinBox"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.ContentPanel.Name = "ContentPanel"
        Me.SplitContainer.Name = "SplitContainer"
        Me.SplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.Slot35.Name = "Slot35"
        Me.Slot12.Name = "Slot12"
        Me.Slot33.Name = "Slot33"
        Me.ZoomMenuItem.Name = "ZoomMenuItem"
        Me.Panel03.Name = "Panel03"
        Me.TabControl.Name = "TabControl"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ChartCheckBox.Name = "ChartCheckBox"
        Me.ClickButton.Name = "ClickButton"
        Me.ResultPanel.Name = "ResultPanel"
        Me.ViewMenuItem.Name = "ViewMenuItem"
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.DropDownLineShape.Name = "DropDownLineShape"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.lTabPage2)
        Me.TabControl1.Controls.Add(Me.lTabPage3)
        Me.TabControl1.Controls.Add(Me.TabPageMain)
        Me.TabControl1.Controls.Add(Me.LTabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.DataTabPage)
        Me.TabControl1.Controls.Add(Me.OptionsTabPage)
        Me.TabControl1.Controls.Add(Me.ColorsTabPage)
        Me.TabControl1.Controls.Add(Me.LabelsTabPage)
        Me.TabControl1.Controls.Add(Me.AxesTabPage)
        Me.TabControl1.Controls.Add(Me.tabPage8)
        Me.TabControl1.Controls.Add(Me.tabPage4)
        Me.TabControl1.Controls.Add(Me.tabPage7)
        Me.TabControl1.Controls.Add(Me.tabPage10)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.Add(Me.TMS6_1)
        Me.MenuStrip1.Items.Add(Me.TMS6_2)
        Me.MenuStrip1.Items.Add(Me.TMS6_3)
        Me.MenuStrip1.Items.Add(Me.TMS6_4)
        Me.MenuStrip1.Items.Add(Me.TMS6_5)
        Me.MenuStrip1.Items.Add(Me.TMS6_6)
        Me.MenuStrip1.Items.Add(Me.TMS6_7)
        Me.MenuStrip1.Items.Add(Me.TMS6_8)
        Me.MenuStrip1.Items.Add(Me.TMS6_9)
        Me.MenuStrip1.Items.Add(Me.TMS6_10)
        Me.MenuStrip1.Items.Add(Me.TMS6_11)
        Me.MenuStrip1.Items.Add(Me.TSM2_1)
        Me.MenuStrip1.Items.Add(Me.TSM2_2)
        Me.MenuStrip1.Items.Add(Me.TSM2_3)
        Me.MenuStrip1.Items.Add(Me.TSM2_4)
        Me.MenuStrip1.Items.Add(Me.TSM2_5)
        Me.MenuStrip1.Items.Add(Me.TSM2_6)
        Me.MenuStrip1.Items.Add(Me.TSM2_7)
        Me.MenuStrip1.Items.Add(Me.TSM2_8)
        Me.MenuStrip1.Items.Add(Me.TSM2_9)
        Me.MenuStrip1.Items.Add(Me.TSM2_10)
        Me.MenuStrip1.Items.Add(Me.TSM2_11)
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.MenuStrip1.Items.Add(Me._MnuFile_15)
        Me.MenuStrip1.Items.Add(Me.Menu_Help)
        Me.MenuStrip1.Items.Add(Me.MenuItem1)
        Me.MenuStrip1.Items.Add(Me.CopyMenuItem)
        Me.MenuStrip1.Items.Add(Me.PasteMenuItem)
        Me.MenuStrip1.Items.Add(Me.SaveMenuItem)
        Me.MenuStrip1.Items.Add(Me.PrintMenuItem)
        Me.MenuStrip1.Items.Add(Me.ExportMenuItem)
        Me.MenuStrip1.Items.Add(Me.ZoomInMenuItem)
        Me.MenuStrip1.Items.Add(Me.ZoomOutMenuItem)
        Me.MenuStrip1.Items.Add(Me.ResetMenuItem)
        Me.MenuStrip1.Items.Add(Me.RotateMenuItem)
        Me.MenuStrip1.Items.Add(Me.UndoMenuItem)
        Me.MenuStrip1.Items.Add(Me.RedoMenuItem)
        Me.MenuStrip1.Items.Add(Me.HelpMenuItem)
        Me.MenuStrip1.Items.Add(Me.AboutMenuItem)
        Me.MenuStrip1.Items.Add(Me.ExitMenuItem)
        Me.MenuStrip1.Items.Add(Me.FileMenuItem)
        Me.MenuStrip1.Items.Add(Me._tsm24)
        Me.MenuStrip1.Items.Add(Me._tsm25)
        Me.MenuStrip1.Items.Add(Me._tsm26)
        Me.MenuStrip1.Items.Add(Me._tsm27)
        Me.MenuStrip1.Items.Add(Me._tsm28)
        Me.MenuStrip1.Items.Add(Me._tsm29)
        Me.MenuStrip1.Items.Add(Me._tsm210)
        Me.MenuStrip1.Items.Add(Me._tsm211)
        Me.MenuStrip1.Items.Add(Me._menuFile)
        Me.MenuStrip1.Items.Add(Me._menuFileNew)
        Me.MenuStrip1.Items.Add(Me._menuFileLoad)
        Me.MenuStrip1.Items.Add(Me._menuFileSave)
        Me.MenuStrip1.Items.Add(Me._mnuFile15)
        Me.MenuStrip1.Items.Add(Me._menuFileOk)
        Me.MenuStrip1.Items.Add(Me._menuHelp)
        Me.MenuStrip1.Items.Add(Me._menuHelpPlot)
        Me.MenuStrip1.Items.Add(Me._menuFileCancel)
        Me.MenuStrip1.Items.Add(Me.ZoomMenuItem)
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage_4)
        Me.TabControl.Controls.Add(Me.TabPage_7)
        Me.TabControl.Controls.Add(Me.TabPage_10)
        Me.TabControl.Controls.Add(Me.TabPage_5)
        Me.TabControl.Controls.Add(Me.TabPage_9)
        Me.TabControl.Controls.Add(Me.TabPage_6)
        Me.TabControl.Controls.Add(Me.TabPage_1)
        Me.TabControl.Controls.Add(Me.TabPage_11)
        Me.TabControl.Controls.Add(Me.TabPage_2)
        Me.TabControl.Controls.Add(Me.TabPage_3)
        Me.TabControl.Controls.Add(Me.TabPage_8)
        Me.TabPage_4.Controls.Add(Me.PanelLabelTop01)
        Me.TabPage_7.Controls.Add(Me.TabPanel_4)
        Me.TabPage_10.Controls.Add(Me.TabPanel_7)
        Me.TabPage_5.Controls.Add(Me.TabPanel_10)
        Me.TabPage_9.Controls.Add(Me.TabPanel_5)
        Me.TabPage_6.Controls.Add(Me.TabPanel_9)
        Me.TabPage_1.Controls.Add(Me.TabPanel_6)
        Me.TabPage_11.Controls.Add(Me.TabPanel_1)
        Me.TabPage_2.Controls.Add(Me.TabPanel_11)
        Me.TabPage_3.Controls.Add(Me.TabPanel_3)
        Me.TabPage_8.Controls.Add(Me.TabPanel_2)
        Me.TabPage_4.Controls.Add(Me.TabPanel_8)
        Me.TabPage_7.Controls.Add(Me.TopLabelPanel)
        Me.TabPage_10.Controls.Add(Me.HeaderPanel)
        Me.TabPage_5.Controls.Add(Me.TitlePanel)
        Me.TabPage_9.Controls.Add(Me.AxisTitlePanel)
        Me.TabPage_6.Controls.Add(Me.ValueTitlePanel)
        Me.TabPage_1.Controls.Add(Me.CategoryTitlePanel)
        Me.TabPage_11.Controls.Add(Me.tabPanel8)
        Me.TabPage_2.Controls.Add(Me.tabPanel4)
        Me.TabPage_3.Controls.Add(Me.tabPanel7)
        Me.TabPage_8.Controls.Add(Me.tabPanel10)
        Me.TabPage_4.Controls.Add(Me.Slot12)
        Me.TabPage_7.Controls.Add(Me.Slot33)
        '
        'PanelNC1
        '
        Me.PanelNC1.Controls.Add(Me.TabButton_10)
        Me.PanelNC1.Controls.Add(Me.TabButton_5)
        Me.PanelNC1.Controls.Add(Me.TabButton_9)
        Me.PanelNC1.Controls.Add(Me.TabButton_4)
        Me.PanelNC1.Controls.Add(Me.TabButton_7)
        Me.PanelNC1.Controls.Add(Me.TabButton_11)
        Me.PanelNC1.Controls.Add(Me.TabButton_6)
        Me.PanelNC1.Controls.Add(Me.TabButton_1)
        Me.PanelNC1.Controls.Add(Me.TabButton_2)
        Me.PanelNC1.Controls.Add(Me.TabButton_3)
        Me.PanelNC1.Controls.Add(Me.TabButton_8)
        Me.PanelNC1.Controls.Add(Me.tabButton10)
        Me.PanelNC1.Controls.Add(Me.tabButton5)
        Me.PanelNC1.Controls.Add(Me.tabButton9)
        Me.PanelNC1.Controls.Add(Me.tabButton4)
        Me.PanelNC1.Controls.Add(Me.tabButton7)
        '
        'BarChart3DFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.LabelControl01)
        Me.Controls.Add(Me.SplitButtonControl01)
        Me.Controls.Add(Me.LabelControl02)
        Me.Controls.Add(Me.HeadingUnderline01)
        Me.Controls.Add(Me.CheckBoxControl01)
        Me.Controls.Add(Me.CheckBoxControl02)
        Me.Controls.Add(Me.PanelControl01)
        Me.Controls.Add(Me.PanelControl02)
        Me.Controls.Add(Me.SpinBoxControl01)
        Me.Controls.Add(Me.LabelControl03)
        Me.Controls.Add(Me.SpinBoxControl02)
        Me.Controls.Add(Me.LabelControl04)
        Me.Controls.Add(Me.SplitButtonControl02)
        Me.Controls.Add(Me.LabelControl05)
        Me.Controls.Add(Me.SplitButtonControl03)
        Me.Controls.Add(Me.LabelControl06)
        Me.Controls.Add(Me.PanelControl03)
        Me.Controls.Add(Me.SpinBoxControl03)
        Me.Controls.Add(Me.LabelControl07)
        Me.Controls.Add(Me.SpinBoxControl04)
        Me.Controls.Add(Me.LabelControl08)
        Me.Controls.Add(Me.SplitButtonControl04)
        Me.Controls.Add(Me.LabelControl09)
        Me.Controls.Add(Me.SplitButtonControl05)
        Me.Controls.Add(Me.LabelControl10)
        Me.Controls.Add(Me.CheckBoxControl03)
        Me.Controls.Add(Me.CheckBoxControl04)
        Me.Controls.Add(Me.HeadingUnderline02)
        Me.Controls.Add(Me.PanelControl04)
        Me.Controls.Add(Me.LabelControl11)
        Me.Controls.Add(Me.RadioButtonControl01)
        Me.Controls.Add(Me.SpinBoxControl05)
        Me.Controls.Add(Me.SpinBoxControl06)
        Me.Controls.Add(Me.LabelControl12)
        Me.Controls.Add(Me.RadioButtonControl02)
        Me.Controls.Add(Me.LabelControl13)
        Me.Controls.Add(Me.LabelControl14)
        Me.Controls.Add(Me.HeadingUnderline03)
        Me.Controls.Add(Me.CheckBoxControl05)
        Me.Controls.Add(Me.PanelControl05)
        Me.Controls.Add(Me.LabelControl15)
        Me.Controls.Add(Me.LabelControl16)
        Me.Controls.Add(Me.LabelControl17)
        Me.Controls.Add(Me.SpinBoxControl07)
        Me.Controls.Add(Me.SpinBoxControl08)
        Me.Controls.Add(Me.LabelControl18)
        Me.Controls.Add(Me.LabelControl19)
        Me.Controls.Add(Me.HeadingUnderline04)
        Me.Controls.Add(Me.SpinBoxControl09)
        Me.Controls.Add(Me.LabelControl20)
        Me.Controls.Add(Me.PanelControl06)
        Me.Controls.Add(Me.ButtonControl01)
        Me.Controls.Add(Me.ButtonControl02)
        Me.Controls.Add(Me.btnYBackLabelShift)
        Me.Controls.Add(Me.comboYBackLabel)
        Me.Controls.Add(Me.btnYBackAxisLabelFont)
        Me.Controls.Add(Me.headingUnderline37)
        Me.Controls.Add(Me.panelNc7)
        Me.Controls.Add(Me.btnYFrontLabelShift)
        Me.Controls.Add(Me.comboYFrontLabel)
        Me.Controls.Add(Me.btnYFrontAxisLabelFont)
        Me.Controls.Add(Me.checkYFrontLabel)
        Me.Controls.Add(Me.checkYBackLabel)
        Me.Controls.Add(Me.panelNc20)
        Me.Controls.Add(Me.dropDownScaleY)
        Me.Controls.Add(Me.panelNc29)
        Me.Controls.Add(Me.label47)
        Me.Controls.Add(Me.dropDownLogBaseY)
        Me.Controls.Add(Me.dropDownLogFormatY)
        Me.Controls.Add(Me.label51)
        Me.Controls.Add(Me.labelNc19)
        Me.Controls.Add(Me.headingUnderline18)
        Me.Controls.Add(Me.panelNc4)
        Me.Controls.Add(Me.comboYAxisMax)
        Me.Controls.Add(Me.comboYAxisMin)
        Me.Controls.Add(Me.labelNc17)
        Me.Controls.Add(Me.headingUnderline2)
        Me.Controls.Add(Me.labelNc13)
        Me.Controls.Add(Me.labelNc15)
        Me.Controls.Add(Me.panelNc5)
        Me.Controls.Add(Me.panelNc9)
        Me.Controls.Add(Me.btnXFrontLabelShift)
        Me.Controls.Add(Me.comboXFrontLabel)
        Me.Controls.Add(Me.btnXFrontAxisLabelFont)
        Me.Controls.Add(Me.headingUnderline36)
        Me.Controls.Add(Me.panelNc17)
        Me.Controls.Add(Me.btnXBackLabelShift)
        Me.Controls.Add(Me.comboXBackLabel)
        Me.Controls.Add(Me.btnXBackAxisLabelFont)
        Me.Controls.Add(Me.checkXFrontLabel)
        Me.Controls.Add(Me.checkXBackLabel)
        Me.Controls.Add(Me.panelNc3)
        Me.Controls.Add(Me.headingUnderline15)
        Me.Controls.Add(Me.panelNc46)
        Me.Controls.Add(Me.labelNc108)
        Me.Controls.Add(Me.comboXBackCrossesZ)
        Me.Controls.Add(Me.btnXBackAxisLine)
        Me.Controls.Add(Me.labelNc6)
        Me.Controls.Add(Me.comboXBackCrossesY)
        Me.Controls.Add(Me.checkXBackLine)
        Me.Controls.Add(Me.panelNc47)
        Me.Controls.Add(Me.comboXFrontCrossesZ)
        Me.Controls.Add(Me.labelNc107)
        Me.Controls.Add(Me.comboXFrontCrossesY)
        Me.Controls.Add(Me.labelNc1)
        Me.Controls.Add(Me.btnXFrontAxisLine)
        Me.Controls.Add(Me.checkXFrontLine)
        Me.Controls.Add(Me.btnZFrontLabelShift)
        Me.Controls.Add(Me.comboZFrontLabel)
        Me.Controls.Add(Me.btnZFrontAxisLabelFont)
        Me.Controls.Add(Me.checkZFrontLabel)
        Me.Controls.Add(Me.checkFrameLabels)
        Me.Controls.Add(Me.checkDataLabelColorOverride)
        Me.Controls.Add(Me.dropDownDataLabelPosition)
        Me.Controls.Add(Me.btnDataLabelFont)
        Me.Controls.Add(Me.checkDataLabels)
        Me.Controls.Add(Me.btnReferenceValueFill)
        Me.Controls.Add(Me.spinReferenceValueFillTransparency)
        Me.Controls.Add(Me.checkShowReferenceValueFill)
        Me.Controls.Add(Me.btnLegendFrame)
        Me.Controls.Add(Me.btnLegendFill)
        Me.Controls.Add(Me.spinLegendTransparency)
        Me.Controls.Add(Me.checkLegendFill)
        Me.Controls.Add(Me.checkLegendFrame)
        Me.Controls.Add(Me.btnLegendShift)
        Me.Controls.Add(Me.comboLegend)
        Me.Controls.Add(Me.btnLegendFont)
        Me.Controls.Add(Me.checkLegendShowTitle2)
        Me.Controls.Add(Me.btnLegend2Shift)
        Me.Controls.Add(Me.comboLegend2)
        Me.Controls.Add(Me.btnLegend2Font)
        Me.Controls.Add(Me.checkLegendShowTitle)
        Me.Controls.Add(Me.spinLegendMarginTop)
        Me.Controls.Add(Me.spinLegendMarginRight)
        Me.Controls.Add(Me.spinLegendMarginLeft)
        Me.Controls.Add(Me.spinLegendMarginBottom)
        Me.Controls.Add(Me.checkLegend)
        Me.Controls.Add(Me.dropDownShowLegend)
        Me.Controls.Add(Me.headingUnderline8)
        Me.Controls.Add(Me.panelNc115)
        Me.Controls.Add(Me.radio14)
        Me.Controls.Add(Me.radio9)
        Me.Controls.Add(Me.radio4)
        Me.Controls.Add(Me.radio18)
        Me.Controls.Add(Me.radio13)
        Me.Controls.Add(Me.radio8)
        Me.Controls.Add(Me.radio21)
        Me.Controls.Add(Me.radio20)
        Me.Controls.Add(Me.radio19)
        Me.Controls.Add(Me.radio3)
        Me.Controls.Add(Me.radio2)
        Me.Controls.Add(Me.radio1)
        Me.Controls.Add(Me.radio17)
        Me.Controls.Add(Me.radio16)
        Me.Controls.Add(Me.radio15)
        Me.Controls.Add(Me.radio12)
        Me.Controls.Add(Me.radio11)
        Me.Controls.Add(Me.radio10)
        Me.Controls.Add(Me.radio7)
        Me.Controls.Add(Me.radio6)
        Me.Controls.Add(Me.radio5)
        Me.Controls.Add(Me.shapeContainer2)
        Me.Controls.Add(Me.panelNc134)
        Me.Controls.Add(Me.labelLegendSettings)
        Me.Controls.Add(Me.label42)
        Me.Controls.Add(Me.label24)
        Me.Controls.Add(Me.label23)
        Me.Controls.Add(Me.label22)
        Me.Controls.Add(Me.spinLegMargInBottom)
        Me.Controls.Add(Me.spinLegMargInRight)
        Me.Controls.Add(Me.spinLegMargInTop)
        Me.Controls.Add(Me.spinLegMargInLeft)
        Me.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me.Controls.Add(Me.label229)
        Me.Controls.Add(Me.spinLegendMargSymText)
        Me.Controls.Add(Me.label203)
        Me.Controls.Add(Me.headingUnderline65)
        Me.Controls.Add(Me.panelNc61)
        Me.Controls.Add(Me.labelNc58)
        Me.Controls.Add(Me.dropDownNumLegendColumns)
        Me.Controls.Add(Me.dropDownLegendEntryOrder)
        Me.Controls.Add(Me.headingUnderline44)
        Me.Controls.Add(Me.label230)
        Me.Controls.Add(Me.panelNc49)
        Me.Controls.Add(Me.panelNc135)
        Me.Controls.Add(Me.panelNc120)
        Me.Controls.Add(Me.btnLegendOrderDown)
        Me.Controls.Add(Me.btnLegendOrderUp)
        Me.Controls.Add(Me.PanelNC92)
        Me.Controls.Add(Me.TextBox_GLabelText)
        Me.Controls.Add(Me.Btn_GLabelFontI)
        Me.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.Controls.Add(Me.Check_GLabelCustomFont)
        Me.Controls.Add(Me.HeadingUnderline54)
        Me.Controls.Add(Me.ListBox_GroupLegend)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label179)
        Me.Controls.Add(Me.Label180)
        Me.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.Controls.Add(Me.LabelNC41)
        Me.Controls.Add(Me.HeadingUnderline39)
        Me.Controls.Add(Me.PanelNC113)
        Me.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.Controls.Add(Me.LabelNC65)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.LabelNC63)
        Me.Controls.Add(Me.Label173)
        Me.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.Controls.Add(Me.Btn_GLabelFont)
        Me.Controls.Add(Me.HeadingUnderline38)
        Me.Controls.Add(Me.Check_ConnectBetweenGroups)
        Me.Controls.Add(Me.PanelNC122)
        Me.Controls.Add(Me.Btn_ConnectGroupsLine)
        Me.Controls.Add(Me.Btn_ConnectBetweenGroupsLines)
        Me.Controls.Add(Me.LabelNC4)
        Me.Controls.Add(Me.LabelNC3)
        Me.Controls.Add(Me.LabelNC2)
        Me.Controls.Add(Me.LabelNC5)
        Me.Controls.Add(Me.PanelNC23)
        Me.Controls.Add(Me.DropDown_LineShape)
        Me.Controls.Add(Me.LabelNC7)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.Slot04)
        Me.Controls.Add(Me.Slot03)
        Me.Controls.Add(Me.CheckBox62)
        Me.Controls.Add(Me.CheckBox01)
        Me.Controls.Add(Me.CheckBox02)
        Me.Controls.Add(Me.CheckBox04)
        Me.Controls.Add(Me.CheckBox03)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ShowBorderCheckBox)
        Me.Controls.Add(Me.ShowAxesCheckBox)
        Me.Controls.Add(Me.CheckBox05)
        Me.Controls.Add(Me.CheckBox06)
        Me.Controls.Add(Me.Slot48)
        Me.Controls.Add(Me.ShowTitleCheckBox)
        Me.Controls.Add(Me.EnableGradientCheckBox)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.Slot43)
        Me.Controls.Add(Me.EnableShadowCheckBox)
        Me.Controls.Add(Me.ShowValuesCheckBox)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.Slot45)
        Me.Controls.Add(Me.ShowLegendCheckBox)
        Me.Controls.Add(Me.ShowGridCheckBox)
        Me.Controls.Add(Me.Slot13)
        Me.Controls.Add(Me.Slot25)
        Me.Controls.Add(Me.Slot24)
        Me.Controls.Add(Me.Slot34)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckGLabelCustomLabel)
        Me.Controls.Add(Me.CheckGLabelCustomFont)
        Me.Controls.Add(Me.CheckBoxNC5)
        Me.Controls.Add(Me.CheckBoxNC6)
        Me.Controls.Add(Me.ShowFootnoteCheckBox)
        Me.Controls.Add(Me.Show3DCheckBox)
        Me.Controls.Add(Me.CheckConnectBetweenGroups)
        Me.Controls.Add(Me.CheckBox52)
        Me.Controls.Add(Me.CheckBoxWall2)
        Me.Controls.Add(Me.CheckBoxWall3)
        Me.Controls.Add(Me.Slot14)
        Me.Controls.Add(Me.Slot20)
        Me.Controls.Add(Me.Slot31)
        Me.Controls.Add(Me.Panel103)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.Panel01)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.Panel07)
        Me.Controls.Add(Me.Panel06)
        Me.Controls.Add(Me.Panel24)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.Panel09)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Slot49)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.Panel32)
        Me.Controls.Add(Me.Slot40)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel63)
        Me.Controls.Add(Me.AxisPanel)
        Me.Controls.Add(Me.LegendPanel)
        Me.Controls.Add(Me.ChartPanel)
        Me.Controls.Add(Me.PreviewPanel)
        Me.Controls.Add(Me.Panel42)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.PanelWall3)
        Me.Controls.Add(Me.Slot07)
        Me.Controls.Add(Me.Slot16)
        Me.Controls.Add(Me.Slot27)
        Me.Controls.Add(Me.FontButton)
        Me.Controls.Add(Me.ColorButton)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Slot39)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.BtnGLabelFontI)
        Me.Controls.Add(Me.SplitButton32)
        Me.Controls.Add(Me.Slot11)
        Me.Controls.Add(Me.Slot22)
        Me.Controls.Add(Me.Slot21)
        Me.Controls.Add(Me.Slot32)
        Me.Controls.Add(Me.SplitButton22)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.TextBoxGLabelText)
        Me.Controls.Add(Me.ListBoxGroupLegend)
        Me.Controls.Add(Me.ClickableOrangeButton)
        Me.Controls.Add(Me.SpinBoxFirst)
        Me.Controls.Add(Me.SpinBoxSecond)
        Me.Controls.Add(Me.LabelFirst)
        Me.Controls.Add(Me.LabelSecond)
        Me.Controls.Add(Me.CheckBoxFirst)
        Me.Controls.Add(Me.ButtonFirst)
        Me.Controls.Add(Me.PanelFirst)
        Me.Controls.Add(Me.ButtonSecond)
        Me.Controls.Add(Me.ButtonThird)
        Me.Controls.Add(Me.CheckBoxSecond)
        Me.Controls.Add(Me.ButtonFourth)
        Me.Controls.Add(Me.CheckBoxThird)
        Me.Controls.Add(Me.CheckBoxFourth)
        Me.Controls.Add(Me.HeadingUnderlineFirst)
        Me.Controls.Add(Me.PanelSecond)
        Me.Controls.Add(Me.HeadingUnderlineSecond)
        Me.Controls.Add(Me.HeadingLineFirst)
        Me.Controls.Add(Me.HeadingLineSecond)
        Me.Controls.Add(Me.HeadingLineThird)
        Me.Controls.Add(Me.HeadingLineFourth)
        Me.Controls.Add(Me.PanelThird)
        Me.Controls.Add(Me.HeadingUnderlineThird)
        Me.Controls.Add(Me.SplitButtonMain)
        Me.Controls.Add(Me.ComboBoxFirst)
        Me.Controls.Add(Me.PanelFourth)
        Me.Controls.Add(Me.HeadingUnderlineFourth)
        Me.Controls.Add(Me.RadioButtonFirst)
        Me.Controls.Add(Me.RadioButtonSecond)
        Me.Controls.Add(Me.PanelFifth)
        Me.Controls.Add(Me.HeadingUnderlineFifth)
        Me.Controls.Add(Me.RadioButtonThird)
        Me.Controls.Add(Me.RadioButtonFourth)
        Me.Controls.Add(Me.PanelSixth)
        Me.Controls.Add(Me.PanelSeventh)
        Me.Controls.Add(Me.ButtonOrangeFirst)
        Me.Controls.Add(Me.ButtonOrangeSecond)
        Me.Controls.Add(Me.PanelEighth)
        Me.Controls.Add(Me.PanelNinth)
        Me.Controls.Add(Me.ComboBoxSecond)
        Me.Controls.Add(Me.LabelThird)
        Me.Controls.Add(Me.ComboBoxThird)
        Me.Controls.Add(Me.LabelFourth)
        Me.Controls.Add(Me.LabelFifth)
        Me.Controls.Add(Me.RadioButtonFifth)
        Me.Controls.Add(Me.RadioButtonSixth)
        Me.Controls.Add(Me.HeadingUnderlineSixth)
        Me.Controls.Add(Me.CheckBoxFifth)
        Me.Controls.Add(Me.PanelTenth)
        Me.Controls.Add(Me.LabelSixth)
        Me.Controls.Add(Me.PanelEleventh)
        Me.Controls.Add(Me.LabelSeventh)
        Me.Controls.Add(Me.RadioButtonSeventh)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.PanelBlueBorder1)
        Me.Controls.Add(Me.TabButtonsPanel)
        Me.Controls.Add(Me.PanelBlueBorder2)
        Me.Controls.Add(Me.Panel_Buttons)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PanelBlueTop1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.HeadingLine3)
        Me.Controls.Add(Me.HeadingUnderline27)
        Me.Controls.Add(Me.HeadingUnderline28)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxNC4)
        Me.Controls.Add(Me.ComboBoxNC5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel33)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.ComboBoxNC6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel35)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.ComboBoxNC7)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Btn_TitleTop1Font)
        Me.Controls.Add(Me.Check_TitleTop1)
        Me.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.Controls.Add(Me.Btn_TitleTop2Font)
        Me.Controls.Add(Me.Combo_TitleBottom2)
        Me.Controls.Add(Me.Check_TitleTop2)
        Me.Controls.Add(Me.Combo_TitleBottom1)
        Me.Controls.Add(Me.Combo_TitleTop2)
        Me.Controls.Add(Me.Check_TitleBottom2)
        Me.Controls.Add(Me.Check_TitleBottom1)
        Me.Controls.Add(Me.Combo_TitleTop1)
        Me.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.Controls.Add(Me.PanelBlueBorder3)
        Me.Controls.Add(Me.PanelNC31)
        Me.Controls.Add(Me.PanelNC28)
        Me.Controls.Add(Me.PanelNC15)
        Me.Controls.Add(Me.PanelNC8)
        Me.Controls.Add(Me.PanelNC69)
        Me.Controls.Add(Me.HeadingUnderline26)
        Me.Controls.Add(Me.Spin_NumGrp1s)
        Me.Controls.Add(Me.Label169)
        Me.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Controls.Add(Me.PanelBlueBorder4)
        Me.Controls.Add(Me.PanelNC104)
        Me.Controls.Add(Me.Panel_PicBox)
        Me.Controls.Add(Me.Check_ExActualSize)
        Me.Controls.Add(Me.PanelCurved_ExHide)
        Me.Controls.Add(Me.Btn_ExHide)
        Me.Controls.Add(Me.PanelNC108)
        Me.Controls.Add(Me.PanelBlueBorder6)
        Me.Controls.Add(Me.PanelNC105)
        Me.Controls.Add(Me.Btn_Detach)
        Me.Controls.Add(Me.PanelNC110)
        Me.Controls.Add(Me.RichTextBox_Notes)
        Me.Controls.Add(Me.PanelNC112)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Spin_BarWidthPercent)
        Me.Controls.Add(Me.Spin_NumGrp2s)
        Me.Controls.Add(Me.LabelNC76)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.Check_SymbolLine)
        Me.Controls.Add(Me.Btn_SymbolLine)
        Me.Controls.Add(Me.PanelNC204)
        Me.Controls.Add(Me.Btn_BarFill)
        Me.Controls.Add(Me.Btn_BarBorder)
        Me.Controls.Add(Me.Check_Symbol)
        Me.Controls.Add(Me.Btn_BarSymbol)
        Me.Controls.Add(Me.Check_BarFill)
        Me.Controls.Add(Me.Check_BarBorder)
        Me.Controls.Add(Me.HeadingUnderline40)
        Me.Controls.Add(Me.PanelNC208)
        Me.Controls.Add(Me.HeadingUnderline45)
        Me.Controls.Add(Me.HeadingLine13)
        Me.Controls.Add(Me.HeadingLine12)
        Me.Controls.Add(Me.HeadingLine15)
        Me.Controls.Add(Me.HeadingLine10)
        Me.Controls.Add(Me.PanelNC12)
        Me.Controls.Add(Me.HeadingUnderline48)
        Me.Controls.Add(Me.Btn_ReferenceValueFrame)
        Me.Controls.Add(Me.Combo_CustomReferenceValue)
        Me.Controls.Add(Me.PanelNC52)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.Radio_ReferenceValueCustom)
        Me.Controls.Add(Me.Radio_ReferenceValueAutomatic)
        Me.Controls.Add(Me.PanelNC56)
        Me.Controls.Add(Me.Heading_BarLabels)
        Me.Controls.Add(Me.Radio_DotPlot)
        Me.Controls.Add(Me.Radio_BarChart)
        Me.Controls.Add(Me.Panel_Bars)
        Me.Controls.Add(Me.Panel_Symbols)
        Me.Controls.Add(Me.PanelNC18)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.Combo_ExYMin)
        Me.Controls.Add(Me.LabelNC60)
        Me.Controls.Add(Me.Combo_ExYMax)
        Me.Controls.Add(Me.LabelNC35)
        Me.Controls.Add(Me.LabelNC52)
        Me.Controls.Add(Me.Radio_ExampleCustom)
        Me.Controls.Add(Me.Radio_ExampleAuto)
        Me.Controls.Add(Me.HeadingUnderline9)
        Me.Controls.Add(Me.Check_ShowReferenceValueFrame)
        Me.Controls.Add(Me.PanelNC13)
        Me.Controls.Add(Me.LabelNC28)
        Me.Controls.Add(Me.Panel_BarStyle)
        Me.Controls.Add(Me.LabelNC30)
        Me.Controls.Add(Me.Radio_Stack)
        Me.Controls.Add(Me.Radio_SideBySide)
        Me.Controls.Add(Me.Radio_Series)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.LabelNC32)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.NChartControl1)
        Me.Controls.Add(Me.PanelNC54)
        Me.Controls.Add(Me.PanelNC55)
        Me.Controls.Add(Me.Spin_WallWidthCeiling)
        Me.Controls.Add(Me.LabelNC80)
        Me.Controls.Add(Me.Spin_WallTransparencyCeiling)
        Me.Controls.Add(Me.LabelNC96)
        Me.Controls.Add(Me.Btn_WallFillCeiling)
        Me.Controls.Add(Me.LabelNC97)
        Me.Controls.Add(Me.Btn_WallBorderCeiling)
        Me.Controls.Add(Me.LabelNC98)
        Me.Controls.Add(Me.PanelNC16)
        Me.Controls.Add(Me.Spin_WallWidthFloor)
        Me.Controls.Add(Me.LabelNC99)
        Me.Controls.Add(Me.Spin_WallTransparencyFloor)
        Me.Controls.Add(Me.LabelNC100)
        Me.Controls.Add(Me.Btn_WallFillFLoor)
        Me.Controls.Add(Me.LabelNC101)
        Me.Controls.Add(Me.Btn_WallBorderFloor)
        Me.Controls.Add(Me.LabelNC102)
        Me.Controls.Add(Me.HeadingUnderline4)
        Me.Controls.Add(Me.Check_WallFloor)
        Me.Controls.Add(Me.Check_WallCeiling)
        Me.Controls.Add(Me.PanelNC51)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.Spin_WallWidthRight)
        Me.Controls.Add(Me.LabelNC88)
        Me.Controls.Add(Me.Spin_WallTransparencyRight)
        Me.Controls.Add(Me.LabelNC89)
        Me.Controls.Add(Me.Btn_WallFillRight)
        Me.Controls.Add(Me.LabelNC90)
        Me.Controls.Add(Me.Btn_WallBorderRight)
        Me.Controls.Add(Me.LabelNC91)
        Me.Controls.Add(Me.PanelNC53)
        Me.Controls.Add(Me.Spin_WallWidthLeft)
        Me.Controls.Add(Me.LabelNC92)
        Me.Controls.Add(Me.Spin_WallTransparencyLeft)
        Me.Controls.Add(Me.LabelNC93)
        Me.Controls.Add(Me.Btn_WallFillLeft)
        Me.Controls.Add(Me.LabelNC94)
        Me.Controls.Add(Me.Btn_WallBorderLeft)
        Me.Controls.Add(Me.LabelNC95)
        Me.Controls.Add(Me.HeadingUnderline66)
        Me.Controls.Add(Me.Check_WallLeft)
        Me.Controls.Add(Me.Check_WallRight)
        Me.Controls.Add(Me.PanelNC36)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.Spin_WallWidthFront)
        Me.Controls.Add(Me.LabelNC84)
        Me.Controls.Add(Me.Spin_WallTransparencyFront)
        Me.Controls.Add(Me.LabelNC85)
        Me.Controls.Add(Me.Btn_WallFillFront)
        Me.Controls.Add(Me.LabelNC86)
        Me.Controls.Add(Me.Btn_WallBorderFront)
        Me.Controls.Add(Me.LabelNC87)
        Me.Controls.Add(Me.PanelNC50)
        Me.Controls.Add(Me.Spin_WallWidthBack)
        Me.Controls.Add(Me.LabelNC81)
        Me.Controls.Add(Me.Spin_WallTransparencyBack)
        Me.Controls.Add(Me.LabelNC83)
        Me.Controls.Add(Me.Btn_WallFillBack)
        Me.Controls.Add(Me.LabelNC36)
        Me.Controls.Add(Me.Btn_WallBorderBack)
        Me.Controls.Add(Me.LabelNC82)
        Me.Controls.Add(Me.Check_WallFront)
        Me.Controls.Add(Me.Check_WallBack)
        Me.Controls.Add(Me.HeadingUnderline55)
        Me.Controls.Add(Me.PanelNC24)
        Me.Controls.Add(Me.LabelNC120)
        Me.Controls.Add(Me.Radio_2D)
        Me.Controls.Add(Me.Spin_3DPerspectiveAngle)
        Me.Controls.Add(Me.Spin_3DZoom)
        Me.Controls.Add(Me.LabelNC112)
        Me.Controls.Add(Me.Radio_3D)
        Me.Controls.Add(Me.LabelNC115)
        Me.Controls.Add(Me.LabelNC123)
        Me.Controls.Add(Me.HeadingUnderline72)
        Me.Controls.Add(Me.Check_Autofit)
        Me.Controls.Add(Me.PanelNC25)
        Me.Controls.Add(Me.LabelNC122)
        Me.Controls.Add(Me.LabelNC121)
        Me.Controls.Add(Me.LabelNC119)
        Me.Controls.Add(Me.Spin_DimDepth)
        Me.Controls.Add(Me.Spin_DimHeight)
        Me.Controls.Add(Me.LabelNC116)
        Me.Controls.Add(Me.LabelNC118)
        Me.Controls.Add(Me.HeadingUnderline71)
        Me.Controls.Add(Me.Spin_DimWidth)
        Me.Controls.Add(Me.LabelNC117)
        Me.Controls.Add(Me.PanelNC26)
        Me.Controls.Add(Me.Btn_AddWallsAxesToSides)
        Me.Controls.Add(Me.Btn_Reset3DOrientation)
        Me.Controls.Add(Me.Btn_RemoveWallsCenterAxes)
        Me.Controls.Add(Me.HeadingUnderline70)
        Me.Controls.Add(Me.Btn_LoadInteractiveWindow)
        Me.Controls.Add(Me.PanelNC30)
        Me.Controls.Add(Me.LabelNC124)
        Me.Controls.Add(Me.Spin_3DElevation)
        Me.Controls.Add(Me.Spin_3DViewerRotation)
        Me.Controls.Add(Me.Spin_3DRotation)
        Me.Controls.Add(Me.LabelNC111)
        Me.Controls.Add(Me.LabelNC110)
        Me.Controls.Add(Me.LabelNC109)
        Me.Controls.Add(Me.HeadingUnderline69)
        Me.Controls.Add(Me.PanelNC43)
        Me.Controls.Add(Me.Btn_YBackMinorTick)
        Me.Controls.Add(Me.Btn_YFrontMinorTick)
        Me.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.Controls.Add(Me.HeadingUnderline20)
        Me.Controls.Add(Me.Check_YBackMinorTicks)
        Me.Controls.Add(Me.Check_YFrontMinorTicks)
        Me.Controls.Add(Me.PanelNC40)
        Me.Controls.Add(Me.Btn_YBackMajorTick)
        Me.Controls.Add(Me.Btn_YFrontMajorTick)
        Me.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.Controls.Add(Me.PanelNC19)
        Me.Controls.Add(Me.Btn_YFrontRefLabFormat)
        Me.Controls.Add(Me.Btn_YFrontRefLabShift)
        Me.Controls.Add(Me.Btn_YFrontRefLabFont)
        Me.Controls.Add(Me.Check_YBackMajorTicks)
        Me.Controls.Add(Me.Check_YFrontTickLabels)
        Me.Controls.Add(Me.PanelNC34)
        Me.Controls.Add(Me.Btn_YBackRefLabFormat)
        Me.Controls.Add(Me.Btn_YBackRefLabShift)
        Me.Controls.Add(Me.Btn_YBackRefLabFont)
        Me.Controls.Add(Me.HeadingUnderline17)
        Me.Controls.Add(Me.Check_YFrontMajorTicks)
        Me.Controls.Add(Me.Check_YBackTickLabels)
        Me.Controls.Add(Me.PanelNC48)
        Me.Controls.Add(Me.HeadingUnderline22)
        Me.Controls.Add(Me.Check_YFrontLine)
        Me.Controls.Add(Me.Panel50)
        Me.Controls.Add(Me.Combo_YFrontCrossesZ)
        Me.Controls.Add(Me.LabelNC113)
        Me.Controls.Add(Me.LabelNC21)
        Me.Controls.Add(Me.Btn_YFrontAxisLine)
        Me.Controls.Add(Me.Combo_YFrontCrossesX)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Combo_YBackCrossesZ)
        Me.Controls.Add(Me.LabelNC114)
        Me.Controls.Add(Me.Combo_YBackCrossesX)
        Me.Controls.Add(Me.Btn_YBackAxisLine)
        Me.Controls.Add(Me.LabelNC29)
        Me.Controls.Add(Me.Check_YBackLine)
        Me.Controls.Add(Me.PanelNC77)
        Me.Controls.Add(Me.PanelNC11)
        Me.Controls.Add(Me.Btn_YBackLabelShift)
        Me.Controls.Add(Me.Combo_YBackLabel)
        Me.Controls.Add(Me.Btn_YBackAxisLabelFont)
        Me.Controls.Add(Me.Btn_YFrontLabelShift)
        Me.Controls.Add(Me.Combo_YFrontLabel)
        Me.Controls.Add(Me.Btn_YFrontAxisLabelFont)
        Me.Controls.Add(Me.Check_YFrontLabel)
        Me.Controls.Add(Me.Check_YBackLabel)
        Me.Controls.Add(Me.DropDown_ScaleY)
        Me.Controls.Add(Me.DropDown_LogBaseY)
        Me.Controls.Add(Me.DropDown_LogFormatY)
        Me.Controls.Add(Me.Combo_YAxisMax)
        Me.Controls.Add(Me.Combo_YAxisMin)
        Me.Controls.Add(Me.Btn_XFrontLabelShift)
        Me.Controls.Add(Me.Combo_XFrontLabel)
        Me.Controls.Add(Me.Btn_XFrontAxisLabelFont)
        Me.Controls.Add(Me.Btn_XBackLabelShift)
        Me.Controls.Add(Me.Combo_XBackLabel)
        Me.Controls.Add(Me.Btn_XBackAxisLabelFont)
        Me.Controls.Add(Me.Check_XFrontLabel)
        Me.Controls.Add(Me.Check_XBackLabel)
        Me.Controls.Add(Me.Combo_XBackCrossesZ)
        Me.Controls.Add(Me.Btn_XBackAxisLine)
        Me.Controls.Add(Me.Combo_XBackCrossesY)
        Me.Controls.Add(Me.Check_XBackLine)
        Me.Controls.Add(Me.Combo_XFrontCrossesZ)
        Me.Controls.Add(Me.Combo_XFrontCrossesY)
        Me.Controls.Add(Me.Btn_XFrontAxisLine)
        Me.Controls.Add(Me.Check_XFrontLine)
        Me.Controls.Add(Me.PanelNC10)
        Me.Controls.Add(Me.Btn_XBackMajorTick)
        Me.Controls.Add(Me.Btn_XFrontMajorTick)
        Me.Controls.Add(Me.HeadingUnderline12)
        Me.Controls.Add(Me.Check_XBackMajorTicks)
        Me.Controls.Add(Me.PanelNC35)
        Me.Controls.Add(Me.Btn_XBackRefLabShift)
        Me.Controls.Add(Me.Btn_XBackRefLabFont)
        Me.Controls.Add(Me.Check_XBackTickLabels)
        Me.Controls.Add(Me.Check_XFrontTickLabels)
        Me.Controls.Add(Me.Check_XFrontMajorTicks)
        Me.Controls.Add(Me.PanelNC27)
        Me.Controls.Add(Me.Btn_XFrontRefLabShift)
        Me.Controls.Add(Me.Btn_XFrontRefLabFont)
        Me.Controls.Add(Me.LabelNC9)
        Me.Controls.Add(Me.DropDown_BarShape)
        Me.Controls.Add(Me.Spin_BarDepthPercent)
        Me.Controls.Add(Me.LabelNC16)
        Me.Controls.Add(Me.LabelNC31)
        Me.Controls.Add(Me.LabelNC20)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.LabelNC37)
        Me.Controls.Add(Me.LabelNC10)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.LabelNC71)
        Me.Controls.Add(Me.Spin_BorderRight)
        Me.Controls.Add(Me.Spin_BorderLeft)
        Me.Controls.Add(Me.Spin_BorderBottom)
        Me.Controls.Add(Me.Spin_BorderTop)
        Me.Controls.Add(Me.HeadingUnderline14)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Spin_DataHeight)
        Me.Controls.Add(Me.Spin_DataWidth)
        Me.Controls.Add(Me.HeadingUnderline11)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.PanelNC2)
        Me.Controls.Add(Me.Check_UseCustomLightColor)
        Me.Controls.Add(Me.Btn_CustomLightColor)
        Me.Controls.Add(Me.HeadingUnderline68)
        Me.Controls.Add(Me.LabelNC79)
        Me.Controls.Add(Me.DropDown_LightingScheme)
        Me.Controls.Add(Me.PanelNC70)
        Me.Controls.Add(Me.PanelNC80)
        Me.Controls.Add(Me.LabelNC33)
        Me.Controls.Add(Me.Btn_InteriorFill)
        Me.Controls.Add(Me.Spin_IntTransparency)
        Me.Controls.Add(Me.Check_InteriorFill)
        Me.Controls.Add(Me.HeadingUnderline30)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Btn_BackgroundFrame)
        Me.Controls.Add(Me.PanelNC71)
        Me.Controls.Add(Me.Spin_BGTransparency)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Btn_BackgroundFill)
        Me.Controls.Add(Me.Check_BackgroundFill)
        Me.Controls.Add(Me.Check_BackgroundFrame)
        Me.Controls.Add(Me.HeadingUnderline42)
        Me.Controls.Add(Me.Panel_GridLinesX)
        Me.Controls.Add(Me.PanelNC58)
        Me.Controls.Add(Me.Btn_FillStripsX)
        Me.Controls.Add(Me.LabelNC103)
        Me.Controls.Add(Me.Spin_FillStripsTransparencyX)
        Me.Controls.Add(Me.Btn_GridMajorH)
        Me.Controls.Add(Me.Heading_GridLinesX)
        Me.Controls.Add(Me.Check_MajorGridX)
        Me.Controls.Add(Me.Check_FillStripsX)
        Me.Controls.Add(Me.Panel_GridLinesY)
        Me.Controls.Add(Me.PanelNC59)
        Me.Controls.Add(Me.Btn_FillStripsY)
        Me.Controls.Add(Me.LabelNC104)
        Me.Controls.Add(Me.Spin_FillStripsTransparencyY)
        Me.Controls.Add(Me.Check_FillStripsY)
        Me.Controls.Add(Me.Btn_GridMinorV)
        Me.Controls.Add(Me.Btn_GridMajorV)
        Me.Controls.Add(Me.Heading_GridLinesY)
        Me.Controls.Add(Me.Check_MinorGridY)
        Me.Controls.Add(Me.Check_MajorGridY)
        Me.Controls.Add(Me.Panel_GridLinesZ)
        Me.Controls.Add(Me.PanelNC60)
        Me.Controls.Add(Me.Btn_FillStripsZ)
        Me.Controls.Add(Me.LabelNC105)
        Me.Controls.Add(Me.Spin_FillStripsTransparencyZ)
        Me.Controls.Add(Me.Check_FillStripsZ)
        Me.Controls.Add(Me.Btn_GridMajorZ)
        Me.Controls.Add(Me.Heading_GridLinesZ)
        Me.Controls.Add(Me.Check_MajorGridZ)
        Me.Controls.Add(Me.PanelNC37)
        Me.Controls.Add(Me.Btn_ZFrontMajorTick)
        Me.Controls.Add(Me.PanelNC38)
        Me.Controls.Add(Me.Btn_ZFrontRefLabShift)
        Me.Controls.Add(Me.Btn_ZFrontRefLabFont)
        Me.Controls.Add(Me.Check_ZFrontTickLabels)
        Me.Controls.Add(Me.HeadingUnderline7)
        Me.Controls.Add(Me.Check_ZFrontMajorTicks)
        Me.Controls.Add(Me.PanelNC39)
        Me.Controls.Add(Me.HeadingUnderline29)
        Me.Controls.Add(Me.Check_ZFrontLine)
        Me.Controls.Add(Me.PanelNC41)
        Me.Controls.Add(Me.LabelNC106)
        Me.Controls.Add(Me.Combo_ZFrontCrossesY)
        Me.Controls.Add(Me.LabelNC62)
        Me.Controls.Add(Me.Btn_ZFrontAxisLine)
        Me.Controls.Add(Me.Combo_ZFrontCrossesX)
        Me.Controls.Add(Me.PanelNC42)
        Me.Controls.Add(Me.HeadingUnderline10)
        Me.Controls.Add(Me.PanelNC44)
        Me.Controls.Add(Me.Btn_ZFrontLabelShift)
        Me.Controls.Add(Me.Combo_ZFrontLabel)
        Me.Controls.Add(Me.Btn_ZFrontAxisLabelFont)
        Me.Controls.Add(Me.Check_ZFrontLabel)
        Me.Controls.Add(Me.PanelNC125)
        Me.Controls.Add(Me.Check_FrameLabels)
        Me.Controls.Add(Me.Check_DataLabelColorOverride)
        Me.Controls.Add(Me.LabelNC70)
        Me.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.Controls.Add(Me.Btn_DataLabelFont)
        Me.Controls.Add(Me.Check_DataLabels)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.Btn_ReferenceValueFill)
        Me.Controls.Add(Me.LabelNC18)
        Me.Controls.Add(Me.Spin_ReferenceValueFillTransparency)
        Me.Controls.Add(Me.Check_ShowReferenceValueFill)
        Me.Controls.Add(Me.TabControlNC3)
        Me.Controls.Add(Me.PanelNC1)
        Me.Controls.Add(Me.Btn_LegendFrame)
        Me.Controls.Add(Me.PanelNC109)
        Me.Controls.Add(Me.Label157)
        Me.Controls.Add(Me.Btn_LegendFill)
        Me.Controls.Add(Me.Spin_LegendTransparency)
        Me.Controls.Add(Me.HeadingUnderline43)
        Me.Controls.Add(Me.Check_LegendFill)
        Me.Controls.Add(Me.Check_LegendFrame)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.PanelNC139)
        Me.Controls.Add(Me.Btn_LegendShift)
        Me.Controls.Add(Me.Combo_Legend)
        Me.Controls.Add(Me.Btn_LegendFont)
        Me.Controls.Add(Me.Check_LegendShowTitle2)
        Me.Controls.Add(Me.PanelNC101)
        Me.Controls.Add(Me.Btn_Legend2Shift)
        Me.Controls.Add(Me.Combo_Legend2)
        Me.Controls.Add(Me.Btn_Legend2Font)
        Me.Controls.Add(Me.Check_LegendShowTitle)
        Me.Controls.Add(Me.HeadingUnderline51)
        Me.Controls.Add(Me.PanelNC159)
        Me.Controls.Add(Me.Label167)
        Me.Controls.Add(Me.Label218)
        Me.Controls.Add(Me.Spin_LegendMarginTop)
        Me.Controls.Add(Me.Label231)
        Me.Controls.Add(Me.Label220)
        Me.Controls.Add(Me.Spin_LegendMarginRight)
        Me.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.Controls.Add(Me.Label219)
        Me.Controls.Add(Me.LabelNC61)
        Me.Controls.Add(Me.Check_Legend)
        Me.Controls.Add(Me.DropDown_ShowLegend)
        Me.Controls.Add(Me.Radio_14)
        Me.Controls.Add(Me.Radio_9)
        Me.Controls.Add(Me.Radio_4)
        Me.Controls.Add(Me.Radio_18)
        Me.Controls.Add(Me.Radio_13)
        Me.Controls.Add(Me.Radio_8)
        Me.Controls.Add(Me.Radio_21)
        Me.Controls.Add(Me.Radio_20)
        Me.Controls.Add(Me.Radio_19)
        Me.Controls.Add(Me.Radio_3)
        Me.Controls.Add(Me.Radio_2)
        Me.Controls.Add(Me.Radio_1)
        Me.Controls.Add(Me.Radio_17)
        Me.Controls.Add(Me.Radio_16)
        Me.Controls.Add(Me.Radio_15)
        Me.Controls.Add(Me.Radio_12)
        Me.Controls.Add(Me.Radio_11)
        Me.Controls.Add(Me.Radio_10)
        Me.Controls.Add(Me.Radio_7)
        Me.Controls.Add(Me.Radio_6)
        Me.Controls.Add(Me.Radio_5)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Spin_LegMargInBottom)
        Me.Controls.Add(Me.Spin_LegMargInRight)
        Me.Controls.Add(Me.Spin_LegMargInTop)
        Me.Controls.Add(Me.Spin_LegMargInLeft)
        Me.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.Controls.Add(Me.Spin_LegendMargSymText)
        Me.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.Controls.Add(Me.Btn_LegendOrderDown)
        Me.Controls.Add(Me.Btn_LegendOrderUp)
        Me.Controls.Add(Me.RadioOption0)
        Me.Controls.Add(Me.RadioOption1)
        Me.Controls.Add(Me.RadioOption2)
        Me.Controls.Add(Me.PanelContainer1)
        Me.Controls.Add(Me.ActionButton)
        Me.Controls.Add(Me.ChartControl)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.HeadingUnderline)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.SpinBox7)
        Me.Controls.Add(Me.SpinBox8)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.SplitButton7)
        Me.Controls.Add(Me.ChartStyleComboBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.BorderPanel)
        Me.Controls.Add(Me.GridPanel)
        Me.Controls.Add(Me.SectionUnderline)
        Me.Controls.Add(Me.btnRemoveWallsCenterAxes)
        Me.Controls.Add(Me.btnLoadInteractiveWindow)
        Me.Controls.Add(Me.spin3DElevation)
        Me.Controls.Add(Me.spin3DViewerRotation)
        Me.Controls.Add(Me.spin3DRotation)
        Me.Controls.Add(Me.btnYBackMinorTick)
        Me.Controls.Add(Me.btnYFrontMinorTick)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.checkYBackMinorTicks)
        Me.Controls.Add(Me.checkYFrontMinorTicks)
        Me.Controls.Add(Me.btnYBackMajorTick)
        Me.Controls.Add(Me.btnYFrontMajorTick)
        Me.Controls.Add(Me.btnNumberMajorTicksY)
        Me.Controls.Add(Me.btnYFrontRefLabFormat)
        Me.Controls.Add(Me.btnYFrontRefLabShift)
        Me.Controls.Add(Me.btnYFrontRefLabFont)
        Me.Controls.Add(Me.checkYBackMajorTicks)
        Me.Controls.Add(Me.checkYFrontTickLabels)
        Me.Controls.Add(Me.btnYBackRefLabFormat)
        Me.Controls.Add(Me.btnYBackRefLabShift)
        Me.Controls.Add(Me.btnYBackRefLabFont)
        Me.Controls.Add(Me.checkYFrontMajorTicks)
        Me.Controls.Add(Me.checkYBackTickLabels)
        Me.Controls.Add(Me.checkYFrontLine)
        Me.Controls.Add(Me.comboYFrontCrossesZ)
        Me.Controls.Add(Me.btnYFrontAxisLine)
        Me.Controls.Add(Me.comboYFrontCrossesX)
        Me.Controls.Add(Me.comboYBackCrossesZ)
        Me.Controls.Add(Me.comboYBackCrossesX)
        Me.Controls.Add(Me.btnYBackAxisLine)
        Me.Controls.Add(Me.checkYBackLine)
        Me.Controls.Add(Me._btnXBackMajorTick)
        Me.Controls.Add(Me._btnXFrontMajorTick)
        Me.Controls.Add(Me._checkXBackMajorTicks)
        Me.Controls.Add(Me._btnXBackRefLabShift)
        Me.Controls.Add(Me._btnXBackRefLabFont)
        Me.Controls.Add(Me._checkXBackTickLabels)
        Me.Controls.Add(Me._checkXFrontTickLabels)
        Me.Controls.Add(Me._checkXFrontMajorTicks)
        Me.Controls.Add(Me._btnXFrontRefLabShift)
        Me.Controls.Add(Me._btnXFrontRefLabFont)
        Me.Controls.Add(Me._dropDownBarShape)
        Me.Controls.Add(Me._spinBarDepthPercent)
        Me.Controls.Add(Me._spinBorderRight)
        Me.Controls.Add(Me._spinBorderLeft)
        Me.Controls.Add(Me._spinBorderBottom)
        Me.Controls.Add(Me._spinBorderTop)
        Me.Controls.Add(Me._spinDataHeight)
        Me.Controls.Add(Me._spinDataWidth)
        Me.Controls.Add(Me._checkUseCustomLightColor)
        Me.Controls.Add(Me._btnCustomLightColor)
        Me.Controls.Add(Me._dropDownLightingScheme)
        Me.Controls.Add(Me._btnInteriorFill)
        Me.Controls.Add(Me._spinIntTransparency)
        Me.Controls.Add(Me._checkInteriorFill)
        Me.Controls.Add(Me._btnBackgroundFrame)
        Me.Controls.Add(Me._spinBGTransparency)
        Me.Controls.Add(Me.btnBackgroundFill)
        Me.Controls.Add(Me.checkBackgroundFill)
        Me.Controls.Add(Me.checkBackgroundFrame)
        Me.Controls.Add(Me.panelGridLinesX)
        Me.Controls.Add(Me.btnFillStripsX)
        Me.Controls.Add(Me.spinFillStripsTransparencyX)
        Me.Controls.Add(Me.btnGridMajorH)
        Me.Controls.Add(Me.headingGridLinesX)
        Me.Controls.Add(Me.checkMajorGridX)
        Me.Controls.Add(Me.checkFillStripsX)
        Me.Controls.Add(Me.panelGridLinesY)
        Me.Controls.Add(Me.btnFillStripsY)
        Me.Controls.Add(Me.spinFillStripsTransparencyY)
        Me.Controls.Add(Me.checkFillStripsY)
        Me.Controls.Add(Me.btnGridMinorV)
        Me.Controls.Add(Me.btnGridMajorV)
        Me.Controls.Add(Me.headingGridLinesY)
        Me.Controls.Add(Me.checkMinorGridY)
        Me.Controls.Add(Me.checkMajorGridY)
        Me.Controls.Add(Me.panelGridLinesZ)
        Me.Controls.Add(Me.btnFillStripsZ)
        Me.Controls.Add(Me.spinFillStripsTransparencyZ)
        Me.Controls.Add(Me.checkFillStripsZ)
        Me.Controls.Add(Me.btnGridMajorZ)
        Me.Controls.Add(Me.headingGridLinesZ)
        Me.Controls.Add(Me.checkMajorGridZ)
        Me.Controls.Add(Me.cmdStopConnect)
        Me.Controls.Add(Me.btnZFrontMajorTick)
        Me.Controls.Add(Me.btnZFrontRefLabShift)
        Me.Controls.Add(Me.btnZFrontRefLabFont)
        Me.Controls.Add(Me.checkZFrontTickLabels)
        Me.Controls.Add(Me.checkZFrontMajorTicks)
        Me.Controls.Add(Me.checkZFrontLine)
        Me.Controls.Add(Me.comboZFrontCrossesY)
        Me.Controls.Add(Me.btnZFrontAxisLine)
        Me.Controls.Add(Me.comboZFrontCrossesX)
        Me.Controls.Add(Me._spinNumGrp1s)
        Me.Controls.Add(Me._checkLegendSymbolDisplay)
        Me.Controls.Add(Me._panelPicBox)
        Me.Controls.Add(Me._checkExActualSize)
        Me.Controls.Add(Me._panelCurvedExHide)
        Me.Controls.Add(Me._btnExHide)
        Me.Controls.Add(Me._btnDetach)
        Me.Controls.Add(Me._richTextBoxNotes)
        Me.Controls.Add(Me._panelHelp)
        Me.Controls.Add(Me._btnHelp)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnTitleTop1Font)
        Me.Controls.Add(Me.checkTitleTop1)
        Me.Controls.Add(Me.btnTitleBottom2Font)
        Me.Controls.Add(Me.btnTitleTop2Font)
        Me.Controls.Add(Me.comboTitleBottom2)
        Me.Controls.Add(Me.checkTitleTop2)
        Me.Controls.Add(Me.comboTitleBottom1)
        Me.Controls.Add(Me.comboTitleTop2)
        Me.Controls.Add(Me.ExportSplitButton)
        Me.Controls.Add(Me.PrintSplitButton)
        Me.Controls.Add(Me.SplitButton01)
        Me.Controls.Add(Me.SplitButton02)
        Me.Controls.Add(Me.Slot53)
        Me.Controls.Add(Me.BtnConnectGroupsLine)
        Me.Controls.Add(Me.SplitButton6)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.Light_Color_Button)
        Me.Controls.Add(Me.DepthSpinBox)
        Me.Controls.Add(Me.WidthSpinBox)
        Me.Controls.Add(Me.HeightSpinBox)
        Me.Controls.Add(Me.ZLabel)
        Me.Controls.Add(Me.YLabel)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioButton20)
        Me.Controls.Add(Me.RadioButton19)
        Me.Controls.Add(Me.RadioButton15)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton18)
        Me.Controls.Add(Me.RadioButton17)
        Me.Controls.Add(Me.RadioButton16)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.DropDownGLabelColorSource)
        Me.Controls.Add(Me.DropDownLegendUseSizeGrp)
        Me.Controls.Add(Me.DropDownLegendDispSymGrp)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox04)
        Me.Controls.Add(Me.ComboBox05)
        Me.Controls.Add(Me.ComboBox03)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Slot02)
        Me.Controls.Add(Me.Slot08)
        Me.Controls.Add(Me.Slot17)
        Me.Controls.Add(Me.Slot28)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.BtnConnectBetweenGroupsLines)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.SecondaryButton)
        Me.Controls.Add(Me.PrimaryButton)
        Me.Controls.Add(Me.ButtonNC5)
        Me.Controls.Add(Me.ButtonNC7)
        Me.Controls.Add(Me.ButtonNC6)
        Me.Controls.Add(Me.SpinBox52)
        Me.Controls.Add(Me.SpinBox43)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.SpinBox63)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Panel92)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.SpinBox42)
        Me.Controls.Add(Me.SpinBox23)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.SpinBox62)
        Me.Controls.Add(Me.SpinBox53)
        Me.Controls.Add(Me.BtnGLabelFont)
        Me.Controls.Add(Me.SpinGLabelSymbolSize)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.ComboBox07)
        Me.Controls.Add(Me.ComboBox06)
        Me.Controls.Add(Me.ComboBox02)
        Me.Controls.Add(Me.Button04)
        Me.Controls.Add(Me.Button03)
        Me.Controls.Add(Me.ComboBox01)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.FontComboBox)
        Me.Controls.Add(Me.ChartTypeComboBox)
        Me.Controls.Add(Me.LayoutComboBox)
        Me.Controls.Add(Me.ColorSchemeComboBox)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.OptionsPanel2)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.ComboBox08)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.Button05)
        Me.Controls.Add(Me.ComboBox09)
        Me.Controls.Add(Me.Button08)
        Me.Controls.Add(Me.Button07)
        Me.Controls.Add(Me.ComboBox132)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.ComboBox11)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Panel23)
        Me.Controls.Add(Me.ComboBox15)
        Me.Controls.Add(Me.Slot54)
        Me.Controls.Add(Me.Slot51)
        Me.Controls.Add(Me.Slot42)
        Me.Controls.Add(Me.Slot41)
        Me.Controls.Add(Me.Slot19)
        Me.Controls.Add(Me.Slot10)
        Me.Controls.Add(Me.Slot30)
        Me.Controls.Add(Me.Panel102)
        Me.Controls.Add(Me.SpinBox9)
        Me.Controls.Add(Me.LightColorSplitButton)
        Me.Controls.Add(Me.SpinBox)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.Slot35)
        Me.Controls.Add(Me.Panel03)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.ChartCheckBox)
        Me.Controls.Add(Me.ClickButton)
        Me.Controls.Add(Me.ResultPanel)
        Me.Controls.Add(Me.DropDownLineShape)
        Me.Name = "BarChart3DFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.ViewMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
