Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents ChartSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents OptionsSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TitleBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents SidebarPanel As RenlevoControls.PanelNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonOrange
    Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
    Friend WithEvents NextButton As RenlevoControls.ButtonOrange
    Friend WithEvents PreviousButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents ReportTabs As System.Windows.Forms.TabControl
    Friend WithEvents SummaryTab As System.Windows.Forms.TabPage
    Friend WithEvents HeadingLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents DataTab As System.Windows.Forms.TabPage
    Friend WithEvents DataLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ChartTab As System.Windows.Forms.TabPage
    Friend WithEvents ChartLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents OptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents OptionsLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TopBluePanel As RenlevoControls.PanelBlueTop
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents HeadingDivider As RenlevoControls.HeadingLine
    Friend WithEvents PrimaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents ChartTypeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents PeriodCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowGridCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLabelsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ColorCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowTotalsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents StackedCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SortCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents YearCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents HorizontalCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents RadioButtonNC4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC1 As RenlevoControls.RadioButtonNC
    Friend WithEvents ThirdCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SecondButton As RenlevoControls.ButtonNC
    Friend WithEvents FourthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ThirdButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FourthButton As RenlevoControls.ButtonNC
    Friend WithEvents FirstCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FirstButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents FifthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FifthButton As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents SplitButton24 As RenlevoControls.SplitButton
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC5 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SecondSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelSlot7 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot6 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents PanelSlot5 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents PanelSlot4 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents CheckSlot3 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot3 As RenlevoControls.PanelNC
    Friend WithEvents ComboSlot3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonSlot7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot6 As RenlevoControls.ButtonNC
    Friend WithEvents CheckSlot4 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot2 As RenlevoControls.PanelNC
    Friend WithEvents ComboSlot2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonSlot5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot4 As RenlevoControls.ButtonNC
    Friend WithEvents CheckSlot1 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot9 As RenlevoControls.PanelNC
    Friend WithEvents ComboSlot1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonSlot3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot2 As RenlevoControls.ButtonNC
    Friend WithEvents CheckSlot2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot8 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonSlot1 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox55 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox006 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox082 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel070 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox072 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel074 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox078 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button0802 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button076 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox058 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox064 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox018 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox016 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox014 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox012 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox010 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox056 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox088 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox45 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox0202 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNC7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC6 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox036 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel038 As RenlevoControls.PanelNC
    Friend WithEvents Panel104 As RenlevoControls.PanelNC
    Friend WithEvents PrinterComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox024 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckedListBox094 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButtonNC9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC8 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel0342 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox066 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox086 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox084 As RenlevoControls.SpinBoxNC
    Friend WithEvents GroupCustomTitleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel106 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox108 As RenlevoControls.TextBoxNC
    Friend WithEvents GroupTitleFontButton As RenlevoControls.ButtonNC
    Friend WithEvents GroupTitleLayoutButton As RenlevoControls.ButtonNC
    Friend WithEvents Button172 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox34 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel28 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox31 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckedListBox092 As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxNC2 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC11 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC10 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxNC1 As RenlevoControls.TextBoxNC
    Friend WithEvents ButtonNC13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC12 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button222 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox044 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox052 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox040 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckedListControl28 As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxControl20 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxControl26 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC15 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl24 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNC14 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl18 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl12 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl8 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxControl6 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxControl14 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBoxControl4 As RenlevoControls.TextBoxNC
    Friend WithEvents ButtonControl2 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC16 As RenlevoControls.ButtonNC
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ModeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc54 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc56 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNc76 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc82 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc84 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel64 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button162 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Panel54 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot11 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSlot10 As RenlevoControls.PanelNC
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents GridComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SortComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents TypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LegendComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SeriesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FontComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ColorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxControl76 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonControl48 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl62 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonControl50 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl90 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonControl84 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl98 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonControl82 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl52 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl64 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl54 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl78 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl66 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl106 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl92 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl88 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl100 As RenlevoControls.PanelNC
    Friend WithEvents ButtonControl60 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl72 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl96 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl104 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl58 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl70 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl94 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl102 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl56 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl68 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl44 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonControl34 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxControl42 As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonControl36 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl38 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox050 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton032 As RenlevoControls.SplitButton
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton030 As RenlevoControls.SplitButton
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel044 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox054 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel034 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox024 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton004 As RenlevoControls.SplitButton
    Friend WithEvents CheckBox006 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton002 As RenlevoControls.SplitButton
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel016 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox026 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel010 As RenlevoControls.PanelNC
    Friend WithEvents SplitButton046 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton036 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton018 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents ComboBox020 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox014 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox048 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox038 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox068 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel060 As RenlevoControls.PanelNC
    Friend WithEvents SplitButton066 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox062 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox070 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton058 As RenlevoControls.SplitButton
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinSlot3 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button080 As RenlevoControls.ButtonNC
    Friend WithEvents Button078 As RenlevoControls.ButtonNC
    Friend WithEvents Button0762 As RenlevoControls.ButtonNC
    Friend WithEvents Button074 As RenlevoControls.ButtonNC
    Friend WithEvents CheckedListBox098 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox100 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox102 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc98 As RenlevoControls.ButtonNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc100 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox8 As RenlevoControls.TextBoxNC
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc102 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents ThirdSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents RadioButton106 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton104 As RenlevoControls.RadioButtonNC
    Friend WithEvents ComboBox094 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox098 As RenlevoControls.ComboBoxNC
    Friend WithEvents RoundedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents ShowLegendCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MainPanel2 As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents FourthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrangeSlot2 As RenlevoControls.ButtonOrange
    Friend WithEvents ThirdHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents RenderWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupTitleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ButtonNc6b As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc4b As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxNc96 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBoxNc106 As RenlevoControls.ListBoxNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton41 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton40 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton39 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton38 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel092 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox21 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox028 As RenlevoControls.ComboBoxNC
    Friend WithEvents SplitButton059 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton033 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton031 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton005 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton003 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton047 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton037 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton019 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton013 As RenlevoControls.SplitButton
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline05 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label026 As RenlevoControls.LabelNC
    Friend WithEvents Label030 As RenlevoControls.LabelNC
    Friend WithEvents Label03 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox029 As RenlevoControls.ComboBoxNC
    Friend WithEvents FirstHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondLabel As RenlevoControls.LabelNC
    Friend WithEvents SixthLabel As RenlevoControls.LabelNC
    Friend WithEvents SeventhPanel As RenlevoControls.PanelNC
    Friend WithEvents FirstLabel As RenlevoControls.LabelNC
    Friend WithEvents FifthPanel As RenlevoControls.PanelNC
    Friend WithEvents SecondPanel As RenlevoControls.PanelNC
    Friend WithEvents EighthPanel As RenlevoControls.PanelNC
    Friend WithEvents FifthMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOrange1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage34 As System.Windows.Forms.TabPage
    Friend WithEvents FifthHeadingLine As RenlevoControls.HeadingLine

    Friend Function GetRadioButton13() As RenlevoControls.RadioButtonNC
        Return RadioButton13
    End Function
    Friend Function GetRadioButton12() As RenlevoControls.RadioButtonNC
        Return RadioButton12
    End Function
    Friend Function GetRadioButton11() As RenlevoControls.RadioButtonNC
        Return RadioButton11
    End Function
    Friend Function GetRadioButton10() As RenlevoControls.RadioButtonNC
        Return RadioButton10
    End Function
    Friend Function GetRadioButton9() As RenlevoControls.RadioButtonNC
        Return RadioButton9
    End Function
    Friend Function GetRadioButton8() As RenlevoControls.RadioButtonNC
        Return RadioButton8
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
    Friend Function GetRadioButton7() As RenlevoControls.RadioButtonNC
        Return RadioButton7
    End Function
    Friend Function GetRadioButton6() As RenlevoControls.RadioButtonNC
        Return RadioButton6
    End Function
    Friend Function GetRadioButton5() As RenlevoControls.RadioButtonNC
        Return RadioButton5
    End Function
    Friend Function GetRadioButton41() As RenlevoControls.RadioButtonNC
        Return RadioButton41
    End Function
    Friend Function GetRadioButton40() As RenlevoControls.RadioButtonNC
        Return RadioButton40
    End Function
    Friend Function GetRadioButton39() As RenlevoControls.RadioButtonNC
        Return RadioButton39
    End Function
    Friend Function GetRadioButton38() As RenlevoControls.RadioButtonNC
        Return RadioButton38
    End Function
    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function
    Friend Function GetRadioButton21() As RenlevoControls.RadioButtonNC
        Return RadioButton21
    End Function
    Friend Function GetRadioButton20() As RenlevoControls.RadioButtonNC
        Return RadioButton20
    End Function
    Friend Function GetRadioButton16() As RenlevoControls.RadioButtonNC
        Return RadioButton16
    End Function
    Friend Function GetRadioButton15() As RenlevoControls.RadioButtonNC
        Return RadioButton15
    End Function
    Friend Function GetRadioButton14() As RenlevoControls.RadioButtonNC
        Return RadioButton14
    End Function
    Friend Function GetRadioButton19() As RenlevoControls.RadioButtonNC
        Return RadioButton19
    End Function
    Friend Function GetRadioButton18() As RenlevoControls.RadioButtonNC
        Return RadioButton18
    End Function
    Friend Function GetRadioButton17() As RenlevoControls.RadioButtonNC
        Return RadioButton17
    End Function
    Friend Function GetComboBoxNC1() As RenlevoControls.ComboBoxNC
        Return ComboBoxNC1
    End Function
    Friend Function GetChartPanel2() As RenlevoControls.PanelNC
        Return ChartPanel2
    End Function
    Friend Function GetComboBox21() As RenlevoControls.ComboBoxNC
        Return ComboBox21
    End Function
    Friend Function GetComboBox07() As RenlevoControls.ComboBoxNC
        Return ComboBox07
    End Function
    Friend Function GetComboBox028() As RenlevoControls.ComboBoxNC
        Return ComboBox028
    End Function
    Friend Function GetComboBoxNc76() As RenlevoControls.ComboBoxNC
        Return ComboBoxNc76
    End Function
    Friend Function GetSplitButton14() As RenlevoControls.SplitButton
        Return SplitButton14
    End Function
    Friend Function GetSplitButton1() As RenlevoControls.SplitButton
        Return SplitButton1
    End Function
    Friend Function GetCheckedListBox098() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox098
    End Function
    Friend Function GetCheckedListBox094() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox094
    End Function
    Friend Function GetPanel12() As RenlevoControls.PanelNC
        Return Panel12
    End Function
    Friend Function GetCheckBox032() As RenlevoControls.CheckBoxNC
        Return CheckBox032
    End Function
    Friend Function GetTextBox10() As RenlevoControls.TextBoxNC
        Return TextBox10
    End Function
    Friend Function GetTextBox108() As RenlevoControls.TextBoxNC
        Return TextBox108
    End Function
    Friend Function GetSpinBox33() As RenlevoControls.SpinBoxNC
        Return SpinBox33
    End Function
    Friend Function GetSpinBox084() As RenlevoControls.SpinBoxNC
        Return SpinBox084
    End Function
    Friend Function GetPanel15() As RenlevoControls.PanelNC
        Return Panel15
    End Function
    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetTextBox3() As RenlevoControls.TextBoxNC
        Return TextBox3
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetCheckedListBox102() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox102
    End Function
    Friend Function GetPanel32() As RenlevoControls.PanelNC
        Return Panel32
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
    Friend Function GetSpinBox12() As RenlevoControls.SpinBoxNC
        Return SpinBox12
    End Function
    Friend Function GetSpinBox22() As RenlevoControls.SpinBoxNC
        Return SpinBox22
    End Function
    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function
    Friend Function GetCheckedListBox092() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox092
    End Function
    Friend Function GetPanelNC7() As RenlevoControls.PanelNC
        Return panelNc7
    End Function
    Friend Function GetTextBoxNC2() As RenlevoControls.TextBoxNC
        Return TextBoxNC2
    End Function
    Friend Function GetTextBoxNC1() As RenlevoControls.TextBoxNC
        Return TextBoxNC1
    End Function
    Friend Function GetSpinBoxNC3() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC3
    End Function
    Friend Function GetSpinBoxNC2() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC2
    End Function
    Friend Function GetSpinBoxNC1() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC1
    End Function
    Friend Function GetCheckedListControl28() As System.Windows.Forms.CheckedListBox
        Return CheckedListControl28
    End Function
    Friend Function GetPanelNC10() As RenlevoControls.PanelNC
        Return panelNc10
    End Function
    Friend Function GetTextBoxControl20() As RenlevoControls.TextBoxNC
        Return TextBoxControl20
    End Function
    Friend Function GetTextBoxControl4() As RenlevoControls.TextBoxNC
        Return TextBoxControl4
    End Function
    Friend Function GetSpinBoxControl14() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl14
    End Function
    Friend Function GetSpinBoxNC4() As RenlevoControls.SpinBoxNC
        Return SpinBoxNC4
    End Function
    Friend Function GetCheckedListBox100() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox100
    End Function
    Friend Function GetPanel4() As RenlevoControls.PanelNC
        Return panel4
    End Function
    Friend Function GetTextBox9() As RenlevoControls.TextBoxNC
        Return TextBox9
    End Function
    Friend Function GetTextBox8() As RenlevoControls.TextBoxNC
        Return TextBox8
    End Function
    Friend Function GetPanelNC6() As RenlevoControls.PanelNC
        Return panelNc6
    End Function
    Friend Function GetPanelNC5() As RenlevoControls.PanelNC
        Return PanelNC5
    End Function
    Friend Function GetSecondSpinBox() As RenlevoControls.SpinBoxNC
        Return SecondSpinBox
    End Function
    Friend Function GetThirdSpinBox() As RenlevoControls.SpinBoxNC
        Return ThirdSpinBox
    End Function
    Friend Function GetButtonNC2() As RenlevoControls.ButtonNC
        Return ButtonNC2
    End Function
    Friend Function GetSaveButton() As RenlevoControls.ButtonNC
        Return SaveButton
    End Function
    Friend Sub SetSaveButton2(value As RenlevoControls.ButtonNC)
        SaveButton = value
    End Sub


    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.btnGridBetweenX = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.checkGridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.panelNc63 = New RenlevoControls.PanelNC()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.comboXGrid2 = New RenlevoControls.ComboBoxNC()
        Me.panelNc62 = New RenlevoControls.PanelNC()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.panelNc23 = New RenlevoControls.PanelNC()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.panelNc65 = New RenlevoControls.PanelNC()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.comboYGrid2 = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.panelNc64 = New RenlevoControls.PanelNC()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.panel4 = New RenlevoControls.PanelNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.panelNc71 = New RenlevoControls.PanelNC()
        Me.spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.label20 = New RenlevoControls.LabelNC()
        Me.btnBackgroundFill = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.tabButton2 = New RenlevoControls.ButtonOrange()
        Me.tabPage6Host = New System.Windows.Forms.TabPage()
        Me.tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.headingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.panelNc18 = New RenlevoControls.PanelNC()
        Me.panelNc6 = New RenlevoControls.PanelNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.labelNc60 = New RenlevoControls.LabelNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.labelNc35 = New RenlevoControls.LabelNC()
        Me.labelNc52 = New RenlevoControls.LabelNC()
        Me.radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.headingUnderline9 = New RenlevoControls.HeadingUnderline()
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
        Me.panelNc7 = New RenlevoControls.PanelNC()
        Me.btnLeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboLeftLabel = New RenlevoControls.ComboBoxNC()
        Me.btnTopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.comboTopLabel = New RenlevoControls.ComboBoxNC()
        Me.checkBottomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkRightLabel = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLabel = New RenlevoControls.CheckBoxNC()
        Me.panel50 = New RenlevoControls.PanelNC()
        Me.checkRightLine = New RenlevoControls.CheckBoxNC()
        Me.checkLeftLine = New RenlevoControls.CheckBoxNC()
        Me.tabPage5Host = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPage3Host = New System.Windows.Forms.TabPage()
        Me.tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.checkBottomLine = New RenlevoControls.CheckBoxNC()
        Me.checkTopLine = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.panelNc17 = New RenlevoControls.PanelNC()
        Me.btnLayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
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
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.tsm2Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.label167 = New RenlevoControls.LabelNC()
        Me.spinNumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.label169 = New RenlevoControls.LabelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.tabControlNc1 = New RenlevoControls.TabControlNC()
        Me.tabPage4Host = New System.Windows.Forms.TabPage()
        Me.tabPage8Host = New System.Windows.Forms.TabPage()
        Me.panelNc1 = New RenlevoControls.PanelNC()
        Me.panelNc111 = New RenlevoControls.PanelNC()
        Me.radio5 = New RenlevoControls.RadioButtonNC()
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
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.tms6Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms6Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.tsm2Item1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me._textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me._textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me._textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me._btnRefLine = New RenlevoControls.SplitButton()
        Me._btnAddLine = New RenlevoControls.ButtonNC()
        Me._btnAddComment = New RenlevoControls.ButtonNC()
        Me._btnCommentFont = New RenlevoControls.ButtonNC()
        Me._textBoxComment = New RenlevoControls.TextBoxNC()
        Me._textBoxCommentLocationH = New RenlevoControls.TextBoxNC()
        Me._textBoxCommentLocationV = New RenlevoControls.TextBoxNC()
        Me._spinCommentAngle = New RenlevoControls.SpinBoxNC()
        Me._spinCommentShiftV = New RenlevoControls.SpinBoxNC()
        Me._spinCommentShiftH = New RenlevoControls.SpinBoxNC()
        Me._btnAddSymbol = New RenlevoControls.ButtonNC()
        Me._textBoxRefSymbolY = New RenlevoControls.TextBoxNC()
        Me._textBoxRefSymbolX = New RenlevoControls.TextBoxNC()
        Me._btnRefSym = New RenlevoControls.SplitButton()
        Me._textBoxGLabelText = New RenlevoControls.TextBoxNC()
        Me._btnGLabelFont = New RenlevoControls.ButtonNC()
        Me._btnGLabelShiftI = New RenlevoControls.ButtonNC()
        Me._tabPage16Host = New System.Windows.Forms.TabPage()
        Me._btnGLabelShift = New RenlevoControls.ButtonNC()
        Me._checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me._checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.TopUnderline = New RenlevoControls.HeadingUnderline()
        Me.LegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ChartPanel2 = New RenlevoControls.PanelNC()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.BarRadio = New RenlevoControls.RadioButtonNC()
        Me.LineRadio = New RenlevoControls.RadioButtonNC()
        Me.PieRadio = New RenlevoControls.RadioButtonNC()
        Me.OptionsPanel2 = New RenlevoControls.PanelNC()
        Me.SaveButton2 = New RenlevoControls.ButtonNC()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendPanel2 = New RenlevoControls.PanelNC()
        Me.SortCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SubHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.DividerShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OutlineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.panel5 = New RenlevoControls.PanelNC()
        Me.label179 = New RenlevoControls.LabelNC()
        Me.label180 = New RenlevoControls.LabelNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.label173 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.tabPage17Host = New System.Windows.Forms.TabPage()
        Me.panelNc78 = New RenlevoControls.PanelNC()
        Me.tabPage18Host = New System.Windows.Forms.TabPage()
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
        Me.panel14 = New RenlevoControls.PanelNC()
        Me.headingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.label216 = New RenlevoControls.LabelNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.label217 = New RenlevoControls.LabelNC()
        Me.panelNc134 = New RenlevoControls.PanelNC()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.panelNc133 = New RenlevoControls.PanelNC()
        Me.headingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.label218 = New RenlevoControls.LabelNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.label219 = New RenlevoControls.LabelNC()
        Me.label220 = New RenlevoControls.LabelNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me._btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me._btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me._btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me._dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me._dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me._dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me._listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me._btnDeleteLine = New RenlevoControls.ButtonNC()
        Me._btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me._btnDeleteComment = New RenlevoControls.ButtonNC()
        Me._listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me._toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnuFile15Separator = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me._panelHelp = New RenlevoControls.PanelNC()
        Me._menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me._btnHelp = New RenlevoControls.ButtonOrange()
        Me._spinGapGroup = New RenlevoControls.SpinBoxNC()
        Me._spinGapSubgroup = New RenlevoControls.SpinBoxNC()
        Me._spinNumGrp2s = New RenlevoControls.SpinBoxNC()
        Me._radioOrientHort = New RenlevoControls.RadioButtonNC()
        Me._radioOrientVert = New RenlevoControls.RadioButtonNC()
        Me._checkSymbolLine = New RenlevoControls.CheckBoxNC()
        Me._btnErrorBarLine = New RenlevoControls.ButtonNC()
        Me._btnErrorBarFill = New RenlevoControls.ButtonNC()
        Me._btnErrorBarBorder = New RenlevoControls.ButtonNC()
        Me._checkSymbol = New RenlevoControls.CheckBoxNC()
        Me._btnBarSymbol = New RenlevoControls.ButtonNC()
        Me._checkErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me._checkBarBorder = New RenlevoControls.CheckBoxNC()
        Me._checkConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me._btnConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me._btnConnectMeans = New RenlevoControls.SplitButton()
        Me._btnConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me._checkConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me._btnExtendValueFormat = New RenlevoControls.SplitButton()
        Me._comboExtendFromValue = New RenlevoControls.ComboBoxNC()
        Me._radioExtendFromValue = New RenlevoControls.RadioButtonNC()
        Me._radioExtendFromAxis = New RenlevoControls.RadioButtonNC()
        Me._dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me._btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me._btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me._checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me._radioDotPlot = New RenlevoControls.RadioButtonNC()
        Me._radioBarChart = New RenlevoControls.RadioButtonNC()
        Me._panelBarChart = New RenlevoControls.PanelNC()
        Me._panelDotPlot = New RenlevoControls.PanelNC()
        Me._btnDataLabelFormat = New RenlevoControls.ButtonNC()
        Me._tabButton1 = New RenlevoControls.ButtonOrange()
        Me._btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me._btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me._btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me._btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me._spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me._spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me._btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me._textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me._checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me._checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me._spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me._btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.panelNc140 = New RenlevoControls.PanelNC()
        Me.spinSLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.label222 = New RenlevoControls.LabelNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.label205 = New RenlevoControls.LabelNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.headingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.panelNc43 = New RenlevoControls.PanelNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.panelNc40 = New RenlevoControls.PanelNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.panelNc19 = New RenlevoControls.PanelNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.panelNc34 = New RenlevoControls.PanelNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.panelNc10 = New RenlevoControls.PanelNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.headingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.panelNc35 = New RenlevoControls.PanelNC()
        Me.btnLayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.panelNc27 = New RenlevoControls.PanelNC()
        Me.btnLayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.panelNc106 = New RenlevoControls.PanelNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.ChartSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.OptionsSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.TitleBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.FooterBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.SidebarPanel = New RenlevoControls.PanelNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.ApplyButton = New RenlevoControls.ButtonOrange()
        Me.ResetButton = New RenlevoControls.ButtonOrange()
        Me.NextButton = New RenlevoControls.ButtonOrange()
        Me.PreviousButton = New RenlevoControls.ButtonOrange()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.ReportTabs = New System.Windows.Forms.TabControl()
        Me.SummaryTab = New System.Windows.Forms.TabPage()
        Me.HeadingLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.DataTab = New System.Windows.Forms.TabPage()
        Me.DataLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ChartTab = New System.Windows.Forms.TabPage()
        Me.ChartLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.OptionsTab = New System.Windows.Forms.TabPage()
        Me.OptionsLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.TopBluePanel = New RenlevoControls.PanelBlueTop()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.HeadingDivider = New RenlevoControls.HeadingLine()
        Me.PrimaryUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondaryUnderline = New RenlevoControls.HeadingUnderline()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.ChartTypeCombo = New RenlevoControls.ComboBoxNC()
        Me.PeriodCombo = New RenlevoControls.ComboBoxNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.ShowGridCheck = New RenlevoControls.CheckBoxNC()
        Me.ShowLabelsCheck = New RenlevoControls.CheckBoxNC()
        Me.ColorCombo = New RenlevoControls.ComboBoxNC()
        Me.RefreshButton = New RenlevoControls.ButtonNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.ShowTotalsCheck = New RenlevoControls.CheckBoxNC()
        Me.StackedCheck = New RenlevoControls.CheckBoxNC()
        Me.SortCombo = New RenlevoControls.ComboBoxNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.YearCombo = New RenlevoControls.ComboBoxNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.HorizontalCheck = New RenlevoControls.CheckBoxNC()
        Me.LegendCheck = New RenlevoControls.CheckBoxNC()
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
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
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
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.Check_BottomLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLine = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_LayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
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
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC77 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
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
        Me.Spin_NumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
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
        Me.Spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Btn_GLabelFontI = New RenlevoControls.ButtonNC()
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
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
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
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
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
        Me.Check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC135 = New RenlevoControls.PanelNC()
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
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.Label174 = New RenlevoControls.LabelNC()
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.PanelNC159 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.LabelNC42 = New RenlevoControls.LabelNC()
        Me.LabelNC45 = New RenlevoControls.LabelNC()
        Me.LabelNC56 = New RenlevoControls.LabelNC()
        Me.TabControlNC2 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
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
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.Label108 = New RenlevoControls.LabelNC()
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
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendShowGroups = New RenlevoControls.ComboBoxNC()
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
        Me.Spin_GapGroup = New RenlevoControls.SpinBoxNC()
        Me.Spin_GapSubgroup = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.Radio_OrientHort = New RenlevoControls.RadioButtonNC()
        Me.Radio_OrientVert = New RenlevoControls.RadioButtonNC()
        Me.PanelNC145 = New RenlevoControls.PanelNC()
        Me.PanelNC199 = New RenlevoControls.PanelNC()
        Me.Check_SymbolLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_ErrorBarLine = New RenlevoControls.ButtonNC()
        Me.PanelNC204 = New RenlevoControls.PanelNC()
        Me.Btn_ErrorBarFill = New RenlevoControls.ButtonNC()
        Me.Btn_ErrorBarBorder = New RenlevoControls.ButtonNC()
        Me.Check_Symbol = New RenlevoControls.CheckBoxNC()
        Me.Btn_BarSymbol = New RenlevoControls.ButtonNC()
        Me.Check_ErrorBarFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BarBorder = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC208 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC192 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine14 = New RenlevoControls.HeadingLine()
        Me.HeadingLine13 = New RenlevoControls.HeadingLine()
        Me.HeadingLine12 = New RenlevoControls.HeadingLine()
        Me.HeadingLine15 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Check_ConnectWithinMeans = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.PanelNC122 = New RenlevoControls.PanelNC()
        Me.Btn_ConnectMeans = New RenlevoControls.SplitButton()
        Me.Btn_ConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.Check_ConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.Btn_ExtendValueFormat = New RenlevoControls.SplitButton()
        Me.Combo_ExtendFromValue = New RenlevoControls.ComboBoxNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.Radio_ExtendFromValue = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExtendFromAxis = New RenlevoControls.RadioButtonNC()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.PanelNC57 = New RenlevoControls.PanelNC()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.Radio_DotPlot = New RenlevoControls.RadioButtonNC()
        Me.Radio_BarChart = New RenlevoControls.RadioButtonNC()
        Me.Panel_BarChart = New RenlevoControls.PanelNC()
        Me.Panel_DotPlot = New RenlevoControls.PanelNC()
        Me.Btn_DataLabelFormat = New RenlevoControls.ButtonNC()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Btn_LayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Btn_LayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_TickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.Btn_GridBetweenX = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Check_GridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Combo_XGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Combo_XGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Combo_YGrid2 = New RenlevoControls.ComboBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Combo_YGrid1 = New RenlevoControls.ComboBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Check_ShowExtendLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.LabelNC28 = New RenlevoControls.LabelNC()
        Me.Panel_BarStyle = New RenlevoControls.PanelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.Radio_Stack = New RenlevoControls.RadioButtonNC()
        Me.Radio_SideBySide = New RenlevoControls.RadioButtonNC()
        Me.Radio_Overlay = New RenlevoControls.RadioButtonNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.Check_ReverseGroupOrder = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Check_ReverseSubgroupOrder = New RenlevoControls.CheckBoxNC()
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
        Me.checkLegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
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
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.tabButton9 = New RenlevoControls.ButtonOrange()
        Me.tabPage12Host = New System.Windows.Forms.TabPage()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabPage13Host = New System.Windows.Forms.TabPage()
        Me.tabPage14Host = New System.Windows.Forms.TabPage()
        Me.tabPage15Host = New System.Windows.Forms.TabPage()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me._comboYAxisMax = New RenlevoControls.ComboBoxNC()
        Me._comboYAxisMin = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboXLineMin = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMax = New RenlevoControls.ComboBoxNC()
        Me._comboYLineMin = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXLeft = New RenlevoControls.ComboBoxNC()
        Me._comboYCrossesXRight = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYTop = New RenlevoControls.ComboBoxNC()
        Me._comboXCrossesYBottom = New RenlevoControls.ComboBoxNC()
        Me._checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me._panelPicBox = New RenlevoControls.PanelNC()
        Me._checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me._panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me._btnExHide = New RenlevoControls.ButtonNC()
        Me._btnDetach = New RenlevoControls.ButtonNC()
        Me._dropDownLegendShowGroups = New RenlevoControls.ComboBoxNC()
        Me._richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me._menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadioButtonNC4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC1 = New RenlevoControls.RadioButtonNC()
        Me.ThirdCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SecondButton = New RenlevoControls.ButtonNC()
        Me.FourthCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ThirdButton = New RenlevoControls.ButtonNC()
        Me.SecondCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FourthButton = New RenlevoControls.ButtonNC()
        Me.FirstCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FirstButton = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.FifthCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FifthButton = New RenlevoControls.ButtonNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.SplitButton24 = New RenlevoControls.SplitButton()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FirstSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SecondSpinBox = New RenlevoControls.SpinBoxNC()
        Me.PanelSlot7 = New RenlevoControls.PanelNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot6 = New RenlevoControls.PanelNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.PanelSlot5 = New RenlevoControls.PanelNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.PanelSlot4 = New RenlevoControls.PanelNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.CheckSlot3 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot3 = New RenlevoControls.PanelNC()
        Me.ComboSlot3 = New RenlevoControls.ComboBoxNC()
        Me.ButtonSlot7 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot6 = New RenlevoControls.ButtonNC()
        Me.CheckSlot4 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot2 = New RenlevoControls.PanelNC()
        Me.ComboSlot2 = New RenlevoControls.ComboBoxNC()
        Me.ButtonSlot5 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot4 = New RenlevoControls.ButtonNC()
        Me.CheckSlot1 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot9 = New RenlevoControls.PanelNC()
        Me.ComboSlot1 = New RenlevoControls.ComboBoxNC()
        Me.ButtonSlot3 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot2 = New RenlevoControls.ButtonNC()
        Me.CheckSlot2 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot8 = New RenlevoControls.PanelNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ButtonSlot1 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox55 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox006 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox082 = New RenlevoControls.CheckBoxNC()
        Me.Panel070 = New RenlevoControls.PanelNC()
        Me.CheckBox072 = New RenlevoControls.CheckBoxNC()
        Me.Panel074 = New RenlevoControls.PanelNC()
        Me.ComboBox078 = New RenlevoControls.ComboBoxNC()
        Me.Button0802 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button076 = New RenlevoControls.ButtonNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox058 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox064 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox018 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox016 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox014 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox012 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox010 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox056 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox088 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox45 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox0202 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNC7 = New RenlevoControls.ButtonNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.CheckBox036 = New RenlevoControls.CheckBoxNC()
        Me.Panel038 = New RenlevoControls.PanelNC()
        Me.Panel104 = New RenlevoControls.PanelNC()
        Me.PrinterComboBox = New RenlevoControls.ComboBoxNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.ComboBox024 = New RenlevoControls.ComboBoxNC()
        Me.CheckedListBox094 = New System.Windows.Forms.CheckedListBox()
        Me.ButtonNC9 = New RenlevoControls.ButtonNC()
        Me.ButtonNC8 = New RenlevoControls.ButtonNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.Panel0342 = New RenlevoControls.PanelNC()
        Me.CheckBox066 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox086 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox084 = New RenlevoControls.SpinBoxNC()
        Me.GroupCustomTitleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.Panel106 = New RenlevoControls.PanelNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.TextBox108 = New RenlevoControls.TextBoxNC()
        Me.GroupTitleFontButton = New RenlevoControls.ButtonNC()
        Me.GroupTitleLayoutButton = New RenlevoControls.ButtonNC()
        Me.Button172 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox34 = New RenlevoControls.ComboBoxNC()
        Me.Panel28 = New RenlevoControls.PanelNC()
        Me.SpinBox29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox31 = New RenlevoControls.SpinBoxNC()
        Me.CheckedListBox092 = New System.Windows.Forms.CheckedListBox()
        Me.TextBoxNC2 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC11 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC10 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.TextBoxNC1 = New RenlevoControls.TextBoxNC()
        Me.ButtonNC13 = New RenlevoControls.ButtonNC()
        Me.ButtonNC12 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button222 = New RenlevoControls.ButtonNC()
        Me.ComboBox044 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox052 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox040 = New RenlevoControls.ComboBoxNC()
        Me.CheckedListControl28 = New System.Windows.Forms.CheckedListBox()
        Me.TextBoxControl20 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxControl26 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC15 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl24 = New RenlevoControls.CheckBoxNC()
        Me.ButtonNC14 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl18 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl12 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl8 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxControl6 = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxControl14 = New RenlevoControls.SpinBoxNC()
        Me.TextBoxControl4 = New RenlevoControls.TextBoxNC()
        Me.ButtonControl2 = New RenlevoControls.ButtonNC()
        Me.ButtonNC16 = New RenlevoControls.ButtonNC()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.ModeComboBox = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc54 = New RenlevoControls.ButtonNC()
        Me.ButtonNc56 = New RenlevoControls.ButtonNC()
        Me.ComboBoxNc76 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc82 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc84 = New RenlevoControls.ComboBoxNC()
        Me.Panel64 = New RenlevoControls.PanelNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.Button162 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Panel54 = New RenlevoControls.PanelNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot11 = New RenlevoControls.PanelNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.PanelSlot10 = New RenlevoControls.PanelNC()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.GridComboBox = New RenlevoControls.ComboBoxNC()
        Me.SortComboBox = New RenlevoControls.ComboBoxNC()
        Me.TypeComboBox = New RenlevoControls.ComboBoxNC()
        Me.LegendComboBox = New RenlevoControls.ComboBoxNC()
        Me.SeriesComboBox = New RenlevoControls.ComboBoxNC()
        Me.FontComboBox = New RenlevoControls.ComboBoxNC()
        Me.ColorComboBox = New RenlevoControls.ComboBoxNC()
        Me.AxisComboBox = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxControl76 = New RenlevoControls.CheckBoxNC()
        Me.ButtonControl48 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl62 = New RenlevoControls.CheckBoxNC()
        Me.ButtonControl50 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl90 = New RenlevoControls.CheckBoxNC()
        Me.ButtonControl84 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl98 = New RenlevoControls.CheckBoxNC()
        Me.ButtonControl82 = New RenlevoControls.ButtonNC()
        Me.ButtonControl52 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl64 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl54 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl78 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl66 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl106 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl92 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl88 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl100 = New RenlevoControls.PanelNC()
        Me.ButtonControl60 = New RenlevoControls.ButtonNC()
        Me.ButtonControl72 = New RenlevoControls.ButtonNC()
        Me.ButtonControl96 = New RenlevoControls.ButtonNC()
        Me.ButtonControl104 = New RenlevoControls.ButtonNC()
        Me.ButtonControl58 = New RenlevoControls.ButtonNC()
        Me.ButtonControl70 = New RenlevoControls.ButtonNC()
        Me.ButtonControl94 = New RenlevoControls.ButtonNC()
        Me.ButtonControl102 = New RenlevoControls.ButtonNC()
        Me.ButtonControl56 = New RenlevoControls.ButtonNC()
        Me.ButtonControl68 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl44 = New RenlevoControls.CheckBoxNC()
        Me.ButtonControl34 = New RenlevoControls.ButtonNC()
        Me.CheckBoxControl42 = New RenlevoControls.CheckBoxNC()
        Me.ButtonControl36 = New RenlevoControls.ButtonNC()
        Me.ButtonControl38 = New RenlevoControls.ButtonNC()
        Me.CheckBox050 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton032 = New RenlevoControls.SplitButton()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton030 = New RenlevoControls.SplitButton()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.Panel044 = New RenlevoControls.PanelNC()
        Me.CheckBox054 = New RenlevoControls.CheckBoxNC()
        Me.Panel034 = New RenlevoControls.PanelNC()
        Me.CheckBox024 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton004 = New RenlevoControls.SplitButton()
        Me.CheckBox006 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton002 = New RenlevoControls.SplitButton()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.Panel016 = New RenlevoControls.PanelNC()
        Me.CheckBox026 = New RenlevoControls.CheckBoxNC()
        Me.Panel010 = New RenlevoControls.PanelNC()
        Me.SplitButton046 = New RenlevoControls.SplitButton()
        Me.SplitButton036 = New RenlevoControls.SplitButton()
        Me.SplitButton018 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.ComboBox020 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox014 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox048 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox038 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox068 = New RenlevoControls.CheckBoxNC()
        Me.Panel060 = New RenlevoControls.PanelNC()
        Me.SplitButton066 = New RenlevoControls.SplitButton()
        Me.SpinBox062 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox070 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton058 = New RenlevoControls.SplitButton()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot1 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot2 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot4 = New RenlevoControls.SpinBoxNC()
        Me.SpinSlot3 = New RenlevoControls.SpinBoxNC()
        Me.Button080 = New RenlevoControls.ButtonNC()
        Me.Button078 = New RenlevoControls.ButtonNC()
        Me.Button0762 = New RenlevoControls.ButtonNC()
        Me.Button074 = New RenlevoControls.ButtonNC()
        Me.CheckedListBox098 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox100 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox102 = New System.Windows.Forms.CheckedListBox()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.ButtonNc98 = New RenlevoControls.ButtonNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.ButtonNc100 = New RenlevoControls.ButtonNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.ButtonNc102 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.ThirdSpinBox = New RenlevoControls.SpinBoxNC()
        Me.RadioButton106 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton104 = New RenlevoControls.RadioButtonNC()
        Me.ComboBox094 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox098 = New RenlevoControls.ComboBoxNC()
        Me.RoundedPanel = New RenlevoControls.PanelCurvedNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.ShowLegendCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.LogoPictureBox = New RenlevoControls.PictureBoxNC()
        Me.MainPanel2 = New RenlevoControls.PanelNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.FourthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeSlot2 = New RenlevoControls.ButtonOrange()
        Me.ThirdHeadingLine = New RenlevoControls.HeadingLine()
        Me.RenderWorker = New System.ComponentModel.BackgroundWorker()
        Me.RenderWorker.WorkerSupportsCancellation = True
        Me.GroupTitleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ButtonNc6b = New RenlevoControls.ButtonNC()
        Me.ButtonNc4b = New RenlevoControls.ButtonNC()
        Me.ListBoxNc96 = New RenlevoControls.ListBoxNC()
        Me.ListBoxNc106 = New RenlevoControls.ListBoxNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton41 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton40 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton39 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton38 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.Panel092 = New RenlevoControls.PanelNC()
        Me.ComboBox21 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox028 = New RenlevoControls.ComboBoxNC()
        Me.SplitButton059 = New RenlevoControls.SplitButton()
        Me.SplitButton033 = New RenlevoControls.SplitButton()
        Me.SplitButton031 = New RenlevoControls.SplitButton()
        Me.SplitButton005 = New RenlevoControls.SplitButton()
        Me.SplitButton003 = New RenlevoControls.SplitButton()
        Me.SplitButton047 = New RenlevoControls.SplitButton()
        Me.SplitButton037 = New RenlevoControls.SplitButton()
        Me.SplitButton019 = New RenlevoControls.SplitButton()
        Me.SplitButton013 = New RenlevoControls.SplitButton()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline05 = New RenlevoControls.HeadingUnderline()
        Me.Label026 = New RenlevoControls.LabelNC()
        Me.Label030 = New RenlevoControls.LabelNC()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.ComboBox029 = New RenlevoControls.ComboBoxNC()
        Me.FirstHeadingUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondLabel = New RenlevoControls.LabelNC()
        Me.SixthLabel = New RenlevoControls.LabelNC()
        Me.SeventhPanel = New RenlevoControls.PanelNC()
        Me.FirstLabel = New RenlevoControls.LabelNC()
        Me.FifthPanel = New RenlevoControls.PanelNC()
        Me.SecondPanel = New RenlevoControls.PanelNC()
        Me.EighthPanel = New RenlevoControls.PanelNC()
        Me.FifthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOrange1 = New RenlevoControls.ButtonOrange()
        Me.TabPage34 = New System.Windows.Forms.TabPage()
        Me.FifthHeadingLine = New RenlevoControls.HeadingLine()
        Me.SuspendLayout()
        Me.btnGridBetweenX.Name = "btnGridBetweenX"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.checkGridBetweenX.Name = "checkGridBetweenX"
        Me.headingUnderline46.Name = "headingUnderline46"
        Me.panelNc63.Name = "panelNc63"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.comboXGrid2.Name = "comboXGrid2"
        Me.panelNc62.Name = "panelNc62"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.panelNc23.Name = "panelNc23"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.panelNc65.Name = "panelNc65"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.comboYGrid2.Name = "comboYGrid2"
        Me.headingUnderline19.Name = "headingUnderline19"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.panelNc64.Name = "panelNc64"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.panel4.Name = "panel4"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.panelNc71.Name = "panelNc71"
        Me.spinBgTransparency.Name = "spinBgTransparency"
        Me.label20.Name = "label20"
        Me.btnBackgroundFill.Name = "btnBackgroundFill"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.headingUnderline42.Name = "headingUnderline42"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.tabButton2.Name = "tabButton2"
        Me.tabPage6Host.Name = "tabPage6Host"
        Me.tabPanel2.Name = "tabPanel2"
        Me.headingUnderline23.Name = "headingUnderline23"
        Me.panelNc18.Name = "panelNc18"
        Me.panelNc6.Name = "panelNc6"
        Me.comboExYMin.Name = "comboExYMin"
        Me.labelNc60.Name = "labelNc60"
        Me.comboExYMax.Name = "comboExYMax"
        Me.labelNc35.Name = "labelNc35"
        Me.labelNc52.Name = "labelNc52"
        Me.radioExampleCustom.Name = "radioExampleCustom"
        Me.radioExampleAuto.Name = "radioExampleAuto"
        Me.headingUnderline9.Name = "headingUnderline9"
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
        Me.panelNc7.Name = "panelNc7"
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.comboLeftLabel.Name = "comboLeftLabel"
        Me.btnTopAxisLabelFont.Name = "btnTopAxisLabelFont"
        Me.comboTopLabel.Name = "comboTopLabel"
        Me.checkBottomLabel.Name = "checkBottomLabel"
        Me.checkRightLabel.Name = "checkRightLabel"
        Me.checkLeftLabel.Name = "checkLeftLabel"
        Me.panel50.Name = "panel50"
        Me.checkRightLine.Name = "checkRightLine"
        Me.checkLeftLine.Name = "checkLeftLine"
        Me.tabPage5Host.Name = "tabPage5Host"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPage3Host.Name = "tabPage3Host"
        Me.tabPanel7.Name = "tabPanel7"
        Me.checkBottomLine.Name = "checkBottomLine"
        Me.checkTopLine.Name = "checkTopLine"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.panelNc17.Name = "panelNc17"
        Me.btnLayoutGrpLabelUpper.Name = "btnLayoutGrpLabelUpper"
        Me.btnLayoutNumLabelLower.Name = "btnLayoutNumLabelLower"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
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
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.tsm2Item2.Name = "tsm2Item2"
        Me.tsm2Item3.Name = "tsm2Item3"
        Me.tsm2Item4.Name = "tsm2Item4"
        Me.tsm2Item5.Name = "tsm2Item5"
        Me.tsm2Item6.Name = "tsm2Item6"
        Me.tsm2Item7.Name = "tsm2Item7"
        Me.tsm2Item8.Name = "tsm2Item8"
        Me.tsm2Item9.Name = "tsm2Item9"
        Me.tsm2Item10.Name = "tsm2Item10"
        Me.tsm2Item11.Name = "tsm2Item11"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.label167.Name = "label167"
        Me.spinNumGrp1s.Name = "spinNumGrp1s"
        Me.label169.Name = "label169"
        Me.panel8.Name = "panel8"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.tabControlNc1.Name = "tabControlNc1"
        Me.tabPage4Host.Name = "tabPage4Host"
        Me.tabPage8Host.Name = "tabPage8Host"
        Me.panelNc1.Name = "panelNc1"
        Me.panelNc111.Name = "panelNc111"
        Me.radio5.Name = "radio5"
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
        Me.panelNc115.Name = "panelNc115"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.panelNc120.Name = "panelNc120"
        Me.panelNc127.Name = "panelNc127"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.tms6Item1.Name = "tms6Item1"
        Me.tms6Item2.Name = "tms6Item2"
        Me.tms6Item3.Name = "tms6Item3"
        Me.tms6Item4.Name = "tms6Item4"
        Me.tms6Item5.Name = "tms6Item5"
        Me.tms6Item6.Name = "tms6Item6"
        Me.tms6Item7.Name = "tms6Item7"
        Me.tms6Item8.Name = "tms6Item8"
        Me.tms6Item9.Name = "tms6Item9"
        Me.tms6Item10.Name = "tms6Item10"
        Me.tms6Item11.Name = "tms6Item11"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.tsm2Item1.Name = "tsm2Item1"
        Me._textBoxRefLineY2.Name = "_textBoxRefLineY2"
        Me._textBoxRefLineX2.Name = "_textBoxRefLineX2"
        Me._textBoxRefLineY1.Name = "_textBoxRefLineY1"
        Me._textBoxRefLineX1.Name = "_textBoxRefLineX1"
        Me._btnRefLine.Name = "_btnRefLine"
        Me._btnAddLine.Name = "_btnAddLine"
        Me._btnAddComment.Name = "_btnAddComment"
        Me._btnCommentFont.Name = "_btnCommentFont"
        Me._textBoxComment.Name = "_textBoxComment"
        Me._textBoxCommentLocationH.Name = "_textBoxCommentLocationH"
        Me._textBoxCommentLocationV.Name = "_textBoxCommentLocationV"
        Me._spinCommentAngle.Name = "_spinCommentAngle"
        Me._spinCommentShiftV.Name = "_spinCommentShiftV"
        Me._spinCommentShiftH.Name = "_spinCommentShiftH"
        Me._btnAddSymbol.Name = "_btnAddSymbol"
        Me._textBoxRefSymbolY.Name = "_textBoxRefSymbolY"
        Me._textBoxRefSymbolX.Name = "_textBoxRefSymbolX"
        Me._btnRefSym.Name = "_btnRefSym"
        Me._textBoxGLabelText.Name = "_textBoxGLabelText"
        Me._btnGLabelFont.Name = "_btnGLabelFont"
        Me._btnGLabelShiftI.Name = "_btnGLabelShiftI"
        Me._tabPage16Host.Name = "_tabPage16Host"
        Me._btnGLabelShift.Name = "_btnGLabelShift"
        Me._checkGLabelCustomLabel.Name = "_checkGLabelCustomLabel"
        Me._checkGLabelCustomFont.Name = "_checkGLabelCustomFont"
        Me._checkGLabelCustomLayout.Name = "_checkGLabelCustomLayout"
        Me.TopUnderline.Name = "TopUnderline"
        Me.LegendCheckBox.Name = "LegendCheckBox"
        Me.ChartPanel2.Name = "ChartPanel2"
        Me.GridPanel.Name = "GridPanel"
        Me.AxisLabel.Name = "AxisLabel"
        Me.BarRadio.Name = "BarRadio"
        Me.LineRadio.Name = "LineRadio"
        Me.PieRadio.Name = "PieRadio"
        Me.OptionsPanel2.Name = "OptionsPanel2"
        Me.SaveButton2.Name = "SaveButton2"
        Me.ExportMenuItem.Name = "ExportMenuItem"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.LegendPanel2.Name = "LegendPanel2"
        Me.SortCheckBox.Name = "SortCheckBox"
        Me.SubHeadingUnderline.Name = "SubHeadingUnderline"
        Me.ShapeContainer.Name = "ShapeContainer"
        Me.OutlineCheckBox.Name = "OutlineCheckBox"
        Me.panel5.Name = "panel5"
        Me.label179.Name = "label179"
        Me.label180.Name = "label180"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.headingUnderline39.Name = "headingUnderline39"
        Me.label173.Name = "label173"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.tabPage17Host.Name = "tabPage17Host"
        Me.panelNc78.Name = "panelNc78"
        Me.tabPage18Host.Name = "tabPage18Host"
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
        Me.panel14.Name = "panel14"
        Me.headingUnderline61.Name = "headingUnderline61"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.label216.Name = "label216"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.label217.Name = "label217"
        Me.panelNc134.Name = "panelNc134"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.panelNc133.Name = "panelNc133"
        Me.headingUnderline64.Name = "headingUnderline64"
        Me.label218.Name = "label218"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.label219.Name = "label219"
        Me.label220.Name = "label220"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me._checkLegendTitleGroup.Name = "_checkLegendTitleGroup"
        Me._btnLegendTitleLayoutGroup.Name = "_btnLegendTitleLayoutGroup"
        Me._btnLegendTitleFontGroup.Name = "_btnLegendTitleFontGroup"
        Me._btnExtendYAxis.Name = "_btnExtendYAxis"
        Me._btnExtendXAxis.Name = "_btnExtendXAxis"
        Me._dropDownScaleY.Name = "_dropDownScaleY"
        Me._dropDownLogBaseY.Name = "_dropDownLogBaseY"
        Me._dropDownLogFormatY.Name = "_dropDownLogFormatY"
        Me._listBoxLegendEntryOrder.Name = "_listBoxLegendEntryOrder"
        Me._btnDeleteLine.Name = "_btnDeleteLine"
        Me._btnDeleteSymbol.Name = "_btnDeleteSymbol"
        Me._btnDeleteComment.Name = "_btnDeleteComment"
        Me._listBoxDrawOrder.Name = "_listBoxDrawOrder"
        Me._toolStripSeparator1.Name = "_toolStripSeparator1"
        Me._menuFileLoad.Name = "_menuFileLoad"
        Me._menuFileSave.Name = "_menuFileSave"
        Me._mnuFile15Separator.Name = "_mnuFile15Separator"
        Me._menuFileOk.Name = "_menuFileOk"
        Me._menuHelp.Name = "_menuHelp"
        Me._menuHelpPlot.Name = "_menuHelpPlot"
        Me._panelHelp.Name = "_panelHelp"
        Me._menuFileCancel.Name = "_menuFileCancel"
        Me._btnHelp.Name = "_btnHelp"
        Me._spinGapGroup.Name = "_spinGapGroup"
        Me._spinGapSubgroup.Name = "_spinGapSubgroup"
        Me._spinNumGrp2s.Name = "_spinNumGrp2s"
        Me._radioOrientHort.Name = "_radioOrientHort"
        Me._radioOrientVert.Name = "_radioOrientVert"
        Me._checkSymbolLine.Name = "_checkSymbolLine"
        Me._btnErrorBarLine.Name = "_btnErrorBarLine"
        Me._btnErrorBarFill.Name = "_btnErrorBarFill"
        Me._btnErrorBarBorder.Name = "_btnErrorBarBorder"
        Me._checkSymbol.Name = "_checkSymbol"
        Me._btnBarSymbol.Name = "_btnBarSymbol"
        Me._checkErrorBarFill.Name = "_checkErrorBarFill"
        Me._checkBarBorder.Name = "_checkBarBorder"
        Me._checkConnectWithinMeans.Name = "_checkConnectWithinMeans"
        Me._btnConnectWithinMeans.Name = "_btnConnectWithinMeans"
        Me._btnConnectMeans.Name = "_btnConnectMeans"
        Me._btnConnectBetweenMeans.Name = "_btnConnectBetweenMeans"
        Me._checkConnectBetweenMeans.Name = "_checkConnectBetweenMeans"
        Me._btnExtendValueFormat.Name = "_btnExtendValueFormat"
        Me._comboExtendFromValue.Name = "_comboExtendFromValue"
        Me._radioExtendFromValue.Name = "_radioExtendFromValue"
        Me._radioExtendFromAxis.Name = "_radioExtendFromAxis"
        Me._dropDownDataLabelPosition.Name = "_dropDownDataLabelPosition"
        Me._btnDataLabelLayout.Name = "_btnDataLabelLayout"
        Me._btnDataLabelFont.Name = "_btnDataLabelFont"
        Me._checkDataLabels.Name = "_checkDataLabels"
        Me._radioDotPlot.Name = "_radioDotPlot"
        Me._radioBarChart.Name = "_radioBarChart"
        Me._panelBarChart.Name = "_panelBarChart"
        Me._panelDotPlot.Name = "_panelDotPlot"
        Me._btnDataLabelFormat.Name = "_btnDataLabelFormat"
        Me._tabButton1.Name = "_tabButton1"
        Me._btnLegendEntryOrderDown.Name = "_btnLegendEntryOrderDown"
        Me._btnLegendEntryOrderUp.Name = "_btnLegendEntryOrderUp"
        Me._btnLegendOrderDown.Name = "_btnLegendOrderDown"
        Me._btnLegendOrderUp.Name = "_btnLegendOrderUp"
        Me._spinVLabVSpace.Name = "_spinVLabVSpace"
        Me._spinVLabelLengthI.Name = "_spinVLabelLengthI"
        Me._spinVLabelWidthI.Name = "_spinVLabelWidthI"
        Me._btnVLabelShiftI.Name = "_btnVLabelShiftI"
        Me._btnVLabelFontI.Name = "_btnVLabelFontI"
        Me._btnLegendTitleLayoutValue.Name = "_btnLegendTitleLayoutValue"
        Me._btnLegendTitleFontValue.Name = "_btnLegendTitleFontValue"
        Me._textBoxLegendTitleValue.Name = "_textBoxLegendTitleValue"
        Me._checkLegendTitleValue.Name = "_checkLegendTitleValue"
        Me._checkLegendVSpaceValue.Name = "_checkLegendVSpaceValue"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._textBoxValueLineLabel.Name = "_textBoxValueLineLabel"
        Me._checkVLabCustomLength.Name = "_checkVLabCustomLength"
        Me._checkVLabCustomWidth.Name = "_checkVLabCustomWidth"
        Me._checkVLabCustomLayout.Name = "_checkVLabCustomLayout"
        Me._checkVLabCustomFont.Name = "_checkVLabCustomFont"
        Me._spinRLabVSpace.Name = "_spinRLabVSpace"
        Me._btnSLabelShiftI.Name = "_btnSLabelShiftI"
        Me._btnSLabelFontI.Name = "_btnSLabelFontI"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.panelNc140.Name = "panelNc140"
        Me.spinSLabelSymbolSizeI.Name = "spinSLabelSymbolSizeI"
        Me.label222.Name = "label222"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.label205.Name = "label205"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.headingUnderline62.Name = "headingUnderline62"
        Me.panelNc43.Name = "panelNc43"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.panelNc40.Name = "panelNc40"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.panelNc19.Name = "panelNc19"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnLayoutNumTickLabelLower.Name = "btnLayoutNumTickLabelLower"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.panelNc34.Name = "panelNc34"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnLayoutNumTickLabelUpper.Name = "btnLayoutNumTickLabelUpper"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.panelNc10.Name = "panelNc10"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.headingUnderline12.Name = "headingUnderline12"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.panelNc35.Name = "panelNc35"
        Me.btnLayoutGrpTickLabelUpper.Name = "btnLayoutGrpTickLabelUpper"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.panelNc27.Name = "panelNc27"
        Me.btnLayoutGrpTickLabelLower.Name = "btnLayoutGrpTickLabelLower"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.panelNc106.Name = "panelNc106"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.ChartSplitContainer.Name = "ChartSplitContainer"
        Me.ChartSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.OptionsSplitContainer.Name = "OptionsSplitContainer"
        Me.OptionsSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.TitleBorderPanel.Name = "TitleBorderPanel"
        Me.ContentPanel.Name = "ContentPanel"
        Me.FooterBorderPanel.Name = "FooterBorderPanel"
        Me.SidebarPanel.Name = "SidebarPanel"
        Me.ExportButton.Name = "ExportButton"
        Me.PrintButton.Name = "PrintButton"
        Me.ApplyButton.Name = "ApplyButton"
        Me.ResetButton.Name = "ResetButton"
        Me.NextButton.Name = "NextButton"
        Me.PreviousButton.Name = "PreviousButton"
        Me.HelpButton.Name = "HelpButton"
        Me.CloseButton.Name = "CloseButton"
        Me.ReportTabs.Name = "ReportTabs"
        Me.SummaryTab.Name = "SummaryTab"
        Me.HeadingLabelPanel.Name = "HeadingLabelPanel"
        Me.DataTab.Name = "DataTab"
        Me.DataLabelPanel.Name = "DataLabelPanel"
        Me.ChartTab.Name = "ChartTab"
        Me.ChartLabelPanel.Name = "ChartLabelPanel"
        Me.OptionsTab.Name = "OptionsTab"
        Me.OptionsLabelPanel.Name = "OptionsLabelPanel"
        Me.TopBluePanel.Name = "TopBluePanel"
        Me.TitleLabel.Name = "TitleLabel"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.HeadingDivider.Name = "HeadingDivider"
        Me.PrimaryUnderline.Name = "PrimaryUnderline"
        Me.SecondaryUnderline.Name = "SecondaryUnderline"
        Me.FooterLabel.Name = "FooterLabel"
        Me.NoteLabel.Name = "NoteLabel"
        Me.ChartTypeCombo.Name = "ChartTypeCombo"
        Me.PeriodCombo.Name = "PeriodCombo"
        Me.ValueLabel.Name = "ValueLabel"
        Me.LegendPanel.Name = "LegendPanel"
        Me.ShowGridCheck.Name = "ShowGridCheck"
        Me.ShowLabelsCheck.Name = "ShowLabelsCheck"
        Me.ColorCombo.Name = "ColorCombo"
        Me.RefreshButton.Name = "RefreshButton"
        Me.PlotPanel.Name = "PlotPanel"
        Me.ShowTotalsCheck.Name = "ShowTotalsCheck"
        Me.StackedCheck.Name = "StackedCheck"
        Me.SortCombo.Name = "SortCombo"
        Me.SaveButton.Name = "SaveButton"
        Me.YearCombo.Name = "YearCombo"
        Me.CancelButton.Name = "CancelButton"
        Me.OkButton.Name = "OkButton"
        Me.HorizontalCheck.Name = "HorizontalCheck"
        Me.LegendCheck.Name = "LegendCheck"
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
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPanel_8.Name = "TabPanel_8"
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
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.Check_BottomLine.Name = "Check_BottomLine"
        Me.Check_TopLine.Name = "Check_TopLine"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_LayoutGrpLabelUpper.Name = "Btn_LayoutGrpLabelUpper"
        Me.Btn_LayoutNumLabelLower.Name = "Btn_LayoutNumLabelLower"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_LayoutGrpLabelLower.Name = "Btn_LayoutGrpLabelLower"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_LayoutNumLabelUpper.Name = "Btn_LayoutNumLabelUpper"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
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
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC34.Name = "LabelNC34"
        Me.LabelNC6.Name = "LabelNC6"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC61.Name = "PanelNC61"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.PanelNC2.Name = "PanelNC2"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.PanelNC3.Name = "PanelNC3"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.PanelNC48.Name = "PanelNC48"
        Me.HeadingUnderline22.Name = "HeadingUnderline22"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC74.Name = "PanelNC74"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.PanelNC5.Name = "PanelNC5"
        Me.HeadingUnderline36.Name = "HeadingUnderline36"
        Me.PanelNC77.Name = "PanelNC77"
        Me.HeadingUnderline37.Name = "HeadingUnderline37"
        Me.LabelNC10.Name = "LabelNC10"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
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
        Me.Spin_NumGrp1s.Name = "Spin_NumGrp1s"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage8.Name = "TabPage8"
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
        Me.Spin_GLabelSymbolSizeI.Name = "Spin_GLabelSymbolSizeI"
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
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
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC3.Name = "LabelNC3"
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
        Me.Panel2.Name = "Panel2"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage18.Name = "TabPage18"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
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
        Me.Check_LegendShowGroup.Name = "Check_LegendShowGroup"
        Me.PanelNC135.Name = "PanelNC135"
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
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Label174.Name = "Label174"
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
        Me.PanelNC159.Name = "PanelNC159"
        Me.HeadingUnderline8.Name = "HeadingUnderline8"
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Name = "TabControlNC2"
        Me.TabPage1.Name = "TabPage1"
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        Me.TabPage2.Name = "TabPage2"
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        Me.TabPage7.Name = "TabPage7"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.PanelNC4.Name = "PanelNC4"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNC13.Name = "LabelNC13"
        Me.LabelNC15.Name = "LabelNC15"
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC9.Name = "LabelNC9"
        Me.PanelNC20.Name = "PanelNC20"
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
        Me.Label107.Name = "Label107"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.PanelNC66.Name = "PanelNC66"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Label111.Name = "Label111"
        Me.HeadingLine4.Name = "HeadingLine4"
        Me.Label108.Name = "Label108"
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
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.PanelNC70.Name = "PanelNC70"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(1200, 900)
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PicBox.Name = "PicBox"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelNC105.Name = "PanelNC105"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.LabelNC61.Name = "LabelNC61"
        Me.DropDown_LegendShowGroups.Name = "DropDown_LegendShowGroups"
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
        Me.Spin_GapGroup.Name = "Spin_GapGroup"
        Me.Spin_GapSubgroup.Name = "Spin_GapSubgroup"
        Me.Spin_NumGrp2s.Name = "Spin_NumGrp2s"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC78.Name = "LabelNC78"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.LabelNC40.Name = "LabelNC40"
        Me.LabelNC39.Name = "LabelNC39"
        Me.LabelNC68.Name = "LabelNC68"
        Me.Radio_OrientHort.Name = "Radio_OrientHort"
        Me.Radio_OrientVert.Name = "Radio_OrientVert"
        Me.PanelNC145.Name = "PanelNC145"
        Me.PanelNC199.Name = "PanelNC199"
        Me.Check_SymbolLine.Name = "Check_SymbolLine"
        Me.Btn_ErrorBarLine.Name = "Btn_ErrorBarLine"
        Me.PanelNC204.Name = "PanelNC204"
        Me.Btn_ErrorBarFill.Name = "Btn_ErrorBarFill"
        Me.Btn_ErrorBarBorder.Name = "Btn_ErrorBarBorder"
        Me.Check_Symbol.Name = "Check_Symbol"
        Me.Btn_BarSymbol.Name = "Btn_BarSymbol"
        Me.Check_ErrorBarFill.Name = "Check_ErrorBarFill"
        Me.Check_BarBorder.Name = "Check_BarBorder"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.PanelNC208.Name = "PanelNC208"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.PanelNC192.Name = "PanelNC192"
        Me.HeadingUnderline47.Name = "HeadingUnderline47"
        Me.HeadingLine14.Name = "HeadingLine14"
        Me.HeadingLine13.Name = "HeadingLine13"
        Me.HeadingLine12.Name = "HeadingLine12"
        Me.HeadingLine15.Name = "HeadingLine15"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.PanelNC12.Name = "PanelNC12"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.PanelNC33.Name = "PanelNC33"
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Check_ConnectWithinMeans.Name = "Check_ConnectWithinMeans"
        Me.Btn_ConnectWithinMeans.Name = "Btn_ConnectWithinMeans"
        Me.PanelNC122.Name = "PanelNC122"
        Me.Btn_ConnectMeans.Name = "Btn_ConnectMeans"
        Me.Btn_ConnectBetweenMeans.Name = "Btn_ConnectBetweenMeans"
        Me.Check_ConnectBetweenMeans.Name = "Check_ConnectBetweenMeans"
        Me.Btn_ExtendValueFormat.Name = "Btn_ExtendValueFormat"
        Me.Combo_ExtendFromValue.Name = "Combo_ExtendFromValue"
        Me.PanelNC52.Name = "PanelNC52"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.Radio_ExtendFromValue.Name = "Radio_ExtendFromValue"
        Me.Radio_ExtendFromAxis.Name = "Radio_ExtendFromAxis"
        Me.PanelNC56.Name = "PanelNC56"
        Me.PanelNC57.Name = "PanelNC57"
        Me.LabelNC18.Name = "LabelNC18"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.Radio_DotPlot.Name = "Radio_DotPlot"
        Me.Radio_BarChart.Name = "Radio_BarChart"
        Me.Panel_BarChart.Name = "Panel_BarChart"
        Me.Panel_DotPlot.Name = "Panel_DotPlot"
        Me.Btn_DataLabelFormat.Name = "Btn_DataLabelFormat"
        Me.TabButton_1.Name = "TabButton_1"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.PanelNC81.Name = "PanelNC81"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.PanelNC118.Name = "PanelNC118"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.Label186.Name = "Label186"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.PanelNC130.Name = "PanelNC130"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_LayoutNumTickLabelLower.Name = "Btn_LayoutNumTickLabelLower"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_LayoutNumTickLabelUpper.Name = "Btn_LayoutNumTickLabelUpper"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.Btn_LayoutGrpTickLabelUpper.Name = "Btn_LayoutGrpTickLabelUpper"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.Btn_LayoutGrpTickLabelLower.Name = "Btn_LayoutGrpTickLabelLower"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Check_TickLabelsTop.Name = "Check_TickLabelsTop"
        Me.Btn_GridBetweenX.Name = "Btn_GridBetweenX"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Check_GridBetweenX.Name = "Check_GridBetweenX"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Combo_XGrid2.Name = "Combo_XGrid2"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Combo_XGrid1.Name = "Combo_XGrid1"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Combo_YGrid2.Name = "Combo_YGrid2"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Combo_YGrid1.Name = "Combo_YGrid1"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Check_ShowExtendLine.Name = "Check_ShowExtendLine"
        Me.PanelNC13.Name = "PanelNC13"
        Me.LabelNC28.Name = "LabelNC28"
        Me.Panel_BarStyle.Name = "Panel_BarStyle"
        Me.LabelNC30.Name = "LabelNC30"
        Me.Radio_Stack.Name = "Radio_Stack"
        Me.Radio_SideBySide.Name = "Radio_SideBySide"
        Me.Radio_Overlay.Name = "Radio_Overlay"
        Me.PanelNC14.Name = "PanelNC14"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.LabelNC32.Name = "LabelNC32"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.PanelNC36.Name = "PanelNC36"
        Me.Check_ReverseGroupOrder.Name = "Check_ReverseGroupOrder"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.Check_ReverseSubgroupOrder.Name = "Check_ReverseSubgroupOrder"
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
        Me.checkLegendShowGroup.Name = "checkLegendShowGroup"
        Me.dropDownLegendDispSymRefSym.Name = "dropDownLegendDispSymRefSym"
        Me.dropDownLegendUseSizeRefSym.Name = "dropDownLegendUseSizeRefSym"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxComment.Name = "listBoxComment"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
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
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.btnTitleLeft1Font.Name = "btnTitleLeft1Font"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.tabButton9.Name = "tabButton9"
        Me.tabPage12Host.Name = "tabPage12Host"
        Me.tabPanel9.Name = "tabPanel9"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton5.Name = "tabButton5"
        Me.tabPage13Host.Name = "tabPage13Host"
        Me.tabPage14Host.Name = "tabPage14Host"
        Me.tabPage15Host.Name = "tabPage15Host"
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel11.Name = "tabPanel11"
        Me._comboYAxisMax.Name = "_comboYAxisMax"
        Me._comboYAxisMin.Name = "_comboYAxisMin"
        Me._comboXLineMax.Name = "_comboXLineMax"
        Me._comboXLineMin.Name = "_comboXLineMin"
        Me._comboYLineMax.Name = "_comboYLineMax"
        Me._comboYLineMin.Name = "_comboYLineMin"
        Me._comboYCrossesXLeft.Name = "_comboYCrossesXLeft"
        Me._comboYCrossesXRight.Name = "_comboYCrossesXRight"
        Me._comboXCrossesYTop.Name = "_comboXCrossesYTop"
        Me._comboXCrossesYBottom.Name = "_comboXCrossesYBottom"
        Me._checkInteriorFill.Name = "_checkInteriorFill"
        Me._panelPicBox.Name = "_panelPicBox"
        Me._checkExActualSize.Name = "_checkExActualSize"
        Me._panelCurvedExHide.Name = "_panelCurvedExHide"
        Me._btnExHide.Name = "_btnExHide"
        Me._btnDetach.Name = "_btnDetach"
        Me._dropDownLegendShowGroups.Name = "_dropDownLegendShowGroups"
        Me._richTextBoxNotes.Name = "_richTextBoxNotes"
        Me._menuFile.Name = "_menuFile"
        Me._menuFileNew.Name = "_menuFileNew"
        Me.RadioButtonNC4.Name = "RadioButtonNC4"
        Me.RadioButtonNC3.Name = "RadioButtonNC3"
        Me.RadioButtonNC2.Name = "RadioButtonNC2"
        Me.RadioButtonNC1.Name = "RadioButtonNC1"
        Me.ThirdCheckBox.Name = "ThirdCheckBox"
        Me.SecondButton.Name = "SecondButton"
        Me.FourthCheckBox.Name = "FourthCheckBox"
        Me.ThirdButton.Name = "ThirdButton"
        Me.SecondCheckBox.Name = "SecondCheckBox"
        Me.FourthButton.Name = "FourthButton"
        Me.FirstCheckBox.Name = "FirstCheckBox"
        Me.FirstButton.Name = "FirstButton"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.SplitButton14.Name = "SplitButton14"
        Me.FifthCheckBox.Name = "FifthCheckBox"
        Me.FifthButton.Name = "FifthButton"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.SplitButton24.Name = "SplitButton24"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.FirstRadioButton.Name = "FirstRadioButton"
        Me.SecondRadioButton.Name = "SecondRadioButton"
        Me.FirstSpinBox.Name = "FirstSpinBox"
        Me.SecondSpinBox.Name = "SecondSpinBox"
        Me.PanelSlot7.Name = "PanelSlot7"
        Me.ComboBox4.Name = "ComboBox4"
        Me.Button9.Name = "Button9"
        Me.CheckBox13.Name = "CheckBox13"
        Me.PanelSlot6.Name = "PanelSlot6"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Button2.Name = "Button2"
        Me.Button11.Name = "Button11"
        Me.PanelSlot5.Name = "PanelSlot5"
        Me.ComboBox2.Name = "ComboBox2"
        Me.Button32.Name = "Button32"
        Me.PanelSlot4.Name = "PanelSlot4"
        Me.ComboBox1.Name = "ComboBox1"
        Me.Button8.Name = "Button8"
        Me.CheckSlot3.Name = "CheckSlot3"
        Me.PanelSlot3.Name = "PanelSlot3"
        Me.ComboSlot3.Name = "ComboSlot3"
        Me.ButtonSlot7.Name = "ButtonSlot7"
        Me.ButtonSlot6.Name = "ButtonSlot6"
        Me.CheckSlot4.Name = "CheckSlot4"
        Me.PanelSlot2.Name = "PanelSlot2"
        Me.ComboSlot2.Name = "ComboSlot2"
        Me.ButtonSlot5.Name = "ButtonSlot5"
        Me.ButtonSlot4.Name = "ButtonSlot4"
        Me.CheckSlot1.Name = "CheckSlot1"
        Me.PanelSlot9.Name = "PanelSlot9"
        Me.ComboSlot1.Name = "ComboSlot1"
        Me.ButtonSlot3.Name = "ButtonSlot3"
        Me.ButtonSlot2.Name = "ButtonSlot2"
        Me.CheckSlot2.Name = "CheckSlot2"
        Me.PanelSlot8.Name = "PanelSlot8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ButtonSlot1.Name = "ButtonSlot1"
        Me.Button17.Name = "Button17"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox55.Name = "SpinBox55"
        Me.SpinBox006.Name = "SpinBox006"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox32.Name = "SpinBox32"
        Me.CheckBox082.Name = "CheckBox082"
        Me.Panel070.Name = "Panel070"
        Me.CheckBox072.Name = "CheckBox072"
        Me.Panel074.Name = "Panel074"
        Me.ComboBox078.Name = "ComboBox078"
        Me.Button0802.Name = "Button0802"
        Me.Button12.Name = "Button12"
        Me.Button076.Name = "Button076"
        Me.CheckBox12.Name = "CheckBox12"
        Me.SplitButton13.Name = "SplitButton13"
        Me.CheckBox22.Name = "CheckBox22"
        Me.Panel63.Name = "Panel63"
        Me.SplitButton23.Name = "SplitButton23"
        Me.SpinBox23.Name = "SpinBox23"
        Me.ComboBox058.Name = "ComboBox058"
        Me.ComboBox064.Name = "ComboBox064"
        Me.SpinBox018.Name = "SpinBox018"
        Me.SpinBox016.Name = "SpinBox016"
        Me.SpinBox014.Name = "SpinBox014"
        Me.SpinBox012.Name = "SpinBox012"
        Me.SpinBox010.Name = "SpinBox010"
        Me.SpinBox056.Name = "SpinBox056"
        Me.SpinBox088.Name = "SpinBox088"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox45.Name = "SpinBox45"
        Me.ComboBox0202.Name = "ComboBox0202"
        Me.ButtonNC7.Name = "ButtonNC7"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.CheckBox036.Name = "CheckBox036"
        Me.Panel038.Name = "Panel038"
        Me.Panel104.Name = "Panel104"
        Me.PrinterComboBox.Name = "PrinterComboBox"
        Me.Button52.Name = "Button52"
        Me.Button72.Name = "Button72"
        Me.ComboBox024.Name = "ComboBox024"
        Me.CheckedListBox094.Name = "CheckedListBox094"
        Me.ButtonNC9.Name = "ButtonNC9"
        Me.ButtonNC8.Name = "ButtonNC8"
        Me.CheckBox1.Name = "CheckBox1"
        Me.TextBox10.Name = "TextBox10"
        Me.CheckBox23.Name = "CheckBox23"
        Me.Button15.Name = "Button15"
        Me.CheckBox32.Name = "CheckBox32"
        Me.Button6.Name = "Button6"
        Me.CheckBox032.Name = "CheckBox032"
        Me.Panel0342.Name = "Panel0342"
        Me.CheckBox066.Name = "CheckBox066"
        Me.CheckBox086.Name = "CheckBox086"
        Me.SpinBox084.Name = "SpinBox084"
        Me.GroupCustomTitleCheckBox.Name = "GroupCustomTitleCheckBox"
        Me.Panel106.Name = "Panel106"
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox33.Name = "SpinBox33"
        Me.TextBox108.Name = "TextBox108"
        Me.GroupTitleFontButton.Name = "GroupTitleFontButton"
        Me.GroupTitleLayoutButton.Name = "GroupTitleLayoutButton"
        Me.Button172.Name = "Button172"
        Me.Button16.Name = "Button16"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox34.Name = "ComboBox34"
        Me.Panel28.Name = "Panel28"
        Me.SpinBox29.Name = "SpinBox29"
        Me.SpinBox31.Name = "SpinBox31"
        Me.CheckedListBox092.Name = "CheckedListBox092"
        Me.TextBoxNC2.Name = "TextBoxNC2"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.ButtonNC11.Name = "ButtonNC11"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.ButtonNC10.Name = "ButtonNC10"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.TextBoxNC1.Name = "TextBoxNC1"
        Me.ButtonNC13.Name = "ButtonNC13"
        Me.ButtonNC12.Name = "ButtonNC12"
        Me.Button23.Name = "Button23"
        Me.Button222.Name = "Button222"
        Me.ComboBox044.Name = "ComboBox044"
        Me.SpinBox052.Name = "SpinBox052"
        Me.ComboBox040.Name = "ComboBox040"
        Me.CheckedListControl28.Name = "CheckedListControl28"
        Me.TextBoxControl20.Name = "TextBoxControl20"
        Me.CheckBoxControl26.Name = "CheckBoxControl26"
        Me.ButtonNC15.Name = "ButtonNC15"
        Me.CheckBoxControl24.Name = "CheckBoxControl24"
        Me.ButtonNC14.Name = "ButtonNC14"
        Me.CheckBoxControl18.Name = "CheckBoxControl18"
        Me.PanelControl12.Name = "PanelControl12"
        Me.CheckBoxControl10.Name = "CheckBoxControl10"
        Me.CheckBoxControl8.Name = "CheckBoxControl8"
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.CheckBoxControl6.Name = "CheckBoxControl6"
        Me.SpinBoxControl14.Name = "SpinBoxControl14"
        Me.TextBoxControl4.Name = "TextBoxControl4"
        Me.ButtonControl2.Name = "ButtonControl2"
        Me.ButtonNC16.Name = "ButtonNC16"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.ModeComboBox.Name = "ModeComboBox"
        Me.ButtonNc54.Name = "ButtonNc54"
        Me.ButtonNc56.Name = "ButtonNc56"
        Me.ComboBoxNc76.Name = "ComboBoxNc76"
        Me.ComboBoxNc82.Name = "ComboBoxNc82"
        Me.ComboBoxNc84.Name = "ComboBoxNc84"
        Me.Panel64.Name = "Panel64"
        Me.ComboBox8.Name = "ComboBox8"
        Me.Button162.Name = "Button162"
        Me.Button152.Name = "Button152"
        Me.CheckBox6.Name = "CheckBox6"
        Me.ComboBox5.Name = "ComboBox5"
        Me.Button4.Name = "Button4"
        Me.Button7.Name = "Button7"
        Me.CheckBox11.Name = "CheckBox11"
        Me.ComboBox6.Name = "ComboBox6"
        Me.Button5.Name = "Button5"
        Me.Button62.Name = "Button62"
        Me.Panel54.Name = "Panel54"
        Me.ComboBox7.Name = "ComboBox7"
        Me.Button14.Name = "Button14"
        Me.Button13.Name = "Button13"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox7.Name = "CheckBox7"
        Me.Panel7.Name = "Panel7"
        Me.CheckBox10.Name = "CheckBox10"
        Me.PanelSlot11.Name = "PanelSlot11"
        Me.CheckBox9.Name = "CheckBox9"
        Me.PanelSlot10.Name = "PanelSlot10"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton3.Name = "SplitButton3"
        Me.GridComboBox.Name = "GridComboBox"
        Me.SortComboBox.Name = "SortComboBox"
        Me.TypeComboBox.Name = "TypeComboBox"
        Me.LegendComboBox.Name = "LegendComboBox"
        Me.SeriesComboBox.Name = "SeriesComboBox"
        Me.FontComboBox.Name = "FontComboBox"
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.AxisComboBox.Name = "AxisComboBox"
        Me.CheckBoxControl76.Name = "CheckBoxControl76"
        Me.ButtonControl48.Name = "ButtonControl48"
        Me.CheckBoxControl62.Name = "CheckBoxControl62"
        Me.ButtonControl50.Name = "ButtonControl50"
        Me.CheckBoxControl90.Name = "CheckBoxControl90"
        Me.ButtonControl84.Name = "ButtonControl84"
        Me.CheckBoxControl98.Name = "CheckBoxControl98"
        Me.ButtonControl82.Name = "ButtonControl82"
        Me.ButtonControl52.Name = "ButtonControl52"
        Me.CheckBoxControl64.Name = "CheckBoxControl64"
        Me.PanelControl54.Name = "PanelControl54"
        Me.CheckBoxControl78.Name = "CheckBoxControl78"
        Me.PanelControl66.Name = "PanelControl66"
        Me.CheckBoxControl106.Name = "CheckBoxControl106"
        Me.PanelControl92.Name = "PanelControl92"
        Me.CheckBoxControl88.Name = "CheckBoxControl88"
        Me.PanelControl100.Name = "PanelControl100"
        Me.ButtonControl60.Name = "ButtonControl60"
        Me.ButtonControl72.Name = "ButtonControl72"
        Me.ButtonControl96.Name = "ButtonControl96"
        Me.ButtonControl104.Name = "ButtonControl104"
        Me.ButtonControl58.Name = "ButtonControl58"
        Me.ButtonControl70.Name = "ButtonControl70"
        Me.ButtonControl94.Name = "ButtonControl94"
        Me.ButtonControl102.Name = "ButtonControl102"
        Me.ButtonControl56.Name = "ButtonControl56"
        Me.ButtonControl68.Name = "ButtonControl68"
        Me.CheckBoxControl44.Name = "CheckBoxControl44"
        Me.ButtonControl34.Name = "ButtonControl34"
        Me.CheckBoxControl42.Name = "CheckBoxControl42"
        Me.ButtonControl36.Name = "ButtonControl36"
        Me.ButtonControl38.Name = "ButtonControl38"
        Me.CheckBox050.Name = "CheckBox050"
        Me.SplitButton032.Name = "SplitButton032"
        Me.CheckBox042.Name = "CheckBox042"
        Me.SplitButton030.Name = "SplitButton030"
        Me.CheckBox052.Name = "CheckBox052"
        Me.Panel044.Name = "Panel044"
        Me.CheckBox054.Name = "CheckBox054"
        Me.Panel034.Name = "Panel034"
        Me.CheckBox024.Name = "CheckBox024"
        Me.SplitButton004.Name = "SplitButton004"
        Me.CheckBox006.Name = "CheckBox006"
        Me.SplitButton002.Name = "SplitButton002"
        Me.CheckBox022.Name = "CheckBox022"
        Me.Panel016.Name = "Panel016"
        Me.CheckBox026.Name = "CheckBox026"
        Me.Panel010.Name = "Panel010"
        Me.SplitButton046.Name = "SplitButton046"
        Me.SplitButton036.Name = "SplitButton036"
        Me.SplitButton018.Name = "SplitButton018"
        Me.SplitButton012.Name = "SplitButton012"
        Me.ComboBox020.Name = "ComboBox020"
        Me.ComboBox014.Name = "ComboBox014"
        Me.ComboBox048.Name = "ComboBox048"
        Me.ComboBox038.Name = "ComboBox038"
        Me.CheckBox068.Name = "CheckBox068"
        Me.Panel060.Name = "Panel060"
        Me.SplitButton066.Name = "SplitButton066"
        Me.SpinBox062.Name = "SpinBox062"
        Me.CheckBox070.Name = "CheckBox070"
        Me.SplitButton058.Name = "SplitButton058"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ChartPanel.Name = "ChartPanel"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinSlot1.Name = "SpinSlot1"
        Me.SpinSlot2.Name = "SpinSlot2"
        Me.SpinSlot4.Name = "SpinSlot4"
        Me.SpinSlot3.Name = "SpinSlot3"
        Me.Button080.Name = "Button080"
        Me.Button078.Name = "Button078"
        Me.Button0762.Name = "Button0762"
        Me.Button074.Name = "Button074"
        Me.CheckedListBox098.Name = "CheckedListBox098"
        Me.CheckedListBox100.Name = "CheckedListBox100"
        Me.CheckedListBox102.Name = "CheckedListBox102"
        Me.Button18.Name = "Button18"
        Me.ButtonNc98.Name = "ButtonNc98"
        Me.SplitButton1.Name = "SplitButton1"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox1.Name = "TextBox1"
        Me.Button42.Name = "Button42"
        Me.ButtonNc100.Name = "ButtonNc100"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox8.Name = "TextBox8"
        Me.SplitButton22.Name = "SplitButton22"
        Me.Button22.Name = "Button22"
        Me.ButtonNc102.Name = "ButtonNc102"
        Me.Button3.Name = "Button3"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox6.Name = "TextBox6"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox2.Name = "SpinBox2"
        Me.ThirdSpinBox.Name = "ThirdSpinBox"
        Me.RadioButton106.Name = "RadioButton106"
        Me.RadioButton104.Name = "RadioButton104"
        Me.ComboBox094.Name = "ComboBox094"
        Me.ComboBox098.Name = "ComboBox098"
        Me.RoundedPanel.Name = "RoundedPanel"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.ShowLegendCheckBox2.Name = "ShowLegendCheckBox2"
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.MainPanel2.Name = "MainPanel2"
        Me.OrangeButton.Name = "OrangeButton"
        Me.FourthMenuItem.Name = "FourthMenuItem"
        Me.OrangeSlot2.Name = "OrangeSlot2"
        Me.ThirdHeadingLine.Name = "ThirdHeadingLine"
        Me.GroupTitleCheckBox.Name = "GroupTitleCheckBox"
        Me.ButtonNc6b.Name = "ButtonNc6b"
        Me.ButtonNc4b.Name = "ButtonNc4b"
        Me.ListBoxNc96.Name = "ListBoxNc96"
        Me.ListBoxNc106.Name = "ListBoxNc106"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton17.Name = "RadioButton17"
        Me.Panel092.Name = "Panel092"
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox028.Name = "ComboBox028"
        Me.SplitButton059.Name = "SplitButton059"
        Me.SplitButton033.Name = "SplitButton033"
        Me.SplitButton031.Name = "SplitButton031"
        Me.SplitButton005.Name = "SplitButton005"
        Me.SplitButton003.Name = "SplitButton003"
        Me.SplitButton047.Name = "SplitButton047"
        Me.SplitButton037.Name = "SplitButton037"
        Me.SplitButton019.Name = "SplitButton019"
        Me.SplitButton013.Name = "SplitButton013"
        Me.Panel15.Name = "Panel15"
        Me.Panel32.Name = "Panel32"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.HeadingUnderline05.Name = "HeadingUnderline05"
        Me.Label026.Name = "Label026"
        Me.Label030.Name = "Label030"
        Me.Label03.Name = "Label03"
        Me.ComboBox029.Name = "ComboBox029"
        Me.FirstHeadingUnderline.Name = "FirstHeadingUnderline"
        Me.SecondLabel.Name = "SecondLabel"
        Me.SixthLabel.Name = "SixthLabel"
        Me.SeventhPanel.Name = "SeventhPanel"
        Me.FirstLabel.Name = "FirstLabel"
        Me.FifthPanel.Name = "FifthPanel"
        Me.SecondPanel.Name = "SecondPanel"
        Me.EighthPanel.Name = "EighthPanel"
        Me.FifthMenuItem.Name = "FifthMenuItem"
        Me.ButtonOrange1.Name = "ButtonOrange1"
        Me.TabPage34.Name = "TabPage34"
        Me.FifthHeadingLine.Name = "FifthHeadingLine"
        '
        'tabControlNc1
        '
        Me.tabControlNc1.Controls.Add(Me.tabPage6Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage5Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage3Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage4Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage8Host)
        Me.tabControlNc1.Controls.Add(Me._tabPage16Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage17Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage18Host)
        Me.tabControlNc1.Controls.Add(Me.SummaryTab)
        Me.tabControlNc1.Controls.Add(Me.DataTab)
        Me.tabControlNc1.Controls.Add(Me.ChartTab)
        Me.tabControlNc1.Controls.Add(Me.OptionsTab)
        Me.tabControlNc1.Controls.Add(Me.TabPage4)
        Me.tabControlNc1.Controls.Add(Me.TabPage8)
        Me.tabControlNc1.Controls.Add(Me.TabPage16)
        Me.tabControlNc1.Controls.Add(Me.TabPage17)
        Me.tabControlNc1.Controls.Add(Me.TabPage18)
        Me.tabControlNc1.Controls.Add(Me.TabPage1)
        Me.tabControlNc1.Controls.Add(Me.TabPage2)
        Me.tabControlNc1.Controls.Add(Me.TabPage7)
        Me.tabControlNc1.Controls.Add(Me.tabPage12Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage13Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage14Host)
        Me.tabControlNc1.Controls.Add(Me.tabPage15Host)
        Me.tabControlNc1.Controls.Add(Me.TabPage34)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.Add(Me.tsm2Item2)
        Me.MenuStrip1.Items.Add(Me.tsm2Item3)
        Me.MenuStrip1.Items.Add(Me.tsm2Item4)
        Me.MenuStrip1.Items.Add(Me.tsm2Item5)
        Me.MenuStrip1.Items.Add(Me.tsm2Item6)
        Me.MenuStrip1.Items.Add(Me.tsm2Item7)
        Me.MenuStrip1.Items.Add(Me.tsm2Item8)
        Me.MenuStrip1.Items.Add(Me.tsm2Item9)
        Me.MenuStrip1.Items.Add(Me.tsm2Item10)
        Me.MenuStrip1.Items.Add(Me.tsm2Item11)
        Me.MenuStrip1.Items.Add(Me.tms6Item1)
        Me.MenuStrip1.Items.Add(Me.tms6Item2)
        Me.MenuStrip1.Items.Add(Me.tms6Item3)
        Me.MenuStrip1.Items.Add(Me.tms6Item4)
        Me.MenuStrip1.Items.Add(Me.tms6Item5)
        Me.MenuStrip1.Items.Add(Me.tms6Item6)
        Me.MenuStrip1.Items.Add(Me.tms6Item7)
        Me.MenuStrip1.Items.Add(Me.tms6Item8)
        Me.MenuStrip1.Items.Add(Me.tms6Item9)
        Me.MenuStrip1.Items.Add(Me.tms6Item10)
        Me.MenuStrip1.Items.Add(Me.tms6Item11)
        Me.MenuStrip1.Items.Add(Me.tsm2Item1)
        Me.MenuStrip1.Items.Add(Me.ExportMenuItem)
        Me.MenuStrip1.Items.Add(Me._toolStripSeparator1)
        Me.MenuStrip1.Items.Add(Me._menuFileLoad)
        Me.MenuStrip1.Items.Add(Me._menuFileSave)
        Me.MenuStrip1.Items.Add(Me._mnuFile15Separator)
        Me.MenuStrip1.Items.Add(Me._menuFileOk)
        Me.MenuStrip1.Items.Add(Me._menuHelp)
        Me.MenuStrip1.Items.Add(Me._menuHelpPlot)
        Me.MenuStrip1.Items.Add(Me._menuFileCancel)
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.MenuStrip1.Items.Add(Me._MnuFile_15)
        Me.MenuStrip1.Items.Add(Me.Menu_Help)
        Me.MenuStrip1.Items.Add(Me._menuFile)
        Me.MenuStrip1.Items.Add(Me._menuFileNew)
        Me.MenuStrip1.Items.Add(Me.FifthMenuItem)
        '
        'ShapeContainer
        '
        Me.ShapeContainer.Shapes.Add(Me.DividerShape)
        Me.ShapeContainer.Shapes.Add(Me.RectangleShape1)
        '
        'ReportTabs
        '
        Me.ReportTabs.Controls.Add(Me.TabPage_1)
        Me.ReportTabs.Controls.Add(Me.TabPage_2)
        Me.ReportTabs.Controls.Add(Me.TabPage_7)
        Me.ReportTabs.Controls.Add(Me.TabPage_10)
        Me.ReportTabs.Controls.Add(Me.TabPage_5)
        Me.ReportTabs.Controls.Add(Me.TabPage_3)
        Me.ReportTabs.Controls.Add(Me.TabPage_12)
        Me.ReportTabs.Controls.Add(Me.TabPage_13)
        Me.ReportTabs.Controls.Add(Me.TabPage_14)
        Me.ReportTabs.Controls.Add(Me.TabPage_15)
        Me.ReportTabs.Controls.Add(Me.TabPage_6)
        Me.TabPage_1.Controls.Add(Me.tabPanel2)
        Me.TabPage_2.Controls.Add(Me.tabPanel4)
        Me.TabPage_7.Controls.Add(Me.tabPanel7)
        Me.TabPage_10.Controls.Add(Me.HeadingLabelPanel)
        Me.TabPage_5.Controls.Add(Me.DataLabelPanel)
        Me.TabPage_3.Controls.Add(Me.ChartLabelPanel)
        Me.TabPage_12.Controls.Add(Me.OptionsLabelPanel)
        Me.TabPage_13.Controls.Add(Me.TabPanel_3)
        Me.TabPage_14.Controls.Add(Me.TabPanel_6)
        Me.TabPage_15.Controls.Add(Me.TabPanel_10)
        Me.TabPage_6.Controls.Add(Me.TabPanel_8)
        Me.TabPage_1.Controls.Add(Me.TabPanel_4)
        Me.TabPage_2.Controls.Add(Me.TabPanel_7)
        Me.TabPage_7.Controls.Add(Me.TabPanel_9)
        Me.TabPage_10.Controls.Add(Me.TabPanel_5)
        Me.TabPage_5.Controls.Add(Me.TabPanel_1)
        Me.TabPage_3.Controls.Add(Me.TabPanel_11)
        Me.TabPage_12.Controls.Add(Me.TabPanel_2)
        Me.TabPage_13.Controls.Add(Me.tabPanel9)
        Me.TabPage_14.Controls.Add(Me.tabPanel5)
        Me.TabPage_15.Controls.Add(Me.tabPanel1)
        Me.TabPage_6.Controls.Add(Me.tabPanel11)
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.tabButton2)
        Me.ContentPanel.Controls.Add(Me._tabButton1)
        Me.ContentPanel.Controls.Add(Me.TabButton_10)
        Me.ContentPanel.Controls.Add(Me.TabButton_8)
        Me.ContentPanel.Controls.Add(Me.TabButton_4)
        Me.ContentPanel.Controls.Add(Me.TabButton_7)
        Me.ContentPanel.Controls.Add(Me.TabButton_3)
        Me.ContentPanel.Controls.Add(Me.TabButton_6)
        Me.ContentPanel.Controls.Add(Me.TabButton_9)
        Me.ContentPanel.Controls.Add(Me.TabButton_11)
        Me.ContentPanel.Controls.Add(Me.TabButton_5)
        Me.ContentPanel.Controls.Add(Me.TabButton_1)
        Me.ContentPanel.Controls.Add(Me.TabButton_2)
        Me.ContentPanel.Controls.Add(Me.tabButton9)
        Me.ContentPanel.Controls.Add(Me.tabButton11)
        Me.ContentPanel.Controls.Add(Me.tabButton5)
        '
        'BarChartFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.btnGridBetweenX)
        Me.Controls.Add(Me.btnGridMajorH)
        Me.Controls.Add(Me.checkGridBetweenX)
        Me.Controls.Add(Me.headingUnderline46)
        Me.Controls.Add(Me.panelNc63)
        Me.Controls.Add(Me.btnLine2Hort)
        Me.Controls.Add(Me.comboXGrid2)
        Me.Controls.Add(Me.panelNc62)
        Me.Controls.Add(Me.btnLine1Hort)
        Me.Controls.Add(Me.comboXGrid1)
        Me.Controls.Add(Me.checkLine1Hort)
        Me.Controls.Add(Me.checkMajorGridX)
        Me.Controls.Add(Me.checkLine2Hort)
        Me.Controls.Add(Me.panelNc23)
        Me.Controls.Add(Me.btnGridMinorV)
        Me.Controls.Add(Me.btnGridMajorV)
        Me.Controls.Add(Me.panelNc65)
        Me.Controls.Add(Me.btnLine2Vert)
        Me.Controls.Add(Me.comboYGrid2)
        Me.Controls.Add(Me.headingUnderline19)
        Me.Controls.Add(Me.checkMinorGridY)
        Me.Controls.Add(Me.panelNc64)
        Me.Controls.Add(Me.btnLine1Vert)
        Me.Controls.Add(Me.comboYGrid1)
        Me.Controls.Add(Me.checkMajorGridY)
        Me.Controls.Add(Me.checkLine1Vert)
        Me.Controls.Add(Me.checkLine2Vert)
        Me.Controls.Add(Me.panel4)
        Me.Controls.Add(Me.btnBackgroundFrame)
        Me.Controls.Add(Me.panelNc71)
        Me.Controls.Add(Me.spinBgTransparency)
        Me.Controls.Add(Me.label20)
        Me.Controls.Add(Me.btnBackgroundFill)
        Me.Controls.Add(Me.checkBackgroundFill)
        Me.Controls.Add(Me.checkBackgroundFrame)
        Me.Controls.Add(Me.headingUnderline42)
        Me.Controls.Add(Me.btnPaintLast)
        Me.Controls.Add(Me.btnPaintFirst)
        Me.Controls.Add(Me.btnPaintDown)
        Me.Controls.Add(Me.btnPaintUp)
        Me.Controls.Add(Me.headingUnderline23)
        Me.Controls.Add(Me.panelNc18)
        Me.Controls.Add(Me.panelNc6)
        Me.Controls.Add(Me.comboExYMin)
        Me.Controls.Add(Me.labelNc60)
        Me.Controls.Add(Me.comboExYMax)
        Me.Controls.Add(Me.labelNc35)
        Me.Controls.Add(Me.labelNc52)
        Me.Controls.Add(Me.radioExampleCustom)
        Me.Controls.Add(Me.radioExampleAuto)
        Me.Controls.Add(Me.headingUnderline9)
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
        Me.Controls.Add(Me.panelNc7)
        Me.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.Controls.Add(Me.comboLeftLabel)
        Me.Controls.Add(Me.btnTopAxisLabelFont)
        Me.Controls.Add(Me.comboTopLabel)
        Me.Controls.Add(Me.checkBottomLabel)
        Me.Controls.Add(Me.checkRightLabel)
        Me.Controls.Add(Me.checkLeftLabel)
        Me.Controls.Add(Me.panel50)
        Me.Controls.Add(Me.checkRightLine)
        Me.Controls.Add(Me.checkLeftLine)
        Me.Controls.Add(Me.checkBottomLine)
        Me.Controls.Add(Me.checkTopLine)
        Me.Controls.Add(Me.checkTopLabel)
        Me.Controls.Add(Me.btnLeftAxisLine)
        Me.Controls.Add(Me.btnBottomAxisLine)
        Me.Controls.Add(Me.panelNc17)
        Me.Controls.Add(Me.btnLayoutGrpLabelUpper)
        Me.Controls.Add(Me.btnLayoutNumLabelLower)
        Me.Controls.Add(Me.btnTitleBottom2Shift)
        Me.Controls.Add(Me.btnTitleTop1Shift)
        Me.Controls.Add(Me.btnTitleBottom1Shift)
        Me.Controls.Add(Me.btnTitleTop2Shift)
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
        Me.Controls.Add(Me.btnTitleRight2Shift)
        Me.Controls.Add(Me.comboTitleRight2)
        Me.Controls.Add(Me.spinLegendMarginLeft)
        Me.Controls.Add(Me.label167)
        Me.Controls.Add(Me.spinNumGrp1s)
        Me.Controls.Add(Me.label169)
        Me.Controls.Add(Me.panel8)
        Me.Controls.Add(Me.headingUnderline51)
        Me.Controls.Add(Me.tabControlNc1)
        Me.Controls.Add(Me.panelNc1)
        Me.Controls.Add(Me.panelNc111)
        Me.Controls.Add(Me.radio5)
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
        Me.Controls.Add(Me.panelNc115)
        Me.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.Controls.Add(Me.btnGLabelFontI)
        Me.Controls.Add(Me.panelNc120)
        Me.Controls.Add(Me.panelNc127)
        Me.Controls.Add(Me.spinIntTransparency)
        Me.Controls.Add(Me.checkLegendFrame)
        Me.Controls.Add(Me.btnLegendFrame)
        Me.Controls.Add(Me.spinLegendTransparency)
        Me.Controls.Add(Me.btnLegendFill)
        Me.Controls.Add(Me.checkLegendFill)
        Me.Controls.Add(Me.spinLegendShiftH)
        Me.Controls.Add(Me.spinLegendShiftV)
        Me.Controls.Add(Me.spinDataWidth)
        Me.Controls.Add(Me.spinDataHeight)
        Me.Controls.Add(Me._textBoxRefLineY2)
        Me.Controls.Add(Me._textBoxRefLineX2)
        Me.Controls.Add(Me._textBoxRefLineY1)
        Me.Controls.Add(Me._textBoxRefLineX1)
        Me.Controls.Add(Me._btnRefLine)
        Me.Controls.Add(Me._btnAddLine)
        Me.Controls.Add(Me._btnAddComment)
        Me.Controls.Add(Me._btnCommentFont)
        Me.Controls.Add(Me._textBoxComment)
        Me.Controls.Add(Me._textBoxCommentLocationH)
        Me.Controls.Add(Me._textBoxCommentLocationV)
        Me.Controls.Add(Me._spinCommentAngle)
        Me.Controls.Add(Me._spinCommentShiftV)
        Me.Controls.Add(Me._spinCommentShiftH)
        Me.Controls.Add(Me._btnAddSymbol)
        Me.Controls.Add(Me._textBoxRefSymbolY)
        Me.Controls.Add(Me._textBoxRefSymbolX)
        Me.Controls.Add(Me._btnRefSym)
        Me.Controls.Add(Me._textBoxGLabelText)
        Me.Controls.Add(Me._btnGLabelFont)
        Me.Controls.Add(Me._btnGLabelShiftI)
        Me.Controls.Add(Me._btnGLabelShift)
        Me.Controls.Add(Me._checkGLabelCustomLabel)
        Me.Controls.Add(Me._checkGLabelCustomFont)
        Me.Controls.Add(Me._checkGLabelCustomLayout)
        Me.Controls.Add(Me.TopUnderline)
        Me.Controls.Add(Me.LegendCheckBox)
        Me.Controls.Add(Me.ChartPanel2)
        Me.Controls.Add(Me.GridPanel)
        Me.Controls.Add(Me.AxisLabel)
        Me.Controls.Add(Me.BarRadio)
        Me.Controls.Add(Me.LineRadio)
        Me.Controls.Add(Me.PieRadio)
        Me.Controls.Add(Me.OptionsPanel2)
        Me.Controls.Add(Me.SaveButton2)
        Me.Controls.Add(Me.ShowLegendCheckBox)
        Me.Controls.Add(Me.LegendPanel2)
        Me.Controls.Add(Me.SortCheckBox)
        Me.Controls.Add(Me.SubHeadingUnderline)
        Me.Controls.Add(Me.ShapeContainer)
        Me.Controls.Add(Me.OutlineCheckBox)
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
        Me.Controls.Add(Me.panel14)
        Me.Controls.Add(Me.headingUnderline61)
        Me.Controls.Add(Me.radio25)
        Me.Controls.Add(Me.radio24)
        Me.Controls.Add(Me.radio23)
        Me.Controls.Add(Me.radio22)
        Me.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.Controls.Add(Me.spinLegendSpacingAfter)
        Me.Controls.Add(Me.label216)
        Me.Controls.Add(Me.spinLegendSpacingBefore)
        Me.Controls.Add(Me.label217)
        Me.Controls.Add(Me.panelNc134)
        Me.Controls.Add(Me.headingUnderline65)
        Me.Controls.Add(Me.panelNc133)
        Me.Controls.Add(Me.headingUnderline64)
        Me.Controls.Add(Me.label218)
        Me.Controls.Add(Me.spinLegendMarginRight)
        Me.Controls.Add(Me.label219)
        Me.Controls.Add(Me.label220)
        Me.Controls.Add(Me.spinLegendMarginTop)
        Me.Controls.Add(Me._checkLegendTitleGroup)
        Me.Controls.Add(Me._btnLegendTitleLayoutGroup)
        Me.Controls.Add(Me._btnLegendTitleFontGroup)
        Me.Controls.Add(Me._btnExtendYAxis)
        Me.Controls.Add(Me._btnExtendXAxis)
        Me.Controls.Add(Me._dropDownScaleY)
        Me.Controls.Add(Me._dropDownLogBaseY)
        Me.Controls.Add(Me._dropDownLogFormatY)
        Me.Controls.Add(Me._listBoxLegendEntryOrder)
        Me.Controls.Add(Me._btnDeleteLine)
        Me.Controls.Add(Me._btnDeleteSymbol)
        Me.Controls.Add(Me._btnDeleteComment)
        Me.Controls.Add(Me._listBoxDrawOrder)
        Me.Controls.Add(Me._panelHelp)
        Me.Controls.Add(Me._btnHelp)
        Me.Controls.Add(Me._spinGapGroup)
        Me.Controls.Add(Me._spinGapSubgroup)
        Me.Controls.Add(Me._spinNumGrp2s)
        Me.Controls.Add(Me._radioOrientHort)
        Me.Controls.Add(Me._radioOrientVert)
        Me.Controls.Add(Me._checkSymbolLine)
        Me.Controls.Add(Me._btnErrorBarLine)
        Me.Controls.Add(Me._btnErrorBarFill)
        Me.Controls.Add(Me._btnErrorBarBorder)
        Me.Controls.Add(Me._checkSymbol)
        Me.Controls.Add(Me._btnBarSymbol)
        Me.Controls.Add(Me._checkErrorBarFill)
        Me.Controls.Add(Me._checkBarBorder)
        Me.Controls.Add(Me._checkConnectWithinMeans)
        Me.Controls.Add(Me._btnConnectWithinMeans)
        Me.Controls.Add(Me._btnConnectMeans)
        Me.Controls.Add(Me._btnConnectBetweenMeans)
        Me.Controls.Add(Me._checkConnectBetweenMeans)
        Me.Controls.Add(Me._btnExtendValueFormat)
        Me.Controls.Add(Me._comboExtendFromValue)
        Me.Controls.Add(Me._radioExtendFromValue)
        Me.Controls.Add(Me._radioExtendFromAxis)
        Me.Controls.Add(Me._dropDownDataLabelPosition)
        Me.Controls.Add(Me._btnDataLabelLayout)
        Me.Controls.Add(Me._btnDataLabelFont)
        Me.Controls.Add(Me._checkDataLabels)
        Me.Controls.Add(Me._radioDotPlot)
        Me.Controls.Add(Me._radioBarChart)
        Me.Controls.Add(Me._panelBarChart)
        Me.Controls.Add(Me._panelDotPlot)
        Me.Controls.Add(Me._btnDataLabelFormat)
        Me.Controls.Add(Me._btnLegendEntryOrderDown)
        Me.Controls.Add(Me._btnLegendEntryOrderUp)
        Me.Controls.Add(Me._btnLegendOrderDown)
        Me.Controls.Add(Me._btnLegendOrderUp)
        Me.Controls.Add(Me._spinVLabVSpace)
        Me.Controls.Add(Me._spinVLabelLengthI)
        Me.Controls.Add(Me._spinVLabelWidthI)
        Me.Controls.Add(Me._btnVLabelShiftI)
        Me.Controls.Add(Me._btnVLabelFontI)
        Me.Controls.Add(Me._btnLegendTitleLayoutValue)
        Me.Controls.Add(Me._btnLegendTitleFontValue)
        Me.Controls.Add(Me._textBoxLegendTitleValue)
        Me.Controls.Add(Me._checkLegendTitleValue)
        Me.Controls.Add(Me._checkLegendVSpaceValue)
        Me.Controls.Add(Me._checkLegendNewColValue)
        Me.Controls.Add(Me._textBoxValueLineLabel)
        Me.Controls.Add(Me._checkVLabCustomLength)
        Me.Controls.Add(Me._checkVLabCustomWidth)
        Me.Controls.Add(Me._checkVLabCustomLayout)
        Me.Controls.Add(Me._checkVLabCustomFont)
        Me.Controls.Add(Me._spinRLabVSpace)
        Me.Controls.Add(Me._btnSLabelShiftI)
        Me.Controls.Add(Me._btnSLabelFontI)
        Me.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me.Controls.Add(Me.checkLegendTitleRefSym)
        Me.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me.Controls.Add(Me.checkLegendNewColRefSym)
        Me.Controls.Add(Me.panelNc140)
        Me.Controls.Add(Me.spinSLabelSymbolSizeI)
        Me.Controls.Add(Me.label222)
        Me.Controls.Add(Me.checkSLabelCustomSize)
        Me.Controls.Add(Me.textBoxRefSymbolLabel)
        Me.Controls.Add(Me.label205)
        Me.Controls.Add(Me.checkSLabCustomLayout)
        Me.Controls.Add(Me.checkSLabCustomFont)
        Me.Controls.Add(Me.listBoxLegendExtraSymbols)
        Me.Controls.Add(Me.headingUnderline62)
        Me.Controls.Add(Me.panelNc43)
        Me.Controls.Add(Me.btnLeftMinorTick)
        Me.Controls.Add(Me.btnRightMinorTick)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.headingUnderline20)
        Me.Controls.Add(Me.checkMinorTicksRight)
        Me.Controls.Add(Me.checkMinorTicksLeft)
        Me.Controls.Add(Me.panelNc40)
        Me.Controls.Add(Me.btnLeftMajorTick)
        Me.Controls.Add(Me.btnRightMajorTick)
        Me.Controls.Add(Me.btnNumberMajorTicksY)
        Me.Controls.Add(Me.panelNc19)
        Me.Controls.Add(Me.btnLeftRefLabFormat)
        Me.Controls.Add(Me.btnLayoutNumTickLabelLower)
        Me.Controls.Add(Me.btnLeftRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksRight)
        Me.Controls.Add(Me.checkTickLabelsLeft)
        Me.Controls.Add(Me.panelNc34)
        Me.Controls.Add(Me.btnRightRefLabFormat)
        Me.Controls.Add(Me.btnLayoutNumTickLabelUpper)
        Me.Controls.Add(Me.btnRightRefLabFont)
        Me.Controls.Add(Me.headingUnderline17)
        Me.Controls.Add(Me.checkMajorTicksLeft)
        Me.Controls.Add(Me.checkTickLabelsRight)
        Me.Controls.Add(Me.panelNc10)
        Me.Controls.Add(Me.btnBottomMajorTick)
        Me.Controls.Add(Me.btnTopMajorTick)
        Me.Controls.Add(Me.headingUnderline12)
        Me.Controls.Add(Me.checkTickLabelsBottom)
        Me.Controls.Add(Me.checkMajorTicksTop)
        Me.Controls.Add(Me.panelNc35)
        Me.Controls.Add(Me.btnLayoutGrpTickLabelUpper)
        Me.Controls.Add(Me.btnTopRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksBottom)
        Me.Controls.Add(Me.panelNc27)
        Me.Controls.Add(Me.btnLayoutGrpTickLabelLower)
        Me.Controls.Add(Me.btnBottomRefLabFont)
        Me.Controls.Add(Me.checkTickLabelsTop)
        Me.Controls.Add(Me.panelNc106)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Controls.Add(Me.ChartSplitContainer)
        Me.Controls.Add(Me.OptionsSplitContainer)
        Me.Controls.Add(Me.TitleBorderPanel)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.FooterBorderPanel)
        Me.Controls.Add(Me.SidebarPanel)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.PreviousButton)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ReportTabs)
        Me.Controls.Add(Me.TopBluePanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SubtitleLabel)
        Me.Controls.Add(Me.HeadingDivider)
        Me.Controls.Add(Me.PrimaryUnderline)
        Me.Controls.Add(Me.SecondaryUnderline)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.ChartTypeCombo)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.LegendPanel)
        Me.Controls.Add(Me.ShowGridCheck)
        Me.Controls.Add(Me.ShowLabelsCheck)
        Me.Controls.Add(Me.ColorCombo)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.PlotPanel)
        Me.Controls.Add(Me.ShowTotalsCheck)
        Me.Controls.Add(Me.StackedCheck)
        Me.Controls.Add(Me.SortCombo)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.YearCombo)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.HorizontalCheck)
        Me.Controls.Add(Me.LegendCheck)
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
        Me.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.Controls.Add(Me.Combo_LeftLabel)
        Me.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.Controls.Add(Me.Combo_TopLabel)
        Me.Controls.Add(Me.Check_BottomLabel)
        Me.Controls.Add(Me.Check_RightLabel)
        Me.Controls.Add(Me.Check_LeftLabel)
        Me.Controls.Add(Me.Check_RightLine)
        Me.Controls.Add(Me.Check_LeftLine)
        Me.Controls.Add(Me.Check_BottomLine)
        Me.Controls.Add(Me.Check_TopLine)
        Me.Controls.Add(Me.Check_TopLabel)
        Me.Controls.Add(Me.Btn_LeftAxisLine)
        Me.Controls.Add(Me.Btn_BottomAxisLine)
        Me.Controls.Add(Me.Btn_LayoutGrpLabelUpper)
        Me.Controls.Add(Me.Btn_LayoutNumLabelLower)
        Me.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.Controls.Add(Me.Btn_LegendShift)
        Me.Controls.Add(Me.Btn_LayoutGrpLabelLower)
        Me.Controls.Add(Me.Combo_BottomLabel)
        Me.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.Controls.Add(Me.Btn_LayoutNumLabelUpper)
        Me.Controls.Add(Me.Combo_RightLabel)
        Me.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.Controls.Add(Me.Btn_RightAxisLine)
        Me.Controls.Add(Me.Btn_TopAxisLine)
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
        Me.Controls.Add(Me.LabelNC29)
        Me.Controls.Add(Me.LabelNC31)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.LabelNC6)
        Me.Controls.Add(Me.PanelNC37)
        Me.Controls.Add(Me.PanelNC32)
        Me.Controls.Add(Me.PanelNC31)
        Me.Controls.Add(Me.PanelNC28)
        Me.Controls.Add(Me.PanelNC15)
        Me.Controls.Add(Me.PanelNC8)
        Me.Controls.Add(Me.PanelNC39)
        Me.Controls.Add(Me.PanelNC38)
        Me.Controls.Add(Me.PanelNC47)
        Me.Controls.Add(Me.PanelNC46)
        Me.Controls.Add(Me.PanelNC61)
        Me.Controls.Add(Me.PanelNC2)
        Me.Controls.Add(Me.HeadingUnderline5)
        Me.Controls.Add(Me.PanelNC3)
        Me.Controls.Add(Me.HeadingUnderline15)
        Me.Controls.Add(Me.PanelNC48)
        Me.Controls.Add(Me.HeadingUnderline22)
        Me.Controls.Add(Me.PanelNC69)
        Me.Controls.Add(Me.HeadingUnderline26)
        Me.Controls.Add(Me.PanelNC74)
        Me.Controls.Add(Me.HeadingUnderline29)
        Me.Controls.Add(Me.PanelNC5)
        Me.Controls.Add(Me.HeadingUnderline36)
        Me.Controls.Add(Me.PanelNC77)
        Me.Controls.Add(Me.HeadingUnderline37)
        Me.Controls.Add(Me.LabelNC10)
        Me.Controls.Add(Me.LabelNC11)
        Me.Controls.Add(Me.LabelNC16)
        Me.Controls.Add(Me.Spin_IntTransparency)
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
        Me.Controls.Add(Me.Spin_NumGrp1s)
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
        Me.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.Controls.Add(Me.Btn_GLabelFontI)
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
        Me.Controls.Add(Me.LabelNC2)
        Me.Controls.Add(Me.LabelNC3)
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
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.HeadingUnderline38)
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
        Me.Controls.Add(Me.Spin_VLabelWidth)
        Me.Controls.Add(Me.Spin_VLabelLength)
        Me.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.Controls.Add(Me.Radio_25)
        Me.Controls.Add(Me.Radio_24)
        Me.Controls.Add(Me.Radio_23)
        Me.Controls.Add(Me.Radio_22)
        Me.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.Controls.Add(Me.Spin_LegendMarginRight)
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
        Me.Controls.Add(Me.Check_LegendShowGroup)
        Me.Controls.Add(Me.PanelNC135)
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
        Me.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.Controls.Add(Me.Label174)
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
        Me.Controls.Add(Me.PanelNC159)
        Me.Controls.Add(Me.HeadingUnderline8)
        Me.Controls.Add(Me.LabelNC4)
        Me.Controls.Add(Me.LabelNC5)
        Me.Controls.Add(Me.LabelNC7)
        Me.Controls.Add(Me.LabelNC8)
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
        Me.Controls.Add(Me.Btn_ExtendYAxis)
        Me.Controls.Add(Me.Btn_ExtendXAxis)
        Me.Controls.Add(Me.PanelNC4)
        Me.Controls.Add(Me.HeadingUnderline2)
        Me.Controls.Add(Me.LabelNC13)
        Me.Controls.Add(Me.LabelNC15)
        Me.Controls.Add(Me.LabelNC1)
        Me.Controls.Add(Me.LabelNC9)
        Me.Controls.Add(Me.PanelNC20)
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
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.Controls.Add(Me.Btn_DeleteLine)
        Me.Controls.Add(Me.Btn_DeleteSymbol)
        Me.Controls.Add(Me.Btn_DeleteComment)
        Me.Controls.Add(Me.PanelNC66)
        Me.Controls.Add(Me.ListBox_DrawOrder)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.HeadingLine4)
        Me.Controls.Add(Me.Label108)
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
        Me.Controls.Add(Me.LabelNC23)
        Me.Controls.Add(Me.LabelNC22)
        Me.Controls.Add(Me.LabelNC24)
        Me.Controls.Add(Me.LabelNC27)
        Me.Controls.Add(Me.LabelNC25)
        Me.Controls.Add(Me.HeadingUnderline6)
        Me.Controls.Add(Me.PanelNC70)
        Me.Controls.Add(Me.HeadingUnderline30)
        Me.Controls.Add(Me.PanelNC80)
        Me.Controls.Add(Me.LabelNC33)
        Me.Controls.Add(Me.Check_InteriorFill)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Controls.Add(Me.PanelBlueBorder4)
        Me.Controls.Add(Me.PanelNC104)
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.Panel_PicBox)
        Me.Controls.Add(Me.Check_ExActualSize)
        Me.Controls.Add(Me.PanelCurved_ExHide)
        Me.Controls.Add(Me.Btn_ExHide)
        Me.Controls.Add(Me.PanelNC108)
        Me.Controls.Add(Me.PanelBlueBorder6)
        Me.Controls.Add(Me.PanelNC105)
        Me.Controls.Add(Me.Btn_Detach)
        Me.Controls.Add(Me.LabelNC61)
        Me.Controls.Add(Me.DropDown_LegendShowGroups)
        Me.Controls.Add(Me.PanelNC110)
        Me.Controls.Add(Me.RichTextBox_Notes)
        Me.Controls.Add(Me.PanelNC112)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Spin_GapGroup)
        Me.Controls.Add(Me.Spin_GapSubgroup)
        Me.Controls.Add(Me.Spin_NumGrp2s)
        Me.Controls.Add(Me.LabelNC76)
        Me.Controls.Add(Me.LabelNC78)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.LabelNC40)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.LabelNC68)
        Me.Controls.Add(Me.Radio_OrientHort)
        Me.Controls.Add(Me.Radio_OrientVert)
        Me.Controls.Add(Me.PanelNC145)
        Me.Controls.Add(Me.PanelNC199)
        Me.Controls.Add(Me.Check_SymbolLine)
        Me.Controls.Add(Me.Btn_ErrorBarLine)
        Me.Controls.Add(Me.PanelNC204)
        Me.Controls.Add(Me.Btn_ErrorBarFill)
        Me.Controls.Add(Me.Btn_ErrorBarBorder)
        Me.Controls.Add(Me.Check_Symbol)
        Me.Controls.Add(Me.Btn_BarSymbol)
        Me.Controls.Add(Me.Check_ErrorBarFill)
        Me.Controls.Add(Me.Check_BarBorder)
        Me.Controls.Add(Me.HeadingUnderline40)
        Me.Controls.Add(Me.PanelNC208)
        Me.Controls.Add(Me.HeadingUnderline45)
        Me.Controls.Add(Me.PanelNC192)
        Me.Controls.Add(Me.HeadingUnderline47)
        Me.Controls.Add(Me.HeadingLine14)
        Me.Controls.Add(Me.HeadingLine13)
        Me.Controls.Add(Me.HeadingLine12)
        Me.Controls.Add(Me.HeadingLine15)
        Me.Controls.Add(Me.HeadingLine10)
        Me.Controls.Add(Me.PanelNC12)
        Me.Controls.Add(Me.HeadingUnderline48)
        Me.Controls.Add(Me.PanelNC33)
        Me.Controls.Add(Me.HeadingUnderline50)
        Me.Controls.Add(Me.Check_ConnectWithinMeans)
        Me.Controls.Add(Me.Btn_ConnectWithinMeans)
        Me.Controls.Add(Me.PanelNC122)
        Me.Controls.Add(Me.Btn_ConnectMeans)
        Me.Controls.Add(Me.Btn_ConnectBetweenMeans)
        Me.Controls.Add(Me.Check_ConnectBetweenMeans)
        Me.Controls.Add(Me.Btn_ExtendValueFormat)
        Me.Controls.Add(Me.Combo_ExtendFromValue)
        Me.Controls.Add(Me.PanelNC52)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.Radio_ExtendFromValue)
        Me.Controls.Add(Me.Radio_ExtendFromAxis)
        Me.Controls.Add(Me.PanelNC56)
        Me.Controls.Add(Me.PanelNC57)
        Me.Controls.Add(Me.LabelNC18)
        Me.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.Controls.Add(Me.Btn_DataLabelLayout)
        Me.Controls.Add(Me.Btn_DataLabelFont)
        Me.Controls.Add(Me.Check_DataLabels)
        Me.Controls.Add(Me.HeadingUnderline3)
        Me.Controls.Add(Me.Radio_DotPlot)
        Me.Controls.Add(Me.Radio_BarChart)
        Me.Controls.Add(Me.Panel_BarChart)
        Me.Controls.Add(Me.Panel_DotPlot)
        Me.Controls.Add(Me.Btn_DataLabelFormat)
        Me.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.Controls.Add(Me.Btn_LegendOrderDown)
        Me.Controls.Add(Me.Btn_LegendOrderUp)
        Me.Controls.Add(Me.PanelNC81)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Spin_VLabelLengthI)
        Me.Controls.Add(Me.Spin_VLabelWidthI)
        Me.Controls.Add(Me.Btn_VLabelShiftI)
        Me.Controls.Add(Me.Btn_VLabelFontI)
        Me.Controls.Add(Me.PanelNC118)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.Controls.Add(Me.Check_LegendTitleValue)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.Check_LegendNewColValue)
        Me.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.Controls.Add(Me.Label186)
        Me.Controls.Add(Me.Check_VLabCustomLength)
        Me.Controls.Add(Me.Check_VLabCustomWidth)
        Me.Controls.Add(Me.Check_VLabCustomLayout)
        Me.Controls.Add(Me.Check_VLabCustomFont)
        Me.Controls.Add(Me.PanelNC98)
        Me.Controls.Add(Me.PanelNC99)
        Me.Controls.Add(Me.Spin_RLabVSpace)
        Me.Controls.Add(Me.Btn_SLabelShiftI)
        Me.Controls.Add(Me.Btn_SLabelFontI)
        Me.Controls.Add(Me.PanelNC130)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.Controls.Add(Me.Check_SLabelCustomSize)
        Me.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.Controls.Add(Me.Check_SLabCustomLayout)
        Me.Controls.Add(Me.Check_SLabCustomFont)
        Me.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.Controls.Add(Me.Btn_LeftMinorTick)
        Me.Controls.Add(Me.Btn_RightMinorTick)
        Me.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.Controls.Add(Me.Check_MinorTicksRight)
        Me.Controls.Add(Me.Check_MinorTicksLeft)
        Me.Controls.Add(Me.Btn_LeftMajorTick)
        Me.Controls.Add(Me.Btn_RightMajorTick)
        Me.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelLower)
        Me.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksRight)
        Me.Controls.Add(Me.Check_TickLabelsLeft)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelUpper)
        Me.Controls.Add(Me.Btn_RightRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksLeft)
        Me.Controls.Add(Me.Check_TickLabelsRight)
        Me.Controls.Add(Me.Btn_BottomMajorTick)
        Me.Controls.Add(Me.Btn_TopMajorTick)
        Me.Controls.Add(Me.Check_TickLabelsBottom)
        Me.Controls.Add(Me.Check_MajorTicksTop)
        Me.Controls.Add(Me.Btn_LayoutGrpTickLabelUpper)
        Me.Controls.Add(Me.Btn_TopRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksBottom)
        Me.Controls.Add(Me.Btn_LayoutGrpTickLabelLower)
        Me.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.Controls.Add(Me.Check_TickLabelsTop)
        Me.Controls.Add(Me.Btn_GridBetweenX)
        Me.Controls.Add(Me.Btn_GridMajorH)
        Me.Controls.Add(Me.Check_GridBetweenX)
        Me.Controls.Add(Me.Btn_Line2Hort)
        Me.Controls.Add(Me.Combo_XGrid2)
        Me.Controls.Add(Me.Btn_Line1Hort)
        Me.Controls.Add(Me.Combo_XGrid1)
        Me.Controls.Add(Me.Check_Line1Hort)
        Me.Controls.Add(Me.Check_MajorGridX)
        Me.Controls.Add(Me.Check_Line2Hort)
        Me.Controls.Add(Me.Btn_GridMinorV)
        Me.Controls.Add(Me.Btn_GridMajorV)
        Me.Controls.Add(Me.Btn_Line2Vert)
        Me.Controls.Add(Me.Combo_YGrid2)
        Me.Controls.Add(Me.Check_MinorGridY)
        Me.Controls.Add(Me.Btn_Line1Vert)
        Me.Controls.Add(Me.Combo_YGrid1)
        Me.Controls.Add(Me.Check_MajorGridY)
        Me.Controls.Add(Me.Check_Line1Vert)
        Me.Controls.Add(Me.Check_Line2Vert)
        Me.Controls.Add(Me.Btn_BackgroundFrame)
        Me.Controls.Add(Me.Spin_BGTransparency)
        Me.Controls.Add(Me.Btn_BackgroundFill)
        Me.Controls.Add(Me.Check_BackgroundFill)
        Me.Controls.Add(Me.Check_BackgroundFrame)
        Me.Controls.Add(Me.Btn_PaintLast)
        Me.Controls.Add(Me.Btn_PaintFirst)
        Me.Controls.Add(Me.Btn_PaintDown)
        Me.Controls.Add(Me.Btn_PaintUp)
        Me.Controls.Add(Me.Combo_ExYMin)
        Me.Controls.Add(Me.Combo_ExYMax)
        Me.Controls.Add(Me.Radio_ExampleCustom)
        Me.Controls.Add(Me.Radio_ExampleAuto)
        Me.Controls.Add(Me.Check_ShowExtendLine)
        Me.Controls.Add(Me.PanelNC13)
        Me.Controls.Add(Me.LabelNC28)
        Me.Controls.Add(Me.Panel_BarStyle)
        Me.Controls.Add(Me.LabelNC30)
        Me.Controls.Add(Me.Radio_Stack)
        Me.Controls.Add(Me.Radio_SideBySide)
        Me.Controls.Add(Me.Radio_Overlay)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.LabelNC32)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.PanelNC36)
        Me.Controls.Add(Me.Check_ReverseGroupOrder)
        Me.Controls.Add(Me.HeadingUnderline35)
        Me.Controls.Add(Me.ShapeContainer2)
        Me.Controls.Add(Me.Check_ReverseSubgroupOrder)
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
        Me.Controls.Add(Me.checkLegendShowGroup)
        Me.Controls.Add(Me.dropDownLegendDispSymRefSym)
        Me.Controls.Add(Me.dropDownLegendUseSizeRefSym)
        Me.Controls.Add(Me.spinSLabelSymbolSize)
        Me.Controls.Add(Me.spinLegendMargSymText)
        Me.Controls.Add(Me.dropDownNumLegendColumns)
        Me.Controls.Add(Me.dropDownLegendEntryOrder)
        Me.Controls.Add(Me.checkLegendNewColGroup)
        Me.Controls.Add(Me.checkLegendShowTitle2)
        Me.Controls.Add(Me.btnLegend2Shift)
        Me.Controls.Add(Me.comboLegend2)
        Me.Controls.Add(Me.btnLegend2Font)
        Me.Controls.Add(Me.checkLegendShowTitle)
        Me.Controls.Add(Me.spinGLabVSpace)
        Me.Controls.Add(Me.checkLegendVSpaceGroup)
        Me.Controls.Add(Me.spinLegendMargBetweenRows)
        Me.Controls.Add(Me.listBoxLegendExtraLines)
        Me.Controls.Add(Me.listBoxGroupLegend)
        Me.Controls.Add(Me.listBoxExtraLines)
        Me.Controls.Add(Me.listBoxExtraSymbols)
        Me.Controls.Add(Me.listBoxComment)
        Me.Controls.Add(Me.textBoxLegendTitleGroup)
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
        Me.Controls.Add(Me.comboTitleLeft1)
        Me.Controls.Add(Me.btnTitleLeft1Font)
        Me.Controls.Add(Me.checkTitleLeft1)
        Me.Controls.Add(Me.checkTitleLeft2)
        Me.Controls.Add(Me.spinBorderTop)
        Me.Controls.Add(Me.spinBorderBottom)
        Me.Controls.Add(Me.spinBorderRight)
        Me.Controls.Add(Me.spinBorderLeft)
        Me.Controls.Add(Me._comboYAxisMax)
        Me.Controls.Add(Me._comboYAxisMin)
        Me.Controls.Add(Me._comboXLineMax)
        Me.Controls.Add(Me._comboXLineMin)
        Me.Controls.Add(Me._comboYLineMax)
        Me.Controls.Add(Me._comboYLineMin)
        Me.Controls.Add(Me._comboYCrossesXLeft)
        Me.Controls.Add(Me._comboYCrossesXRight)
        Me.Controls.Add(Me._comboXCrossesYTop)
        Me.Controls.Add(Me._comboXCrossesYBottom)
        Me.Controls.Add(Me._checkInteriorFill)
        Me.Controls.Add(Me._panelPicBox)
        Me.Controls.Add(Me._checkExActualSize)
        Me.Controls.Add(Me._panelCurvedExHide)
        Me.Controls.Add(Me._btnExHide)
        Me.Controls.Add(Me._btnDetach)
        Me.Controls.Add(Me._dropDownLegendShowGroups)
        Me.Controls.Add(Me._richTextBoxNotes)
        Me.Controls.Add(Me.RadioButtonNC4)
        Me.Controls.Add(Me.RadioButtonNC3)
        Me.Controls.Add(Me.RadioButtonNC2)
        Me.Controls.Add(Me.RadioButtonNC1)
        Me.Controls.Add(Me.ThirdCheckBox)
        Me.Controls.Add(Me.SecondButton)
        Me.Controls.Add(Me.FourthCheckBox)
        Me.Controls.Add(Me.ThirdButton)
        Me.Controls.Add(Me.SecondCheckBox)
        Me.Controls.Add(Me.FourthButton)
        Me.Controls.Add(Me.FirstCheckBox)
        Me.Controls.Add(Me.FirstButton)
        Me.Controls.Add(Me.CheckBoxNC1)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.SplitButton14)
        Me.Controls.Add(Me.FifthCheckBox)
        Me.Controls.Add(Me.FifthButton)
        Me.Controls.Add(Me.ComboBoxNC1)
        Me.Controls.Add(Me.SplitButton24)
        Me.Controls.Add(Me.CheckBoxNC2)
        Me.Controls.Add(Me.ButtonNC4)
        Me.Controls.Add(Me.ButtonNC3)
        Me.Controls.Add(Me.ButtonNC5)
        Me.Controls.Add(Me.ComboBoxNC2)
        Me.Controls.Add(Me.FirstRadioButton)
        Me.Controls.Add(Me.SecondRadioButton)
        Me.Controls.Add(Me.FirstSpinBox)
        Me.Controls.Add(Me.SecondSpinBox)
        Me.Controls.Add(Me.PanelSlot7)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.PanelSlot6)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.PanelSlot5)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.PanelSlot4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.CheckSlot3)
        Me.Controls.Add(Me.PanelSlot3)
        Me.Controls.Add(Me.ComboSlot3)
        Me.Controls.Add(Me.ButtonSlot7)
        Me.Controls.Add(Me.ButtonSlot6)
        Me.Controls.Add(Me.CheckSlot4)
        Me.Controls.Add(Me.PanelSlot2)
        Me.Controls.Add(Me.ComboSlot2)
        Me.Controls.Add(Me.ButtonSlot5)
        Me.Controls.Add(Me.ButtonSlot4)
        Me.Controls.Add(Me.CheckSlot1)
        Me.Controls.Add(Me.PanelSlot9)
        Me.Controls.Add(Me.ComboSlot1)
        Me.Controls.Add(Me.ButtonSlot3)
        Me.Controls.Add(Me.ButtonSlot2)
        Me.Controls.Add(Me.CheckSlot2)
        Me.Controls.Add(Me.PanelSlot8)
        Me.Controls.Add(Me.ComboBox9)
        Me.Controls.Add(Me.ButtonSlot1)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBox52)
        Me.Controls.Add(Me.SpinBox55)
        Me.Controls.Add(Me.SpinBox006)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.CheckBox082)
        Me.Controls.Add(Me.Panel070)
        Me.Controls.Add(Me.CheckBox072)
        Me.Controls.Add(Me.Panel074)
        Me.Controls.Add(Me.ComboBox078)
        Me.Controls.Add(Me.Button0802)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button076)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.SplitButton13)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.Panel63)
        Me.Controls.Add(Me.SplitButton23)
        Me.Controls.Add(Me.SpinBox23)
        Me.Controls.Add(Me.ComboBox058)
        Me.Controls.Add(Me.ComboBox064)
        Me.Controls.Add(Me.SpinBox018)
        Me.Controls.Add(Me.SpinBox016)
        Me.Controls.Add(Me.SpinBox014)
        Me.Controls.Add(Me.SpinBox012)
        Me.Controls.Add(Me.SpinBox010)
        Me.Controls.Add(Me.SpinBox056)
        Me.Controls.Add(Me.SpinBox088)
        Me.Controls.Add(Me.SpinBox43)
        Me.Controls.Add(Me.SpinBox45)
        Me.Controls.Add(Me.ComboBox0202)
        Me.Controls.Add(Me.ButtonNC7)
        Me.Controls.Add(Me.ButtonNC6)
        Me.Controls.Add(Me.CheckBox036)
        Me.Controls.Add(Me.Panel038)
        Me.Controls.Add(Me.Panel104)
        Me.Controls.Add(Me.PrinterComboBox)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.Button72)
        Me.Controls.Add(Me.ComboBox024)
        Me.Controls.Add(Me.CheckedListBox094)
        Me.Controls.Add(Me.ButtonNC9)
        Me.Controls.Add(Me.ButtonNC8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.CheckBox032)
        Me.Controls.Add(Me.Panel0342)
        Me.Controls.Add(Me.CheckBox066)
        Me.Controls.Add(Me.CheckBox086)
        Me.Controls.Add(Me.SpinBox084)
        Me.Controls.Add(Me.GroupCustomTitleCheckBox)
        Me.Controls.Add(Me.Panel106)
        Me.Controls.Add(Me.SpinBox04)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.TextBox108)
        Me.Controls.Add(Me.GroupTitleFontButton)
        Me.Controls.Add(Me.GroupTitleLayoutButton)
        Me.Controls.Add(Me.Button172)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.ComboBox15)
        Me.Controls.Add(Me.ComboBox34)
        Me.Controls.Add(Me.Panel28)
        Me.Controls.Add(Me.SpinBox29)
        Me.Controls.Add(Me.SpinBox31)
        Me.Controls.Add(Me.CheckedListBox092)
        Me.Controls.Add(Me.TextBoxNC2)
        Me.Controls.Add(Me.CheckBoxNC9)
        Me.Controls.Add(Me.ButtonNC11)
        Me.Controls.Add(Me.CheckBoxNC8)
        Me.Controls.Add(Me.ButtonNC10)
        Me.Controls.Add(Me.CheckBoxNC7)
        Me.Controls.Add(Me.SpinBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC6)
        Me.Controls.Add(Me.SpinBoxNC2)
        Me.Controls.Add(Me.CheckBoxNC5)
        Me.Controls.Add(Me.CheckBoxNC4)
        Me.Controls.Add(Me.SpinBoxNC1)
        Me.Controls.Add(Me.CheckBoxNC3)
        Me.Controls.Add(Me.TextBoxNC1)
        Me.Controls.Add(Me.ButtonNC13)
        Me.Controls.Add(Me.ButtonNC12)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button222)
        Me.Controls.Add(Me.ComboBox044)
        Me.Controls.Add(Me.SpinBox052)
        Me.Controls.Add(Me.ComboBox040)
        Me.Controls.Add(Me.CheckedListControl28)
        Me.Controls.Add(Me.TextBoxControl20)
        Me.Controls.Add(Me.CheckBoxControl26)
        Me.Controls.Add(Me.ButtonNC15)
        Me.Controls.Add(Me.CheckBoxControl24)
        Me.Controls.Add(Me.ButtonNC14)
        Me.Controls.Add(Me.CheckBoxControl18)
        Me.Controls.Add(Me.PanelControl12)
        Me.Controls.Add(Me.CheckBoxControl10)
        Me.Controls.Add(Me.CheckBoxControl8)
        Me.Controls.Add(Me.SpinBoxNC4)
        Me.Controls.Add(Me.CheckBoxControl6)
        Me.Controls.Add(Me.SpinBoxControl14)
        Me.Controls.Add(Me.TextBoxControl4)
        Me.Controls.Add(Me.ButtonControl2)
        Me.Controls.Add(Me.ButtonNC16)
        Me.Controls.Add(Me.ScaleComboBox)
        Me.Controls.Add(Me.ModeComboBox)
        Me.Controls.Add(Me.ButtonNc54)
        Me.Controls.Add(Me.ButtonNc56)
        Me.Controls.Add(Me.ComboBoxNc76)
        Me.Controls.Add(Me.ComboBoxNc82)
        Me.Controls.Add(Me.ComboBoxNc84)
        Me.Controls.Add(Me.Panel64)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.Button162)
        Me.Controls.Add(Me.Button152)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Panel54)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.PanelSlot11)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.PanelSlot10)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.GridComboBox)
        Me.Controls.Add(Me.SortComboBox)
        Me.Controls.Add(Me.TypeComboBox)
        Me.Controls.Add(Me.LegendComboBox)
        Me.Controls.Add(Me.SeriesComboBox)
        Me.Controls.Add(Me.FontComboBox)
        Me.Controls.Add(Me.ColorComboBox)
        Me.Controls.Add(Me.AxisComboBox)
        Me.Controls.Add(Me.CheckBoxControl76)
        Me.Controls.Add(Me.ButtonControl48)
        Me.Controls.Add(Me.CheckBoxControl62)
        Me.Controls.Add(Me.ButtonControl50)
        Me.Controls.Add(Me.CheckBoxControl90)
        Me.Controls.Add(Me.ButtonControl84)
        Me.Controls.Add(Me.CheckBoxControl98)
        Me.Controls.Add(Me.ButtonControl82)
        Me.Controls.Add(Me.ButtonControl52)
        Me.Controls.Add(Me.CheckBoxControl64)
        Me.Controls.Add(Me.PanelControl54)
        Me.Controls.Add(Me.CheckBoxControl78)
        Me.Controls.Add(Me.PanelControl66)
        Me.Controls.Add(Me.CheckBoxControl106)
        Me.Controls.Add(Me.PanelControl92)
        Me.Controls.Add(Me.CheckBoxControl88)
        Me.Controls.Add(Me.PanelControl100)
        Me.Controls.Add(Me.ButtonControl60)
        Me.Controls.Add(Me.ButtonControl72)
        Me.Controls.Add(Me.ButtonControl96)
        Me.Controls.Add(Me.ButtonControl104)
        Me.Controls.Add(Me.ButtonControl58)
        Me.Controls.Add(Me.ButtonControl70)
        Me.Controls.Add(Me.ButtonControl94)
        Me.Controls.Add(Me.ButtonControl102)
        Me.Controls.Add(Me.ButtonControl56)
        Me.Controls.Add(Me.ButtonControl68)
        Me.Controls.Add(Me.CheckBoxControl44)
        Me.Controls.Add(Me.ButtonControl34)
        Me.Controls.Add(Me.CheckBoxControl42)
        Me.Controls.Add(Me.ButtonControl36)
        Me.Controls.Add(Me.ButtonControl38)
        Me.Controls.Add(Me.CheckBox050)
        Me.Controls.Add(Me.SplitButton032)
        Me.Controls.Add(Me.CheckBox042)
        Me.Controls.Add(Me.SplitButton030)
        Me.Controls.Add(Me.CheckBox052)
        Me.Controls.Add(Me.Panel044)
        Me.Controls.Add(Me.CheckBox054)
        Me.Controls.Add(Me.Panel034)
        Me.Controls.Add(Me.CheckBox024)
        Me.Controls.Add(Me.SplitButton004)
        Me.Controls.Add(Me.CheckBox006)
        Me.Controls.Add(Me.SplitButton002)
        Me.Controls.Add(Me.CheckBox022)
        Me.Controls.Add(Me.Panel016)
        Me.Controls.Add(Me.CheckBox026)
        Me.Controls.Add(Me.Panel010)
        Me.Controls.Add(Me.SplitButton046)
        Me.Controls.Add(Me.SplitButton036)
        Me.Controls.Add(Me.SplitButton018)
        Me.Controls.Add(Me.SplitButton012)
        Me.Controls.Add(Me.ComboBox020)
        Me.Controls.Add(Me.ComboBox014)
        Me.Controls.Add(Me.ComboBox048)
        Me.Controls.Add(Me.ComboBox038)
        Me.Controls.Add(Me.CheckBox068)
        Me.Controls.Add(Me.Panel060)
        Me.Controls.Add(Me.SplitButton066)
        Me.Controls.Add(Me.SpinBox062)
        Me.Controls.Add(Me.CheckBox070)
        Me.Controls.Add(Me.SplitButton058)
        Me.Controls.Add(Me.ShowGridCheckBox)
        Me.Controls.Add(Me.ChartPanel)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.SpinSlot1)
        Me.Controls.Add(Me.SpinSlot2)
        Me.Controls.Add(Me.SpinSlot4)
        Me.Controls.Add(Me.SpinSlot3)
        Me.Controls.Add(Me.Button080)
        Me.Controls.Add(Me.Button078)
        Me.Controls.Add(Me.Button0762)
        Me.Controls.Add(Me.Button074)
        Me.Controls.Add(Me.CheckedListBox098)
        Me.Controls.Add(Me.CheckedListBox100)
        Me.Controls.Add(Me.CheckedListBox102)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.ButtonNc98)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.ButtonNc100)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.SplitButton22)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.ButtonNc102)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.ThirdSpinBox)
        Me.Controls.Add(Me.RadioButton106)
        Me.Controls.Add(Me.RadioButton104)
        Me.Controls.Add(Me.ComboBox094)
        Me.Controls.Add(Me.ComboBox098)
        Me.Controls.Add(Me.RoundedPanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.ShowLegendCheckBox2)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.MainPanel2)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.OrangeSlot2)
        Me.Controls.Add(Me.ThirdHeadingLine)
        Me.Controls.Add(Me.GroupTitleCheckBox)
        Me.Controls.Add(Me.ButtonNc6b)
        Me.Controls.Add(Me.ButtonNc4b)
        Me.Controls.Add(Me.ListBoxNc96)
        Me.Controls.Add(Me.ListBoxNc106)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton41)
        Me.Controls.Add(Me.RadioButton40)
        Me.Controls.Add(Me.RadioButton39)
        Me.Controls.Add(Me.RadioButton38)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioButton20)
        Me.Controls.Add(Me.RadioButton16)
        Me.Controls.Add(Me.RadioButton15)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton19)
        Me.Controls.Add(Me.RadioButton18)
        Me.Controls.Add(Me.RadioButton17)
        Me.Controls.Add(Me.Panel092)
        Me.Controls.Add(Me.ComboBox21)
        Me.Controls.Add(Me.ComboBox07)
        Me.Controls.Add(Me.ComboBox028)
        Me.Controls.Add(Me.SplitButton059)
        Me.Controls.Add(Me.SplitButton033)
        Me.Controls.Add(Me.SplitButton031)
        Me.Controls.Add(Me.SplitButton005)
        Me.Controls.Add(Me.SplitButton003)
        Me.Controls.Add(Me.SplitButton047)
        Me.Controls.Add(Me.SplitButton037)
        Me.Controls.Add(Me.SplitButton019)
        Me.Controls.Add(Me.SplitButton013)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.Panel32)
        Me.Controls.Add(Me.HeadingUnderline32)
        Me.Controls.Add(Me.HeadingUnderline05)
        Me.Controls.Add(Me.Label026)
        Me.Controls.Add(Me.Label030)
        Me.Controls.Add(Me.Label03)
        Me.Controls.Add(Me.ComboBox029)
        Me.Controls.Add(Me.FirstHeadingUnderline)
        Me.Controls.Add(Me.SecondLabel)
        Me.Controls.Add(Me.SixthLabel)
        Me.Controls.Add(Me.SeventhPanel)
        Me.Controls.Add(Me.FirstLabel)
        Me.Controls.Add(Me.FifthPanel)
        Me.Controls.Add(Me.SecondPanel)
        Me.Controls.Add(Me.EighthPanel)
        Me.Controls.Add(Me.ButtonOrange1)
        Me.Controls.Add(Me.FifthHeadingLine)
        Me.Name = "BarChartFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.FourthMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.FourthMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
