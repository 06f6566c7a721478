Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents tabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents panelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelButtons As RenlevoControls.PanelNC
    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents label1 As RenlevoControls.LabelNC
    Friend WithEvents label2 As RenlevoControls.LabelNC
    Friend WithEvents headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents label3 As RenlevoControls.LabelNC
    Friend WithEvents label4 As RenlevoControls.LabelNC
    Friend WithEvents comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents label5 As RenlevoControls.LabelNC
    Friend WithEvents panel33 As RenlevoControls.PanelNC
    Friend WithEvents checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents button1 As RenlevoControls.ButtonNC
    Friend WithEvents panel35 As RenlevoControls.PanelNC
    Friend WithEvents checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents button10 As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents MainSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button073 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button083 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox032 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox022 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button232 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox013 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox033 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents FilterCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents SortCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents RegionCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents MonthCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents GroupCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents YearCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents DayCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents StartCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents LevelCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents EndCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents ModeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents TypeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents OrderCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents KindCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button023 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC7 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox282 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox8 As RenlevoControls.TextBoxNC
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents ButtonNC10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC9 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC11 As RenlevoControls.ButtonNC
    Friend WithEvents ShowCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents DetailCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents FooterPanel3 As RenlevoControls.PanelNC
    Friend WithEvents CompareCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ConfirmButton2 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents AutoSaveCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PreviewCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents DetailCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents LegendCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents SelectionComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents FilterComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button013 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button033 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button063 As RenlevoControls.ButtonNC
    Friend WithEvents Button053 As RenlevoControls.ButtonNC
    Friend WithEvents Button093 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents PeriodCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents UnitCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox023 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox042 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel52 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox072 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel73 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox22 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents EnableCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox062 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents OptionCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents PreviewPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ContentPanel2 As RenlevoControls.PanelNC
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents DetailSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents Button043 As RenlevoControls.ButtonNC
    Friend WithEvents ListBox01 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox02 As RenlevoControls.ListBoxNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents SidebarBorderPanel As RenlevoControls.PanelNC
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents HelpButton As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ActionButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel042 As RenlevoControls.PanelNC
    Friend WithEvents InputButton As RenlevoControls.ButtonNC
    Friend WithEvents MainPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents FooterPanel2 As RenlevoControls.PanelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Button As RenlevoControls.SplitButton
    Friend WithEvents CheckBox110 As RenlevoControls.CheckBoxNC

    Friend Function GetFooterPanel() As RenlevoControls.PanelNC
        Return FooterPanel
    End Function
    Friend Function GetSidebarBorderPanel() As RenlevoControls.PanelNC
        Return SidebarBorderPanel
    End Function
    Friend Function GetHelpButton() As RenlevoControls.ButtonNC
        Return HelpButton
    End Function
    Friend Function GetSplitButton13() As RenlevoControls.SplitButton
        Return SplitButton13
    End Function
    Friend Sub SetSplitButton1(value As RenlevoControls.SplitButton)
        SplitButton1 = value
    End Sub
    Friend Function GetSplitButton6() As RenlevoControls.SplitButton
        Return SplitButton6
    End Function
    Friend Sub SetSplitButton6(value As RenlevoControls.SplitButton)
        SplitButton6 = value
    End Sub
    Friend Function GetSplitButton5() As RenlevoControls.SplitButton
        Return SplitButton5
    End Function
    Friend Sub SetSplitButton5(value As RenlevoControls.SplitButton)
        SplitButton5 = value
    End Sub
    Friend Function GetSplitButton9() As RenlevoControls.SplitButton
        Return SplitButton9
    End Function
    Friend Sub SetSplitButton9(value As RenlevoControls.SplitButton)
        SplitButton9 = value
    End Sub
    Friend Function GetSplitButton() As RenlevoControls.SplitButton
        Return SplitButton
    End Function
    Friend Sub SetSplitButton(value As RenlevoControls.SplitButton)
        SplitButton = value
    End Sub
    Friend Function GetSplitButton23() As RenlevoControls.SplitButton
        Return SplitButton23
    End Function
    Friend Sub SetSplitButton23(value As RenlevoControls.SplitButton)
        SplitButton23 = value
    End Sub
    Friend Function GetExportSplit() As RenlevoControls.SplitButton
        Return ExportSplit
    End Function
    Friend Sub SetExportSplit(value As RenlevoControls.SplitButton)
        ExportSplit = value
    End Sub
    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function
    Friend Function GetSplitButton02() As RenlevoControls.SplitButton
        Return SplitButton02
    End Function
    Friend Function GetSplitButton01() As RenlevoControls.SplitButton
        Return SplitButton01
    End Function
    Friend Function GetSplitButton22() As RenlevoControls.SplitButton
        Return SplitButton22
    End Function
    Friend Function GetCheckBox02() As RenlevoControls.CheckBoxNC
        Return CheckBox02
    End Function
    Friend Function GetCheckBox01() As RenlevoControls.CheckBoxNC
        Return CheckBox01
    End Function
    Friend Function GetCheckBox032() As RenlevoControls.CheckBoxNC
        Return CheckBox032
    End Function
    Friend Function GetCheckBox4() As RenlevoControls.CheckBoxNC
        Return checkBox4
    End Function
    Friend Function GetTextBox10() As RenlevoControls.TextBoxNC
        Return TextBox10
    End Function
    Friend Function GetSpinBox12() As RenlevoControls.SpinBoxNC
        Return SpinBox12
    End Function
    Friend Function GetPanel4() As RenlevoControls.PanelNC
        Return panel4
    End Function
    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function
    Friend Function GetTextBox22() As RenlevoControls.TextBoxNC
        Return TextBox22
    End Function
    Friend Function GetTextBox3() As RenlevoControls.TextBoxNC
        Return TextBox3
    End Function
    Friend Function GetTextBox12() As RenlevoControls.TextBoxNC
        Return TextBox12
    End Function
    Friend Function GetPanel6() As RenlevoControls.PanelNC
        Return Panel6
    End Function
    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function
    Friend Function GetTextBox7() As RenlevoControls.TextBoxNC
        Return TextBox7
    End Function
    Friend Function GetTextBox6() As RenlevoControls.TextBoxNC
        Return TextBox6
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBox32() As RenlevoControls.SpinBoxNC
        Return SpinBox32
    End Function
    Friend Function GetSpinBox4() As RenlevoControls.SpinBoxNC
        Return SpinBox4
    End Function
    Friend Function GetPanel09() As RenlevoControls.PanelNC
        Return Panel09
    End Function
    Friend Function GetCheckBox072() As RenlevoControls.CheckBoxNC
        Return CheckBox072
    End Function
    Friend Function GetCheckBox06() As RenlevoControls.CheckBoxNC
        Return CheckBox06
    End Function
    Friend Function GetCheckBox052() As RenlevoControls.CheckBoxNC
        Return CheckBox052
    End Function
    Friend Function GetCheckBox042() As RenlevoControls.CheckBoxNC
        Return CheckBox042
    End Function
    Friend Function GetCheckBox5() As RenlevoControls.CheckBoxNC
        Return checkBox5
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetSpinBox03() As RenlevoControls.SpinBoxNC
        Return SpinBox03
    End Function
    Friend Function GetSpinBox02() As RenlevoControls.SpinBoxNC
        Return SpinBox02
    End Function
    Friend Function GetPanel13() As RenlevoControls.PanelNC
        Return panel13
    End Function
    Friend Function GetCheckBox28() As RenlevoControls.CheckBoxNC
        Return CheckBox28
    End Function
    Friend Function GetCheckBox12() As RenlevoControls.CheckBoxNC
        Return CheckBox12
    End Function
    Friend Function GetCheckBox8() As RenlevoControls.CheckBoxNC
        Return CheckBox8
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetSpinBox11() As RenlevoControls.SpinBoxNC
        Return SpinBox11
    End Function
    Friend Function GetCheckBox6() As RenlevoControls.CheckBoxNC
        Return CheckBox6
    End Function
    Friend Function GetPanel72() As RenlevoControls.PanelNC
        Return Panel72
    End Function
    Friend Function GetTextBox9() As RenlevoControls.TextBoxNC
        Return TextBox9
    End Function
    Friend Function GetTextBox8() As RenlevoControls.TextBoxNC
        Return TextBox8
    End Function
    Friend Function GetComboBox01() As RenlevoControls.ComboBoxNC
        Return ComboBox01
    End Function
    Friend Function GetComboBox3() As RenlevoControls.ComboBoxNC
        Return ComboBox3
    End Function
    Friend Function GetComboBox03() As RenlevoControls.ComboBoxNC
        Return ComboBox03
    End Function
    Friend Function GetRadioButton4() As RenlevoControls.RadioButtonNC
        Return RadioButton4
    End Function
    Friend Function GetRadioButton3() As RenlevoControls.RadioButtonNC
        Return RadioButton3
    End Function
    Friend Function GetRadioButton2() As RenlevoControls.RadioButtonNC
        Return RadioButton2
    End Function
    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function
    Friend Function GetComboBox013() As RenlevoControls.ComboBoxNC
        Return ComboBox013
    End Function
    Friend Function GetListBox02() As RenlevoControls.ListBoxNC
        Return ListBox02
    End Function
    Friend Function GetListBox01() As RenlevoControls.ListBoxNC
        Return ListBox01
    End Function
    Friend Sub SetInputButton(value As RenlevoControls.ButtonNC)
        InputButton = value
    End Sub
    Friend Function GetCheckBoxNC3() As RenlevoControls.CheckBoxNC
        Return CheckBoxNC3
    End Function
    Friend Sub SetCheckBoxNC3(value As RenlevoControls.CheckBoxNC)
        CheckBoxNC3 = value
    End Sub
    Friend Sub SetPanelNC4(value As RenlevoControls.PanelNC)
        PanelNc4 = value
    End Sub
    Friend Sub SetCheckBoxNC2(value As RenlevoControls.CheckBoxNC)
        CheckBoxNc2 = value
    End Sub
    Friend Sub SetPanelNC6(value As RenlevoControls.PanelNC)
        PanelNc6 = value
    End Sub
    Friend Sub SetCheckBoxNC5(value As RenlevoControls.CheckBoxNC)
        CheckBoxNC5 = value
    End Sub
    Friend Sub SetResetButton(value As RenlevoControls.ButtonNC)
        ResetButton = value
    End Sub
    Friend Sub SetAutoSaveCheckBox(value As RenlevoControls.CheckBoxNC)
        AutoSaveCheckBox = value
    End Sub
    Friend Sub SetConfirmButton2(value As RenlevoControls.ButtonNC)
        ConfirmButton2 = value
    End Sub
    Friend Sub SetPreviewCheckBox(value As RenlevoControls.CheckBoxNC)
        PreviewCheckBox = value
    End Sub
    Friend Sub SetCancelButton(value As RenlevoControls.ButtonNC)
        CancelButton = value
    End Sub
    Friend Sub SetShowGridCheckBox(value As RenlevoControls.CheckBoxNC)
        ShowGridCheckBox = value
    End Sub
    Friend Sub SetDetailCheckBox(value As RenlevoControls.CheckBoxNC)
        DetailCheckBox = value
    End Sub
    Friend Sub SetShowCheck(value As RenlevoControls.CheckBoxNC)
        ShowCheck = value
    End Sub
    Friend Sub SetFooterPanel2(value As RenlevoControls.PanelNC)
        FooterPanel2 = value
    End Sub
    Friend Sub SetDetailCheck(value As RenlevoControls.CheckBoxNC)
        DetailCheck = value
    End Sub
    Friend Sub SetFilterPanel(value As RenlevoControls.PanelNC)
        FilterPanel = value
    End Sub
    Friend Sub SetCompareCheck(value As RenlevoControls.CheckBoxNC)
        CompareCheck = value
    End Sub
    Friend Sub SetPanel012(value As RenlevoControls.PanelNC)
        Panel012 = value
    End Sub
    Friend Sub SetCheckBox14(value As RenlevoControls.CheckBoxNC)
        CheckBox14 = value
    End Sub
    Friend Sub SetPanel6(value As RenlevoControls.PanelNC)
        Panel6 = value
    End Sub
    Friend Sub SetCheckBox13(value As RenlevoControls.CheckBoxNC)
        CheckBox13 = value
    End Sub
    Friend Sub SetPanel3(value As RenlevoControls.PanelNC)
        panel3 = value
    End Sub
    Friend Sub SetCheckBox29(value As RenlevoControls.CheckBoxNC)
        CheckBox29 = value
    End Sub
    Friend Sub SetPanel52(value As RenlevoControls.PanelNC)
        Panel52 = value
    End Sub
    Friend Sub SetCheckBox12(value As RenlevoControls.CheckBoxNC)
        CheckBox12 = value
    End Sub
    Friend Sub SetPanel02(value As RenlevoControls.PanelNC)
        Panel02 = value
    End Sub
    Friend Sub SetCheckBox16(value As RenlevoControls.CheckBoxNC)
        CheckBox16 = value
    End Sub
    Friend Sub SetPanel7(value As RenlevoControls.PanelNC)
        Panel7 = value
    End Sub
    Friend Sub SetCheckBox15(value As RenlevoControls.CheckBoxNC)
        CheckBox15 = value
    End Sub
    Friend Sub SetCheckBox24(value As RenlevoControls.CheckBoxNC)
        CheckBox24 = value
    End Sub
    Friend Sub SetCheckBox23(value As RenlevoControls.CheckBoxNC)
        CheckBox23 = value
    End Sub
    Friend Sub SetPanel14(value As RenlevoControls.PanelNC)
        Panel14 = value
    End Sub
    Friend Sub SetCheckBox222(value As RenlevoControls.CheckBoxNC)
        CheckBox222 = value
    End Sub
    Friend Sub SetPanel8(value As RenlevoControls.PanelNC)
        Panel8 = value
    End Sub
    Friend Sub SetCheckBox21(value As RenlevoControls.CheckBoxNC)
        CheckBox21 = value
    End Sub
    Friend Sub SetPanel9(value As RenlevoControls.PanelNC)
        Panel9 = value
    End Sub
    Friend Sub SetCheckBox26(value As RenlevoControls.CheckBoxNC)
        CheckBox26 = value
    End Sub
    Friend Sub SetPanel22(value As RenlevoControls.PanelNC)
        Panel22 = value
    End Sub
    Friend Sub SetCheckBox25(value As RenlevoControls.CheckBoxNC)
        CheckBox25 = value
    End Sub
    Friend Sub SetButton072(value As RenlevoControls.ButtonNC)
        Button072 = value
    End Sub
    Friend Sub SetCheckBox18(value As RenlevoControls.CheckBoxNC)
        CheckBox18 = value
    End Sub
    Friend Sub SetButton19(value As RenlevoControls.ButtonNC)
        Button19 = value
    End Sub
    Friend Sub SetCheckBox17(value As RenlevoControls.CheckBoxNC)
        CheckBox17 = value
    End Sub
    Friend Sub SetButton06(value As RenlevoControls.ButtonNC)
        Button06 = value
    End Sub
    Friend Sub SetCheckBox28(value As RenlevoControls.CheckBoxNC)
        CheckBox28 = value
    End Sub
    Friend Sub SetButton20(value As RenlevoControls.ButtonNC)
        Button20 = value
    End Sub
    Friend Sub SetCheckBox27(value As RenlevoControls.CheckBoxNC)
        CheckBox27 = value
    End Sub
    Friend Sub SetButton08(value As RenlevoControls.ButtonNC)
        Button08 = value
    End Sub
    Friend Sub SetCheckBox20(value As RenlevoControls.CheckBoxNC)
        CheckBox20 = value
    End Sub
    Friend Sub SetButton18(value As RenlevoControls.ButtonNC)
        Button18 = value
    End Sub
    Friend Sub SetCheckBox19(value As RenlevoControls.CheckBoxNC)
        CheckBox19 = value
    End Sub
    Friend Sub SetCheckBox05(value As RenlevoControls.CheckBoxNC)
        CheckBox05 = value
    End Sub
    Friend Sub SetEnableCheckBox(value As RenlevoControls.CheckBoxNC)
        EnableCheckBox = value
    End Sub
    Friend Sub SetCheckBox08(value As RenlevoControls.CheckBoxNC)
        CheckBox08 = value
    End Sub
    Friend Sub SetCheckBox10(value As RenlevoControls.CheckBoxNC)
        CheckBox10 = value
    End Sub
    Friend Sub SetCheckBox09(value As RenlevoControls.CheckBoxNC)
        CheckBox09 = value
    End Sub
    Friend Sub SetCheckBox072(value As RenlevoControls.CheckBoxNC)
        CheckBox072 = value
    End Sub
    Friend Sub SetCheckBox062(value As RenlevoControls.CheckBoxNC)
        CheckBox062 = value
    End Sub
    Friend Sub SetCheckBox11(value As RenlevoControls.CheckBoxNC)
        CheckBox11 = value
    End Sub
    Friend Sub SetLegendCheck(value As RenlevoControls.CheckBoxNC)
        LegendCheck = value
    End Sub
    Friend Sub SetCheckBox5(value As RenlevoControls.CheckBoxNC)
        checkBox5 = value
    End Sub
    Friend Sub SetCheckBox6(value As RenlevoControls.CheckBoxNC)
        CheckBox6 = value
    End Sub
    Friend Function GetSelectionComboBox() As RenlevoControls.ComboBoxNC
        Return SelectionComboBox
    End Function
    Friend Sub SetPanel63(value As RenlevoControls.PanelNC)
        Panel63 = value
    End Sub
    Friend Sub SetSelectionComboBox(value As RenlevoControls.ComboBoxNC)
        SelectionComboBox = value
    End Sub
    Friend Sub SetCheckBox7(value As RenlevoControls.CheckBoxNC)
        CheckBox7 = value
    End Sub
    Friend Sub SetButton14(value As RenlevoControls.ButtonNC)
        Button14 = value
    End Sub
    Friend Sub SetCheckBox02(value As RenlevoControls.CheckBoxNC)
        CheckBox02 = value
    End Sub
    Friend Sub SetTextBox10(value As RenlevoControls.TextBoxNC)
        TextBox10 = value
    End Sub
    Friend Sub SetCheckBox012(value As RenlevoControls.CheckBoxNC)
        CheckBox012 = value
    End Sub
    Friend Sub SetButton72(value As RenlevoControls.ButtonNC)
        Button72 = value
    End Sub
    Friend Sub SetCheckBox032(value As RenlevoControls.CheckBoxNC)
        CheckBox032 = value
    End Sub
    Friend Sub SetPanel5(value As RenlevoControls.PanelNC)
        panel5 = value
    End Sub
    Friend Sub SetCheckBox4(value As RenlevoControls.CheckBoxNC)
        checkBox4 = value
    End Sub
    Friend Sub SetButton073(value As RenlevoControls.ButtonNC)
        Button073 = value
    End Sub
    Friend Sub SetCheckBox07(value As RenlevoControls.CheckBoxNC)
        CheckBox07 = value
    End Sub
    Friend Sub SetButton062(value As RenlevoControls.ButtonNC)
        Button062 = value
    End Sub
    Friend Sub SetCheckBox06(value As RenlevoControls.CheckBoxNC)
        CheckBox06 = value
    End Sub
    Friend Sub SetSpinBox03(value As RenlevoControls.SpinBoxNC)
        SpinBox03 = value
    End Sub
    Friend Sub SetCheckBox052(value As RenlevoControls.CheckBoxNC)
        CheckBox052 = value
    End Sub
    Friend Sub SetSpinBox02(value As RenlevoControls.SpinBoxNC)
        SpinBox02 = value
    End Sub
    Friend Sub SetCheckBox04(value As RenlevoControls.CheckBoxNC)
        CheckBox04 = value
    End Sub
    Friend Sub SetCheckBox2(value As RenlevoControls.CheckBoxNC)
        checkBox2 = value
    End Sub
    Friend Sub SetButton083(value As RenlevoControls.ButtonNC)
        Button083 = value
    End Sub
    Friend Sub SetCheckBox1(value As RenlevoControls.CheckBoxNC)
        CheckBox1 = value
    End Sub
    Friend Sub SetPanel73(value As RenlevoControls.PanelNC)
        Panel73 = value
    End Sub
    Friend Sub SetCheckBox8(value As RenlevoControls.CheckBoxNC)
        CheckBox8 = value
    End Sub
    Friend Sub SetCheckBox01(value As RenlevoControls.CheckBoxNC)
        CheckBox01 = value
    End Sub
    Friend Sub SetCheckBox022(value As RenlevoControls.CheckBoxNC)
        CheckBox022 = value
    End Sub
    Friend Sub SetCheckBox042(value As RenlevoControls.CheckBoxNC)
        CheckBox042 = value
    End Sub
    Friend Sub SetCheckBox03(value As RenlevoControls.CheckBoxNC)
        CheckBox03 = value
    End Sub
    Friend Sub SetCheckBox110(value As RenlevoControls.CheckBoxNC)
        CheckBox110 = value
    End Sub
    Friend Sub SetCheckBox22(value As RenlevoControls.CheckBoxNC)
        CheckBox22 = value
    End Sub
    Friend Sub SetPanelNC2(value As RenlevoControls.PanelNC)
        PanelNc2 = value
    End Sub
    Friend Sub SetCheckBoxNC4(value As RenlevoControls.CheckBoxNC)
        CheckBoxNC4 = value
    End Sub
    Friend Sub SetCheckBoxNC1(value As RenlevoControls.CheckBoxNC)
        CheckBoxNc1 = value
    End Sub

    Friend WithEvents FooterLine As RenlevoControls.HeadingLine

    Friend WithEvents RectangleShape As Microsoft.VisualBasic.PowerPacks.RectangleShape

    Friend OrangeButton As RenlevoControls.ButtonOrange

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.RectangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.FooterLine = New RenlevoControls.HeadingLine()
        Me.ExportSplit = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButtonFirst = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.ParetoCheckedList04 = New System.Windows.Forms.CheckedListBox()
        Me.panelNc19 = New RenlevoControls.PanelNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.panelNc27 = New RenlevoControls.PanelNC()
        Me.panelNc17 = New RenlevoControls.PanelNC()
        Me.btnLayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.panel1 = New RenlevoControls.PanelNC()
        Me.headingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.panelNc9 = New RenlevoControls.PanelNC()
        Me.btnLayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.panelNc11 = New RenlevoControls.PanelNC()
        Me.btnLayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.panel3 = New RenlevoControls.PanelNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.panelNc34 = New RenlevoControls.PanelNC()
        Me.btnLayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.panelNc35 = New RenlevoControls.PanelNC()
        Me.btnLayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.ComboBoxNc = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc = New RenlevoControls.ButtonNC()
        Me.CheckBoxNc1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNc1 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc1 = New RenlevoControls.LabelNC()
        Me.LabelNc2 = New RenlevoControls.LabelNC()
        Me.LabelNc3 = New RenlevoControls.LabelNC()
        Me.LabelNc4 = New RenlevoControls.LabelNC()
        Me.SpinBoxNc1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc4 = New RenlevoControls.SpinBoxNC()
        Me.ButtonOrange1 = New RenlevoControls.ButtonOrange()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelLabelTop1 = New RenlevoControls.PanelLabelTop()
        Me.PanelNc2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc5 = New RenlevoControls.LabelNC()
        Me.LabelNc6 = New RenlevoControls.LabelNC()
        Me.LabelNc7 = New RenlevoControls.LabelNC()
        Me.PanelNc3 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.LabelNc8 = New RenlevoControls.LabelNC()
        Me.PanelNc4 = New RenlevoControls.PanelNC()
        Me.PanelNc5 = New RenlevoControls.PanelNC()
        Me.PanelNc6 = New RenlevoControls.PanelNC()
        Me.PanelNc7 = New RenlevoControls.PanelNC()
        Me.PanelNc8 = New RenlevoControls.PanelNC()
        Me.PanelNc10 = New RenlevoControls.PanelNC()
        Me.PanelNc12 = New RenlevoControls.PanelNC()
        Me.PanelNc13 = New RenlevoControls.PanelNC()
        Me.PanelNc14 = New RenlevoControls.PanelNC()
        Me.PanelNc15 = New RenlevoControls.PanelNC()
        Me.PanelNc16 = New RenlevoControls.PanelNC()
        Me.PanelNc18 = New RenlevoControls.PanelNC()
        Me.ButtonOrange2 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange3 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange4 = New RenlevoControls.ButtonOrange()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PanelLabelTop2 = New RenlevoControls.PanelLabelTop()
        Me.PanelLabelTop3 = New RenlevoControls.PanelLabelTop()
        Me.PanelLabelTop4 = New RenlevoControls.PanelLabelTop()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc20 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.PanelNc21 = New RenlevoControls.PanelNC()
        Me.tabPage1Alt = New System.Windows.Forms.TabPage()
        Me.tabPage2Alt = New System.Windows.Forms.TabPage()
        Me.tabPage7Alt = New System.Windows.Forms.TabPage()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.PrimarySpinBox = New RenlevoControls.SpinBoxNC()
        Me.SecondarySpinBox = New RenlevoControls.SpinBoxNC()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalSpinBox = New RenlevoControls.SpinBoxNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.ThresholdSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.Underline = New RenlevoControls.HeadingUnderline()
        Me.TabControl = New RenlevoControls.TabControlNC()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioOrientVert = New RenlevoControls.RadioButtonNC()
        Me.TabButton11 = New RenlevoControls.ButtonOrange()
        Me.MenuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.panel2 = New RenlevoControls.PanelNC()
        Me.headingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.panel5 = New RenlevoControls.PanelNC()
        Me.label179 = New RenlevoControls.LabelNC()
        Me.label180 = New RenlevoControls.LabelNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.label173 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.tabPage17 = New System.Windows.Forms.TabPage()
        Me.panelNc78 = New RenlevoControls.PanelNC()
        Me.tabPage18 = New System.Windows.Forms.TabPage()
        Me.panelNc82 = New RenlevoControls.PanelNC()
        Me.panelNc92 = New RenlevoControls.PanelNC()
        Me.panel13 = New RenlevoControls.PanelNC()
        Me.label202 = New RenlevoControls.LabelNC()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.panel16 = New RenlevoControls.PanelNC()
        Me.label208 = New RenlevoControls.LabelNC()
        Me.dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.panelNc79 = New RenlevoControls.PanelNC()
        Me.panelNc81 = New RenlevoControls.PanelNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.label186 = New RenlevoControls.LabelNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.panel11 = New RenlevoControls.PanelNC()
        Me.panelNc96 = New RenlevoControls.PanelNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.label192 = New RenlevoControls.LabelNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.label193 = New RenlevoControls.LabelNC()
        Me.labelNc54 = New RenlevoControls.LabelNC()
        Me.dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.panelNc98 = New RenlevoControls.PanelNC()
        Me.panelNc99 = New RenlevoControls.PanelNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.headingLine4 = New RenlevoControls.HeadingLine()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me.comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.labelNc23 = New RenlevoControls.LabelNC()
        Me.labelNc22 = New RenlevoControls.LabelNC()
        Me.labelNc24 = New RenlevoControls.LabelNC()
        Me.labelNc27 = New RenlevoControls.LabelNC()
        Me.labelNc25 = New RenlevoControls.LabelNC()
        Me.headingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.labelNc52 = New RenlevoControls.LabelNC()
        Me.comboDataMax = New RenlevoControls.ComboBoxNC()
        Me.labelNc60 = New RenlevoControls.LabelNC()
        Me.comboDataMin = New RenlevoControls.ComboBoxNC()
        Me.panelNc24 = New RenlevoControls.PanelNC()
        Me.headingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.panelNc67 = New RenlevoControls.PanelNC()
        Me.headingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.panelNc70 = New RenlevoControls.PanelNC()
        Me.headingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.panelNc80 = New RenlevoControls.PanelNC()
        Me.labelNc33 = New RenlevoControls.LabelNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.panelNc71 = New RenlevoControls.PanelNC()
        Me.splitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.panelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.panelNc104 = New RenlevoControls.PanelNC()
        Me.picBox = New RenlevoControls.PictureBoxNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.panelNc108 = New RenlevoControls.PanelNC()
        Me.panelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.panelNc105 = New RenlevoControls.PanelNC()
        Me.thread1 = New System.ComponentModel.BackgroundWorker()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.labelNc61 = New RenlevoControls.LabelNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.panelNc110 = New RenlevoControls.PanelNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.panelNc112 = New RenlevoControls.PanelNC()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.label150 = New RenlevoControls.LabelNC()
        Me.label149 = New RenlevoControls.LabelNC()
        Me.label14 = New RenlevoControls.LabelNC()
        Me.checkGridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.btnGridBetweenX = New RenlevoControls.SplitButton()
        Me.panelNc199 = New RenlevoControls.PanelNC()
        Me.checkSymbolLine = New RenlevoControls.CheckBoxNC()
        Me.panelNc204 = New RenlevoControls.PanelNC()
        Me.btnBarFill = New RenlevoControls.ButtonNC()
        Me.btnBarBorder = New RenlevoControls.ButtonNC()
        Me.checkSymbol = New RenlevoControls.CheckBoxNC()
        Me.btnBarSymbol = New RenlevoControls.ButtonNC()
        Me.checkBarFill = New RenlevoControls.CheckBoxNC()
        Me.checkBarBorder = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.headingLine14 = New RenlevoControls.HeadingLine()
        Me.headingLine13 = New RenlevoControls.HeadingLine()
        Me.headingLine12 = New RenlevoControls.HeadingLine()
        Me.headingLine15 = New RenlevoControls.HeadingLine()
        Me.panelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.splitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.panelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.tabButtonsPanel = New RenlevoControls.PanelNC()
        Me.panelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.panelButtons = New RenlevoControls.PanelNC()
        Me.btnCancel = New RenlevoControls.ButtonNC()
        Me.btnOk = New RenlevoControls.ButtonNC()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.tabButton7 = New RenlevoControls.ButtonOrange()
        Me.tabButton3 = New RenlevoControls.ButtonOrange()
        Me.tabButton6 = New RenlevoControls.ButtonOrange()
        Me.tabButton2 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPage9 = New System.Windows.Forms.TabPage()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.panel4 = New RenlevoControls.PanelNC()
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.panelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.label1 = New RenlevoControls.LabelNC()
        Me.label2 = New RenlevoControls.LabelNC()
        Me.headingLine3 = New RenlevoControls.HeadingLine()
        Me.headingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.headingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.label3 = New RenlevoControls.LabelNC()
        Me.label4 = New RenlevoControls.LabelNC()
        Me.comboBoxNc4 = New RenlevoControls.ComboBoxNC()
        Me.comboBoxNc5 = New RenlevoControls.ComboBoxNC()
        Me.label5 = New RenlevoControls.LabelNC()
        Me.panel33 = New RenlevoControls.PanelNC()
        Me.checkBox2 = New RenlevoControls.CheckBoxNC()
        Me.checkBox3 = New RenlevoControls.CheckBoxNC()
        Me.comboBoxNc6 = New RenlevoControls.ComboBoxNC()
        Me.button1 = New RenlevoControls.ButtonNC()
        Me.panel35 = New RenlevoControls.PanelNC()
        Me.checkBox4 = New RenlevoControls.CheckBoxNC()
        Me.checkBox5 = New RenlevoControls.CheckBoxNC()
        Me.comboBoxNc7 = New RenlevoControls.ComboBoxNC()
        Me.button10 = New RenlevoControls.ButtonNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.Combo_Legend = New RenlevoControls.ComboBoxNC()
        Me.Btn_LegendFont = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Font = New RenlevoControls.ButtonNC()
        Me.Check_Legend = New RenlevoControls.CheckBoxNC()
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
        Me.Btn_InteriorFill = New RenlevoControls.SplitButton()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Panel50 = New RenlevoControls.PanelNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_LayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleRight2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleRight1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleRight1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleRight2 = New RenlevoControls.CheckBoxNC()
        Me.Btn_TitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleLeft2Font = New RenlevoControls.ButtonNC()
        Me.Btn_TitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me.Combo_TitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.Btn_TitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.Check_TitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.Check_TitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.Label146 = New RenlevoControls.LabelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.Spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.Btn_LegendFill = New RenlevoControls.SplitButton()
        Me.Check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC109 = New RenlevoControls.PanelNC()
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
        Me.Spin_LegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_DataHeight = New RenlevoControls.SpinBoxNC()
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
        Me.Spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Spin_NumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.Radio_5 = New RenlevoControls.RadioButtonNC()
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
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.PanelNC115 = New RenlevoControls.PanelNC()
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.PanelNC127 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC38 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.LabelNC43 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.LabelNC44 = New RenlevoControls.LabelNC()
        Me.TextBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.Btn_RefLine = New RenlevoControls.SplitButton()
        Me.Btn_AddLine = New RenlevoControls.ButtonNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.LabelNC49 = New RenlevoControls.LabelNC()
        Me.LabelNC46 = New RenlevoControls.LabelNC()
        Me.PanelNC129 = New RenlevoControls.PanelNC()
        Me.Btn_AddComment = New RenlevoControls.ButtonNC()
        Me.PanelNC131 = New RenlevoControls.PanelNC()
        Me.Btn_CommentFont = New RenlevoControls.ButtonNC()
        Me.TextBox_Comment = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_CommentLocationV = New RenlevoControls.TextBoxNC()
        Me.Spin_CommentAngle = New RenlevoControls.SpinBoxNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.Spin_CommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.Spin_CommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.Btn_AddSymbol = New RenlevoControls.ButtonNC()
        Me.PanelNC73 = New RenlevoControls.PanelNC()
        Me.LabelNC50 = New RenlevoControls.LabelNC()
        Me.LabelNC51 = New RenlevoControls.LabelNC()
        Me.TextBox_RefSymbolY = New RenlevoControls.TextBoxNC()
        Me.LabelNC53 = New RenlevoControls.LabelNC()
        Me.TextBox_RefSymbolX = New RenlevoControls.TextBoxNC()
        Me.LabelNC55 = New RenlevoControls.LabelNC()
        Me.LabelNC57 = New RenlevoControls.LabelNC()
        Me.LabelNC59 = New RenlevoControls.LabelNC()
        Me.Btn_RefSym = New RenlevoControls.SplitButton()
        Me.HeadingUnderline54 = New RenlevoControls.HeadingUnderline()
        Me.Label176 = New RenlevoControls.LabelNC()
        Me.TextBox_GLabelText = New RenlevoControls.TextBoxNC()
        Me.Btn_GLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_GLabelShiftI = New RenlevoControls.ButtonNC()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Label216 = New RenlevoControls.LabelNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Label217 = New RenlevoControls.LabelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.Label218 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Label219 = New RenlevoControls.LabelNC()
        Me.Label220 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Label229 = New RenlevoControls.LabelNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC64 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC41 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.LabelNC65 = New RenlevoControls.LabelNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelNC137 = New RenlevoControls.PanelNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Label203 = New RenlevoControls.LabelNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.LabelNC58 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Label231 = New RenlevoControls.LabelNC()
        Me.PanelNC139 = New RenlevoControls.PanelNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC101 = New RenlevoControls.PanelNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.PanelNC103 = New RenlevoControls.PanelNC()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.PanelNC29 = New RenlevoControls.PanelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.Combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_YLineMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me.Combo_YCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me.Combo_XCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Combo_DataMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_DataMin = New RenlevoControls.ComboBoxNC()
        Me.Btn_ExNewData = New RenlevoControls.ButtonNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Check_GridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.Btn_GridBetweenX = New RenlevoControls.SplitButton()
        Me.Check_SymbolLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_BarFill = New RenlevoControls.ButtonNC()
        Me.Btn_BarBorder = New RenlevoControls.ButtonNC()
        Me.Check_Symbol = New RenlevoControls.CheckBoxNC()
        Me.Btn_BarSymbol = New RenlevoControls.ButtonNC()
        Me.Check_BarFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BarBorder = New RenlevoControls.CheckBoxNC()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ConnectMeans = New RenlevoControls.SplitButton()
        Me.Check_ConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.Btn_CumLineFormat = New RenlevoControls.SplitButton()
        Me.Combo_OtherValue = New RenlevoControls.ComboBoxNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Check_Stack = New RenlevoControls.CheckBoxNC()
        Me.Check_Other = New RenlevoControls.CheckBoxNC()
        Me.Btn_DataLabelLayoutPct = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFontPct = New RenlevoControls.ButtonNC()
        Me.Check_DataLabelsPct = New RenlevoControls.CheckBoxNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.Combo_OtherLabel = New RenlevoControls.ComboBoxNC()
        Me.DropDown_AxisScale = New RenlevoControls.ComboBoxNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.DropDown_SortOrder = New RenlevoControls.ComboBoxNC()
        Me.LabelNC69 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFormatPct = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Spin_GapGroup = New RenlevoControls.SpinBoxNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.PanelNC192 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.Radio_OrientHort = New RenlevoControls.RadioButtonNC()
        Me.Radio_OrientVert = New RenlevoControls.RadioButtonNC()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.PanelMain = New RenlevoControls.PanelNC()
        Me.UnderlineMain = New RenlevoControls.HeadingUnderline()
        Me.PanelSecondary = New RenlevoControls.PanelNC()
        Me.UnderlineSecondary = New RenlevoControls.HeadingUnderline()
        Me.PanelTertiary = New RenlevoControls.PanelNC()
        Me.UnderlineTertiary = New RenlevoControls.HeadingUnderline()
        Me.PanelQuaternary = New RenlevoControls.PanelNC()
        Me.UnderlineQuaternary = New RenlevoControls.HeadingUnderline()
        Me.PanelFifth = New RenlevoControls.PanelNC()
        Me.UnderlineFifth = New RenlevoControls.HeadingUnderline()
        Me.PanelSixth = New RenlevoControls.PanelNC()
        Me.UnderlineSixth = New RenlevoControls.HeadingUnderline()
        Me.LabelFirst = New RenlevoControls.LabelNC()
        Me.PanelSeventh = New RenlevoControls.PanelNC()
        Me.UnderlineSeventh = New RenlevoControls.HeadingUnderline()
        Me.LabelSecond = New RenlevoControls.LabelNC()
        Me.LabelThird = New RenlevoControls.LabelNC()
        Me.UnderlineEighth = New RenlevoControls.HeadingUnderline()
        Me.SpinBoxFirst = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSecond = New RenlevoControls.SpinBoxNC()
        Me.LabelFourth = New RenlevoControls.LabelNC()
        Me.UnderlineNinth = New RenlevoControls.HeadingUnderline()
        Me.LabelFifth = New RenlevoControls.LabelNC()
        Me.LabelSixth = New RenlevoControls.LabelNC()
        Me.UnderlineTenth = New RenlevoControls.HeadingUnderline()
        Me.CheckBoxFirst = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxThird = New RenlevoControls.SpinBoxNC()
        Me.LabelSeventh = New RenlevoControls.LabelNC()
        Me.SplitButtonSecond = New RenlevoControls.SplitButton()
        Me.CheckBoxSecond = New RenlevoControls.CheckBoxNC()
        Me.PanelEighth = New RenlevoControls.PanelNC()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItemFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSecond = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemThird = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFourth = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFifth = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSixth = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeventh = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEighth = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemNinth = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTenth = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEleventh = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpinBoxFourth = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFifth = New RenlevoControls.SpinBoxNC()
        Me.ParetoComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ParetoLabel01 = New RenlevoControls.LabelNC()
        Me.ParetoLabel02 = New RenlevoControls.LabelNC()
        Me.ParetoLabel03 = New RenlevoControls.LabelNC()
        Me.ParetoSpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.ParetoLabel04 = New RenlevoControls.LabelNC()
        Me.ParetoSpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.ParetoComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ParetoLabel05 = New RenlevoControls.LabelNC()
        Me.ParetoLabel06 = New RenlevoControls.LabelNC()
        Me.ParetoComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ParetoCheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.ParetoLabel07 = New RenlevoControls.LabelNC()
        Me.ParetoPanel01 = New RenlevoControls.PanelNC()
        Me.ParetoCheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.ParetoPanel02 = New RenlevoControls.PanelNC()
        Me.ParetoButton01 = New RenlevoControls.ButtonNC()
        Me.ParetoComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ParetoButton02 = New RenlevoControls.ButtonNC()
        Me.ParetoCheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.ParetoSpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.ParetoCheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.ParetoSpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.ParetoCheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.ParetoSpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.ParetoCheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.ParetoSpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.ParetoLabel08 = New RenlevoControls.LabelNC()
        Me.ParetoCheckedList01 = New System.Windows.Forms.CheckedListBox()
        Me.ParetoCheckedList02 = New System.Windows.Forms.CheckedListBox()
        Me.ParetoCheckedList03 = New System.Windows.Forms.CheckedListBox()
        Me.ParetoLabel09 = New RenlevoControls.LabelNC()
        Me.ParetoCheckedList05 = New System.Windows.Forms.CheckedListBox()
        Me.ParetoCheckedList06 = New System.Windows.Forms.CheckedListBox()
        Me.ParetoPanel03 = New RenlevoControls.PanelNC()
        Me.ParetoPanel04 = New RenlevoControls.PanelNC()
        Me.ParetoTextBox01 = New RenlevoControls.TextBoxNC()
        Me.ParetoCheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.ParetoButton03 = New RenlevoControls.ButtonNC()
        Me.ParetoButton04 = New RenlevoControls.ButtonNC()
        Me.ParetoPanel05 = New RenlevoControls.PanelNC()
        Me.ParetoButton05 = New RenlevoControls.ButtonNC()
        Me.ParetoButton06 = New RenlevoControls.ButtonNC()
        Me.ParetoTextBox02 = New RenlevoControls.TextBoxNC()
        Me.ParetoCheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.ParetoPanel06 = New RenlevoControls.PanelNC()
        Me.ParetoButton07 = New RenlevoControls.ButtonNC()
        Me.ParetoButton08 = New RenlevoControls.ButtonNC()
        Me.ParetoTextBox03 = New RenlevoControls.TextBoxNC()
        Me.ParetoCheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.ParetoTimer01 = New System.Windows.Forms.Timer(Me._components)
        Me.ParetoPanel07 = New RenlevoControls.PanelNC()
        Me.ParetoHeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.ParetoLabel10 = New RenlevoControls.LabelNC()
        Me.radio6 = New RenlevoControls.RadioButtonNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.btnAddComment = New RenlevoControls.ButtonNC()
        Me.btnCommentFont = New RenlevoControls.ButtonNC()
        Me.textBoxComment = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me.textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me.spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me.btnAddSymbol = New RenlevoControls.ButtonNC()
        Me.textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me.btnRefSym = New RenlevoControls.SplitButton()
        Me.textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me.btnGLabelFont = New RenlevoControls.ButtonNC()
        Me.btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnConnectMeans = New RenlevoControls.SplitButton()
        Me.checkConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.btnCumLineFormat = New RenlevoControls.SplitButton()
        Me.comboOtherValue = New RenlevoControls.ComboBoxNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.checkStack = New RenlevoControls.CheckBoxNC()
        Me.checkOther = New RenlevoControls.CheckBoxNC()
        Me.btnDataLabelLayoutPct = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFontPct = New RenlevoControls.ButtonNC()
        Me.checkDataLabelsPct = New RenlevoControls.CheckBoxNC()
        Me.comboOtherLabel = New RenlevoControls.ComboBoxNC()
        Me.dropDownAxisScale = New RenlevoControls.ComboBoxNC()
        Me.dropDownSortOrder = New RenlevoControls.ComboBoxNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFormatPct = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFormat = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.tabPage11 = New System.Windows.Forms.TabPage()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.spinGapGroup = New RenlevoControls.SpinBoxNC()
        Me.radioOrientHort = New RenlevoControls.RadioButtonNC()
        Me.checkTitleTop1 = New RenlevoControls.CheckBoxNC()
        Me.btnTitleBottom2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Font = New RenlevoControls.ButtonNC()
        Me.comboTitleBottom2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleTop2 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleBottom1 = New RenlevoControls.ComboBoxNC()
        Me.comboTitleTop2 = New RenlevoControls.ComboBoxNC()
        Me.checkTitleBottom2 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleBottom1 = New RenlevoControls.CheckBoxNC()
        Me.comboTitleTop1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleBottom1Font = New RenlevoControls.ButtonNC()
        Me.btnInteriorFill = New RenlevoControls.SplitButton()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.MainSplit = New System.Windows.Forms.SplitContainer()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC2 = New RenlevoControls.RadioButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button073 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button083 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox032 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox022 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.RefreshButton = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button232 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox013 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox033 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.FilterCombo = New RenlevoControls.ComboBoxNC()
        Me.SortCombo = New RenlevoControls.ComboBoxNC()
        Me.RegionCombo = New RenlevoControls.ComboBoxNC()
        Me.MonthCombo = New RenlevoControls.ComboBoxNC()
        Me.GroupCombo = New RenlevoControls.ComboBoxNC()
        Me.YearCombo = New RenlevoControls.ComboBoxNC()
        Me.DayCombo = New RenlevoControls.ComboBoxNC()
        Me.StartCombo = New RenlevoControls.ComboBoxNC()
        Me.LevelCombo = New RenlevoControls.ComboBoxNC()
        Me.EndCombo = New RenlevoControls.ComboBoxNC()
        Me.ModeCombo = New RenlevoControls.ComboBoxNC()
        Me.TypeCombo = New RenlevoControls.ComboBoxNC()
        Me.OrderCombo = New RenlevoControls.ComboBoxNC()
        Me.KindCombo = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC3 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button023 = New RenlevoControls.ButtonNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ButtonNC8 = New RenlevoControls.ButtonNC()
        Me.ButtonNC7 = New RenlevoControls.ButtonNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.CheckBox282 = New RenlevoControls.CheckBoxNC()
        Me.Button062 = New RenlevoControls.ButtonNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.ButtonNC10 = New RenlevoControls.ButtonNC()
        Me.ButtonNC9 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.ButtonNC13 = New RenlevoControls.ButtonNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.ButtonNC11 = New RenlevoControls.ButtonNC()
        Me.ShowCheck = New RenlevoControls.CheckBoxNC()
        Me.DetailCheck = New RenlevoControls.CheckBoxNC()
        Me.FooterPanel3 = New RenlevoControls.PanelNC()
        Me.CompareCheck = New RenlevoControls.CheckBoxNC()
        Me.FilterPanel = New RenlevoControls.PanelNC()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.ResetButton2 = New RenlevoControls.ButtonNC()
        Me.ConfirmButton2 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.AutoSaveCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PreviewCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.DetailCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.LegendCheck = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.SelectionComboBox = New RenlevoControls.ComboBoxNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.FilterComboBox = New RenlevoControls.ComboBoxNC()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button013 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button033 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button063 = New RenlevoControls.ButtonNC()
        Me.Button053 = New RenlevoControls.ButtonNC()
        Me.Button093 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button082 = New RenlevoControls.ButtonNC()
        Me.PeriodCombo = New RenlevoControls.ComboBoxNC()
        Me.UnitCombo = New RenlevoControls.ComboBoxNC()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox023 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox042 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.Panel52 = New RenlevoControls.PanelNC()
        Me.CheckBox072 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.Panel73 = New RenlevoControls.PanelNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox22 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.EnableCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.OptionCheck = New RenlevoControls.CheckBoxNC()
        Me.PreviewPicture = New RenlevoControls.PictureBoxNC()
        Me.ContentPanel2 = New RenlevoControls.PanelNC()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.DetailSplitter = New System.Windows.Forms.SplitContainer()
        Me.Button043 = New RenlevoControls.ButtonNC()
        Me.ListBox01 = New RenlevoControls.ListBoxNC()
        Me.ListBox02 = New RenlevoControls.ListBoxNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.SidebarBorderPanel = New RenlevoControls.PanelNC()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.CancelButton2 = New RenlevoControls.ButtonNC()
        Me.ActionButton = New RenlevoControls.ButtonNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker.WorkerSupportsCancellation = True
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.Panel042 = New RenlevoControls.PanelNC()
        Me.InputButton = New RenlevoControls.ButtonNC()
        Me.MainPanel2 = New RenlevoControls.PanelNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.FooterPanel2 = New RenlevoControls.PanelNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Button = New RenlevoControls.SplitButton()
        Me.CheckBox110 = New RenlevoControls.CheckBoxNC()
        Me.SuspendLayout()
        Me.OrangeButton.Name = "OrangeButton"
        Me.FooterLine.Name = "FooterLine"
        Me.ExportSplit.Name = "ExportSplit"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton11.Name = "SplitButton11"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButtonFirst.Name = "SplitButtonFirst"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton23.Name = "SplitButton23"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton12.Name = "SplitButton12"
        Me.ParetoCheckedList04.Name = "ParetoCheckedList04"
        Me.panelNc19.Name = "panelNc19"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.panelNc27.Name = "panelNc27"
        Me.panelNc17.Name = "panelNc17"
        Me.btnLayoutGrpLabelUpper.Name = "btnLayoutGrpLabelUpper"
        Me.btnLayoutNumLabelLower.Name = "btnLayoutNumLabelLower"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnLayoutNumTickLabelLower.Name = "btnLayoutNumTickLabelLower"
        Me.btnLayoutGrpTickLabelLower.Name = "btnLayoutGrpTickLabelLower"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.panel1.Name = "panel1"
        Me.headingUnderline11.Name = "headingUnderline11"
        Me.panelNc9.Name = "panelNc9"
        Me.btnLayoutGrpLabelLower.Name = "btnLayoutGrpLabelLower"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.panelNc11.Name = "panelNc11"
        Me.btnLayoutNumLabelUpper.Name = "btnLayoutNumLabelUpper"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.panel3.Name = "panel3"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.panelNc34.Name = "panelNc34"
        Me.btnLayoutNumTickLabelUpper.Name = "btnLayoutNumTickLabelUpper"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.panelNc35.Name = "panelNc35"
        Me.btnLayoutGrpTickLabelUpper.Name = "btnLayoutGrpTickLabelUpper"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.btnTitleRight2Font.Name = "btnTitleRight2Font"
        Me.btnTitleRight1Shift.Name = "btnTitleRight1Shift"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.btnTitleRight1Font.Name = "btnTitleRight1Font"
        Me.checkTitleRight1.Name = "checkTitleRight1"
        Me.checkTitleRight2.Name = "checkTitleRight2"
        Me.btnTitleLeft2Shift.Name = "btnTitleLeft2Shift"
        Me.comboTitleLeft2.Name = "comboTitleLeft2"
        Me.btnTitleLeft2Font.Name = "btnTitleLeft2Font"
        Me.btnTitleLeft1Shift.Name = "btnTitleLeft1Shift"
        Me.ComboBoxNc.Name = "ComboBoxNc"
        Me.ButtonNc.Name = "ButtonNc"
        Me.CheckBoxNc1.Name = "CheckBoxNc1"
        Me.CheckBoxNc2.Name = "CheckBoxNc2"
        Me.PanelNc1.Name = "PanelNc1"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.LabelNc1.Name = "LabelNc1"
        Me.LabelNc2.Name = "LabelNc2"
        Me.LabelNc3.Name = "LabelNc3"
        Me.LabelNc4.Name = "LabelNc4"
        Me.SpinBoxNc1.Name = "SpinBoxNc1"
        Me.SpinBoxNc2.Name = "SpinBoxNc2"
        Me.SpinBoxNc3.Name = "SpinBoxNc3"
        Me.SpinBoxNc4.Name = "SpinBoxNc4"
        Me.ButtonOrange1.Name = "ButtonOrange1"
        Me.TabPage1.Name = "TabPage1"
        Me.PanelLabelTop1.Name = "PanelLabelTop1"
        Me.PanelNc2.Name = "PanelNc2"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNc5.Name = "LabelNc5"
        Me.LabelNc6.Name = "LabelNc6"
        Me.LabelNc7.Name = "LabelNc7"
        Me.PanelNc3.Name = "PanelNc3"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.LabelNc8.Name = "LabelNc8"
        Me.PanelNc4.Name = "PanelNc4"
        Me.PanelNc5.Name = "PanelNc5"
        Me.PanelNc6.Name = "PanelNc6"
        Me.PanelNc7.Name = "PanelNc7"
        Me.PanelNc8.Name = "PanelNc8"
        Me.PanelNc10.Name = "PanelNc10"
        Me.PanelNc12.Name = "PanelNc12"
        Me.PanelNc13.Name = "PanelNc13"
        Me.PanelNc14.Name = "PanelNc14"
        Me.PanelNc15.Name = "PanelNc15"
        Me.PanelNc16.Name = "PanelNc16"
        Me.PanelNc18.Name = "PanelNc18"
        Me.ButtonOrange2.Name = "ButtonOrange2"
        Me.ButtonOrange3.Name = "ButtonOrange3"
        Me.ButtonOrange4.Name = "ButtonOrange4"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage4.Name = "TabPage4"
        Me.PanelLabelTop2.Name = "PanelLabelTop2"
        Me.PanelLabelTop3.Name = "PanelLabelTop3"
        Me.PanelLabelTop4.Name = "PanelLabelTop4"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.PanelNc20.Name = "PanelNc20"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.PanelNc21.Name = "PanelNc21"
        Me.tabPage1Alt.Name = "tabPage1Alt"
        Me.tabPage2Alt.Name = "tabPage2Alt"
        Me.tabPage7Alt.Name = "tabPage7Alt"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.PrimarySpinBox.Name = "PrimarySpinBox"
        Me.SecondarySpinBox.Name = "SecondarySpinBox"
        Me.ChartContextMenu.Name = "ChartContextMenu"
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem9.Name = "MenuItem9"
        Me.MenuItem10.Name = "MenuItem10"
        Me.MenuItem11.Name = "MenuItem11"
        Me.TotalSpinBox.Name = "TotalSpinBox"
        Me.TitleLabel.Name = "TitleLabel"
        Me.ThresholdSpinBox.Name = "ThresholdSpinBox"
        Me.ValueLabel.Name = "ValueLabel"
        Me.MainPanel.Name = "MainPanel"
        Me.Underline.Name = "Underline"
        Me.TabControl.Name = "TabControl"
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.ChartPanel.Name = "ChartPanel"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioOrientVert.Name = "RadioOrientVert"
        Me.TabButton11.Name = "TabButton11"
        Me.MenuHelpCommonComponents.Name = "MenuHelpCommonComponents"
        Me.CheckCancelInteractive.Name = "CheckCancelInteractive"
        Me.panel2.Name = "panel2"
        Me.headingUnderline38.Name = "headingUnderline38"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.panel5.Name = "panel5"
        Me.label179.Name = "label179"
        Me.label180.Name = "label180"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.headingUnderline39.Name = "headingUnderline39"
        Me.label173.Name = "label173"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.tabPage17.Name = "tabPage17"
        Me.panelNc78.Name = "panelNc78"
        Me.tabPage18.Name = "tabPage18"
        Me.panelNc82.Name = "panelNc82"
        Me.panelNc92.Name = "panelNc92"
        Me.panel13.Name = "panel13"
        Me.label202.Name = "label202"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.headingUnderline60.Name = "headingUnderline60"
        Me.panel16.Name = "panel16"
        Me.label208.Name = "label208"
        Me.dropDownSLabelColorSource.Name = "dropDownSLabelColorSource"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.headingUnderline63.Name = "headingUnderline63"
        Me.panelNc79.Name = "panelNc79"
        Me.panelNc81.Name = "panelNc81"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.label186.Name = "label186"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.headingUnderline58.Name = "headingUnderline58"
        Me.panel11.Name = "panel11"
        Me.panelNc96.Name = "panelNc96"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.label192.Name = "label192"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.label193.Name = "label193"
        Me.labelNc54.Name = "labelNc54"
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.headingUnderline59.Name = "headingUnderline59"
        Me.panelNc98.Name = "panelNc98"
        Me.panelNc99.Name = "panelNc99"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.headingLine4.Name = "headingLine4"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.label108.Name = "label108"
        Me.comboYAxisMax.Name = "comboYAxisMax"
        Me.comboYAxisMin.Name = "comboYAxisMin"
        Me.comboXLineMax.Name = "comboXLineMax"
        Me.comboXLineMin.Name = "comboXLineMin"
        Me.comboYLineMax.Name = "comboYLineMax"
        Me.comboYLineMin.Name = "comboYLineMin"
        Me.comboYCrossesXLeft.Name = "comboYCrossesXLeft"
        Me.comboYCrossesXRight.Name = "comboYCrossesXRight"
        Me.comboXCrossesYTop.Name = "comboXCrossesYTop"
        Me.comboXCrossesYBottom.Name = "comboXCrossesYBottom"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.labelNc23.Name = "labelNc23"
        Me.labelNc22.Name = "labelNc22"
        Me.labelNc24.Name = "labelNc24"
        Me.labelNc27.Name = "labelNc27"
        Me.labelNc25.Name = "labelNc25"
        Me.headingUnderline6.Name = "headingUnderline6"
        Me.labelNc52.Name = "labelNc52"
        Me.comboDataMax.Name = "comboDataMax"
        Me.labelNc60.Name = "labelNc60"
        Me.comboDataMin.Name = "comboDataMin"
        Me.panelNc24.Name = "panelNc24"
        Me.headingUnderline9.Name = "headingUnderline9"
        Me.btnExNewData.Name = "btnExNewData"
        Me.panelNc67.Name = "panelNc67"
        Me.headingUnderline10.Name = "headingUnderline10"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.panelNc70.Name = "panelNc70"
        Me.headingUnderline30.Name = "headingUnderline30"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.panelNc80.Name = "panelNc80"
        Me.labelNc33.Name = "labelNc33"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.panelNc71.Name = "panelNc71"
        Me.splitContainer3.Name = "splitContainer3"
        Me.splitContainer3.Size = New System.Drawing.Size(1200, 900)
        Me.panelBlueBorder4.Name = "panelBlueBorder4"
        Me.panelNc104.Name = "panelNc104"
        Me.picBox.Name = "picBox"
        Me.panelPicBox.Name = "panelPicBox"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.btnExHide.Name = "btnExHide"
        Me.panelNc108.Name = "panelNc108"
        Me.panelBlueBorder6.Name = "panelBlueBorder6"
        Me.panelNc105.Name = "panelNc105"
        Me.btnDetach.Name = "btnDetach"
        Me.labelNc61.Name = "labelNc61"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.panelNc110.Name = "panelNc110"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.panelNc112.Name = "panelNc112"
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuFile.Name = "menuFile"
        Me.menuFileNew.Name = "menuFileNew"
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.menuFileLoad.Name = "menuFileLoad"
        Me.menuFileSave.Name = "menuFileSave"
        Me.mnuFile15.Name = "mnuFile15"
        Me.menuFileOk.Name = "menuFileOk"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelpPlot.Name = "menuHelpPlot"
        Me.panelHelp.Name = "panelHelp"
        Me.menuFileCancel.Name = "menuFileCancel"
        Me.btnHelp.Name = "btnHelp"
        Me.label150.Name = "label150"
        Me.label149.Name = "label149"
        Me.label14.Name = "label14"
        Me.checkGridBetweenX.Name = "checkGridBetweenX"
        Me.btnGridBetweenX.Name = "btnGridBetweenX"
        Me.panelNc199.Name = "panelNc199"
        Me.checkSymbolLine.Name = "checkSymbolLine"
        Me.panelNc204.Name = "panelNc204"
        Me.btnBarFill.Name = "btnBarFill"
        Me.btnBarBorder.Name = "btnBarBorder"
        Me.checkSymbol.Name = "checkSymbol"
        Me.btnBarSymbol.Name = "btnBarSymbol"
        Me.checkBarFill.Name = "checkBarFill"
        Me.checkBarBorder.Name = "checkBarBorder"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.headingLine14.Name = "headingLine14"
        Me.headingLine13.Name = "headingLine13"
        Me.headingLine12.Name = "headingLine12"
        Me.headingLine15.Name = "headingLine15"
        Me.panelFormBack1.Name = "panelFormBack1"
        Me.splitContainer1.Name = "splitContainer1"
        Me.splitContainer1.Size = New System.Drawing.Size(1200, 900)
        Me.splitContainer2.Name = "splitContainer2"
        Me.splitContainer2.Size = New System.Drawing.Size(1200, 900)
        Me.panelBlueBorder1.Name = "panelBlueBorder1"
        Me.tabButtonsPanel.Name = "tabButtonsPanel"
        Me.panelBlueBorder2.Name = "panelBlueBorder2"
        Me.panelButtons.Name = "panelButtons"
        Me.btnCancel.Name = "btnCancel"
        Me.btnOk.Name = "btnOk"
        Me.tabButton9.Name = "tabButton9"
        Me.tabButton7.Name = "tabButton7"
        Me.tabButton3.Name = "tabButton3"
        Me.tabButton6.Name = "tabButton6"
        Me.tabButton2.Name = "tabButton2"
        Me.tabButton5.Name = "tabButton5"
        Me.tabControl1.Name = "tabControl1"
        Me.tabPage2.Name = "tabPage2"
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPage5.Name = "tabPage5"
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPage9.Name = "tabPage9"
        Me.tabPanel9.Name = "tabPanel9"
        Me.tabPage7.Name = "tabPage7"
        Me.tabPanel7.Name = "tabPanel7"
        Me.panel4.Name = "panel4"
        Me.panelBlueTop1.Name = "panelBlueTop1"
        Me.label1.Name = "label1"
        Me.label2.Name = "label2"
        Me.headingLine3.Name = "headingLine3"
        Me.headingUnderline27.Name = "headingUnderline27"
        Me.headingUnderline28.Name = "headingUnderline28"
        Me.label3.Name = "label3"
        Me.label4.Name = "label4"
        Me.comboBoxNc4.Name = "comboBoxNc4"
        Me.comboBoxNc5.Name = "comboBoxNc5"
        Me.label5.Name = "label5"
        Me.panel33.Name = "panel33"
        Me.checkBox2.Name = "checkBox2"
        Me.checkBox3.Name = "checkBox3"
        Me.comboBoxNc6.Name = "comboBoxNc6"
        Me.button1.Name = "button1"
        Me.panel35.Name = "panel35"
        Me.checkBox4.Name = "checkBox4"
        Me.checkBox5.Name = "checkBox5"
        Me.comboBoxNc7.Name = "comboBoxNc7"
        Me.button10.Name = "button10"
        Me.comboLegend.Name = "comboLegend"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.checkLegend.Name = "checkLegend"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_OK.Name = "Btn_OK"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.Combo_Legend.Name = "Combo_Legend"
        Me.Btn_LegendFont.Name = "Btn_LegendFont"
        Me.Btn_TitleTop1Font.Name = "Btn_TitleTop1Font"
        Me.Check_Legend.Name = "Check_Legend"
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
        Me.Btn_InteriorFill.Name = "Btn_InteriorFill"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Panel50.Name = "Panel50"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_TopLine.Name = "Check_TopLine"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_TickLabelsTop.Name = "Check_TickLabelsTop"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_LayoutGrpLabelUpper.Name = "Btn_LayoutGrpLabelUpper"
        Me.Btn_LayoutNumLabelLower.Name = "Btn_LayoutNumLabelLower"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LayoutNumTickLabelLower.Name = "Btn_LayoutNumTickLabelLower"
        Me.Btn_LayoutGrpTickLabelLower.Name = "Btn_LayoutGrpTickLabelLower"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LayoutGrpLabelLower.Name = "Btn_LayoutGrpLabelLower"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_LayoutNumLabelUpper.Name = "Btn_LayoutNumLabelUpper"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.Btn_LayoutNumTickLabelUpper.Name = "Btn_LayoutNumTickLabelUpper"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_LayoutGrpTickLabelUpper.Name = "Btn_LayoutGrpTickLabelUpper"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_TitleRight2Shift.Name = "Btn_TitleRight2Shift"
        Me.Combo_TitleRight2.Name = "Combo_TitleRight2"
        Me.Btn_TitleRight2Font.Name = "Btn_TitleRight2Font"
        Me.Btn_TitleRight1Shift.Name = "Btn_TitleRight1Shift"
        Me.Combo_TitleRight1.Name = "Combo_TitleRight1"
        Me.Btn_TitleRight1Font.Name = "Btn_TitleRight1Font"
        Me.Check_TitleRight1.Name = "Check_TitleRight1"
        Me.Check_TitleRight2.Name = "Check_TitleRight2"
        Me.Btn_TitleLeft2Shift.Name = "Btn_TitleLeft2Shift"
        Me.Combo_TitleLeft2.Name = "Combo_TitleLeft2"
        Me.Btn_TitleLeft2Font.Name = "Btn_TitleLeft2Font"
        Me.Btn_TitleLeft1Shift.Name = "Btn_TitleLeft1Shift"
        Me.Combo_TitleLeft1.Name = "Combo_TitleLeft1"
        Me.Btn_TitleLeft1Font.Name = "Btn_TitleLeft1Font"
        Me.Check_TitleLeft1.Name = "Check_TitleLeft1"
        Me.Check_TitleLeft2.Name = "Check_TitleLeft2"
        Me.Panel12.Name = "Panel12"
        Me.HeadingUnderline14.Name = "HeadingUnderline14"
        Me.Label146.Name = "Label146"
        Me.Label151.Name = "Label151"
        Me.Label160.Name = "Label160"
        Me.Label161.Name = "Label161"
        Me.Spin_BorderTop.Name = "Spin_BorderTop"
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC40.Name = "PanelNC40"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC34.Name = "LabelNC34"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC63.Name = "PanelNC63"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.PanelNC23.Name = "PanelNC23"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
        Me.PanelNC48.Name = "PanelNC48"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC74.Name = "PanelNC74"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.PanelNC77.Name = "PanelNC77"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.LabelNC10.Name = "LabelNC10"
        Me.PanelNC106.Name = "PanelNC106"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Label20.Name = "Label20"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Label157.Name = "Label157"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.PanelNC109.Name = "PanelNC109"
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
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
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
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Label167.Name = "Label167"
        Me.Spin_NumGrp1s.Name = "Spin_NumGrp1s"
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabPage8.Name = "TabPage8"
        Me.PanelNC111.Name = "PanelNC111"
        Me.Radio_5.Name = "Radio_5"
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
        Me.PanelNC115.Name = "PanelNC115"
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.PanelNC120.Name = "PanelNC120"
        Me.PanelNC127.Name = "PanelNC127"
        Me.HeadingUnderline25.Name = "HeadingUnderline25"
        Me.PanelNC128.Name = "PanelNC128"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.LabelNC38.Name = "LabelNC38"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.LabelNC43.Name = "LabelNC43"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
        Me.LabelNC44.Name = "LabelNC44"
        Me.TextBox_RefLineX1.Name = "TextBox_RefLineX1"
        Me.Btn_RefLine.Name = "Btn_RefLine"
        Me.Btn_AddLine.Name = "Btn_AddLine"
        Me.LabelNC14.Name = "LabelNC14"
        Me.LabelNC47.Name = "LabelNC47"
        Me.LabelNC48.Name = "LabelNC48"
        Me.LabelNC49.Name = "LabelNC49"
        Me.LabelNC46.Name = "LabelNC46"
        Me.PanelNC129.Name = "PanelNC129"
        Me.Btn_AddComment.Name = "Btn_AddComment"
        Me.PanelNC131.Name = "PanelNC131"
        Me.Btn_CommentFont.Name = "Btn_CommentFont"
        Me.TextBox_Comment.Name = "TextBox_Comment"
        Me.TextBox_CommentLocationH.Name = "TextBox_CommentLocationH"
        Me.TextBox_CommentLocationV.Name = "TextBox_CommentLocationV"
        Me.Spin_CommentAngle.Name = "Spin_CommentAngle"
        Me.Label170.Name = "Label170"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Label172.Name = "Label172"
        Me.Btn_AddSymbol.Name = "Btn_AddSymbol"
        Me.PanelNC73.Name = "PanelNC73"
        Me.LabelNC50.Name = "LabelNC50"
        Me.LabelNC51.Name = "LabelNC51"
        Me.TextBox_RefSymbolY.Name = "TextBox_RefSymbolY"
        Me.LabelNC53.Name = "LabelNC53"
        Me.TextBox_RefSymbolX.Name = "TextBox_RefSymbolX"
        Me.LabelNC55.Name = "LabelNC55"
        Me.LabelNC57.Name = "LabelNC57"
        Me.LabelNC59.Name = "LabelNC59"
        Me.Btn_RefSym.Name = "Btn_RefSym"
        Me.HeadingUnderline54.Name = "HeadingUnderline54"
        Me.Label176.Name = "Label176"
        Me.TextBox_GLabelText.Name = "TextBox_GLabelText"
        Me.Btn_GLabelFont.Name = "Btn_GLabelFont"
        Me.Btn_GLabelShiftI.Name = "Btn_GLabelShiftI"
        Me.TabPage16.Name = "TabPage16"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Label205.Name = "Label205"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.Panel14.Name = "Panel14"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Label216.Name = "Label216"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Label217.Name = "Label217"
        Me.PanelNC134.Name = "PanelNC134"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.PanelNC133.Name = "PanelNC133"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.Label218.Name = "Label218"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Label219.Name = "Label219"
        Me.Label220.Name = "Label220"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.PanelNC136.Name = "PanelNC136"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Label229.Name = "Label229"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.LabelNC64.Name = "LabelNC64"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.LabelNC41.Name = "LabelNC41"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.PanelNC137.Name = "PanelNC137"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendShowGroup.Name = "Check_LegendShowGroup"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC140.Name = "PanelNC140"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Label222.Name = "Label222"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.LabelNC66.Name = "LabelNC66"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.LabelNC67.Name = "LabelNC67"
        Me.Label215.Name = "Label215"
        Me.Label221.Name = "Label221"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Label203.Name = "Label203"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.Label230.Name = "Label230"
        Me.LabelNC58.Name = "LabelNC58"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Label231.Name = "Label231"
        Me.PanelNC139.Name = "PanelNC139"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.PanelNC101.Name = "PanelNC101"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Label174.Name = "Label174"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.Label177.Name = "Label177"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.PanelNC72.Name = "PanelNC72"
        Me.PanelNC103.Name = "PanelNC103"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.PanelNC118.Name = "PanelNC118"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.PanelNC130.Name = "PanelNC130"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC9.Name = "LabelNC9"
        Me.HeadingUnderline18.Name = "HeadingUnderline18"
        Me.LabelNC17.Name = "LabelNC17"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.PanelNC29.Name = "PanelNC29"
        Me.Label47.Name = "Label47"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Label51.Name = "Label51"
        Me.LabelNC19.Name = "LabelNC19"
        Me.LabelNC20.Name = "LabelNC20"
        Me.LabelNC21.Name = "LabelNC21"
        Me.PanelNC43.Name = "PanelNC43"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.Label107.Name = "Label107"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.PanelNC66.Name = "PanelNC66"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Label111.Name = "Label111"
        Me.Combo_YAxisMax.Name = "Combo_YAxisMax"
        Me.Combo_YAxisMin.Name = "Combo_YAxisMin"
        Me.Combo_XLineMax.Name = "Combo_XLineMax"
        Me.Combo_XLineMin.Name = "Combo_XLineMin"
        Me.Combo_YLineMax.Name = "Combo_YLineMax"
        Me.Combo_YLineMin.Name = "Combo_YLineMin"
        Me.Combo_YCrossesXLeft.Name = "Combo_YCrossesXLeft"
        Me.Combo_YCrossesXRight.Name = "Combo_YCrossesXRight"
        Me.Combo_XCrossesYTop.Name = "Combo_XCrossesYTop"
        Me.Combo_XCrossesYBottom.Name = "Combo_XCrossesYBottom"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.Combo_DataMax.Name = "Combo_DataMax"
        Me.Combo_DataMin.Name = "Combo_DataMin"
        Me.Btn_ExNewData.Name = "Btn_ExNewData"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me._MnuFile_15.Name = "_MnuFile_15"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Check_GridBetweenX.Name = "Check_GridBetweenX"
        Me.Btn_GridBetweenX.Name = "Btn_GridBetweenX"
        Me.Check_SymbolLine.Name = "Check_SymbolLine"
        Me.Btn_BarFill.Name = "Btn_BarFill"
        Me.Btn_BarBorder.Name = "Btn_BarBorder"
        Me.Check_Symbol.Name = "Check_Symbol"
        Me.Btn_BarSymbol.Name = "Btn_BarSymbol"
        Me.Check_BarFill.Name = "Check_BarFill"
        Me.Check_BarBorder.Name = "Check_BarBorder"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.Btn_ConnectMeans.Name = "Btn_ConnectMeans"
        Me.Check_ConnectBetweenMeans.Name = "Check_ConnectBetweenMeans"
        Me.PanelNC22.Name = "PanelNC22"
        Me.Btn_CumLineFormat.Name = "Btn_CumLineFormat"
        Me.Combo_OtherValue.Name = "Combo_OtherValue"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC57.Name = "PanelNC57"
        Me.LabelNC18.Name = "LabelNC18"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Check_Stack.Name = "Check_Stack"
        Me.Check_Other.Name = "Check_Other"
        Me.Btn_DataLabelLayoutPct.Name = "Btn_DataLabelLayoutPct"
        Me.Btn_DataLabelFontPct.Name = "Btn_DataLabelFontPct"
        Me.Check_DataLabelsPct.Name = "Check_DataLabelsPct"
        Me.LabelNC62.Name = "LabelNC62"
        Me.Combo_OtherLabel.Name = "Combo_OtherLabel"
        Me.DropDown_AxisScale.Name = "DropDown_AxisScale"
        Me.LabelNC63.Name = "LabelNC63"
        Me.PanelNC50.Name = "PanelNC50"
        Me.DropDown_SortOrder.Name = "DropDown_SortOrder"
        Me.LabelNC69.Name = "LabelNC69"
        Me.LabelNC37.Name = "LabelNC37"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_DataLabelFormatPct.Name = "Btn_DataLabelFormatPct"
        Me.Btn_DataLabelFormat.Name = "Btn_DataLabelFormat"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.PanelNC33.Name = "PanelNC33"
        Me.LabelNC68.Name = "LabelNC68"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Spin_GapGroup.Name = "Spin_GapGroup"
        Me.LabelNC39.Name = "LabelNC39"
        Me.PanelNC192.Name = "PanelNC192"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.Radio_OrientHort.Name = "Radio_OrientHort"
        Me.Radio_OrientVert.Name = "Radio_OrientVert"
        Me.TabButton_11.Name = "TabButton_11"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.PanelMain.Name = "PanelMain"
        Me.UnderlineMain.Name = "UnderlineMain"
        Me.PanelSecondary.Name = "PanelSecondary"
        Me.UnderlineSecondary.Name = "UnderlineSecondary"
        Me.PanelTertiary.Name = "PanelTertiary"
        Me.UnderlineTertiary.Name = "UnderlineTertiary"
        Me.PanelQuaternary.Name = "PanelQuaternary"
        Me.UnderlineQuaternary.Name = "UnderlineQuaternary"
        Me.PanelFifth.Name = "PanelFifth"
        Me.UnderlineFifth.Name = "UnderlineFifth"
        Me.PanelSixth.Name = "PanelSixth"
        Me.UnderlineSixth.Name = "UnderlineSixth"
        Me.LabelFirst.Name = "LabelFirst"
        Me.PanelSeventh.Name = "PanelSeventh"
        Me.UnderlineSeventh.Name = "UnderlineSeventh"
        Me.LabelSecond.Name = "LabelSecond"
        Me.LabelThird.Name = "LabelThird"
        Me.UnderlineEighth.Name = "UnderlineEighth"
        Me.SpinBoxFirst.Name = "SpinBoxFirst"
        Me.SpinBoxSecond.Name = "SpinBoxSecond"
        Me.LabelFourth.Name = "LabelFourth"
        Me.UnderlineNinth.Name = "UnderlineNinth"
        Me.LabelFifth.Name = "LabelFifth"
        Me.LabelSixth.Name = "LabelSixth"
        Me.UnderlineTenth.Name = "UnderlineTenth"
        Me.CheckBoxFirst.Name = "CheckBoxFirst"
        Me.SpinBoxThird.Name = "SpinBoxThird"
        Me.LabelSeventh.Name = "LabelSeventh"
        Me.SplitButtonSecond.Name = "SplitButtonSecond"
        Me.CheckBoxSecond.Name = "CheckBoxSecond"
        Me.PanelEighth.Name = "PanelEighth"
        Me.ContextMenu.Name = "ContextMenu"
        Me.MenuItemFirst.Name = "MenuItemFirst"
        Me.MenuItemSecond.Name = "MenuItemSecond"
        Me.MenuItemThird.Name = "MenuItemThird"
        Me.MenuItemFourth.Name = "MenuItemFourth"
        Me.MenuItemFifth.Name = "MenuItemFifth"
        Me.MenuItemSixth.Name = "MenuItemSixth"
        Me.MenuItemSeventh.Name = "MenuItemSeventh"
        Me.MenuItemEighth.Name = "MenuItemEighth"
        Me.MenuItemNinth.Name = "MenuItemNinth"
        Me.MenuItemTenth.Name = "MenuItemTenth"
        Me.MenuItemEleventh.Name = "MenuItemEleventh"
        Me.SpinBoxFourth.Name = "SpinBoxFourth"
        Me.SpinBoxFifth.Name = "SpinBoxFifth"
        Me.ParetoComboBox01.Name = "ParetoComboBox01"
        Me.ParetoLabel01.Name = "ParetoLabel01"
        Me.ParetoLabel02.Name = "ParetoLabel02"
        Me.ParetoLabel03.Name = "ParetoLabel03"
        Me.ParetoSpinBox01.Name = "ParetoSpinBox01"
        Me.ParetoLabel04.Name = "ParetoLabel04"
        Me.ParetoSpinBox02.Name = "ParetoSpinBox02"
        Me.ParetoComboBox02.Name = "ParetoComboBox02"
        Me.ParetoLabel05.Name = "ParetoLabel05"
        Me.ParetoLabel06.Name = "ParetoLabel06"
        Me.ParetoComboBox03.Name = "ParetoComboBox03"
        Me.ParetoCheckBox01.Name = "ParetoCheckBox01"
        Me.ParetoLabel07.Name = "ParetoLabel07"
        Me.ParetoPanel01.Name = "ParetoPanel01"
        Me.ParetoCheckBox02.Name = "ParetoCheckBox02"
        Me.ParetoPanel02.Name = "ParetoPanel02"
        Me.ParetoButton01.Name = "ParetoButton01"
        Me.ParetoComboBox04.Name = "ParetoComboBox04"
        Me.ParetoButton02.Name = "ParetoButton02"
        Me.ParetoCheckBox03.Name = "ParetoCheckBox03"
        Me.ParetoSpinBox03.Name = "ParetoSpinBox03"
        Me.ParetoCheckBox04.Name = "ParetoCheckBox04"
        Me.ParetoSpinBox04.Name = "ParetoSpinBox04"
        Me.ParetoCheckBox05.Name = "ParetoCheckBox05"
        Me.ParetoSpinBox05.Name = "ParetoSpinBox05"
        Me.ParetoCheckBox06.Name = "ParetoCheckBox06"
        Me.ParetoSpinBox06.Name = "ParetoSpinBox06"
        Me.ParetoLabel08.Name = "ParetoLabel08"
        Me.ParetoCheckedList01.Name = "ParetoCheckedList01"
        Me.ParetoCheckedList02.Name = "ParetoCheckedList02"
        Me.ParetoCheckedList03.Name = "ParetoCheckedList03"
        Me.ParetoLabel09.Name = "ParetoLabel09"
        Me.ParetoCheckedList05.Name = "ParetoCheckedList05"
        Me.ParetoCheckedList06.Name = "ParetoCheckedList06"
        Me.ParetoPanel03.Name = "ParetoPanel03"
        Me.ParetoPanel04.Name = "ParetoPanel04"
        Me.ParetoTextBox01.Name = "ParetoTextBox01"
        Me.ParetoCheckBox07.Name = "ParetoCheckBox07"
        Me.ParetoButton03.Name = "ParetoButton03"
        Me.ParetoButton04.Name = "ParetoButton04"
        Me.ParetoPanel05.Name = "ParetoPanel05"
        Me.ParetoButton05.Name = "ParetoButton05"
        Me.ParetoButton06.Name = "ParetoButton06"
        Me.ParetoTextBox02.Name = "ParetoTextBox02"
        Me.ParetoCheckBox08.Name = "ParetoCheckBox08"
        Me.ParetoPanel06.Name = "ParetoPanel06"
        Me.ParetoButton07.Name = "ParetoButton07"
        Me.ParetoButton08.Name = "ParetoButton08"
        Me.ParetoTextBox03.Name = "ParetoTextBox03"
        Me.ParetoCheckBox09.Name = "ParetoCheckBox09"
        Me.ParetoPanel07.Name = "ParetoPanel07"
        Me.ParetoHeadingUnderline01.Name = "ParetoHeadingUnderline01"
        Me.ParetoLabel10.Name = "ParetoLabel10"
        Me.radio6.Name = "radio6"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnAddLine.Name = "btnAddLine"
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.btnRefSym.Name = "btnRefSym"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        Me.btnConnectMeans.Name = "btnConnectMeans"
        Me.checkConnectBetweenMeans.Name = "checkConnectBetweenMeans"
        Me.btnCumLineFormat.Name = "btnCumLineFormat"
        Me.comboOtherValue.Name = "comboOtherValue"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.checkStack.Name = "checkStack"
        Me.checkOther.Name = "checkOther"
        Me.btnDataLabelLayoutPct.Name = "btnDataLabelLayoutPct"
        Me.btnDataLabelFontPct.Name = "btnDataLabelFontPct"
        Me.checkDataLabelsPct.Name = "checkDataLabelsPct"
        Me.comboOtherLabel.Name = "comboOtherLabel"
        Me.dropDownAxisScale.Name = "dropDownAxisScale"
        Me.dropDownSortOrder.Name = "dropDownSortOrder"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnDataLabelFormatPct.Name = "btnDataLabelFormatPct"
        Me.btnDataLabelFormat.Name = "btnDataLabelFormat"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.tabPage11.Name = "tabPage11"
        Me.tabPanel11.Name = "tabPanel11"
        Me.spinGapGroup.Name = "spinGapGroup"
        Me.radioOrientHort.Name = "radioOrientHort"
        Me.checkTitleTop1.Name = "checkTitleTop1"
        Me.btnTitleBottom2Font.Name = "btnTitleBottom2Font"
        Me.btnTitleTop2Font.Name = "btnTitleTop2Font"
        Me.comboTitleBottom2.Name = "comboTitleBottom2"
        Me.checkTitleTop2.Name = "checkTitleTop2"
        Me.comboTitleBottom1.Name = "comboTitleBottom1"
        Me.comboTitleTop2.Name = "comboTitleTop2"
        Me.checkTitleBottom2.Name = "checkTitleBottom2"
        Me.checkTitleBottom1.Name = "checkTitleBottom1"
        Me.comboTitleTop1.Name = "comboTitleTop1"
        Me.btnTitleBottom1Font.Name = "btnTitleBottom1Font"
        Me.btnInteriorFill.Name = "btnInteriorFill"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPage6.Name = "tabPage6"
        Me.tabPanel6.Name = "tabPanel6"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.checkTopLine.Name = "checkTopLine"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.dropDownLegendVertSpacingGrp.Name = "dropDownLegendVertSpacingGrp"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.checkLegendNewColValue.Name = "checkLegendNewColValue"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.checkLegendShowGroup.Name = "checkLegendShowGroup"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.dropDownLegendDispSymRefSym.Name = "dropDownLegendDispSymRefSym"
        Me.dropDownLegendUseSizeRefSym.Name = "dropDownLegendUseSizeRefSym"
        Me.MainSplit.Name = "MainSplit"
        Me.MainSplit.Size = New System.Drawing.Size(1200, 900)
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.RadioButtonNC2.Name = "RadioButtonNC2"
        Me.Button23.Name = "Button23"
        Me.Button073.Name = "Button073"
        Me.Button52.Name = "Button52"
        Me.Button083.Name = "Button083"
        Me.Button3.Name = "Button3"
        Me.Button092.Name = "Button092"
        Me.CheckBox012.Name = "CheckBox012"
        Me.ComboBox04.Name = "ComboBox04"
        Me.CheckBox022.Name = "CheckBox022"
        Me.ComboBox032.Name = "ComboBox032"
        Me.CheckBox04.Name = "CheckBox04"
        Me.ComboBox022.Name = "ComboBox022"
        Me.CheckBox03.Name = "CheckBox03"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox5.Name = "ComboBox5"
        Me.CheckBox1.Name = "CheckBox1"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox32.Name = "ComboBox32"
        Me.RefreshButton.Name = "RefreshButton"
        Me.Button02.Name = "Button02"
        Me.Button032.Name = "Button032"
        Me.Button01.Name = "Button01"
        Me.Button42.Name = "Button42"
        Me.Button6.Name = "Button6"
        Me.Button5.Name = "Button5"
        Me.Button32.Name = "Button32"
        Me.Button26.Name = "Button26"
        Me.Button24.Name = "Button24"
        Me.Button22.Name = "Button22"
        Me.Button27.Name = "Button27"
        Me.Button25.Name = "Button25"
        Me.Button232.Name = "Button232"
        Me.Button21.Name = "Button21"
        Me.CheckBox14.Name = "CheckBox14"
        Me.Panel012.Name = "Panel012"
        Me.CheckBox13.Name = "CheckBox13"
        Me.Panel63.Name = "Panel63"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox122.Name = "CheckBox122"
        Me.Panel53.Name = "Panel53"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox12.Name = "ComboBox12"
        Me.Button042.Name = "Button042"
        Me.Button2.Name = "Button2"
        Me.Button72.Name = "Button72"
        Me.Button13.Name = "Button13"
        Me.Button122.Name = "Button122"
        Me.Button14.Name = "Button14"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.Button05.Name = "Button05"
        Me.Button16.Name = "Button16"
        Me.Button11.Name = "Button11"
        Me.Button8.Name = "Button8"
        Me.Button4.Name = "Button4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox6.Name = "TextBox6"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox4.Name = "SpinBox4"
        Me.ComboBox013.Name = "ComboBox013"
        Me.ComboBox033.Name = "ComboBox033"
        Me.ComboBox02.Name = "ComboBox02"
        Me.FilterCombo.Name = "FilterCombo"
        Me.SortCombo.Name = "SortCombo"
        Me.RegionCombo.Name = "RegionCombo"
        Me.MonthCombo.Name = "MonthCombo"
        Me.GroupCombo.Name = "GroupCombo"
        Me.YearCombo.Name = "YearCombo"
        Me.DayCombo.Name = "DayCombo"
        Me.StartCombo.Name = "StartCombo"
        Me.LevelCombo.Name = "LevelCombo"
        Me.EndCombo.Name = "EndCombo"
        Me.ModeCombo.Name = "ModeCombo"
        Me.TypeCombo.Name = "TypeCombo"
        Me.OrderCombo.Name = "OrderCombo"
        Me.KindCombo.Name = "KindCombo"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.ComboBoxNC3.Name = "ComboBoxNC3"
        Me.CheckBox16.Name = "CheckBox16"
        Me.Panel022.Name = "Panel022"
        Me.CheckBox15.Name = "CheckBox15"
        Me.Panel7.Name = "Panel7"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox23.Name = "CheckBox23"
        Me.Button03.Name = "Button03"
        Me.Button023.Name = "Button023"
        Me.CheckBox22.Name = "CheckBox22"
        Me.Panel032.Name = "Panel032"
        Me.CheckBox21.Name = "CheckBox21"
        Me.Panel82.Name = "Panel82"
        Me.CheckBox26.Name = "CheckBox26"
        Me.Panel9.Name = "Panel9"
        Me.CheckBox25.Name = "CheckBox25"
        Me.Panel23.Name = "Panel23"
        Me.Button09.Name = "Button09"
        Me.Button15.Name = "Button15"
        Me.Button17.Name = "Button17"
        Me.Button102.Name = "Button102"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ButtonNC8.Name = "ButtonNC8"
        Me.ButtonNC7.Name = "ButtonNC7"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.CheckBox18.Name = "CheckBox18"
        Me.Button072.Name = "Button072"
        Me.CheckBox17.Name = "CheckBox17"
        Me.Button19.Name = "Button19"
        Me.CheckBox20.Name = "CheckBox20"
        Me.Button08.Name = "Button08"
        Me.CheckBox19.Name = "CheckBox19"
        Me.Button18.Name = "Button18"
        Me.CheckBox282.Name = "CheckBox282"
        Me.Button062.Name = "Button062"
        Me.CheckBox27.Name = "CheckBox27"
        Me.Button20.Name = "Button20"
        Me.Button012.Name = "Button012"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox8.Name = "TextBox8"
        Me.SplitButton22.Name = "SplitButton22"
        Me.ButtonNC10.Name = "ButtonNC10"
        Me.ButtonNC9.Name = "ButtonNC9"
        Me.Button06.Name = "Button06"
        Me.Button052.Name = "Button052"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.ButtonNC13.Name = "ButtonNC13"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.ButtonNC11.Name = "ButtonNC11"
        Me.ShowCheck.Name = "ShowCheck"
        Me.DetailCheck.Name = "DetailCheck"
        Me.FooterPanel3.Name = "FooterPanel3"
        Me.CompareCheck.Name = "CompareCheck"
        Me.FilterPanel.Name = "FilterPanel"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton01.Name = "SplitButton01"
        Me.ResetButton2.Name = "ResetButton2"
        Me.ConfirmButton2.Name = "ConfirmButton2"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.AutoSaveCheckBox.Name = "AutoSaveCheckBox"
        Me.PreviewCheckBox.Name = "PreviewCheckBox"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.DetailCheckBox.Name = "DetailCheckBox"
        Me.Panel09.Name = "Panel09"
        Me.Panel05.Name = "Panel05"
        Me.Button9.Name = "Button9"
        Me.LegendCheck.Name = "LegendCheck"
        Me.CheckBox7.Name = "CheckBox7"
        Me.SelectionComboBox.Name = "SelectionComboBox"
        Me.Panel62.Name = "Panel62"
        Me.CheckBox6.Name = "CheckBox6"
        Me.FilterComboBox.Name = "FilterComboBox"
        Me.PrintButton.Name = "PrintButton"
        Me.Button62.Name = "Button62"
        Me.Button12.Name = "Button12"
        Me.Button013.Name = "Button013"
        Me.Button7.Name = "Button7"
        Me.Button033.Name = "Button033"
        Me.Button07.Name = "Button07"
        Me.Button022.Name = "Button022"
        Me.Button063.Name = "Button063"
        Me.Button053.Name = "Button053"
        Me.Button093.Name = "Button093"
        Me.Button04.Name = "Button04"
        Me.Button082.Name = "Button082"
        Me.PeriodCombo.Name = "PeriodCombo"
        Me.UnitCombo.Name = "UnitCombo"
        Me.RunButton.Name = "RunButton"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox023.Name = "ComboBox023"
        Me.ComboBox042.Name = "ComboBox042"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox02.Name = "SpinBox02"
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox2.Name = "TextBox2"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox032.Name = "CheckBox032"
        Me.Panel52.Name = "Panel52"
        Me.CheckBox072.Name = "CheckBox072"
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox8.Name = "CheckBox8"
        Me.Panel73.Name = "Panel73"
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox22.Name = "SpinBox22"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox12.Name = "TextBox12"
        Me.CheckBox08.Name = "CheckBox08"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox05.Name = "CheckBox05"
        Me.EnableCheckBox.Name = "EnableCheckBox"
        Me.CheckBox062.Name = "CheckBox062"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.OptionCheck.Name = "OptionCheck"
        Me.PreviewPicture.Name = "PreviewPicture"
        Me.ContentPanel2.Name = "ContentPanel2"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.DetailSplitter.Name = "DetailSplitter"
        Me.DetailSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.Button043.Name = "Button043"
        Me.ListBox01.Name = "ListBox01"
        Me.ListBox02.Name = "ListBox02"
        Me.FooterPanel.Name = "FooterPanel"
        Me.MainTabControl.Name = "MainTabControl"
        Me.SidebarBorderPanel.Name = "SidebarBorderPanel"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HelpButton.Name = "HelpButton"
        Me.CancelButton2.Name = "CancelButton2"
        Me.ActionButton.Name = "ActionButton"
        Me.Panel6.Name = "Panel6"
        Me.Panel72.Name = "Panel72"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox03.Name = "ComboBox03"
        Me.Panel042.Name = "Panel042"
        Me.InputButton.Name = "InputButton"
        Me.MainPanel2.Name = "MainPanel2"
        Me.ResetButton.Name = "ResetButton"
        Me.CancelButton.Name = "CancelButton"
        Me.FooterPanel2.Name = "FooterPanel2"
        Me.Panel02.Name = "Panel02"
        Me.CheckBox222.Name = "CheckBox222"
        Me.Panel22.Name = "Panel22"
        Me.Button.Name = "Button"
        Me.CheckBox110.Name = "CheckBox110"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Controls.Add(Me.tabPage1Alt)
        Me.TabControl.Controls.Add(Me.tabPage2Alt)
        Me.TabControl.Controls.Add(Me.tabPage7Alt)
        Me.TabControl.Controls.Add(Me.FirstTabPage)
        Me.TabControl.Controls.Add(Me.SecondTabPage)
        Me.TabControl.Controls.Add(Me.tabPage17)
        Me.TabControl.Controls.Add(Me.tabPage18)
        Me.TabControl.Controls.Add(Me.tabPage2)
        Me.TabControl.Controls.Add(Me.tabPage5)
        Me.TabControl.Controls.Add(Me.tabPage9)
        Me.TabControl.Controls.Add(Me.tabPage7)
        Me.TabControl.Controls.Add(Me.TabPage8)
        Me.TabControl.Controls.Add(Me.TabPage16)
        Me.TabControl.Controls.Add(Me.tabPage11)
        Me.TabControl.Controls.Add(Me.tabPage6)
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.Add(Me.MenuItem1)
        Me.menuStrip1.Items.Add(Me.MenuItem2)
        Me.menuStrip1.Items.Add(Me.MenuItem3)
        Me.menuStrip1.Items.Add(Me.MenuItem4)
        Me.menuStrip1.Items.Add(Me.MenuItem5)
        Me.menuStrip1.Items.Add(Me.MenuItem6)
        Me.menuStrip1.Items.Add(Me.MenuItem7)
        Me.menuStrip1.Items.Add(Me.MenuItem8)
        Me.menuStrip1.Items.Add(Me.MenuItem9)
        Me.menuStrip1.Items.Add(Me.MenuItem10)
        Me.menuStrip1.Items.Add(Me.MenuItem11)
        Me.menuStrip1.Items.Add(Me.MenuHelpCommonComponents)
        Me.menuStrip1.Items.Add(Me.menuFile)
        Me.menuStrip1.Items.Add(Me.menuFileNew)
        Me.menuStrip1.Items.Add(Me.toolStripMenuItem1)
        Me.menuStrip1.Items.Add(Me.menuFileLoad)
        Me.menuStrip1.Items.Add(Me.menuFileSave)
        Me.menuStrip1.Items.Add(Me.mnuFile15)
        Me.menuStrip1.Items.Add(Me.menuFileOk)
        Me.menuStrip1.Items.Add(Me.menuHelp)
        Me.menuStrip1.Items.Add(Me.menuHelpPlot)
        Me.menuStrip1.Items.Add(Me.menuFileCancel)
        Me.menuStrip1.Items.Add(Me._MnuFile_15)
        Me.menuStrip1.Items.Add(Me.Menu_Help)
        Me.menuStrip1.Items.Add(Me.MenuItemFirst)
        Me.menuStrip1.Items.Add(Me.MenuItemSecond)
        Me.menuStrip1.Items.Add(Me.MenuItemThird)
        Me.menuStrip1.Items.Add(Me.MenuItemFourth)
        Me.menuStrip1.Items.Add(Me.MenuItemFifth)
        Me.menuStrip1.Items.Add(Me.MenuItemSixth)
        Me.menuStrip1.Items.Add(Me.MenuItemSeventh)
        Me.menuStrip1.Items.Add(Me.MenuItemEighth)
        Me.menuStrip1.Items.Add(Me.MenuItemNinth)
        Me.menuStrip1.Items.Add(Me.MenuItemTenth)
        Me.menuStrip1.Items.Add(Me.MenuItemEleventh)
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Shapes.Add(Me.RectangleShape)
        Me.shapeContainer2.Shapes.Add(Me.RectangleShape1)
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.TabPage_2)
        Me.MainTabControl.Controls.Add(Me.TabPage_5)
        Me.MainTabControl.Controls.Add(Me.TabPage_9)
        Me.MainTabControl.Controls.Add(Me.TabPage_7)
        Me.MainTabControl.Controls.Add(Me.TabPage_3)
        Me.MainTabControl.Controls.Add(Me.TabPage_6)
        Me.MainTabControl.Controls.Add(Me.TabPage_8)
        Me.MainTabControl.Controls.Add(Me.TabPage_4)
        Me.MainTabControl.Controls.Add(Me.TabPage_1)
        Me.MainTabControl.Controls.Add(Me.TabPage_10)
        Me.MainTabControl.Controls.Add(Me.TabPage_11)
        Me.TabPage_2.Controls.Add(Me.PanelLabelTop1)
        Me.TabPage_5.Controls.Add(Me.PanelLabelTop2)
        Me.TabPage_9.Controls.Add(Me.PanelLabelTop3)
        Me.TabPage_7.Controls.Add(Me.PanelLabelTop4)
        Me.TabPage_3.Controls.Add(Me.tabPanel2)
        Me.TabPage_6.Controls.Add(Me.tabPanel5)
        Me.TabPage_8.Controls.Add(Me.tabPanel9)
        Me.TabPage_4.Controls.Add(Me.tabPanel7)
        Me.TabPage_1.Controls.Add(Me.TabPanel_2)
        Me.TabPage_10.Controls.Add(Me.TabPanel_5)
        Me.TabPage_11.Controls.Add(Me.TabPanel_9)
        Me.TabPage_2.Controls.Add(Me.TabPanel_7)
        Me.TabPage_5.Controls.Add(Me.TabPanel_3)
        Me.TabPage_9.Controls.Add(Me.TabPanel_6)
        Me.TabPage_7.Controls.Add(Me.TabPanel_8)
        Me.TabPage_3.Controls.Add(Me.TabPanel_4)
        Me.TabPage_6.Controls.Add(Me.TabPanel_1)
        Me.TabPage_8.Controls.Add(Me.TabPanel_10)
        Me.TabPage_4.Controls.Add(Me.TabPanel_11)
        Me.TabPage_1.Controls.Add(Me.tabPanel11)
        Me.TabPage_10.Controls.Add(Me.tabPanel3)
        Me.TabPage_11.Controls.Add(Me.tabPanel6)
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.TabButton11)
        Me.FooterPanel.Controls.Add(Me.tabButton9)
        Me.FooterPanel.Controls.Add(Me.tabButton7)
        Me.FooterPanel.Controls.Add(Me.tabButton3)
        Me.FooterPanel.Controls.Add(Me.tabButton6)
        Me.FooterPanel.Controls.Add(Me.tabButton2)
        Me.FooterPanel.Controls.Add(Me.tabButton5)
        Me.FooterPanel.Controls.Add(Me.TabButton_9)
        Me.FooterPanel.Controls.Add(Me.TabButton_7)
        Me.FooterPanel.Controls.Add(Me.TabButton_3)
        Me.FooterPanel.Controls.Add(Me.TabButton_6)
        Me.FooterPanel.Controls.Add(Me.TabButton_2)
        Me.FooterPanel.Controls.Add(Me.TabButton_5)
        Me.FooterPanel.Controls.Add(Me.TabButton_8)
        Me.FooterPanel.Controls.Add(Me.TabButton_10)
        Me.FooterPanel.Controls.Add(Me.TabButton_1)
        Me.FooterPanel.Controls.Add(Me.TabButton_4)
        Me.FooterPanel.Controls.Add(Me.TabButton_11)
        '
        'ParetoFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.ExportSplit)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.SplitButton10)
        Me.Controls.Add(Me.SplitButton11)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton13)
        Me.Controls.Add(Me.SplitButtonFirst)
        Me.Controls.Add(Me.SplitButton6)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.SplitButton9)
        Me.Controls.Add(Me.SplitButton)
        Me.Controls.Add(Me.SplitButton23)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.SplitButton8)
        Me.Controls.Add(Me.SplitButton7)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.ParetoCheckedList04)
        Me.Controls.Add(Me.panelNc19)
        Me.Controls.Add(Me.btnLeftAxisLine)
        Me.Controls.Add(Me.btnBottomAxisLine)
        Me.Controls.Add(Me.btnLine2Vert)
        Me.Controls.Add(Me.btnLine1Vert)
        Me.Controls.Add(Me.btnGridMinorV)
        Me.Controls.Add(Me.btnGridMajorV)
        Me.Controls.Add(Me.btnLine2Hort)
        Me.Controls.Add(Me.btnLine1Hort)
        Me.Controls.Add(Me.btnGridMajorH)
        Me.Controls.Add(Me.panelNc27)
        Me.Controls.Add(Me.panelNc17)
        Me.Controls.Add(Me.btnLayoutGrpLabelUpper)
        Me.Controls.Add(Me.btnLayoutNumLabelLower)
        Me.Controls.Add(Me.btnTitleBottom2Shift)
        Me.Controls.Add(Me.btnTitleTop1Shift)
        Me.Controls.Add(Me.btnTitleBottom1Shift)
        Me.Controls.Add(Me.btnTitleTop2Shift)
        Me.Controls.Add(Me.btnLayoutNumTickLabelLower)
        Me.Controls.Add(Me.btnLayoutGrpTickLabelLower)
        Me.Controls.Add(Me.btnLegendShift)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.headingUnderline11)
        Me.Controls.Add(Me.panelNc9)
        Me.Controls.Add(Me.btnLayoutGrpLabelLower)
        Me.Controls.Add(Me.comboBottomLabel)
        Me.Controls.Add(Me.btnBottomAxisLabelFont)
        Me.Controls.Add(Me.panelNc11)
        Me.Controls.Add(Me.btnLayoutNumLabelUpper)
        Me.Controls.Add(Me.comboRightLabel)
        Me.Controls.Add(Me.btnRightAxisLabelFont)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.btnRightAxisLine)
        Me.Controls.Add(Me.btnTopAxisLine)
        Me.Controls.Add(Me.panelNc34)
        Me.Controls.Add(Me.btnLayoutNumTickLabelUpper)
        Me.Controls.Add(Me.btnRightRefLabFont)
        Me.Controls.Add(Me.panelNc35)
        Me.Controls.Add(Me.btnLayoutGrpTickLabelUpper)
        Me.Controls.Add(Me.btnTopRefLabFont)
        Me.Controls.Add(Me.btnRightMinorTick)
        Me.Controls.Add(Me.btnRightMajorTick)
        Me.Controls.Add(Me.btnBottomMajorTick)
        Me.Controls.Add(Me.btnTitleRight2Shift)
        Me.Controls.Add(Me.comboTitleRight2)
        Me.Controls.Add(Me.btnTitleRight2Font)
        Me.Controls.Add(Me.btnTitleRight1Shift)
        Me.Controls.Add(Me.comboTitleRight1)
        Me.Controls.Add(Me.btnTitleRight1Font)
        Me.Controls.Add(Me.checkTitleRight1)
        Me.Controls.Add(Me.checkTitleRight2)
        Me.Controls.Add(Me.btnTitleLeft2Shift)
        Me.Controls.Add(Me.comboTitleLeft2)
        Me.Controls.Add(Me.btnTitleLeft2Font)
        Me.Controls.Add(Me.btnTitleLeft1Shift)
        Me.Controls.Add(Me.ComboBoxNc)
        Me.Controls.Add(Me.ButtonNc)
        Me.Controls.Add(Me.CheckBoxNc1)
        Me.Controls.Add(Me.CheckBoxNc2)
        Me.Controls.Add(Me.PanelNc1)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.LabelNc1)
        Me.Controls.Add(Me.LabelNc2)
        Me.Controls.Add(Me.LabelNc3)
        Me.Controls.Add(Me.LabelNc4)
        Me.Controls.Add(Me.SpinBoxNc1)
        Me.Controls.Add(Me.SpinBoxNc2)
        Me.Controls.Add(Me.SpinBoxNc3)
        Me.Controls.Add(Me.SpinBoxNc4)
        Me.Controls.Add(Me.ButtonOrange1)
        Me.Controls.Add(Me.PanelNc2)
        Me.Controls.Add(Me.HeadingUnderline2)
        Me.Controls.Add(Me.LabelNc5)
        Me.Controls.Add(Me.LabelNc6)
        Me.Controls.Add(Me.LabelNc7)
        Me.Controls.Add(Me.PanelNc3)
        Me.Controls.Add(Me.HeadingUnderline3)
        Me.Controls.Add(Me.LabelNc8)
        Me.Controls.Add(Me.PanelNc4)
        Me.Controls.Add(Me.PanelNc5)
        Me.Controls.Add(Me.PanelNc6)
        Me.Controls.Add(Me.PanelNc7)
        Me.Controls.Add(Me.PanelNc8)
        Me.Controls.Add(Me.PanelNc10)
        Me.Controls.Add(Me.PanelNc12)
        Me.Controls.Add(Me.PanelNc13)
        Me.Controls.Add(Me.PanelNc14)
        Me.Controls.Add(Me.PanelNc15)
        Me.Controls.Add(Me.PanelNc16)
        Me.Controls.Add(Me.PanelNc18)
        Me.Controls.Add(Me.ButtonOrange2)
        Me.Controls.Add(Me.ButtonOrange3)
        Me.Controls.Add(Me.ButtonOrange4)
        Me.Controls.Add(Me.HeadingUnderline4)
        Me.Controls.Add(Me.PanelNc20)
        Me.Controls.Add(Me.HeadingUnderline5)
        Me.Controls.Add(Me.PanelNc21)
        Me.Controls.Add(Me.btnNumberMajorTicksY)
        Me.Controls.Add(Me.btnExtendYAxis)
        Me.Controls.Add(Me.btnExtendXAxis)
        Me.Controls.Add(Me.dropDownScaleY)
        Me.Controls.Add(Me.dropDownLogBaseY)
        Me.Controls.Add(Me.dropDownLogFormatY)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.Controls.Add(Me.btnDeleteLine)
        Me.Controls.Add(Me.btnDeleteSymbol)
        Me.Controls.Add(Me.btnDeleteComment)
        Me.Controls.Add(Me.listBoxDrawOrder)
        Me.Controls.Add(Me.PrimarySpinBox)
        Me.Controls.Add(Me.SecondarySpinBox)
        Me.Controls.Add(Me.TotalSpinBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ThresholdSpinBox)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.Underline)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ChartPanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton15)
        Me.Controls.Add(Me.RadioButton16)
        Me.Controls.Add(Me.RadioButton17)
        Me.Controls.Add(Me.RadioButton18)
        Me.Controls.Add(Me.RadioButton19)
        Me.Controls.Add(Me.RadioButton20)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioOrientVert)
        Me.Controls.Add(Me.CheckCancelInteractive)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.headingUnderline38)
        Me.Controls.Add(Me.btnGLabelShift)
        Me.Controls.Add(Me.checkGLabelCustomLabel)
        Me.Controls.Add(Me.checkGLabelCustomFont)
        Me.Controls.Add(Me.checkGLabelCustomLayout)
        Me.Controls.Add(Me.panel5)
        Me.Controls.Add(Me.label179)
        Me.Controls.Add(Me.label180)
        Me.Controls.Add(Me.spinGLabelSymbolSize)
        Me.Controls.Add(Me.headingUnderline39)
        Me.Controls.Add(Me.label173)
        Me.Controls.Add(Me.dropDownGLabelColorSource)
        Me.Controls.Add(Me.panelNc78)
        Me.Controls.Add(Me.panelNc82)
        Me.Controls.Add(Me.panelNc92)
        Me.Controls.Add(Me.panel13)
        Me.Controls.Add(Me.label202)
        Me.Controls.Add(Me.dropDownVLabelColorSource)
        Me.Controls.Add(Me.btnVLabelShift)
        Me.Controls.Add(Me.btnVLabelFont)
        Me.Controls.Add(Me.headingUnderline60)
        Me.Controls.Add(Me.panel16)
        Me.Controls.Add(Me.label208)
        Me.Controls.Add(Me.dropDownSLabelColorSource)
        Me.Controls.Add(Me.btnSLabelShift)
        Me.Controls.Add(Me.btnSLabelFont)
        Me.Controls.Add(Me.headingUnderline63)
        Me.Controls.Add(Me.panelNc79)
        Me.Controls.Add(Me.panelNc81)
        Me.Controls.Add(Me.spinVLabelLengthI)
        Me.Controls.Add(Me.spinVLabelWidthI)
        Me.Controls.Add(Me.btnVLabelShiftI)
        Me.Controls.Add(Me.btnVLabelFontI)
        Me.Controls.Add(Me.label186)
        Me.Controls.Add(Me.checkVLabCustomLength)
        Me.Controls.Add(Me.checkVLabCustomWidth)
        Me.Controls.Add(Me.checkVLabCustomLayout)
        Me.Controls.Add(Me.checkVLabCustomFont)
        Me.Controls.Add(Me.headingUnderline58)
        Me.Controls.Add(Me.panel11)
        Me.Controls.Add(Me.panelNc96)
        Me.Controls.Add(Me.spinVLabelWidth)
        Me.Controls.Add(Me.label192)
        Me.Controls.Add(Me.spinVLabelLength)
        Me.Controls.Add(Me.label193)
        Me.Controls.Add(Me.labelNc54)
        Me.Controls.Add(Me.dropDownVLabelWidthSource)
        Me.Controls.Add(Me.headingUnderline59)
        Me.Controls.Add(Me.panelNc98)
        Me.Controls.Add(Me.panelNc99)
        Me.Controls.Add(Me.btnSLabelShiftI)
        Me.Controls.Add(Me.btnSLabelFontI)
        Me.Controls.Add(Me.headingLine4)
        Me.Controls.Add(Me.shapeContainer2)
        Me.Controls.Add(Me.label108)
        Me.Controls.Add(Me.comboYAxisMax)
        Me.Controls.Add(Me.comboYAxisMin)
        Me.Controls.Add(Me.comboXLineMax)
        Me.Controls.Add(Me.comboXLineMin)
        Me.Controls.Add(Me.comboYLineMax)
        Me.Controls.Add(Me.comboYLineMin)
        Me.Controls.Add(Me.comboYCrossesXLeft)
        Me.Controls.Add(Me.comboYCrossesXRight)
        Me.Controls.Add(Me.comboXCrossesYTop)
        Me.Controls.Add(Me.comboXCrossesYBottom)
        Me.Controls.Add(Me.comboXGrid2)
        Me.Controls.Add(Me.comboYGrid2)
        Me.Controls.Add(Me.comboYGrid1)
        Me.Controls.Add(Me.comboXGrid1)
        Me.Controls.Add(Me.labelNc23)
        Me.Controls.Add(Me.labelNc22)
        Me.Controls.Add(Me.labelNc24)
        Me.Controls.Add(Me.labelNc27)
        Me.Controls.Add(Me.labelNc25)
        Me.Controls.Add(Me.headingUnderline6)
        Me.Controls.Add(Me.labelNc52)
        Me.Controls.Add(Me.comboDataMax)
        Me.Controls.Add(Me.labelNc60)
        Me.Controls.Add(Me.comboDataMin)
        Me.Controls.Add(Me.panelNc24)
        Me.Controls.Add(Me.headingUnderline9)
        Me.Controls.Add(Me.btnExNewData)
        Me.Controls.Add(Me.panelNc67)
        Me.Controls.Add(Me.headingUnderline10)
        Me.Controls.Add(Me.checkBackgroundFrame)
        Me.Controls.Add(Me.btnBackgroundFrame)
        Me.Controls.Add(Me.panelNc70)
        Me.Controls.Add(Me.headingUnderline30)
        Me.Controls.Add(Me.checkBackgroundFill)
        Me.Controls.Add(Me.panelNc80)
        Me.Controls.Add(Me.labelNc33)
        Me.Controls.Add(Me.checkInteriorFill)
        Me.Controls.Add(Me.panelNc71)
        Me.Controls.Add(Me.splitContainer3)
        Me.Controls.Add(Me.panelBlueBorder4)
        Me.Controls.Add(Me.panelNc104)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.panelPicBox)
        Me.Controls.Add(Me.checkExActualSize)
        Me.Controls.Add(Me.panelCurvedExHide)
        Me.Controls.Add(Me.btnExHide)
        Me.Controls.Add(Me.panelNc108)
        Me.Controls.Add(Me.panelBlueBorder6)
        Me.Controls.Add(Me.panelNc105)
        Me.Controls.Add(Me.btnDetach)
        Me.Controls.Add(Me.labelNc61)
        Me.Controls.Add(Me.dropDownShowLegend)
        Me.Controls.Add(Me.panelNc110)
        Me.Controls.Add(Me.richTextBoxNotes)
        Me.Controls.Add(Me.panelNc112)
        Me.Controls.Add(Me.menuStrip1)
        Me.Controls.Add(Me.panelHelp)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.label150)
        Me.Controls.Add(Me.label149)
        Me.Controls.Add(Me.label14)
        Me.Controls.Add(Me.checkGridBetweenX)
        Me.Controls.Add(Me.btnGridBetweenX)
        Me.Controls.Add(Me.panelNc199)
        Me.Controls.Add(Me.checkSymbolLine)
        Me.Controls.Add(Me.panelNc204)
        Me.Controls.Add(Me.btnBarFill)
        Me.Controls.Add(Me.btnBarBorder)
        Me.Controls.Add(Me.checkSymbol)
        Me.Controls.Add(Me.btnBarSymbol)
        Me.Controls.Add(Me.checkBarFill)
        Me.Controls.Add(Me.checkBarBorder)
        Me.Controls.Add(Me.headingUnderline40)
        Me.Controls.Add(Me.headingLine14)
        Me.Controls.Add(Me.headingLine13)
        Me.Controls.Add(Me.headingLine12)
        Me.Controls.Add(Me.headingLine15)
        Me.Controls.Add(Me.panelFormBack1)
        Me.Controls.Add(Me.splitContainer1)
        Me.Controls.Add(Me.splitContainer2)
        Me.Controls.Add(Me.panelBlueBorder1)
        Me.Controls.Add(Me.tabButtonsPanel)
        Me.Controls.Add(Me.panelBlueBorder2)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.panel4)
        Me.Controls.Add(Me.panelBlueTop1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.headingLine3)
        Me.Controls.Add(Me.headingUnderline27)
        Me.Controls.Add(Me.headingUnderline28)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.comboBoxNc4)
        Me.Controls.Add(Me.comboBoxNc5)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.panel33)
        Me.Controls.Add(Me.checkBox2)
        Me.Controls.Add(Me.checkBox3)
        Me.Controls.Add(Me.comboBoxNc6)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.panel35)
        Me.Controls.Add(Me.checkBox4)
        Me.Controls.Add(Me.checkBox5)
        Me.Controls.Add(Me.comboBoxNc7)
        Me.Controls.Add(Me.button10)
        Me.Controls.Add(Me.comboLegend)
        Me.Controls.Add(Me.btnLegendFont)
        Me.Controls.Add(Me.btnTitleTop1Font)
        Me.Controls.Add(Me.checkLegend)
        Me.Controls.Add(Me.Panel_Buttons)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Combo_Legend)
        Me.Controls.Add(Me.Btn_LegendFont)
        Me.Controls.Add(Me.Btn_TitleTop1Font)
        Me.Controls.Add(Me.Check_Legend)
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
        Me.Controls.Add(Me.Btn_InteriorFill)
        Me.Controls.Add(Me.Btn_BackgroundFill)
        Me.Controls.Add(Me.Check_MajorGridX)
        Me.Controls.Add(Me.Check_Line1Hort)
        Me.Controls.Add(Me.Check_Line2Vert)
        Me.Controls.Add(Me.Check_MajorGridY)
        Me.Controls.Add(Me.Check_Line1Vert)
        Me.Controls.Add(Me.Check_MinorGridY)
        Me.Controls.Add(Me.Check_Line2Hort)
        Me.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.Controls.Add(Me.Combo_LeftLabel)
        Me.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.Controls.Add(Me.Combo_TopLabel)
        Me.Controls.Add(Me.Check_BottomLabel)
        Me.Controls.Add(Me.Check_RightLabel)
        Me.Controls.Add(Me.Check_LeftLabel)
        Me.Controls.Add(Me.Panel50)
        Me.Controls.Add(Me.Check_RightLine)
        Me.Controls.Add(Me.Check_LeftLine)
        Me.Controls.Add(Me.Btn_TopMajorTick)
        Me.Controls.Add(Me.Btn_LeftMajorTick)
        Me.Controls.Add(Me.Btn_LeftMinorTick)
        Me.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksRight)
        Me.Controls.Add(Me.Check_MajorTicksLeft)
        Me.Controls.Add(Me.Check_MinorTicksRight)
        Me.Controls.Add(Me.Check_MinorTicksLeft)
        Me.Controls.Add(Me.Check_TickLabelsRight)
        Me.Controls.Add(Me.Check_TickLabelsLeft)
        Me.Controls.Add(Me.Check_BottomLine)
        Me.Controls.Add(Me.Check_TopLine)
        Me.Controls.Add(Me.Check_TickLabelsBottom)
        Me.Controls.Add(Me.Check_TickLabelsTop)
        Me.Controls.Add(Me.Check_MajorTicksBottom)
        Me.Controls.Add(Me.Check_MajorTicksTop)
        Me.Controls.Add(Me.Check_TopLabel)
        Me.Controls.Add(Me.Btn_LeftAxisLine)
        Me.Controls.Add(Me.Btn_BottomAxisLine)
        Me.Controls.Add(Me.Btn_Line2Vert)
        Me.Controls.Add(Me.Btn_Line1Vert)
        Me.Controls.Add(Me.Btn_GridMinorV)
        Me.Controls.Add(Me.Btn_GridMajorV)
        Me.Controls.Add(Me.Btn_Line2Hort)
        Me.Controls.Add(Me.Btn_Line1Hort)
        Me.Controls.Add(Me.Btn_GridMajorH)
        Me.Controls.Add(Me.Btn_LayoutGrpLabelUpper)
        Me.Controls.Add(Me.Btn_LayoutNumLabelLower)
        Me.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelLower)
        Me.Controls.Add(Me.Btn_LayoutGrpTickLabelLower)
        Me.Controls.Add(Me.Btn_LegendShift)
        Me.Controls.Add(Me.Btn_LayoutGrpLabelLower)
        Me.Controls.Add(Me.Combo_BottomLabel)
        Me.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.Controls.Add(Me.Btn_LayoutNumLabelUpper)
        Me.Controls.Add(Me.Combo_RightLabel)
        Me.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.Controls.Add(Me.Btn_RightAxisLine)
        Me.Controls.Add(Me.Btn_TopAxisLine)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelUpper)
        Me.Controls.Add(Me.Btn_RightRefLabFont)
        Me.Controls.Add(Me.Btn_LayoutGrpTickLabelUpper)
        Me.Controls.Add(Me.Btn_TopRefLabFont)
        Me.Controls.Add(Me.Btn_RightMinorTick)
        Me.Controls.Add(Me.Btn_RightMajorTick)
        Me.Controls.Add(Me.Btn_BottomMajorTick)
        Me.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.Controls.Add(Me.Combo_TitleRight2)
        Me.Controls.Add(Me.Btn_TitleRight2Font)
        Me.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.Controls.Add(Me.Combo_TitleRight1)
        Me.Controls.Add(Me.Btn_TitleRight1Font)
        Me.Controls.Add(Me.Check_TitleRight1)
        Me.Controls.Add(Me.Check_TitleRight2)
        Me.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.Controls.Add(Me.Combo_TitleLeft2)
        Me.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.Controls.Add(Me.Combo_TitleLeft1)
        Me.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.Controls.Add(Me.Check_TitleLeft1)
        Me.Controls.Add(Me.Check_TitleLeft2)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.HeadingUnderline14)
        Me.Controls.Add(Me.Label146)
        Me.Controls.Add(Me.Label151)
        Me.Controls.Add(Me.Label160)
        Me.Controls.Add(Me.Label161)
        Me.Controls.Add(Me.Spin_BorderTop)
        Me.Controls.Add(Me.Spin_BorderBottom)
        Me.Controls.Add(Me.Spin_BorderRight)
        Me.Controls.Add(Me.Spin_BorderLeft)
        Me.Controls.Add(Me.PanelBlueBorder3)
        Me.Controls.Add(Me.PanelNC40)
        Me.Controls.Add(Me.HeadingUnderline17)
        Me.Controls.Add(Me.LabelNC29)
        Me.Controls.Add(Me.LabelNC31)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.HeadingUnderline12)
        Me.Controls.Add(Me.PanelNC37)
        Me.Controls.Add(Me.PanelNC32)
        Me.Controls.Add(Me.PanelNC31)
        Me.Controls.Add(Me.PanelNC28)
        Me.Controls.Add(Me.PanelNC39)
        Me.Controls.Add(Me.PanelNC38)
        Me.Controls.Add(Me.PanelNC47)
        Me.Controls.Add(Me.PanelNC46)
        Me.Controls.Add(Me.PanelNC61)
        Me.Controls.Add(Me.PanelNC62)
        Me.Controls.Add(Me.PanelNC65)
        Me.Controls.Add(Me.PanelNC64)
        Me.Controls.Add(Me.PanelNC63)
        Me.Controls.Add(Me.HeadingUnderline15)
        Me.Controls.Add(Me.PanelNC23)
        Me.Controls.Add(Me.HeadingUnderline19)
        Me.Controls.Add(Me.PanelNC48)
        Me.Controls.Add(Me.HeadingUnderline22)
        Me.Controls.Add(Me.PanelNC69)
        Me.Controls.Add(Me.HeadingUnderline26)
        Me.Controls.Add(Me.PanelNC74)
        Me.Controls.Add(Me.HeadingUnderline29)
        Me.Controls.Add(Me.HeadingUnderline36)
        Me.Controls.Add(Me.PanelNC77)
        Me.Controls.Add(Me.HeadingUnderline37)
        Me.Controls.Add(Me.LabelNC10)
        Me.Controls.Add(Me.PanelNC106)
        Me.Controls.Add(Me.HeadingUnderline46)
        Me.Controls.Add(Me.LabelNC11)
        Me.Controls.Add(Me.LabelNC16)
        Me.Controls.Add(Me.HeadingUnderline42)
        Me.Controls.Add(Me.Spin_IntTransparency)
        Me.Controls.Add(Me.Spin_BGTransparency)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.HeadingUnderline44)
        Me.Controls.Add(Me.Label162)
        Me.Controls.Add(Me.Label163)
        Me.Controls.Add(Me.HeadingUnderline43)
        Me.Controls.Add(Me.Check_LegendFrame)
        Me.Controls.Add(Me.Btn_LegendFrame)
        Me.Controls.Add(Me.Spin_LegendTransparency)
        Me.Controls.Add(Me.Label157)
        Me.Controls.Add(Me.Btn_LegendFill)
        Me.Controls.Add(Me.Check_LegendFill)
        Me.Controls.Add(Me.PanelNC109)
        Me.Controls.Add(Me.Spin_LegendShiftH)
        Me.Controls.Add(Me.Spin_LegendShiftV)
        Me.Controls.Add(Me.Spin_DataWidth)
        Me.Controls.Add(Me.Spin_DataHeight)
        Me.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.Controls.Add(Me.Label167)
        Me.Controls.Add(Me.Spin_NumGrp1s)
        Me.Controls.Add(Me.Label169)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.HeadingUnderline51)
        Me.Controls.Add(Me.TabControlNC1)
        Me.Controls.Add(Me.PanelNC111)
        Me.Controls.Add(Me.Radio_5)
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
        Me.Controls.Add(Me.PanelNC115)
        Me.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.Controls.Add(Me.Btn_GLabelFontI)
        Me.Controls.Add(Me.PanelNC120)
        Me.Controls.Add(Me.PanelNC127)
        Me.Controls.Add(Me.HeadingUnderline25)
        Me.Controls.Add(Me.PanelNC128)
        Me.Controls.Add(Me.TextBox_RefLineY2)
        Me.Controls.Add(Me.LabelNC38)
        Me.Controls.Add(Me.TextBox_RefLineX2)
        Me.Controls.Add(Me.LabelNC43)
        Me.Controls.Add(Me.TextBox_RefLineY1)
        Me.Controls.Add(Me.LabelNC44)
        Me.Controls.Add(Me.TextBox_RefLineX1)
        Me.Controls.Add(Me.Btn_RefLine)
        Me.Controls.Add(Me.Btn_AddLine)
        Me.Controls.Add(Me.LabelNC14)
        Me.Controls.Add(Me.LabelNC47)
        Me.Controls.Add(Me.LabelNC48)
        Me.Controls.Add(Me.LabelNC49)
        Me.Controls.Add(Me.LabelNC46)
        Me.Controls.Add(Me.PanelNC129)
        Me.Controls.Add(Me.Btn_AddComment)
        Me.Controls.Add(Me.PanelNC131)
        Me.Controls.Add(Me.Btn_CommentFont)
        Me.Controls.Add(Me.TextBox_Comment)
        Me.Controls.Add(Me.TextBox_CommentLocationH)
        Me.Controls.Add(Me.TextBox_CommentLocationV)
        Me.Controls.Add(Me.Spin_CommentAngle)
        Me.Controls.Add(Me.Label170)
        Me.Controls.Add(Me.Spin_CommentShiftV)
        Me.Controls.Add(Me.Spin_CommentShiftH)
        Me.Controls.Add(Me.Label172)
        Me.Controls.Add(Me.Btn_AddSymbol)
        Me.Controls.Add(Me.PanelNC73)
        Me.Controls.Add(Me.LabelNC50)
        Me.Controls.Add(Me.LabelNC51)
        Me.Controls.Add(Me.TextBox_RefSymbolY)
        Me.Controls.Add(Me.LabelNC53)
        Me.Controls.Add(Me.TextBox_RefSymbolX)
        Me.Controls.Add(Me.LabelNC55)
        Me.Controls.Add(Me.LabelNC57)
        Me.Controls.Add(Me.LabelNC59)
        Me.Controls.Add(Me.Btn_RefSym)
        Me.Controls.Add(Me.HeadingUnderline54)
        Me.Controls.Add(Me.Label176)
        Me.Controls.Add(Me.TextBox_GLabelText)
        Me.Controls.Add(Me.Btn_GLabelFont)
        Me.Controls.Add(Me.Btn_GLabelShiftI)
        Me.Controls.Add(Me.Btn_GLabelShift)
        Me.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.Controls.Add(Me.Check_GLabelCustomFont)
        Me.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.Controls.Add(Me.Btn_VLabelShift)
        Me.Controls.Add(Me.Btn_VLabelFont)
        Me.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.Controls.Add(Me.Btn_SLabelShift)
        Me.Controls.Add(Me.Btn_SLabelFont)
        Me.Controls.Add(Me.Spin_VLabelLengthI)
        Me.Controls.Add(Me.Spin_VLabelWidthI)
        Me.Controls.Add(Me.Btn_VLabelShiftI)
        Me.Controls.Add(Me.Btn_VLabelFontI)
        Me.Controls.Add(Me.Check_VLabCustomLength)
        Me.Controls.Add(Me.Check_VLabCustomWidth)
        Me.Controls.Add(Me.Check_VLabCustomLayout)
        Me.Controls.Add(Me.Check_VLabCustomFont)
        Me.Controls.Add(Me.Spin_VLabelWidth)
        Me.Controls.Add(Me.Spin_VLabelLength)
        Me.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.Controls.Add(Me.Btn_SLabelShiftI)
        Me.Controls.Add(Me.Btn_SLabelFontI)
        Me.Controls.Add(Me.Label205)
        Me.Controls.Add(Me.Check_SLabCustomLayout)
        Me.Controls.Add(Me.Check_SLabCustomFont)
        Me.Controls.Add(Me.HeadingUnderline62)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.HeadingUnderline61)
        Me.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.Controls.Add(Me.Radio_25)
        Me.Controls.Add(Me.Radio_24)
        Me.Controls.Add(Me.Radio_23)
        Me.Controls.Add(Me.Radio_22)
        Me.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.Controls.Add(Me.Label216)
        Me.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.Controls.Add(Me.Label217)
        Me.Controls.Add(Me.PanelNC134)
        Me.Controls.Add(Me.HeadingUnderline65)
        Me.Controls.Add(Me.PanelNC133)
        Me.Controls.Add(Me.HeadingUnderline64)
        Me.Controls.Add(Me.Label218)
        Me.Controls.Add(Me.Spin_LegendMarginRight)
        Me.Controls.Add(Me.Label219)
        Me.Controls.Add(Me.Label220)
        Me.Controls.Add(Me.Spin_LegendMarginTop)
        Me.Controls.Add(Me.PanelNC136)
        Me.Controls.Add(Me.HeadingUnderline67)
        Me.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.Controls.Add(Me.Label229)
        Me.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.Controls.Add(Me.Spin_LegMargInBottom)
        Me.Controls.Add(Me.Spin_LegMargInTop)
        Me.Controls.Add(Me.Spin_LegMargInRight)
        Me.Controls.Add(Me.Spin_LegMargInLeft)
        Me.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.Controls.Add(Me.LabelNC64)
        Me.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.Controls.Add(Me.LabelNC41)
        Me.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.Controls.Add(Me.LabelNC65)
        Me.Controls.Add(Me.Check_GLabelCustomSize)
        Me.Controls.Add(Me.PanelNC137)
        Me.Controls.Add(Me.Check_LegendNewColValue)
        Me.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.Controls.Add(Me.Check_LegendShowGroup)
        Me.Controls.Add(Me.PanelNC135)
        Me.Controls.Add(Me.PanelNC140)
        Me.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.Controls.Add(Me.Label222)
        Me.Controls.Add(Me.Check_SLabelCustomSize)
        Me.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.Controls.Add(Me.LabelNC66)
        Me.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.Controls.Add(Me.LabelNC67)
        Me.Controls.Add(Me.Label215)
        Me.Controls.Add(Me.Label221)
        Me.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.Controls.Add(Me.Label203)
        Me.Controls.Add(Me.Spin_LegendMargSymText)
        Me.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.Controls.Add(Me.Label230)
        Me.Controls.Add(Me.LabelNC58)
        Me.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.Controls.Add(Me.Check_LegendNewColGroup)
        Me.Controls.Add(Me.Label231)
        Me.Controls.Add(Me.PanelNC139)
        Me.Controls.Add(Me.Check_LegendShowTitle2)
        Me.Controls.Add(Me.PanelNC101)
        Me.Controls.Add(Me.Btn_Legend2Shift)
        Me.Controls.Add(Me.Combo_Legend2)
        Me.Controls.Add(Me.Btn_Legend2Font)
        Me.Controls.Add(Me.Check_LegendShowTitle)
        Me.Controls.Add(Me.Spin_GLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.Spin_RLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.Controls.Add(Me.Label174)
        Me.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.Controls.Add(Me.ListBox_GroupLegend)
        Me.Controls.Add(Me.Label177)
        Me.Controls.Add(Me.ListBox_ExtraLines)
        Me.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.Controls.Add(Me.ListBox_Comment)
        Me.Controls.Add(Me.PanelNC72)
        Me.Controls.Add(Me.PanelNC103)
        Me.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.Controls.Add(Me.Check_LegendTitleGroup)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.Controls.Add(Me.PanelNC118)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.Controls.Add(Me.Check_LegendTitleValue)
        Me.Controls.Add(Me.PanelNC130)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.Controls.Add(Me.PanelNC159)
        Me.Controls.Add(Me.HeadingUnderline8)
        Me.Controls.Add(Me.LabelNC12)
        Me.Controls.Add(Me.LabelNC26)
        Me.Controls.Add(Me.LabelNC42)
        Me.Controls.Add(Me.LabelNC45)
        Me.Controls.Add(Me.LabelNC56)
        Me.Controls.Add(Me.TabControlNC2)
        Me.Controls.Add(Me.PanelNC45)
        Me.Controls.Add(Me.HeadingUnderline21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.Controls.Add(Me.Btn_ExtendYAxis)
        Me.Controls.Add(Me.Btn_ExtendXAxis)
        Me.Controls.Add(Me.LabelNC13)
        Me.Controls.Add(Me.LabelNC15)
        Me.Controls.Add(Me.LabelNC9)
        Me.Controls.Add(Me.HeadingUnderline18)
        Me.Controls.Add(Me.LabelNC17)
        Me.Controls.Add(Me.DropDown_ScaleY)
        Me.Controls.Add(Me.PanelNC29)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.DropDown_LogBaseY)
        Me.Controls.Add(Me.DropDown_LogFormatY)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.LabelNC19)
        Me.Controls.Add(Me.LabelNC20)
        Me.Controls.Add(Me.LabelNC21)
        Me.Controls.Add(Me.PanelNC43)
        Me.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.Controls.Add(Me.HeadingUnderline20)
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.Controls.Add(Me.Btn_DeleteLine)
        Me.Controls.Add(Me.Btn_DeleteSymbol)
        Me.Controls.Add(Me.Btn_DeleteComment)
        Me.Controls.Add(Me.PanelNC66)
        Me.Controls.Add(Me.ListBox_DrawOrder)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.Combo_YAxisMax)
        Me.Controls.Add(Me.Combo_YAxisMin)
        Me.Controls.Add(Me.Combo_XLineMax)
        Me.Controls.Add(Me.Combo_XLineMin)
        Me.Controls.Add(Me.Combo_YLineMax)
        Me.Controls.Add(Me.Combo_YLineMin)
        Me.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.Controls.Add(Me.Combo_YCrossesXRight)
        Me.Controls.Add(Me.Combo_XCrossesYTop)
        Me.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.Controls.Add(Me.Combo_XGrid2)
        Me.Controls.Add(Me.Combo_YGrid2)
        Me.Controls.Add(Me.Combo_YGrid1)
        Me.Controls.Add(Me.Combo_XGrid1)
        Me.Controls.Add(Me.Combo_DataMax)
        Me.Controls.Add(Me.Combo_DataMin)
        Me.Controls.Add(Me.Btn_ExNewData)
        Me.Controls.Add(Me.Check_BackgroundFrame)
        Me.Controls.Add(Me.Btn_BackgroundFrame)
        Me.Controls.Add(Me.Check_BackgroundFill)
        Me.Controls.Add(Me.Check_InteriorFill)
        Me.Controls.Add(Me.Panel_PicBox)
        Me.Controls.Add(Me.Check_ExActualSize)
        Me.Controls.Add(Me.PanelCurved_ExHide)
        Me.Controls.Add(Me.Btn_ExHide)
        Me.Controls.Add(Me.Btn_Detach)
        Me.Controls.Add(Me.DropDown_ShowLegend)
        Me.Controls.Add(Me.RichTextBox_Notes)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Check_GridBetweenX)
        Me.Controls.Add(Me.Btn_GridBetweenX)
        Me.Controls.Add(Me.Check_SymbolLine)
        Me.Controls.Add(Me.Btn_BarFill)
        Me.Controls.Add(Me.Btn_BarBorder)
        Me.Controls.Add(Me.Check_Symbol)
        Me.Controls.Add(Me.Btn_BarSymbol)
        Me.Controls.Add(Me.Check_BarFill)
        Me.Controls.Add(Me.Check_BarBorder)
        Me.Controls.Add(Me.HeadingLine10)
        Me.Controls.Add(Me.HeadingUnderline48)
        Me.Controls.Add(Me.Btn_ConnectMeans)
        Me.Controls.Add(Me.Check_ConnectBetweenMeans)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.Btn_CumLineFormat)
        Me.Controls.Add(Me.Combo_OtherValue)
        Me.Controls.Add(Me.PanelNC52)
        Me.Controls.Add(Me.PanelNC57)
        Me.Controls.Add(Me.LabelNC18)
        Me.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.Controls.Add(Me.Btn_DataLabelLayout)
        Me.Controls.Add(Me.Btn_DataLabelFont)
        Me.Controls.Add(Me.Check_DataLabels)
        Me.Controls.Add(Me.Check_Stack)
        Me.Controls.Add(Me.Check_Other)
        Me.Controls.Add(Me.Btn_DataLabelLayoutPct)
        Me.Controls.Add(Me.Btn_DataLabelFontPct)
        Me.Controls.Add(Me.Check_DataLabelsPct)
        Me.Controls.Add(Me.LabelNC62)
        Me.Controls.Add(Me.Combo_OtherLabel)
        Me.Controls.Add(Me.DropDown_AxisScale)
        Me.Controls.Add(Me.LabelNC63)
        Me.Controls.Add(Me.PanelNC50)
        Me.Controls.Add(Me.DropDown_SortOrder)
        Me.Controls.Add(Me.LabelNC69)
        Me.Controls.Add(Me.LabelNC37)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_DataLabelFormatPct)
        Me.Controls.Add(Me.Btn_DataLabelFormat)
        Me.Controls.Add(Me.Btn_LegendOrderDown)
        Me.Controls.Add(Me.Btn_LegendOrderUp)
        Me.Controls.Add(Me.Btn_PaintLast)
        Me.Controls.Add(Me.Btn_PaintFirst)
        Me.Controls.Add(Me.Btn_PaintDown)
        Me.Controls.Add(Me.Btn_PaintUp)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.LabelNC68)
        Me.Controls.Add(Me.HeadingUnderline50)
        Me.Controls.Add(Me.Spin_GapGroup)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.PanelNC192)
        Me.Controls.Add(Me.HeadingUnderline47)
        Me.Controls.Add(Me.Radio_OrientHort)
        Me.Controls.Add(Me.Radio_OrientVert)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.UnderlineMain)
        Me.Controls.Add(Me.PanelSecondary)
        Me.Controls.Add(Me.UnderlineSecondary)
        Me.Controls.Add(Me.PanelTertiary)
        Me.Controls.Add(Me.UnderlineTertiary)
        Me.Controls.Add(Me.PanelQuaternary)
        Me.Controls.Add(Me.UnderlineQuaternary)
        Me.Controls.Add(Me.PanelFifth)
        Me.Controls.Add(Me.UnderlineFifth)
        Me.Controls.Add(Me.PanelSixth)
        Me.Controls.Add(Me.UnderlineSixth)
        Me.Controls.Add(Me.LabelFirst)
        Me.Controls.Add(Me.PanelSeventh)
        Me.Controls.Add(Me.UnderlineSeventh)
        Me.Controls.Add(Me.LabelSecond)
        Me.Controls.Add(Me.LabelThird)
        Me.Controls.Add(Me.UnderlineEighth)
        Me.Controls.Add(Me.SpinBoxFirst)
        Me.Controls.Add(Me.SpinBoxSecond)
        Me.Controls.Add(Me.LabelFourth)
        Me.Controls.Add(Me.UnderlineNinth)
        Me.Controls.Add(Me.LabelFifth)
        Me.Controls.Add(Me.LabelSixth)
        Me.Controls.Add(Me.UnderlineTenth)
        Me.Controls.Add(Me.CheckBoxFirst)
        Me.Controls.Add(Me.SpinBoxThird)
        Me.Controls.Add(Me.LabelSeventh)
        Me.Controls.Add(Me.SplitButtonSecond)
        Me.Controls.Add(Me.CheckBoxSecond)
        Me.Controls.Add(Me.PanelEighth)
        Me.Controls.Add(Me.SpinBoxFourth)
        Me.Controls.Add(Me.SpinBoxFifth)
        Me.Controls.Add(Me.ParetoComboBox01)
        Me.Controls.Add(Me.ParetoLabel01)
        Me.Controls.Add(Me.ParetoLabel02)
        Me.Controls.Add(Me.ParetoLabel03)
        Me.Controls.Add(Me.ParetoSpinBox01)
        Me.Controls.Add(Me.ParetoLabel04)
        Me.Controls.Add(Me.ParetoSpinBox02)
        Me.Controls.Add(Me.ParetoComboBox02)
        Me.Controls.Add(Me.ParetoLabel05)
        Me.Controls.Add(Me.ParetoLabel06)
        Me.Controls.Add(Me.ParetoComboBox03)
        Me.Controls.Add(Me.ParetoCheckBox01)
        Me.Controls.Add(Me.ParetoLabel07)
        Me.Controls.Add(Me.ParetoPanel01)
        Me.Controls.Add(Me.ParetoCheckBox02)
        Me.Controls.Add(Me.ParetoPanel02)
        Me.Controls.Add(Me.ParetoButton01)
        Me.Controls.Add(Me.ParetoComboBox04)
        Me.Controls.Add(Me.ParetoButton02)
        Me.Controls.Add(Me.ParetoCheckBox03)
        Me.Controls.Add(Me.ParetoSpinBox03)
        Me.Controls.Add(Me.ParetoCheckBox04)
        Me.Controls.Add(Me.ParetoSpinBox04)
        Me.Controls.Add(Me.ParetoCheckBox05)
        Me.Controls.Add(Me.ParetoSpinBox05)
        Me.Controls.Add(Me.ParetoCheckBox06)
        Me.Controls.Add(Me.ParetoSpinBox06)
        Me.Controls.Add(Me.ParetoLabel08)
        Me.Controls.Add(Me.ParetoCheckedList01)
        Me.Controls.Add(Me.ParetoCheckedList02)
        Me.Controls.Add(Me.ParetoCheckedList03)
        Me.Controls.Add(Me.ParetoLabel09)
        Me.Controls.Add(Me.ParetoCheckedList05)
        Me.Controls.Add(Me.ParetoCheckedList06)
        Me.Controls.Add(Me.ParetoPanel03)
        Me.Controls.Add(Me.ParetoPanel04)
        Me.Controls.Add(Me.ParetoTextBox01)
        Me.Controls.Add(Me.ParetoCheckBox07)
        Me.Controls.Add(Me.ParetoButton03)
        Me.Controls.Add(Me.ParetoButton04)
        Me.Controls.Add(Me.ParetoPanel05)
        Me.Controls.Add(Me.ParetoButton05)
        Me.Controls.Add(Me.ParetoButton06)
        Me.Controls.Add(Me.ParetoTextBox02)
        Me.Controls.Add(Me.ParetoCheckBox08)
        Me.Controls.Add(Me.ParetoPanel06)
        Me.Controls.Add(Me.ParetoButton07)
        Me.Controls.Add(Me.ParetoButton08)
        Me.Controls.Add(Me.ParetoTextBox03)
        Me.Controls.Add(Me.ParetoCheckBox09)
        Me.Controls.Add(Me.ParetoPanel07)
        Me.Controls.Add(Me.ParetoHeadingUnderline01)
        Me.Controls.Add(Me.ParetoLabel10)
        Me.Controls.Add(Me.radio6)
        Me.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.Controls.Add(Me.btnGLabelFontI)
        Me.Controls.Add(Me.textBoxRefLineY2)
        Me.Controls.Add(Me.textBoxRefLineX2)
        Me.Controls.Add(Me.textBoxRefLineY1)
        Me.Controls.Add(Me.textBoxRefLineX1)
        Me.Controls.Add(Me.btnRefLine)
        Me.Controls.Add(Me.btnAddLine)
        Me.Controls.Add(Me.btnAddComment)
        Me.Controls.Add(Me.btnCommentFont)
        Me.Controls.Add(Me.textBoxComment)
        Me.Controls.Add(Me.textBoxCommentLocationH)
        Me.Controls.Add(Me.textBoxCommentLocationV)
        Me.Controls.Add(Me.spinCommentAngle)
        Me.Controls.Add(Me.spinCommentShiftV)
        Me.Controls.Add(Me.spinCommentShiftH)
        Me.Controls.Add(Me.btnAddSymbol)
        Me.Controls.Add(Me.textBoxRefSymbolY)
        Me.Controls.Add(Me.textBoxRefSymbolX)
        Me.Controls.Add(Me.btnRefSym)
        Me.Controls.Add(Me.textBoxGLabelText)
        Me.Controls.Add(Me.btnGLabelFont)
        Me.Controls.Add(Me.btnGLabelShiftI)
        Me.Controls.Add(Me.btnConnectMeans)
        Me.Controls.Add(Me.checkConnectBetweenMeans)
        Me.Controls.Add(Me.btnCumLineFormat)
        Me.Controls.Add(Me.comboOtherValue)
        Me.Controls.Add(Me.dropDownDataLabelPosition)
        Me.Controls.Add(Me.btnDataLabelLayout)
        Me.Controls.Add(Me.btnDataLabelFont)
        Me.Controls.Add(Me.checkDataLabels)
        Me.Controls.Add(Me.checkStack)
        Me.Controls.Add(Me.checkOther)
        Me.Controls.Add(Me.btnDataLabelLayoutPct)
        Me.Controls.Add(Me.btnDataLabelFontPct)
        Me.Controls.Add(Me.checkDataLabelsPct)
        Me.Controls.Add(Me.comboOtherLabel)
        Me.Controls.Add(Me.dropDownAxisScale)
        Me.Controls.Add(Me.dropDownSortOrder)
        Me.Controls.Add(Me.btnRightRefLabFormat)
        Me.Controls.Add(Me.btnLeftRefLabFormat)
        Me.Controls.Add(Me.btnDataLabelFormatPct)
        Me.Controls.Add(Me.btnDataLabelFormat)
        Me.Controls.Add(Me.btnLegendOrderDown)
        Me.Controls.Add(Me.btnLegendOrderUp)
        Me.Controls.Add(Me.btnPaintLast)
        Me.Controls.Add(Me.btnPaintFirst)
        Me.Controls.Add(Me.btnPaintDown)
        Me.Controls.Add(Me.btnPaintUp)
        Me.Controls.Add(Me.spinGapGroup)
        Me.Controls.Add(Me.radioOrientHort)
        Me.Controls.Add(Me.checkTitleTop1)
        Me.Controls.Add(Me.btnTitleBottom2Font)
        Me.Controls.Add(Me.btnTitleTop2Font)
        Me.Controls.Add(Me.comboTitleBottom2)
        Me.Controls.Add(Me.checkTitleTop2)
        Me.Controls.Add(Me.comboTitleBottom1)
        Me.Controls.Add(Me.comboTitleTop2)
        Me.Controls.Add(Me.checkTitleBottom2)
        Me.Controls.Add(Me.checkTitleBottom1)
        Me.Controls.Add(Me.comboTitleTop1)
        Me.Controls.Add(Me.btnTitleBottom1Font)
        Me.Controls.Add(Me.btnInteriorFill)
        Me.Controls.Add(Me.btnBackgroundFill)
        Me.Controls.Add(Me.checkMajorGridX)
        Me.Controls.Add(Me.checkLine1Hort)
        Me.Controls.Add(Me.checkLine2Vert)
        Me.Controls.Add(Me.checkMajorGridY)
        Me.Controls.Add(Me.checkLine1Vert)
        Me.Controls.Add(Me.checkMinorGridY)
        Me.Controls.Add(Me.checkLine2Hort)
        Me.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.Controls.Add(Me.comboLeftLabel)
        Me.Controls.Add(Me.btnTopAxisLabelFont)
        Me.Controls.Add(Me.comboTopLabel)
        Me.Controls.Add(Me.checkBottomLabel)
        Me.Controls.Add(Me.checkRightLabel)
        Me.Controls.Add(Me.checkLeftLabel)
        Me.Controls.Add(Me.checkRightLine)
        Me.Controls.Add(Me.checkLeftLine)
        Me.Controls.Add(Me.btnTopMajorTick)
        Me.Controls.Add(Me.btnLeftMajorTick)
        Me.Controls.Add(Me.btnLeftMinorTick)
        Me.Controls.Add(Me.btnLeftRefLabFont)
        Me.Controls.Add(Me.btnBottomRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksRight)
        Me.Controls.Add(Me.checkMajorTicksLeft)
        Me.Controls.Add(Me.checkMinorTicksRight)
        Me.Controls.Add(Me.checkMinorTicksLeft)
        Me.Controls.Add(Me.checkTickLabelsRight)
        Me.Controls.Add(Me.checkTickLabelsLeft)
        Me.Controls.Add(Me.checkBottomLine)
        Me.Controls.Add(Me.checkTopLine)
        Me.Controls.Add(Me.checkTickLabelsBottom)
        Me.Controls.Add(Me.checkTickLabelsTop)
        Me.Controls.Add(Me.checkMajorTicksBottom)
        Me.Controls.Add(Me.checkMajorTicksTop)
        Me.Controls.Add(Me.checkTopLabel)
        Me.Controls.Add(Me.checkSLabCustomLayout)
        Me.Controls.Add(Me.checkSLabCustomFont)
        Me.Controls.Add(Me.textBoxValueLineLabel)
        Me.Controls.Add(Me.textBoxRefSymbolLabel)
        Me.Controls.Add(Me.radio25)
        Me.Controls.Add(Me.radio24)
        Me.Controls.Add(Me.radio23)
        Me.Controls.Add(Me.radio22)
        Me.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.Controls.Add(Me.spinLegendSpacingAfter)
        Me.Controls.Add(Me.spinLegendSpacingBefore)
        Me.Controls.Add(Me.spinLegendMarginRight)
        Me.Controls.Add(Me.spinLegendMarginTop)
        Me.Controls.Add(Me.spinLegendMarginBottom)
        Me.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me.Controls.Add(Me.spinLegMargInBottom)
        Me.Controls.Add(Me.spinLegMargInTop)
        Me.Controls.Add(Me.spinLegMargInRight)
        Me.Controls.Add(Me.spinLegMargInLeft)
        Me.Controls.Add(Me.dropDownLegendVertSpacingGrp)
        Me.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me.Controls.Add(Me.checkGLabelCustomSize)
        Me.Controls.Add(Me.checkLegendNewColValue)
        Me.Controls.Add(Me.checkLegendNewColRefSym)
        Me.Controls.Add(Me.checkLegendShowGroup)
        Me.Controls.Add(Me.spinLegendMarginLeft)
        Me.Controls.Add(Me.checkSLabelCustomSize)
        Me.Controls.Add(Me.dropDownLegendDispSymRefSym)
        Me.Controls.Add(Me.dropDownLegendUseSizeRefSym)
        Me.Controls.Add(Me.MainSplit)
        Me.Controls.Add(Me.RadioButtonNC1)
        Me.Controls.Add(Me.RadioButtonNC2)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button073)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.Button083)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button092)
        Me.Controls.Add(Me.CheckBox012)
        Me.Controls.Add(Me.ComboBox04)
        Me.Controls.Add(Me.CheckBox022)
        Me.Controls.Add(Me.ComboBox032)
        Me.Controls.Add(Me.CheckBox04)
        Me.Controls.Add(Me.ComboBox022)
        Me.Controls.Add(Me.CheckBox03)
        Me.Controls.Add(Me.ComboBox012)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.Button032)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button232)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.Panel012)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.Panel63)
        Me.Controls.Add(Me.CheckBox29)
        Me.Controls.Add(Me.CheckBox122)
        Me.Controls.Add(Me.Panel53)
        Me.Controls.Add(Me.ComboBox05)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.ComboBox06)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.Button042)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button72)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button122)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.ButtonNC3)
        Me.Controls.Add(Me.Button05)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.ComboBox013)
        Me.Controls.Add(Me.ComboBox033)
        Me.Controls.Add(Me.ComboBox02)
        Me.Controls.Add(Me.FilterCombo)
        Me.Controls.Add(Me.SortCombo)
        Me.Controls.Add(Me.RegionCombo)
        Me.Controls.Add(Me.MonthCombo)
        Me.Controls.Add(Me.GroupCombo)
        Me.Controls.Add(Me.YearCombo)
        Me.Controls.Add(Me.DayCombo)
        Me.Controls.Add(Me.StartCombo)
        Me.Controls.Add(Me.LevelCombo)
        Me.Controls.Add(Me.EndCombo)
        Me.Controls.Add(Me.ModeCombo)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.OrderCombo)
        Me.Controls.Add(Me.KindCombo)
        Me.Controls.Add(Me.CheckBoxNC4)
        Me.Controls.Add(Me.ComboBoxNC1)
        Me.Controls.Add(Me.ComboBoxNC3)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.Panel022)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.Button03)
        Me.Controls.Add(Me.Button023)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.Panel032)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.Panel23)
        Me.Controls.Add(Me.Button09)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button102)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.ButtonNC4)
        Me.Controls.Add(Me.ButtonNC6)
        Me.Controls.Add(Me.ButtonNC5)
        Me.Controls.Add(Me.ButtonNC8)
        Me.Controls.Add(Me.ButtonNC7)
        Me.Controls.Add(Me.ComboBoxNC2)
        Me.Controls.Add(Me.CheckBoxNC3)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.Button072)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.Button08)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.CheckBox282)
        Me.Controls.Add(Me.Button062)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button012)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.SplitButton22)
        Me.Controls.Add(Me.ButtonNC10)
        Me.Controls.Add(Me.ButtonNC9)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.Button052)
        Me.Controls.Add(Me.ButtonNC14)
        Me.Controls.Add(Me.ButtonNC13)
        Me.Controls.Add(Me.ButtonNC12)
        Me.Controls.Add(Me.ButtonNC11)
        Me.Controls.Add(Me.ShowCheck)
        Me.Controls.Add(Me.DetailCheck)
        Me.Controls.Add(Me.FooterPanel3)
        Me.Controls.Add(Me.CompareCheck)
        Me.Controls.Add(Me.FilterPanel)
        Me.Controls.Add(Me.SplitButton02)
        Me.Controls.Add(Me.SplitButton01)
        Me.Controls.Add(Me.ResetButton2)
        Me.Controls.Add(Me.ConfirmButton2)
        Me.Controls.Add(Me.CheckBoxNC5)
        Me.Controls.Add(Me.AutoSaveCheckBox)
        Me.Controls.Add(Me.PreviewCheckBox)
        Me.Controls.Add(Me.ShowGridCheckBox)
        Me.Controls.Add(Me.DetailCheckBox)
        Me.Controls.Add(Me.Panel09)
        Me.Controls.Add(Me.Panel05)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.LegendCheck)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.SelectionComboBox)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.FilterComboBox)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button013)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button033)
        Me.Controls.Add(Me.Button07)
        Me.Controls.Add(Me.Button022)
        Me.Controls.Add(Me.Button063)
        Me.Controls.Add(Me.Button053)
        Me.Controls.Add(Me.Button093)
        Me.Controls.Add(Me.Button04)
        Me.Controls.Add(Me.Button082)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.UnitCombo)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox42)
        Me.Controls.Add(Me.ComboBox52)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ComboBox023)
        Me.Controls.Add(Me.ComboBox042)
        Me.Controls.Add(Me.SpinBox01)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox11)
        Me.Controls.Add(Me.SpinBox04)
        Me.Controls.Add(Me.SpinBox05)
        Me.Controls.Add(Me.SpinBox03)
        Me.Controls.Add(Me.SpinBox02)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.CheckBox02)
        Me.Controls.Add(Me.CheckBox01)
        Me.Controls.Add(Me.CheckBox032)
        Me.Controls.Add(Me.Panel52)
        Me.Controls.Add(Me.CheckBox072)
        Me.Controls.Add(Me.CheckBox06)
        Me.Controls.Add(Me.CheckBox052)
        Me.Controls.Add(Me.CheckBox042)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.Panel73)
        Me.Controls.Add(Me.SpinBox10)
        Me.Controls.Add(Me.SpinBox9)
        Me.Controls.Add(Me.SpinBox8)
        Me.Controls.Add(Me.SpinBox7)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.SpinBox42)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.CheckBox08)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox09)
        Me.Controls.Add(Me.CheckBox07)
        Me.Controls.Add(Me.CheckBox05)
        Me.Controls.Add(Me.EnableCheckBox)
        Me.Controls.Add(Me.CheckBox062)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.OptionCheck)
        Me.Controls.Add(Me.PreviewPicture)
        Me.Controls.Add(Me.ContentPanel2)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.DetailSplitter)
        Me.Controls.Add(Me.Button043)
        Me.Controls.Add(Me.ListBox01)
        Me.Controls.Add(Me.ListBox02)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.SidebarBorderPanel)
        Me.Controls.Add(Me.HeadingLine1)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.CancelButton2)
        Me.Controls.Add(Me.ActionButton)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel72)
        Me.Controls.Add(Me.ComboBox01)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox03)
        Me.Controls.Add(Me.Panel042)
        Me.Controls.Add(Me.InputButton)
        Me.Controls.Add(Me.MainPanel2)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.FooterPanel2)
        Me.Controls.Add(Me.Panel02)
        Me.Controls.Add(Me.CheckBox222)
        Me.Controls.Add(Me.Panel22)
        Me.Controls.Add(Me.Button)
        Me.Controls.Add(Me.CheckBox110)
        Me.Controls.Add(Me.FooterLine)
        Me.Controls.Add(Me.OrangeButton)
        Me.Name = "ParetoFrm"
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
